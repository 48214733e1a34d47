// Stand-in for Redemption's enumerations, numbered as in Redemption and Outlook.
namespace Redemption
{
    /// <summary>
    /// Only some of Redemption's default folders appear here; its enumeration also has others, such
    /// as olFolderJunk (23).
    /// </summary>
    public enum rdoDefaultFolders { olFolderDeletedItems = 3, olFolderOutbox = 4, olFolderSentItems = 5, olFolderSentMail = 5, olFolderInbox = 6, olFolderCalendar = 9, olFolderContacts = 10, olFolderJournal = 11, olFolderNotes = 12, olFolderTasks = 13, olFolderDrafts = 16, olFolderConflicts = 19, olPublicFoldersFavorites }
    public enum rdoItemType { olMailItem = 0, olAppointmentItem = 1, olContactItem = 2, olTaskItem = 3, olJournalItem = 4, olNoteItem = 5, olPostItem = 6, olDistributionListItem = 7 }
    public enum rdoUserPropertyType { olOutlookInternal = 0, olText = 1, olNumber = 3, olDateTime = 5, olYesNo = 6, olDuration = 7, olKeywords = 11, olPercent = 12, olCurrency = 14, olFormula = 18, olCombination = 19, olInteger = 20, rdoTypeText = 1, rdoTypeDateTime = 5 }
    public enum rdoMailRecipientType { olOriginator = 0, olTo = 1, olCC = 2, olBCC = 3 }
    public enum rdoExchangeConnectionMode { olNoExchange = 0, olOffline = 100, olCachedOffline = 200, olDisconnected = 300, olCachedDisconnected = 400, olCachedConnectedHeaders = 500, olCachedConnectedDrizzle = 600, olCachedConnectedFull = 700, olOnline = 800 }
    public enum rdoSaveAsType { olTXT = 0, olRTF = 1, olTemplate = 2, olMSG = 3, olDoc = 4, olHTML = 5, olVCard = 6, olVCal = 7, olICal = 8, olMSGUnicode = 9, olMHTML = 10, olMHTMLWithAddresses = 1034, olHTMLEmbeddedImages = 1033 }
    public enum redDeleteFlags { dfSoftDelete = 0, dfMoveToDeletedItems = 1, dfHardDelete = 2 }
    public enum rdoDeleteFlags { dfSoftDelete = 0, dfMoveToDeletedItems = 1, dfHardDelete = 2 }
    public enum rdoEncryptionKind { ecUnknown = 0, ecSigned = 1, ecClearSigned = 2, ecEncrypted = 3 }
    public enum rdoCategoryShortcutKey { olCategoryShortcutKeyNone = 0 }
    public enum rdoTaskStatus { olTaskNotStarted = 0, olTaskInProgress = 1, olTaskComplete = 2, olTaskWaiting = 3, olTaskDeferred = 4 }
    public enum rdoBusyStatus { olFree = 0, olTentative = 1, olBusy = 2, olOutOfOffice = 3, olWorkingElsewhere = 4 }
    public enum rdoMailingAddress { olNone = 0, olHome = 1, olBusiness = 2, olOther = 3 }
    public enum TxStoreKind { skUnknown = 0, skBCM = 7, skPstAnsi = 1, skPstUnicode = 2, skPrimaryExchangeMailbox = 3, skDelegateExchangeMailbox = 4, skPublicFolders = 5 }
    public enum rdoFolderKind { fkGeneric = 1, fkSearch = 2 }
    public enum rdoFileUnderId { fasAdHoc = 0, fasLastFirst = 1, fasFirstLast = 2, fasCompany = 3 }
}

namespace Redemption
{
    /// <summary>MAPI property types, the low word of a property tag.</summary>
    public enum TagTypes { TypeInt16 = 0x2, TypeInt32 = 0x3, TypeDouble = 0x5, TypeCurrency = 0x6, TypeBoolean = 0xB, TypeInt64 = 0x14, TypeUnicode = 0x1F, TypeSysTime = 0x40, TypeBinary = 0x102 }
}
