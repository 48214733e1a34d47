using System.Linq;
using System.Net;
using DevExpress.XtraBars;
using Elledex.Core;
using Elledex.Core.OutlookHelper;

namespace Elledex.Forms;

/// <summary>The master data the form edits, its lock, and the buttons whose handlers the pieces wire but don't hold.</summary>
public partial class MasterDataForm
{
    internal Elledex.Core.Items.MasterData MasterData { get => _MasterData; set => _MasterData = value; }

    /// <summary>The master data of an older version could not be brought to the current form.</summary>
    internal static void ShowMessageConvertFail() =>
        "Die Stammdatenbank konnte nicht in das aktuelle Format konvertiert werden!".ShowMsgBox(System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);

    /// <summary>Releases the master-data lock that opening the form took.</summary>
    private void Unlock() => FileLock.Unlock(FileLock.LockTyp.Masterdata, null, false);

    private void btnCategories_ItemClick(object sender, ItemClickEventArgs e) => ShowCategories();

    /// <summary>Adds Outlook's categories that the master data doesn't hold yet, then shows the categories.</summary>
    private void btnCategoriesReadFromOL_ItemClick(object sender, ItemClickEventArgs e)
    {
        ValidateAndCloseEditor();
        foreach (var category in OutlookController.GetOlCategoriesMasterList())
            if (!MasterData.Categories.Any(c => c.Name == category.Name))
                MasterData.Categories.Add(category);
        ShowCategories();
    }

    /// <summary>Adds the directory's users that the master data doesn't hold yet, by account name, after a login to the directory.</summary>
    private void BarButtonItemUserActiveDirectory_ItemClick(object sender, ItemClickEventArgs e)
    {
        ValidateAndCloseEditor();
        var credentials = new NetworkCredential();
        if (!ActiveDirectory.CheckLogin(ref credentials))
            return;
        var directory = new ActiveDirectory();
        directory.GetADUserList(ref credentials);
        foreach (var adUser in directory.ADUserList)
            if (!MasterData.Users.Any(u => string.Equals(u.Name, adUser.AccountName, System.StringComparison.OrdinalIgnoreCase)))
                MasterData.Users.Add(new Elledex.Core.Items.MasterData.User { Name = adUser.AccountName });
    }

    /// <summary>The status bar counts the rows (and the active users) as rows come and go or a user's flags change.</summary>
    private void HandleRowCountChanged(object sender, System.EventArgs e) => SetStatusText();

    private void HandleCellValueChanged(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e) => SetStatusText();

    /// <summary>A row added to a grouped table shows in an open group.</summary>
    private void RefreshAfterRowCountChanged(object sender, System.EventArgs e) => GridViewMain.ExpandAllGroups();
}
