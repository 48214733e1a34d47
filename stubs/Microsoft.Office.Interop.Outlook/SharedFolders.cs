// Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): the members 017 AlroNex calls.
// The file store has one user, so another user's shared folder is the store's own default folder.
namespace Microsoft.Office.Interop.Outlook
{
    public partial class NameSpace
    {
        public Recipient GetRecipientFromID(string entryID) => new Recipient(entryID, entryID);
        public MAPIFolder GetSharedDefaultFolder(Recipient recipient, OlDefaultFolders folderType) => GetDefaultFolder(folderType);
    }

    public partial class Explorers
    {
        /// <summary>A new explorer window on the folder.</summary>
        public Explorer Add(object folder, OlFolderDisplayMode displayMode = OlFolderDisplayMode.olFolderDisplayNormal) =>
            new Explorer { CurrentFolder = folder as MAPIFolder };
    }
}
