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

        /// <summary>True when the folder's items can be read (a folder without read rights throws on access).</summary>
        public static bool CanRead(Redemption.RDOFolder folder)
        {
            try
            {
                return folder != null && folder.Items.Count >= 0;
            }
            catch (System.Exception ex)
            {
                ex.SaveIfDebugmodus();
                return false;
            }
        }

        /// <summary>The store (mailbox) of the session named after the e-mail address; the default store when
        /// no store carries that name or no address is given.</summary>
        public static Redemption.RDOStore GetSubjectStore(string emailAddress)
        {
            var session = Common.RDOSession ?? RDOExtension.CreateRDOSession(true);
            if (!string.IsNullOrEmpty(emailAddress))
                foreach (Redemption.RDOStore store in session.Stores)
                    if (store.Name.IndexOf(emailAddress, System.StringComparison.OrdinalIgnoreCase) >= 0)
                        return store;
            return session.DefaultStore;
        }

        public static void ReleaseCom<T>(ref T obj) where T : class
        {
            object o = obj;
            ReleaseComObject(ref o);
            obj = null;
        }
    }
}
