// Stand-in for Redemption (RDO over Extended MAPI): the RDO object of an Outlook item, as 012's form region asks for it.
namespace Redemption
{
    public partial class RDOSession
    {
        /// <summary>The RDO folder or message of the Outlook folder or item (found by its EntryID in the same store; 017 passes folders).</summary>
        public object GetRDOObjectFromOutlookObject(object outlookObject)
        {
            var entryID = (string)outlookObject.GetType().GetProperty("EntryID").GetValue(outlookObject);
            return MailStore.Store.FindFolder(entryID) != null ? (object)GetFolderFromID(entryID) : GetMessageFromID(entryID);
        }
    }
}
