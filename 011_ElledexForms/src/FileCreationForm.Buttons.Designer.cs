namespace Elledex.Forms
{
	public partial class FileCreationForm : DevExpress.XtraEditors.XtraForm
{
		private void GridLookUpEdit_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
{
	if (e.KeyCode == System.Windows.Forms.Keys.E && e.Control)
	{
		SimpleButtonOK.PerformClick();
	}
}

		private void SimpleButtonOK_Click()
		{
			// WICHTIG - NULLEN VERHINDERN, DESWEGEN ZUVOR DOPPELT AUSFÜHREN !!!!
			SetValidationRules();
	if (ValidateChildren() && ValidateChildren())
	{
		DialogResult = System.Windows.Forms.DialogResult.OK;
		Close();
	}
}

private void SimpleButtonUseForAll_Click(object sender, System.EventArgs e)
{
	UseForAllFiles = true;
	SimpleButtonOK_Click();
}

private void SimpleButtonOKAndIndexToActivity_Click(object sender, System.EventArgs e)
{
	IndexToActivity = true;
	SimpleButtonOK_Click();
}

private void SimpleButtonCancel_Click(object sender, System.EventArgs e)
{
	DxValidationProvider1.SetValidationRule(Index1GridLookUpEdit, null);
	DxValidationProvider1.SetValidationRule(Index2GridLookUpEdit, null);
	DxValidationProvider1.SetValidationRule(Index3GridLookUpEdit, null);
	DxValidationProvider1.SetValidationRule(Index4GridLookUpEdit, null);
	DxValidationProvider1.SetValidationRule(Index5GridLookUpEdit, null);
	DxValidationProvider1.SetValidationRule(Index6GridLookUpEdit, null);
	DxValidationProvider1.SetValidationRule(IndexIsFirmaPopupContainerEdit, null);
	DxValidationProvider1.SetValidationRule(TextEditSubject, null);
	DxValidationProvider1.SetValidationRule(TextEditFileName, null);
	DialogResult = System.Windows.Forms.DialogResult.Cancel;
	Close();
}

}

}
