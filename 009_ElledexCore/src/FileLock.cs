using System;
using System.IO;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Elledex.Core
{
    /// <summary>
    /// Marks that a user is editing an activity, the master data or the configuration: a lock file
    /// in the shared folder beside the global configuration (Locks\&lt;Typ&gt;[-&lt;id&gt;].lock) holding
    /// the user, the computer and the time. Other users are told and asked before they edit too.
    /// </summary>
    public class FileLock
    {
        public enum LockTyp { Activity, Masterdata, MDB, Config }
        public enum LockResult { Yes, No, Cancel }

        public string User { get; private set; }
        public string Computer { get; private set; }
        public DateTime Time { get; private set; }

        /// <summary>Held by this user on this computer.</summary>
        public bool IsOwn => string.Equals(User, Common.Benutzer ?? Environment.UserName, StringComparison.OrdinalIgnoreCase)
                             && string.Equals(Computer, Environment.MachineName, StringComparison.OrdinalIgnoreCase);

        static string LockPath(LockTyp typ, string id) =>
            Path.Combine(Common.GetPublicPath("Locks"), typ + (string.IsNullOrEmpty(id) ? "" : "-" + id) + ".lock");

        public static Task LockAsync(LockTyp typ, string id = null, bool doNotShowSplashScreen = false) => Task.Run(() =>
        {
            var path = LockPath(typ, id);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllLines(path, new[] { Common.Benutzer ?? Environment.UserName, Environment.MachineName, DateTime.Now.ToString("o") });
        });

        /// <summary>Removes the lock if this user holds it; false when another user holds it.</summary>
        public static bool Unlock(LockTyp typ, string id = null, bool doNotShowSplashScreen = false)
        {
            var current = GetLock(typ, id);
            if (current == null) return true;
            if (!current.IsOwn) return false;
            File.Delete(LockPath(typ, id));
            return true;
        }

        /// <summary>The lock on the item, or null when nobody holds one.</summary>
        public static FileLock GetLock(LockTyp typ, string id = null)
        {
            var path = LockPath(typ, id);
            if (!File.Exists(path)) return null;
            var lines = File.ReadAllLines(path);
            DateTime.TryParse(lines.Length > 2 ? lines[2] : "", null, System.Globalization.DateTimeStyles.RoundtripKind, out var time);
            return new FileLock { User = lines.Length > 0 ? lines[0] : "", Computer = lines.Length > 1 ? lines[1] : "", Time = time };
        }

        /// <summary>Yes when nobody else holds the lock; otherwise the user's answer to editing anyway.</summary>
        public static LockResult CheckLockAndAskUser(LockTyp typ, string id)
        {
            var current = GetLock(typ, id);
            if (current == null || current.IsOwn) return LockResult.Yes;
            var answer = $"{current.User} ({current.Computer}) bearbeitet dies seit {current.Time:g}.{Environment.NewLine}Trotzdem bearbeiten?"
                .ShowMsgBox(MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning);
            return answer == DialogResult.Yes ? LockResult.Yes : answer == DialogResult.No ? LockResult.No : LockResult.Cancel;
        }
    }
}
