using System.Runtime.InteropServices;

namespace Elledex.Core
{
    /// <summary>Lets go of the COM objects of Outlook, Redemption and Office.</summary>
    public static partial class OutlookExtension
    {
        /// <summary>A binary property of the item as hex text (as Outlook's BinaryToString writes it); "" when it is not set.</summary>
        public static string BinaryFieldToString(this Redemption._MAPIProp item, MAPITags tag) =>
            item[(int)tag] is byte[] bytes ? System.BitConverter.ToString(bytes).Replace("-", "") : "";

        /// <summary>Releases a COM object (other objects are only dropped) and clears the reference.</summary>
        public static void ReleaseComObject(ref object obj)
        {
            if (obj != null && Marshal.IsComObject(obj))
                Marshal.ReleaseComObject(obj);
            obj = null;
        }

        public static void ReleaseCom<T>(ref T obj) where T : class
        {
            object o = obj;
            ReleaseComObject(ref o);
            obj = null;
        }
    }
}
