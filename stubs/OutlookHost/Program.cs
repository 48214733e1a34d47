// Stand-in for Outlook as the host program of its add-ins (outlook.exe). Outlook can't be had: this host
// creates the add-in module registered under the ProgId given (a class in an assembly beside it, found by
// its ProgId attribute, as COM would), hands it the Outlook application of the shared mail store stand-in,
// and then does what the user and Outlook would, one command a line (arguments first, then standard input):
//   click <caption or id>      the user clicks that ribbon control or command bar button (in the last inspector opened)
//   explorer <folder entry id> Outlook opens an explorer on that folder (NewExplorer); on a folder that is gone
//                              (its store no longer there) the explorer has no folder that can be read
//   open <entry id>            the user opens the item in an inspector (InspectorActivate, form regions, the item's Open;
//                              not cancelled, its window shows and is the active inspector)
//   send <entry id>            Outlook sends the mail (ItemSend, then the mail goes to the sent items)
//   save <entry id>            the user saves the item again (ItemChange on its folder's Items)
//   newmail <entry ids>        new mail arrives (NewMailEx)
//   wait <seconds>             Outlook runs on (windows stay responsive)
//   quit                       Outlook quits (Quit, then the add-in is unloaded)
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using AddinExpress.MSO;

namespace OutlookHost
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length == 0) { Console.Error.WriteLine("usage: outlook.exe <add-in ProgId> [command ...]"); return 2; }
            var module = (ADXAddinModule)Activator.CreateInstance(FindProgId(args[0]));
            dynamic outlook = Activator.CreateInstance(Type.GetType("Microsoft.Office.Interop.Outlook.Application, Microsoft.Office.Interop.Outlook", true));
            module.Connect(outlook);
            Console.WriteLine("started " + args[0]);
            var commands = args.Skip(1).Concat(ReadLines(Console.In));
            object lastInspector = null;
            foreach (var line in commands)
            {
                var parts = line.Trim().Split(new[] { ' ' }, 2);
                var arg = parts.Length > 1 ? parts[1] : "";
                switch (parts[0])
                {
                    case "click": module.Click(arg, lastInspector); break;
                    case "open":
                        dynamic item = outlook.Session.GetItemFromID(arg);
                        dynamic inspector = item.GetInspector;
                        lastInspector = inspector;
                        var forms = module.OpenInspector(inspector, (string)item.Parent.FolderPath);
                        // An open that no handler cancels shows the item's window, the active inspector from then on.
                        if (item.RaiseOpen()) { inspector.Display(); Console.WriteLine("opened " + arg + " with " + forms.Count + " form(s)"); }
                        else Console.WriteLine("open of " + arg + " cancelled");
                        break;
                    case "explorer":
                        dynamic explorer = Activator.CreateInstance(((object)outlook).GetType().Assembly.GetType("Microsoft.Office.Interop.Outlook.Explorer", true));
                        try { explorer.CurrentFolder = outlook.Session.GetFolderFromID(arg); } catch (COMException) { }
                        module.OutlookAppEvents.RaiseNewExplorer(explorer);
                        break;
                    case "send":
                        dynamic mail = outlook.Session.GetItemFromID(arg);
                        if (module.OutlookAppEvents.RaiseItemSend(mail)) { mail.Send(); Console.WriteLine("sent " + arg + ": " + mail.Subject); }
                        else Console.WriteLine("send cancelled");
                        break;
                    case "save": outlook.Session.GetItemFromID(arg).Save(); Console.WriteLine("saved " + arg); break;
                    case "newmail": module.OutlookAppEvents.RaiseNewMailEx(arg); break;
                    case "wait": Wait(double.Parse(arg, System.Globalization.CultureInfo.InvariantCulture)); break;
                    case "quit": module.OutlookAppEvents?.RaiseQuit(); module.Disconnect(); return 0;
                    case "": break;
                    default: Console.Error.WriteLine("unknown command: " + line); break;
                }
                Console.Out.Flush();
            }
            module.Disconnect();
            return 0;
        }

        static System.Collections.Generic.IEnumerable<string> ReadLines(TextReader reader)
        {
            string line;
            while ((line = reader.ReadLine()) != null) yield return line;
        }

        static void Wait(double seconds)
        {
            var until = DateTime.Now.AddSeconds(seconds);
            while (DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
        }

        static Type FindProgId(string progId)
        {
            var folder = Path.GetDirectoryName(typeof(Program).Assembly.Location);
            foreach (var file in Directory.GetFiles(folder, "*.dll"))
            {
                Type[] types;
                try { types = Assembly.LoadFrom(file).GetTypes(); } catch { continue; }
                var type = types.FirstOrDefault(t => t.GetCustomAttribute<ProgIdAttribute>()?.Value == progId);
                if (type != null) return type;
            }
            throw new ArgumentException("No add-in registered as " + progId);
        }
    }
}
