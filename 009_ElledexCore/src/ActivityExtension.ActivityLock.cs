using System;

namespace Elledex.Core
{
    public static partial class ActivityExtension
    {
        /// <summary>Who holds an activity open (011's ActivityLockedForm shows it): user, computer and since when.</summary>
        public class ActivityLock
        {
            public ActivityLock() { }

            public ActivityLock(FileLock fileLock)
            {
                User = fileLock?.User;
                PC = fileLock?.Computer;
                OpenDate = fileLock?.Time;
            }

            public string User { get; set; }
            public string PC { get; set; }
            public DateTime? OpenDate { get; set; }
        }
    }
}
