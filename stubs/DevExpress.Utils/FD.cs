// Stand-in for DevExpress.Utils: the argument check the mail exporter calls.
using System;

namespace DevExpress.Utils
{
    public static class Guard
    {
        /// <summary>Throws ArgumentNullException, naming the argument, where the value is null.</summary>
        public static void ArgumentNotNull(object value, string name)
        {
            if (value == null) throw new ArgumentNullException(name);
        }
    }
}
