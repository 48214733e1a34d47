' Draft for tests/Elledex.VbTests (012, the Outlook add-in), to move there once 012 is in Elledex.sln.
' The add-in only starts inside a process named "outlook": each test runs it in the stand-in host
' bin/outlook.exe (stubs/OutlookHost), copied with bin/'s assemblies into a folder of its own, so that a
' stand-in Elledex.Application.exe (a recorder of its arguments, compiled by the test) sits beside the add-in.
' HOME (Mono's HKCU and the local working folder) and MAILSTORE_PATH point into the same folder.
' The VbTests project needs a ProjectReference to stubs/Microsoft.Office.Interop.Outlook to create the items.
' Seen passing (3 of 3) from a scratch test project once bin/ held 012's System.Reflection.Metadata and
' System.Collections.Immutable (11.0): Microsoft.NET.Test.Sdk copies older ones into the shared bin/, and then
' System.Resources.Extensions 11 can't read AddinModule.resx (the add-in's constructor throws).
Imports System.IO
Imports Microsoft.Office.Interop.Outlook
Imports Xunit

Public Class OutlookAddInTests
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "elledex-addin-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Dim bin = Path.GetDirectoryName(GetType(Microsoft.Office.Interop.Outlook.Application).Assembly.Location)
        Directory.CreateDirectory(Path.Combine(dir, "bin"))
        For Each f In Directory.GetFiles(bin).Where(Function(x) x.EndsWith(".dll") OrElse x.EndsWith(".exe") OrElse x.EndsWith(".config"))
            File.Copy(f, Path.Combine(dir, "bin", Path.GetFileName(f)), True)
        Next
        ' 008 stands in as a recorder: the add-in's command-line path starts it with a switch.
        Dim recorder = "class P { static void Main(string[] a) { System.IO.File.AppendAllText(@""" & Path.Combine(dir, "args.txt") & """, string.Join("" "", a) + ""\n""); } }"
        Using cs As New Microsoft.CSharp.CSharpCodeProvider()
            Dim r = cs.CompileAssemblyFromSource(New CodeDom.Compiler.CompilerParameters() With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(dir, "bin", "Elledex.Application.exe")}, recorder)
            Assert.Empty(r.Errors)
        End Using
        Dim reg = Path.Combine(dir, "home", ".mono", "registry", "CurrentUser", "software", "outlook elledex")
        Directory.CreateDirectory(reg)
        Dim local = Path.Combine(dir, "home", ".local", "share", "Outlook Elledex")
        Directory.CreateDirectory(local)
        File.WriteAllText(Path.Combine(local, "Outlook Elledex Config.xml"), "<Config><LizenzName>Muster GmbH</LizenzName></Config>")
        File.WriteAllText(Path.Combine(reg, "values.xml"), "<values><value name=""OIConfigPath"" type=""string"">" & Path.Combine(local, "Outlook Elledex Config.xml") & "</value></values>")
        Environment.SetEnvironmentVariable("MAILSTORE_PATH", Path.Combine(dir, "store"))
    End Sub

    ''' <summary>Runs the add-in in the host with the commands; answers what the host printed.</summary>
    Private Function Host(ParamArray commands As String()) As String
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(dir, "bin", "outlook.exe") & """ Elledex.OutlookAddIn.AddinModule") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("HOME") = Path.Combine(dir, "home")
        psi.EnvironmentVariables("MAILSTORE_PATH") = Path.Combine(dir, "store")
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            For Each c In commands.Concat({"quit"})
                p.StandardInput.WriteLine(c)
            Next
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            Assert.True(p.WaitForExit(120000))
            Return output
        End Using
    End Function

    Private Function Recorded() As String
        Dim f = Path.Combine(dir, "args.txt")
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    <Fact>
    Public Sub RibbonClicks_ReachFormConnector_ThroughTheCommandLine()
        Dim output = Host("click Vorgänge", "wait 2", "click Neuer Kontakt", "wait 2")
        Assert.Contains("started Elledex.OutlookAddIn.AddinModule", output)
        ' (Quit may add "/q" when it still finds an Elledex.Application process.)
        Assert.Equal({"/sasf", "/scf"}, Recorded().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Take(2))
    End Sub

    <Fact>
    Public Sub ItemSend_FillsTheSubjectMarker()
        Dim app As New Microsoft.Office.Interop.Outlook.Application()
        Dim mail = CType(app.CreateItem(OlItemType.olMailItem), MailItem)
        mail.Subject = "X" : mail.To = "a@localhost" : mail.BodyFormat = OlBodyFormat.olFormatPlain : mail.Body = "Hallo {BetreffH:_2}"
        mail.Save()
        Dim inbox = CType(app.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox), Object).EntryID
        Dim output = Host("explorer " & inbox, "send " & mail.EntryID)
        Assert.Contains("sent " & mail.EntryID & ": X 2", output)
    End Sub

    <Fact>
    Public Sub WithoutConfig_TheAddinStaysInactive_AndStarts008()
        File.Delete(Path.Combine(dir, "home", ".mono", "registry", "CurrentUser", "software", "outlook elledex", "values.xml"))
        Directory.Delete(Path.Combine(dir, "home", ".mono", "registry", "CurrentUser", "software", "outlook elledex"))
        Dim output = Host("wait 2")
        Assert.Contains("started", output)
        ' No registry key: the connector starts 008 with no switch (it runs its install wizard).
        Assert.True(File.Exists(Path.Combine(dir, "args.txt")))
        Assert.Equal("", Recorded().Trim())
    End Sub
End Class
