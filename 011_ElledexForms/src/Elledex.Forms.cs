/*
 * Holds the settings for one mail-merge send as a plain mutable object: text values for subject,
 * account, sender, test address, save folder and template, flags for test mode and document
 * display, an optional activity and merge type, and three collections. The scalar properties read
 * and write their backing fields directly with no checks, so any value, null included, is
 * accepted. The collections are created once in the constructor and have no setters, so callers
 * change their contents instead of replacing them. ContactOids can also be refilled in one step
 * through SetContactOids.
 */
namespace Elledex.Forms;

using System.Collections.Generic;

using System.ComponentModel;

using System.IO;

using global::Elledex.Core.Items;

public class MailMergeSendOptions
{
    
    private string _Subject;
    
    private string _ContactCategory;
    
    private string _AccountName;
    
    private string _SentOnBehalfOfName;
    
    private string _TestEmailAddress;
    
    private string _SaveSentMessageFolderPath;
    
    private string _TemplateFileName;
    
    private SaveSentMessageFolderOption _SaveSentMessageFolderOption;
    
    private bool _TestModus;
    
    private ActivityItem _Activity;
    
    private bool _ShowDocument;
    
    private MailMergeType? _MailMergeType;
    
    /// <summary>
    /// Created as a BindingList, so code bound to Attachments gets list-change notifications when
    /// files are added or removed.
    /// </summary>
    private readonly ICollection<FileInfo> _attachments;
    
    private readonly List<int> _ContactOids;
    
    private readonly List<string> _SentContactIDs;
    
    /// <summary>
    /// Only the three collections are created here. Every string and the ActivityItem start as
    /// null, both bools start as false, MailMergeType starts as null, and
    /// SaveSentMessageFolderOption starts at its enum default.
    /// </summary>
    public MailMergeSendOptions()
    {
        this._attachments = new BindingList<FileInfo>();
        this._ContactOids = new List<int>();
        this._SentContactIDs = new List<string>();
    }
    
    public string Subject
    {
        get
        {
            return this._Subject;
        }
        set
        {
            this._Subject = value;
        }
    }
    
    public string ContactCategory
    {
        get
        {
            return this._ContactCategory;
        }
        set
        {
            this._ContactCategory = value;
        }
    }
    
    public string AccountName
    {
        get
        {
            return this._AccountName;
        }
        set
        {
            this._AccountName = value;
        }
    }
    
    public string SentOnBehalfOfName
    {
        get
        {
            return this._SentOnBehalfOfName;
        }
        set
        {
            this._SentOnBehalfOfName = value;
        }
    }
    
    public string TestEmailAddress
    {
        get
        {
            return this._TestEmailAddress;
        }
        set
        {
            this._TestEmailAddress = value;
        }
    }
    
    public string SaveSentMessageFolderPath
    {
        get
        {
            return this._SaveSentMessageFolderPath;
        }
        set
        {
            this._SaveSentMessageFolderPath = value;
        }
    }
    
    public string TemplateFileName
    {
        get
        {
            return this._TemplateFileName;
        }
        set
        {
            this._TemplateFileName = value;
        }
    }
    
    public SaveSentMessageFolderOption SaveSentMessageFolderOption
    {
        get
        {
            return this._SaveSentMessageFolderOption;
        }
        set
        {
            this._SaveSentMessageFolderOption = value;
        }
    }
    
    public bool TestModus
    {
        get
        {
            return this._TestModus;
        }
        set
        {
            this._TestModus = value;
        }
    }
    
    public ActivityItem Activity
    {
        get
        {
            return this._Activity;
        }
        set
        {
            this._Activity = value;
        }
    }
    
    public bool ShowDocument
    {
        get
        {
            return this._ShowDocument;
        }
        set
        {
            this._ShowDocument = value;
        }
    }
    
    /// <summary>
    /// Null means no merge type has been set, which is the state the constructor leaves it in.
    /// </summary>
    public MailMergeType? MailMergeType
    {
        get
        {
            return this._MailMergeType;
        }
        set
        {
            this._MailMergeType = value;
        }
    }
    
    /// <summary>
    /// Returns the live BindingList field, so adding to or removing from this collection changes
    /// the options object itself.
    /// </summary>
    public ICollection<FileInfo> Attachments
    {
        get
        {
            return this._attachments;
        }
    }
    
    public ICollection<int> ContactOids
    {
        get
        {
            return this._ContactOids;
        }
    }
    
    /// <summary>
    /// Starts empty, and nothing in this class adds to it, so its contents come only from callers.
    /// </summary>
    public ICollection<string> SentContactIDs
    {
        get
        {
            return this._SentContactIDs;
        }
    }
    
    /// <summary>
    /// The list is cleared before adding, so it ends up holding exactly the given items in their
    /// order, with duplicates kept. For example, if it holds 1 and 2, passing 3 and 3 leaves 3 and
    /// 3. A null argument makes AddRange throw after the clear, which leaves the list empty.
    /// </summary>
    public void SetContactOids(IEnumerable<int> items)
    {
        this._ContactOids.Clear();
        this._ContactOids.AddRange(items);
    }
}
