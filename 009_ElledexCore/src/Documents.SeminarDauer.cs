using System;

namespace Elledex.Core
{
    public partial class Documents
    {
        /// <summary>Formats a seminar's duration; the main program hands its formatter in where the seminar module is licensed.</summary>
        public static event Func<TimeSpan, string> GetSeminarDauerString;
    }
}
