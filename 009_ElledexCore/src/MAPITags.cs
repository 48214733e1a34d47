namespace Elledex.Core
{
    /// <summary>The MAPI property tags (id and type) that Elledex reads and writes on Outlook items.</summary>
    public enum MAPITags : int
    {
        PR_CONVERSATION_TOPIC = 0x0070001F,
        PR_HASATTACH = 0x0E1B000B,
        PR_CONFLICT_ITEMS = 0x10981102,
        PR_AddrType = 0x3002001F,
        PR_EMAIL_ADDRESS = 0x3003001F,
        PR_SEARCH_KEY = 0x300B0102,
        PR_ATTACH_MIME_TAG = 0x370E001F,
        PR_ATTACH_MIME_TAG_A = 0x370E001E,
        PR_ATTACH_CONTENT_ID = 0x3712001F,
        PR_ATTACH_FLAGS = 0x37140003,
        PR_PrimarySMTPAddress = 0x39FE001F,
        PR_PUBLIC_FOLDER_ENTRYID = 0x663C0102,
        PR_EMS_AB_PROXY_ADDRESSES = unchecked((int)0x800F101F),
    }
}
