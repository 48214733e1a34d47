using Elledex.Core;
using PGK.Extensions;
namespace Elledex.Forms
{
	public partial class ContactChangerForm : DevExpress.XtraEditors.XtraForm
	{

		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ContactChangerForm));
			LayoutControl1 = new DevExpress.XtraLayout.LayoutControl();
			SimpleButtonSelectNothing = new DevExpress.XtraEditors.SimpleButton();
			CheckEditTasksAll = new DevExpress.XtraEditors.CheckEdit();
			VGridControl1 = new DevExpress.XtraVerticalGrid.VGridControl();
			RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
			MemoEdit1 = new DevExpress.XtraEditors.MemoEdit();
			SimpleButtonCancel = new DevExpress.XtraEditors.SimpleButton();
			SimpleButtonSelectAll = new DevExpress.XtraEditors.SimpleButton();
			CheckEditTasksNotRefresh = new DevExpress.XtraEditors.CheckEdit();
			CheckEditTasksActive = new DevExpress.XtraEditors.CheckEdit();
			ProgressBarControl1 = new DevExpress.XtraEditors.ProgressBarControl();
			SimpleButtonOK = new DevExpress.XtraEditors.SimpleButton();
			LabelControl1 = new DevExpress.XtraEditors.LabelControl();
			LayoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
			LayoutControlItemOK = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItemCancel = new DevExpress.XtraLayout.LayoutControlItem();
			EmptySpaceItem2 = new DevExpress.XtraLayout.EmptySpaceItem();
			LayoutControlGroup2 = new DevExpress.XtraLayout.LayoutControlGroup();
			LayoutControlItemStatus = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItemProgressBar = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlGroupTasks = new DevExpress.XtraLayout.LayoutControlGroup();
			LayoutControlItemTasksActive = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItemTasksNotRefresh = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItemTaskAll = new DevExpress.XtraLayout.LayoutControlItem();
			EmptySpaceItem1 = new DevExpress.XtraLayout.EmptySpaceItem();
			LayoutControlGroupContact = new DevExpress.XtraLayout.LayoutControlGroup();
			LayoutControlItem1 = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItemContacts = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItem2 = new DevExpress.XtraLayout.LayoutControlItem();
			LayoutControlItem3 = new DevExpress.XtraLayout.LayoutControlItem();
			EmptySpaceItem3 = new DevExpress.XtraLayout.EmptySpaceItem();
			ContainerFixComponent1 = new Elledex.VisualStudioHelper.ContainerFixComponent(components);
			SimpleLabelItem1 = new DevExpress.XtraLayout.SimpleLabelItem();
			((System.ComponentModel.ISupportInitialize)LayoutControl1).BeginInit();
			LayoutControl1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)CheckEditTasksAll.Properties).BeginInit();
			((System.ComponentModel.ISupportInitialize)VGridControl1).BeginInit();
			((System.ComponentModel.ISupportInitialize)RepositoryItemCheckEdit1).BeginInit();
			((System.ComponentModel.ISupportInitialize)MemoEdit1.Properties).BeginInit();
			((System.ComponentModel.ISupportInitialize)CheckEditTasksNotRefresh.Properties).BeginInit();
			((System.ComponentModel.ISupportInitialize)CheckEditTasksActive.Properties).BeginInit();
			((System.ComponentModel.ISupportInitialize)ProgressBarControl1.Properties).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemOK).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemCancel).BeginInit();
			((System.ComponentModel.ISupportInitialize)EmptySpaceItem2).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroup2).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemStatus).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemProgressBar).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroupTasks).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemTasksActive).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemTasksNotRefresh).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemTaskAll).BeginInit();
			((System.ComponentModel.ISupportInitialize)EmptySpaceItem1).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroupContact).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItem1).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemContacts).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItem2).BeginInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItem3).BeginInit();
			((System.ComponentModel.ISupportInitialize)EmptySpaceItem3).BeginInit();
			((System.ComponentModel.ISupportInitialize)SimpleLabelItem1).BeginInit();
			SuspendLayout();
			//
			//LayoutControl1
			//
			LayoutControl1.Controls.Add(SimpleButtonSelectNothing);
			LayoutControl1.Controls.Add(CheckEditTasksAll);
			LayoutControl1.Controls.Add(VGridControl1);
			LayoutControl1.Controls.Add(MemoEdit1);
			LayoutControl1.Controls.Add(SimpleButtonCancel);
			LayoutControl1.Controls.Add(SimpleButtonSelectAll);
			LayoutControl1.Controls.Add(CheckEditTasksNotRefresh);
			LayoutControl1.Controls.Add(CheckEditTasksActive);
			LayoutControl1.Controls.Add(ProgressBarControl1);
			LayoutControl1.Controls.Add(SimpleButtonOK);
			LayoutControl1.Controls.Add(LabelControl1);
			LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
			LayoutControl1.Location = new System.Drawing.Point(0, 0);
			LayoutControl1.Name = "LayoutControl1";
			LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(634, 199, 354, 397);
			LayoutControl1.Root = LayoutControlGroup1;
			LayoutControl1.Size = new System.Drawing.Size(517, 617);
			LayoutControl1.TabIndex = 0;
			LayoutControl1.Text = "LayoutControl1";
			//
			//SimpleButtonSelectNothing
			//
			SimpleButtonSelectNothing.Location = new System.Drawing.Point(410, 337);
			SimpleButtonSelectNothing.Name = "SimpleButtonSelectNothing";
			SimpleButtonSelectNothing.Size = new System.Drawing.Size(94, 22);
			SimpleButtonSelectNothing.StyleController = LayoutControl1;
			SimpleButtonSelectNothing.TabIndex = 12;
			SimpleButtonSelectNothing.Text = "Keine auswählen";
			//
			//CheckEditTasksAll
			//
			CheckEditTasksAll.Location = new System.Drawing.Point(147, 394);
			CheckEditTasksAll.Name = "CheckEditTasksAll";
			CheckEditTasksAll.Properties.Caption = "Alle Vorgänge";
			CheckEditTasksAll.Properties.CheckStyle = (DevExpress.XtraEditors.Controls.CheckStyles)(-1);
			CheckEditTasksAll.Properties.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked;
			CheckEditTasksAll.Properties.RadioGroupIndex = 0;
			CheckEditTasksAll.Size = new System.Drawing.Size(96, 19);
			CheckEditTasksAll.StyleController = LayoutControl1;
			CheckEditTasksAll.TabIndex = 7;
			CheckEditTasksAll.TabStop = false;
			//
			//VGridControl1
			//
			VGridControl1.Appearance.ReadOnlyRecordValue.ForeColor = System.Drawing.SystemColors.ControlText;
			VGridControl1.Appearance.ReadOnlyRecordValue.Options.UseForeColor = true;
			VGridControl1.BandsInterval = 1;
			VGridControl1.LayoutStyle = DevExpress.XtraVerticalGrid.LayoutViewStyle.SingleRecordView;
			VGridControl1.Location = new System.Drawing.Point(13, 87);
			VGridControl1.Name = "VGridControl1";
			VGridControl1.OptionsView.AutoScaleBands = true;
			VGridControl1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { RepositoryItemCheckEdit1 });
			VGridControl1.Size = new System.Drawing.Size(491, 246);
			VGridControl1.TabIndex = 6;
			VGridControl1.UseDisabledStatePainter = false;
			//
			//RepositoryItemCheckEdit1
			//
			RepositoryItemCheckEdit1.AutoHeight = false;
			RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1";
			RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked;
			//
			//MemoEdit1
			//
			MemoEdit1.Location = new System.Drawing.Point(14, 482);
			MemoEdit1.Name = "MemoEdit1";
			MemoEdit1.Properties.ReadOnly = true;
			MemoEdit1.Size = new System.Drawing.Size(489, 73);
			MemoEdit1.StyleController = LayoutControl1;
			MemoEdit1.TabIndex = 5;
			//
			//SimpleButtonCancel
			//
			SimpleButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			SimpleButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			SimpleButtonCancel.Location = new System.Drawing.Point(409, 588);
			SimpleButtonCancel.Name = "SimpleButtonCancel";
			SimpleButtonCancel.Size = new System.Drawing.Size(101, 22);
			SimpleButtonCancel.StyleController = LayoutControl1;
			SimpleButtonCancel.TabIndex = 2;
			SimpleButtonCancel.Text = "Abbrechen";
			//
			//SimpleButtonSelectAll
			//
			SimpleButtonSelectAll.Location = new System.Drawing.Point(311, 337);
			SimpleButtonSelectAll.Name = "SimpleButtonSelectAll";
			SimpleButtonSelectAll.Size = new System.Drawing.Size(95, 22);
			SimpleButtonSelectAll.StyleController = LayoutControl1;
			SimpleButtonSelectAll.TabIndex = 11;
			SimpleButtonSelectAll.Text = "Alle auswählen";
			//
			//CheckEditTasksNotRefresh
			//
			CheckEditTasksNotRefresh.Location = new System.Drawing.Point(247, 394);
			CheckEditTasksNotRefresh.Name = "CheckEditTasksNotRefresh";
			CheckEditTasksNotRefresh.Properties.Caption = "Keine Vorgänge aktualisieren";
			CheckEditTasksNotRefresh.Properties.CheckStyle = (DevExpress.XtraEditors.Controls.CheckStyles)(-1);
			CheckEditTasksNotRefresh.Properties.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked;
			CheckEditTasksNotRefresh.Properties.RadioGroupIndex = 0;
			CheckEditTasksNotRefresh.Size = new System.Drawing.Size(172, 19);
			CheckEditTasksNotRefresh.StyleController = LayoutControl1;
			CheckEditTasksNotRefresh.TabIndex = 9;
			CheckEditTasksNotRefresh.TabStop = false;
			//
			//CheckEditTasksActive
			//
			CheckEditTasksActive.EditValue = true;
			CheckEditTasksActive.Location = new System.Drawing.Point(14, 394);
			CheckEditTasksActive.Name = "CheckEditTasksActive";
			CheckEditTasksActive.Properties.Caption = "Nur aktive Vorgänge";
			CheckEditTasksActive.Properties.CheckStyle = (DevExpress.XtraEditors.Controls.CheckStyles)(-1);
			CheckEditTasksActive.Properties.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked;
			CheckEditTasksActive.Properties.RadioGroupIndex = 0;
			CheckEditTasksActive.Size = new System.Drawing.Size(129, 19);
			CheckEditTasksActive.StyleController = LayoutControl1;
			CheckEditTasksActive.TabIndex = 8;
			//
			//ProgressBarControl1
			//
			ProgressBarControl1.Location = new System.Drawing.Point(14, 559);
			ProgressBarControl1.Name = "ProgressBarControl1";
			ProgressBarControl1.Properties.Step = 1;
			ProgressBarControl1.Size = new System.Drawing.Size(489, 18);
			ProgressBarControl1.StyleController = LayoutControl1;
			ProgressBarControl1.TabIndex = 4;
			//
			//SimpleButtonOK
			//
			SimpleButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			SimpleButtonOK.Location = new System.Drawing.Point(295, 588);
			SimpleButtonOK.Name = "SimpleButtonOK";
			SimpleButtonOK.Size = new System.Drawing.Size(110, 22);
			SimpleButtonOK.StyleController = LayoutControl1;
			SimpleButtonOK.TabIndex = 1;
			SimpleButtonOK.Text = "Übernehmen";
			//
			//LabelControl1
			//
			LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
			LabelControl1.Location = new System.Drawing.Point(13, 31);
			LabelControl1.Name = "LabelControl1";
			LabelControl1.Size = new System.Drawing.Size(491, 52);
			LabelControl1.StyleController = LayoutControl1;
			LabelControl1.TabIndex = 10;
			LabelControl1.Text = resources.GetString("LabelControl1.Text");
			//
			//LayoutControlGroup1
			//
			LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1";
			LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
			LayoutControlGroup1.GroupBordersVisible = false;
			LayoutControlGroup1.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItemOK, LayoutControlItemCancel, EmptySpaceItem2, LayoutControlGroup2, LayoutControlGroupTasks, LayoutControlGroupContact });
			LayoutControlGroup1.Name = "Root";
			LayoutControlGroup1.Padding = new DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
			LayoutControlGroup1.Size = new System.Drawing.Size(517, 617);
			LayoutControlGroup1.TextVisible = false;
			//
			//LayoutControlItemOK
			//
			LayoutControlItemOK.Control = SimpleButtonOK;
			LayoutControlItemOK.CustomizationFormText = "LayoutControlItemOK";
			LayoutControlItemOK.Location = new System.Drawing.Point(288, 581);
			LayoutControlItemOK.Name = "LayoutControlItemOK";
			LayoutControlItemOK.Size = new System.Drawing.Size(114, 26);
			LayoutControlItemOK.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemOK.TextVisible = false;
			//
			//LayoutControlItemCancel
			//
			LayoutControlItemCancel.Control = SimpleButtonCancel;
			LayoutControlItemCancel.CustomizationFormText = "LayoutControlItemCancel";
			LayoutControlItemCancel.Location = new System.Drawing.Point(402, 581);
			LayoutControlItemCancel.Name = "LayoutControlItemCancel";
			LayoutControlItemCancel.Size = new System.Drawing.Size(105, 26);
			LayoutControlItemCancel.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemCancel.TextVisible = false;
			//
			//EmptySpaceItem2
			//
			EmptySpaceItem2.AllowHotTrack = false;
			EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2";
			EmptySpaceItem2.Location = new System.Drawing.Point(0, 581);
			EmptySpaceItem2.Name = "EmptySpaceItem2";
			EmptySpaceItem2.Size = new System.Drawing.Size(288, 26);
			EmptySpaceItem2.TextSize = new System.Drawing.Size(0, 0);
			//
			//LayoutControlGroup2
			//
			LayoutControlGroup2.CustomizationFormText = "Status";
			LayoutControlGroup2.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItemStatus, LayoutControlItemProgressBar });
			LayoutControlGroup2.Location = new System.Drawing.Point(0, 434);
			LayoutControlGroup2.Name = "LayoutControlGroup2";
			LayoutControlGroup2.Padding = new DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4);
			LayoutControlGroup2.Size = new System.Drawing.Size(507, 147);
			LayoutControlGroup2.Text = "Status";
			//
			//LayoutControlItemStatus
			//
			LayoutControlItemStatus.Control = MemoEdit1;
			LayoutControlItemStatus.CustomizationFormText = "Status:";
			LayoutControlItemStatus.Location = new System.Drawing.Point(0, 0);
			LayoutControlItemStatus.Name = "LayoutControlItemStatus";
			LayoutControlItemStatus.Size = new System.Drawing.Size(493, 93);
			LayoutControlItemStatus.Text = "Status:";
			LayoutControlItemStatus.TextLocation = DevExpress.Utils.Locations.Top;
			LayoutControlItemStatus.TextSize = new System.Drawing.Size(437, 13);
			//
			//LayoutControlItemProgressBar
			//
			LayoutControlItemProgressBar.Control = ProgressBarControl1;
			LayoutControlItemProgressBar.CustomizationFormText = "LayoutControlItemProgressBar";
			LayoutControlItemProgressBar.Location = new System.Drawing.Point(0, 93);
			LayoutControlItemProgressBar.Name = "LayoutControlItemProgressBar";
			LayoutControlItemProgressBar.Size = new System.Drawing.Size(493, 22);
			LayoutControlItemProgressBar.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
			LayoutControlItemProgressBar.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemProgressBar.TextVisible = false;
			//
			//LayoutControlGroupTasks
			//
			LayoutControlGroupTasks.CustomizationFormText = "Vorgänge aktualisieren";
			LayoutControlGroupTasks.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItemTasksActive, LayoutControlItemTasksNotRefresh, LayoutControlItemTaskAll, EmptySpaceItem1, SimpleLabelItem1 });
			LayoutControlGroupTasks.Location = new System.Drawing.Point(0, 362);
			LayoutControlGroupTasks.Name = "LayoutControlGroupTasks";
			LayoutControlGroupTasks.Padding = new DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4);
			LayoutControlGroupTasks.Size = new System.Drawing.Size(507, 72);
			LayoutControlGroupTasks.Text = "Vorgänge aktualisieren";
			//
			//LayoutControlItemTasksActive
			//
			LayoutControlItemTasksActive.Control = CheckEditTasksActive;
			LayoutControlItemTasksActive.CustomizationFormText = "TasksActive";
			LayoutControlItemTasksActive.Location = new System.Drawing.Point(0, 0);
			LayoutControlItemTasksActive.Name = "LayoutControlItemTasksActive";
			LayoutControlItemTasksActive.Size = new System.Drawing.Size(133, 23);
			LayoutControlItemTasksActive.Text = "TasksActive";
			LayoutControlItemTasksActive.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemTasksActive.TextVisible = false;
			//
			//LayoutControlItemTasksNotRefresh
			//
			LayoutControlItemTasksNotRefresh.Control = CheckEditTasksNotRefresh;
			LayoutControlItemTasksNotRefresh.CustomizationFormText = "TasksNotRefresh";
			LayoutControlItemTasksNotRefresh.Location = new System.Drawing.Point(233, 0);
			LayoutControlItemTasksNotRefresh.Name = "LayoutControlItemTasksNotRefresh";
			LayoutControlItemTasksNotRefresh.Size = new System.Drawing.Size(176, 23);
			LayoutControlItemTasksNotRefresh.Text = "TasksNotRefresh";
			LayoutControlItemTasksNotRefresh.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemTasksNotRefresh.TextVisible = false;
			//
			//LayoutControlItemTaskAll
			//
			LayoutControlItemTaskAll.Control = CheckEditTasksAll;
			LayoutControlItemTaskAll.CustomizationFormText = "TasksAll";
			LayoutControlItemTaskAll.Location = new System.Drawing.Point(133, 0);
			LayoutControlItemTaskAll.Name = "LayoutControlItemTaskAll";
			LayoutControlItemTaskAll.Size = new System.Drawing.Size(100, 23);
			LayoutControlItemTaskAll.Text = "TasksAll";
			LayoutControlItemTaskAll.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemTaskAll.TextVisible = false;
			//
			//EmptySpaceItem1
			//
			EmptySpaceItem1.AllowHotTrack = false;
			EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1";
			EmptySpaceItem1.Location = new System.Drawing.Point(409, 0);
			EmptySpaceItem1.Name = "EmptySpaceItem1";
			EmptySpaceItem1.Size = new System.Drawing.Size(84, 23);
			EmptySpaceItem1.TextSize = new System.Drawing.Size(0, 0);
			//
			//LayoutControlGroupContact
			//
			LayoutControlGroupContact.CustomizationFormText = "Kontakte aktualisieren";
			LayoutControlGroupContact.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItem1, LayoutControlItemContacts, LayoutControlItem2, LayoutControlItem3, EmptySpaceItem3 });
			LayoutControlGroupContact.Location = new System.Drawing.Point(0, 0);
			LayoutControlGroupContact.Name = "LayoutControlGroupContact";
			LayoutControlGroupContact.Padding = new DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3);
			LayoutControlGroupContact.Size = new System.Drawing.Size(507, 362);
			LayoutControlGroupContact.Text = "Kontakte aktualisieren";
			//
			//LayoutControlItem1
			//
			LayoutControlItem1.Control = LabelControl1;
			LayoutControlItem1.CustomizationFormText = "LayoutControlItem1";
			LayoutControlItem1.Location = new System.Drawing.Point(0, 0);
			LayoutControlItem1.Name = "LayoutControlItem1";
			LayoutControlItem1.Size = new System.Drawing.Size(495, 56);
			LayoutControlItem1.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItem1.TextVisible = false;
			//
			//LayoutControlItemContacts
			//
			LayoutControlItemContacts.Control = VGridControl1;
			LayoutControlItemContacts.CustomizationFormText = "Kontakte aktualisieren";
			LayoutControlItemContacts.Location = new System.Drawing.Point(0, 56);
			LayoutControlItemContacts.Name = "LayoutControlItemContacts";
			LayoutControlItemContacts.Size = new System.Drawing.Size(495, 250);
			LayoutControlItemContacts.Text = "Kontakte aktualisieren";
			LayoutControlItemContacts.TextLocation = DevExpress.Utils.Locations.Top;
			LayoutControlItemContacts.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItemContacts.TextVisible = false;
			//
			//LayoutControlItem2
			//
			LayoutControlItem2.Control = SimpleButtonSelectAll;
			LayoutControlItem2.CustomizationFormText = "Alle auswählen";
			LayoutControlItem2.Location = new System.Drawing.Point(298, 306);
			LayoutControlItem2.Name = "LayoutControlItem2";
			LayoutControlItem2.Size = new System.Drawing.Size(99, 26);
			LayoutControlItem2.Text = "Alle auswählen";
			LayoutControlItem2.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItem2.TextVisible = false;
			//
			//LayoutControlItem3
			//
			LayoutControlItem3.Control = SimpleButtonSelectNothing;
			LayoutControlItem3.CustomizationFormText = "Keine auswählen";
			LayoutControlItem3.Location = new System.Drawing.Point(397, 306);
			LayoutControlItem3.Name = "LayoutControlItem3";
			LayoutControlItem3.Size = new System.Drawing.Size(98, 26);
			LayoutControlItem3.Text = "Keine auswählen";
			LayoutControlItem3.TextSize = new System.Drawing.Size(0, 0);
			LayoutControlItem3.TextVisible = false;
			//
			//EmptySpaceItem3
			//
			EmptySpaceItem3.AllowHotTrack = false;
			EmptySpaceItem3.CustomizationFormText = "EmptySpaceItem3";
			EmptySpaceItem3.Location = new System.Drawing.Point(0, 306);
			EmptySpaceItem3.Name = "EmptySpaceItem3";
			EmptySpaceItem3.Size = new System.Drawing.Size(298, 26);
			EmptySpaceItem3.TextSize = new System.Drawing.Size(0, 0);
			//
			//SimpleLabelItem1
			//
			SimpleLabelItem1.AllowHotTrack = false;
			SimpleLabelItem1.Location = new System.Drawing.Point(0, 23);
			SimpleLabelItem1.Name = "SimpleLabelItem1";
			SimpleLabelItem1.Size = new System.Drawing.Size(493, 17);
			SimpleLabelItem1.Text = "Hinweis: Es werden ALLE Eigenschaften des Kontaktes in den Vorgängen ÜBERSCHRIEBEN!";
			SimpleLabelItem1.TextSize = new System.Drawing.Size(437, 13);
			//
			//ContactChangerForm
			//
			AutoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
			AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			AutoSize = true;
			CancelButton = SimpleButtonCancel;
			ClientSize = new System.Drawing.Size(517, 617);
			Controls.Add(LayoutControl1);
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow;
			MinimumSize = new System.Drawing.Size(527, 645);
			Name = "ContactChangerForm";
			ShowIcon = false;
			ShowInTaskbar = false;
			StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			Text = "Kontakt Informationen ändern";
			((System.ComponentModel.ISupportInitialize)LayoutControl1).EndInit();
			LayoutControl1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)CheckEditTasksAll.Properties).EndInit();
			((System.ComponentModel.ISupportInitialize)VGridControl1).EndInit();
			((System.ComponentModel.ISupportInitialize)RepositoryItemCheckEdit1).EndInit();
			((System.ComponentModel.ISupportInitialize)MemoEdit1.Properties).EndInit();
			((System.ComponentModel.ISupportInitialize)CheckEditTasksNotRefresh.Properties).EndInit();
			((System.ComponentModel.ISupportInitialize)CheckEditTasksActive.Properties).EndInit();
			((System.ComponentModel.ISupportInitialize)ProgressBarControl1.Properties).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemOK).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemCancel).EndInit();
			((System.ComponentModel.ISupportInitialize)EmptySpaceItem2).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroup2).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemStatus).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemProgressBar).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroupTasks).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemTasksActive).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemTasksNotRefresh).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemTaskAll).EndInit();
			((System.ComponentModel.ISupportInitialize)EmptySpaceItem1).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlGroupContact).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItem1).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItemContacts).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItem2).EndInit();
			((System.ComponentModel.ISupportInitialize)LayoutControlItem3).EndInit();
			((System.ComponentModel.ISupportInitialize)EmptySpaceItem3).EndInit();
			((System.ComponentModel.ISupportInitialize)SimpleLabelItem1).EndInit();
			ResumeLayout(false);
		}
	}
}
