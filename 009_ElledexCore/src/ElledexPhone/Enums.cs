namespace Elledex.Core.ElledexPhone
{
    /// <summary>When a phone action runs: never, when a call rings, or when it is answered.</summary>
    public enum States
    {
        Never,
        Ringing,
        Connected
    }

    /// <summary>Which contacts the phone's index holds: ids only, ids and personal contacts, ids and all contacts, or the OIP list.</summary>
    public enum ContactsIndexTyp
    {
        IDOnly,
        IDandPeronsal,
        IDandAll,
        OIP
    }
}
