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
        CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.ContactsToMail, sender: BarButtonItemNewMail);
    }

    private void BarButtonItemNewMaiCC_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (FormViewType == ViewType.ContactsAddressBook)
            CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.ContactsToMail, sender: BarButtonItemNewMaiCC);
        else
            CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.NewMail, sender: BarButtonItemNewMaiCC);
    }


    private void BarBtnNewMail_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (FormViewType == ViewType.ContactsAddressBook)
            CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.ContactsToMail, sender: BarButtonItemNewMail);
        else
            CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.NewMail, sender: BarButtonItemNewMail);
    }

    private void BarButtonItemNewMailBCC_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (FormViewType == ViewType.ContactsAddressBook)
            CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.ContactsToMail, sender: BarButtonItemNewMailBCC);
        else
            CreateEmailAdress(btnSender: ElledexViewEventArgs.BarButtonSender.NewMail, sender: BarButtonItemNewMailBCC);
    }

    #endregion
}
