using System.Windows.Forms;

namespace Elledex.Core
{
    public static partial class OutlookExtension
    {
        /// <summary>x.ReleaseCom(): lets go of the COM object x.</summary>
        public static void ReleaseCom(this object obj) => ReleaseComObject(ref obj);

        /// <summary>ReleaseCom(x) written bare in a form: VB binds it to the form (Me); releases x and clears it.</summary>
        public static void ReleaseCom<T>(this IWin32Window form, ref T obj) where T : class => ReleaseCom(ref obj);
    }
}
