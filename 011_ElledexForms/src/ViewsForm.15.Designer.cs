using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;

namespace Elledex.Forms;

public partial class ViewsForm : DevExpress.XtraBars.Ribbon.RibbonForm
{
    #region Methoden

    private void BarBtnContactsToMail_ItemClick(object sender, ItemClickEventArgs e)
    {
        CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.ContactsToMail, barButtonSender: BarButtonItemNewMail);
    }

    private void BarButtonItemNewMaiCC_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (FormViewType == ViewType.ContactsAddressBook)
            CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.ContactsToMail, barButtonSender: BarButtonItemNewMaiCC);
        else
            CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.NewMail, barButtonSender: BarButtonItemNewMaiCC);
    }


    private void BarBtnNewMail_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (FormViewType == ViewType.ContactsAddressBook)
            CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.ContactsToMail, barButtonSender: BarButtonItemNewMail);
        else
            CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.NewMail, barButtonSender: BarButtonItemNewMail);
    }

    private void BarButtonItemNewMailBCC_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (FormViewType == ViewType.ContactsAddressBook)
            CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.ContactsToMail, barButtonSender: BarButtonItemNewMailBCC);
        else
            CreateEmailAdress(recipientType: ElledexViewEventArgs.BarButtonSender.NewMail, barButtonSender: BarButtonItemNewMailBCC);
    }

    #endregion
}
