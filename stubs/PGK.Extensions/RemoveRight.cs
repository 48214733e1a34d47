// Stand-in for PGK.Extensions: the string extension 012 calls.
namespace PGK.Extensions
{
    public static partial class StringExtensions
    {
        /// <summary>The text without its last characters (all of them when it is shorter).</summary>
        public static string RemoveRight(this string value, int characterCount) =>
            value.Length > characterCount ? value.Substring(0, value.Length - characterCount) : "";
    }
}
