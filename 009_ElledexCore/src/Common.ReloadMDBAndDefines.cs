using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class Common
    {
        /// <summary>Reads the master data anew from its file (after another user or screen changed it).</summary>
        public static void ReloadMDB()
        {
            var mdb = MDB;
            MasterDataExtensions.Reload(ref mdb);
            MDB = mdb;
        }

        /// <summary>Fixed values of the screens.</summary>
        public static class Defines
        {
            /// <summary>The caption color (ARGB) of fields that show a value without a label of their own: gray.</summary>
            public const int ReadOnlyCaptionForeColor = unchecked((int)0xFF808080);
        }
    }
}
