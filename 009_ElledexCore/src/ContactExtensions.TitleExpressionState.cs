namespace Elledex.Core
{
    public static partial class ContactExtensions
    {
        /// <summary>
        /// A letter title expression being rewritten so that the woman (the UP… user properties of a
        /// couple's contact) comes first: ReplaceKey swaps {Key} and {UPKey}.
        /// </summary>
        private sealed class TitleExpressionState
        {
            public string Expression;

            public void ReplaceKey(string key)
            {
                const string marker = "\u0001";
                Expression = Expression
                    .Replace("{UP" + key + "}", marker)
                    .Replace("{" + key + "}", "{UP" + key + "}")
                    .Replace(marker, "{" + key + "}");
            }
        }
    }
}
