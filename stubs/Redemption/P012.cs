// Stand-in for Redemption (RDO over Extended MAPI): the RDO object of an Outlook item, as 012's form region asks for it.
namespace Redemption
{
    public partial class RDOSession
    {
        /// <summary>The RDO message of the Outlook item (found by its EntryID in the same store).</summary>
        public object GetRDOObjectFromOutlookObject(object outlookObject) =>
            GetMessageFromID((string)outlookObject.GetType().GetProperty("EntryID").GetValue(outlookObject));
    }
}
