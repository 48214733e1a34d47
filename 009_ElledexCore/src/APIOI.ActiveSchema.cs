namespace Elledex.Core
{
    public static partial class APIOI
    {
        /// <summary>The schema (the API's table set) the checks run on; empty for the default one.</summary>
        public static string ActiveSchema { get; set; } = "";
    }
}
