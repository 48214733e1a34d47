/*
 * Declares a validation contract whose single method returns a bool, plus two enums choosing a
 * sent-message folder action and a popup-menu folder type.
 */
using System.Windows.Forms;


namespace Elledex.Forms
{
    public interface IValidateChildrenWorkaround
    {

        bool ValidateChildrenEx();

    }

    public enum SaveSentMessageFolderOption
    {

        SaveToDeletetdItems,

        SaveToSentMail,

        Delete,

        SaveToEvent

    }

    public enum PopupMenuOutlookFolderType
    {

        Contact, 

        Task

    }

}
