using Elledex.Core;

namespace PGK.Extensions
{
    public static partial class MiscellaneousExtension
    {
        /// <summary>The subject starts with the status mail prefix (as a call on the subject, as 012's importer makes it).</summary>
        public static bool CheckIfStartsWithStatusMailPräfix(this string subject) => Common.CheckIfStartsWithStatusMailPräfix(subject);
    }
}
