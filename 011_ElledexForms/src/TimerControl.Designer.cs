using Elledex.VisualStudioHelper;

namespace Elledex.Forms
{
    public partial class TimerControl : DevExpress.XtraEditors.XtraUserControl
    {
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            LayoutControl1 = new DevExpress.XtraLayout.LayoutControl();
            StartTimeEdit = new DevExpress.XtraEditors.TimeEdit();
            TerminRowBindingSource = new System.Windows.Forms.BindingSource(components);
            TerminDurationTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminAbrechnungsStatusComboBoxEdit = new DevExpress.XtraEditors.ComboBoxEdit();
            TerminDurationEdit = new DevExpress.XtraScheduler.UI.DurationEdit();
            VorgangBetreffTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminDifferenzTextEdit = new DevExpress.XtraEditors.TextEdit();
            TerminTaetigkeitLookUpEdit = new DevExpress.XtraEditors.LookUpEdit();
            TerminTextMemoEdit = new DevExpress.XtraEditors.MemoEdit();
            TerminDifferenzDurationEdit = new DevExpress.XtraScheduler.UI.DurationEdit();
            ComboBoxEditTyp = new DevExpress.XtraEditors.ComboBoxEdit();
            StartDateEdit = new DevExpress.XtraEditors.DateEdit();
            SpinEditRabatt1 = new DevExpress.XtraEditors.TextEdit();
            CheckEditIntern = new DevExpress.XtraEditors.CheckEdit();
            CheckEditTerminCreateReport = new DevExpress.XtraEditors.CheckEdit();
            LayoutControlGroupRoot = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlGroupTime = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemStart = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemDurationText = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemDuration = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemDifferenz = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemDifferenzDuration = new DevExpress.XtraLayout.LayoutControlItem();
            SimpleSeparator2 = new DevExpress.XtraLayout.SimpleSeparator();
            LayoutControlItemStartDate = new DevExpress.XtraLayout.LayoutControlItem();
            SimpleSeparator1 = new DevExpress.XtraLayout.SimpleSeparator();
            SimpleSeparator3 = new DevExpress.XtraLayout.SimpleSeparator();
            LayoutControlItemVorgangBetreff = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlGroup2 = new DevExpress.XtraLayout.LayoutControlGroup();
            LayoutControlItemTerminText = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemWork = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemStatus = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemStatus1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemIntern = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItemRabatt1 = new DevExpress.XtraLayout.LayoutControlItem();
            LayoutControlItem1 = new DevExpress.XtraLayout.LayoutControlItem();
            ContainerFixComponent1 = new ContainerFixComponent(components);
            ((System.ComponentModel.ISupportInitialize)LayoutControl1).BeginInit();
            LayoutControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)StartTimeEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminRowBindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminDurationTextEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminAbrechnungsStatusComboBoxEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminDurationEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)VorgangBetreffTextEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminDifferenzTextEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminTaetigkeitLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminTextMemoEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TerminDifferenzDurationEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)ComboBoxEditTyp.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)StartDateEdit.Properties.CalendarTimeProperties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)StartDateEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SpinEditRabatt1.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditIntern.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditTerminCreateReport.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroupRoot).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroupTime).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStart).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDurationText).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDuration).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDifferenz).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDifferenzDuration).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SimpleSeparator2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStartDate).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SimpleSeparator1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SimpleSeparator3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemVorgangBetreff).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroup2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemTerminText).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemWork).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStatus).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStatus1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemIntern).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemRabatt1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItem1).BeginInit();
            SuspendLayout();
            // 
            // LayoutControl1
            // 
            LayoutControl1.AllowCustomization = false;
            LayoutControl1.Appearance.Control.Options.UseBorderColor = true;
            LayoutControl1.Controls.Add(StartTimeEdit);
            LayoutControl1.Controls.Add(TerminDurationTextEdit);
            LayoutControl1.Controls.Add(TerminAbrechnungsStatusComboBoxEdit);
            LayoutControl1.Controls.Add(TerminDurationEdit);
            LayoutControl1.Controls.Add(VorgangBetreffTextEdit);
            LayoutControl1.Controls.Add(TerminDifferenzTextEdit);
            LayoutControl1.Controls.Add(TerminTaetigkeitLookUpEdit);
            LayoutControl1.Controls.Add(TerminTextMemoEdit);
            LayoutControl1.Controls.Add(TerminDifferenzDurationEdit);
            LayoutControl1.Controls.Add(ComboBoxEditTyp);
            LayoutControl1.Controls.Add(StartDateEdit);
            LayoutControl1.Controls.Add(SpinEditRabatt1);
            LayoutControl1.Controls.Add(CheckEditIntern);
            LayoutControl1.Controls.Add(CheckEditTerminCreateReport);
            LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            LayoutControl1.Location = new System.Drawing.Point(0, 0);
            LayoutControl1.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            LayoutControl1.Name = "LayoutControl1";
            LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(714, 23, 639, 918);
            LayoutControl1.OptionsCustomizationForm.ShowPropertyGrid = true;
            LayoutControl1.Root = LayoutControlGroupRoot;
            LayoutControl1.Size = new System.Drawing.Size(406, 557);
            LayoutControl1.TabIndex = 0;
            LayoutControl1.Text = "LayoutControl1";
            // 
            // StartTimeEdit
            // 
            StartTimeEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "Start", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            StartTimeEdit.EditValue = null;
            StartTimeEdit.Location = new System.Drawing.Point(81, 74);
            StartTimeEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            StartTimeEdit.Name = "StartTimeEdit";
            StartTimeEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton() });
            StartTimeEdit.Properties.Mask.EditMask = "t";
            StartTimeEdit.Size = new System.Drawing.Size(192, 28);
            StartTimeEdit.StyleController = LayoutControl1;
            StartTimeEdit.TabIndex = 2;
            // 
            // TerminRowBindingSource
            // 
            TerminRowBindingSource.AllowNew = true;
            TerminRowBindingSource.DataSource = typeof(Elledex.Core.dsTermin.TerminRow);
            // 
            // TerminDurationTextEdit
            // 
            TerminDurationTextEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "Duration", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminDurationTextEdit.Location = new System.Drawing.Point(81, 108);
            TerminDurationTextEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminDurationTextEdit.Name = "TerminDurationTextEdit";
            TerminDurationTextEdit.Properties.DisplayFormat.FormatString = @"{0:hh\:mm}";
            TerminDurationTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            TerminDurationTextEdit.Properties.EditFormat.FormatString = @"{0:hh\:mm}";
            TerminDurationTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            TerminDurationTextEdit.Properties.Mask.EditMask = @"\d?\d:\d\d";
            TerminDurationTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular;
            TerminDurationTextEdit.Size = new System.Drawing.Size(192, 26);
            TerminDurationTextEdit.StyleController = LayoutControl1;
            TerminDurationTextEdit.TabIndex = 4;
            // 
            // TerminAbrechnungsStatusComboBoxEdit
            // 
            TerminAbrechnungsStatusComboBoxEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminAbrechnungsStatus", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminAbrechnungsStatusComboBoxEdit.EditValue = "Offen";
            TerminAbrechnungsStatusComboBoxEdit.Location = new System.Drawing.Point(81, 206);
            TerminAbrechnungsStatusComboBoxEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminAbrechnungsStatusComboBoxEdit.Name = "TerminAbrechnungsStatusComboBoxEdit";
            TerminAbrechnungsStatusComboBoxEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            TerminAbrechnungsStatusComboBoxEdit.Properties.Items.AddRange(new object[] { "Offen", "Freigegeben", "Storno", "Abgerechnet", "Bezahlt" });
            TerminAbrechnungsStatusComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            TerminAbrechnungsStatusComboBoxEdit.Size = new System.Drawing.Size(109, 26);
            TerminAbrechnungsStatusComboBoxEdit.StyleController = LayoutControl1;
            TerminAbrechnungsStatusComboBoxEdit.TabIndex = 9;
            // 
            // TerminDurationEdit
            // 
            TerminDurationEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "Duration", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminDurationEdit.Location = new System.Drawing.Point(279, 108);
            TerminDurationEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminDurationEdit.Name = "TerminDurationEdit";
            TerminDurationEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            TerminDurationEdit.Properties.DisabledStateText = null;
            TerminDurationEdit.Properties.Items.AddRange(new object[] { System.TimeSpan.Parse("00:00:00"), System.TimeSpan.Parse("00:05:00"), System.TimeSpan.Parse("00:10:00"), System.TimeSpan.Parse("00:15:00"), System.TimeSpan.Parse("00:20:00"), System.TimeSpan.Parse("00:25:00"), System.TimeSpan.Parse("00:30:00"), System.TimeSpan.Parse("00:35:00"), System.TimeSpan.Parse("00:40:00"), System.TimeSpan.Parse("00:45:00"), System.TimeSpan.Parse("00:50:00"), System.TimeSpan.Parse("00:55:00"), System.TimeSpan.Parse("01:00:00"), System.TimeSpan.Parse("01:30:00"), System.TimeSpan.Parse("02:00:00"), System.TimeSpan.Parse("03:00:00"), System.TimeSpan.Parse("04:00:00"), System.TimeSpan.Parse("05:00:00") });
            TerminDurationEdit.Properties.ShowEmptyItem = false;
            TerminDurationEdit.Size = new System.Drawing.Size(118, 26);
            TerminDurationEdit.StyleController = LayoutControl1;
            TerminDurationEdit.TabIndex = 5;
            // 
            // VorgangBetreffTextEdit
            // 
            VorgangBetreffTextEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "VorgangBetreff", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            VorgangBetreffTextEdit.Location = new System.Drawing.Point(81, 41);
            VorgangBetreffTextEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            VorgangBetreffTextEdit.Name = "VorgangBetreffTextEdit";
            VorgangBetreffTextEdit.Size = new System.Drawing.Size(316, 26);
            VorgangBetreffTextEdit.StyleController = LayoutControl1;
            VorgangBetreffTextEdit.TabIndex = 1;
            // 
            // TerminDifferenzTextEdit
            // 
            TerminDifferenzTextEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminDifferenz", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminDifferenzTextEdit.Location = new System.Drawing.Point(81, 140);
            TerminDifferenzTextEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminDifferenzTextEdit.Name = "TerminDifferenzTextEdit";
            TerminDifferenzTextEdit.Properties.DisplayFormat.FormatString = @"{0:hh\:mm}";
            TerminDifferenzTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            TerminDifferenzTextEdit.Properties.EditFormat.FormatString = @"{0:hh\:mm}";
            TerminDifferenzTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            TerminDifferenzTextEdit.Properties.Mask.EditMask = @"\d?\d:\d\d";
            TerminDifferenzTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular;
            TerminDifferenzTextEdit.Size = new System.Drawing.Size(192, 26);
            TerminDifferenzTextEdit.StyleController = LayoutControl1;
            TerminDifferenzTextEdit.TabIndex = 6;
            // 
            // TerminTaetigkeitLookUpEdit
            // 
            TerminTaetigkeitLookUpEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminTaetigkeit", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminTaetigkeitLookUpEdit.Location = new System.Drawing.Point(81, 173);
            TerminTaetigkeitLookUpEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminTaetigkeitLookUpEdit.Name = "TerminTaetigkeitLookUpEdit";
            TerminTaetigkeitLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            TerminTaetigkeitLookUpEdit.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] { new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Tätigkeit", 30, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Utils.DefaultBoolean.Default) });
            TerminTaetigkeitLookUpEdit.Properties.DisplayMember = "Name";
            TerminTaetigkeitLookUpEdit.Properties.NullText = "";
            TerminTaetigkeitLookUpEdit.Properties.PopupSizeable = false;
            TerminTaetigkeitLookUpEdit.Properties.ValueMember = "Name";
            TerminTaetigkeitLookUpEdit.Size = new System.Drawing.Size(109, 26);
            TerminTaetigkeitLookUpEdit.StyleController = LayoutControl1;
            TerminTaetigkeitLookUpEdit.TabIndex = 8;
            // 
            // TerminTextMemoEdit
            // 
            TerminTextMemoEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminText", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminTextMemoEdit.Location = new System.Drawing.Point(13, 308);
            TerminTextMemoEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminTextMemoEdit.Name = "TerminTextMemoEdit";
            TerminTextMemoEdit.Size = new System.Drawing.Size(380, 236);
            TerminTextMemoEdit.StyleController = LayoutControl1;
            TerminTextMemoEdit.TabIndex = 0;
            // 
            // TerminDifferenzDurationEdit
            // 
            TerminDifferenzDurationEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminDifferenz", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            TerminDifferenzDurationEdit.Location = new System.Drawing.Point(279, 140);
            TerminDifferenzDurationEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            TerminDifferenzDurationEdit.Name = "TerminDifferenzDurationEdit";
            TerminDifferenzDurationEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            TerminDifferenzDurationEdit.Properties.DisabledStateText = null;
            TerminDifferenzDurationEdit.Properties.Items.AddRange(new object[] { System.TimeSpan.Parse("00:00:00"), System.TimeSpan.Parse("00:05:00"), System.TimeSpan.Parse("00:10:00"), System.TimeSpan.Parse("00:15:00"), System.TimeSpan.Parse("00:20:00"), System.TimeSpan.Parse("00:25:00"), System.TimeSpan.Parse("00:30:00"), System.TimeSpan.Parse("00:35:00"), System.TimeSpan.Parse("00:40:00"), System.TimeSpan.Parse("00:45:00"), System.TimeSpan.Parse("00:50:00"), System.TimeSpan.Parse("00:55:00"), System.TimeSpan.Parse("01:00:00"), System.TimeSpan.Parse("01:30:00"), System.TimeSpan.Parse("02:00:00"), System.TimeSpan.Parse("03:00:00"), System.TimeSpan.Parse("04:00:00"), System.TimeSpan.Parse("05:00:00") });
            TerminDifferenzDurationEdit.Properties.ShowEmptyItem = false;
            TerminDifferenzDurationEdit.Size = new System.Drawing.Size(118, 26);
            TerminDifferenzDurationEdit.StyleController = LayoutControl1;
            TerminDifferenzDurationEdit.TabIndex = 7;
            // 
            // ComboBoxEditTyp
            // 
            ComboBoxEditTyp.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminType", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            ComboBoxEditTyp.EditValue = "Zeitnachweis";
            ComboBoxEditTyp.Location = new System.Drawing.Point(81, 238);
            ComboBoxEditTyp.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            ComboBoxEditTyp.Name = "ComboBoxEditTyp";
            ComboBoxEditTyp.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            ComboBoxEditTyp.Properties.Items.AddRange(new object[] { "", "TerminAbrechnung", "Zeitnachweis" });
            ComboBoxEditTyp.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            ComboBoxEditTyp.Size = new System.Drawing.Size(109, 26);
            ComboBoxEditTyp.StyleController = LayoutControl1;
            ComboBoxEditTyp.TabIndex = 11;
            // 
            // StartDateEdit
            // 
            StartDateEdit.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "Start", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            StartDateEdit.EditValue = null;
            StartDateEdit.Location = new System.Drawing.Point(279, 74);
            StartDateEdit.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            StartDateEdit.Name = "StartDateEdit";
            StartDateEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            StartDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            StartDateEdit.Properties.RowCount = 2;
            StartDateEdit.Size = new System.Drawing.Size(118, 26);
            StartDateEdit.StyleController = LayoutControl1;
            StartDateEdit.TabIndex = 3;
            // 
            // SpinEditRabatt1
            // 
            SpinEditRabatt1.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminRabatt", true));
            SpinEditRabatt1.EditValue = "0";
            SpinEditRabatt1.Location = new System.Drawing.Point(268, 206);
            SpinEditRabatt1.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            SpinEditRabatt1.Name = "SpinEditRabatt1";
            SpinEditRabatt1.Properties.DisplayFormat.FormatString = "P0";
            SpinEditRabatt1.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            SpinEditRabatt1.Properties.EditFormat.FormatString = "p0";
            SpinEditRabatt1.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            SpinEditRabatt1.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered;
            SpinEditRabatt1.Properties.Mask.EditMask = "p0";
            SpinEditRabatt1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric;
            SpinEditRabatt1.Size = new System.Drawing.Size(129, 26);
            SpinEditRabatt1.StyleController = LayoutControl1;
            SpinEditRabatt1.TabIndex = 10;
            // 
            // CheckEditIntern
            // 
            CheckEditIntern.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminIntern", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            CheckEditIntern.EditValue = true;
            CheckEditIntern.Location = new System.Drawing.Point(196, 238);
            CheckEditIntern.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            CheckEditIntern.Name = "CheckEditIntern";
            CheckEditIntern.Properties.Caption = "Intern";
            CheckEditIntern.Size = new System.Drawing.Size(201, 27);
            CheckEditIntern.StyleController = LayoutControl1;
            CheckEditIntern.TabIndex = 42;
            // 
            // CheckEditTerminCreateReport
            // 
            CheckEditTerminCreateReport.DataBindings.Add(new System.Windows.Forms.Binding("EditValue", TerminRowBindingSource, "TerminCreateReport", true));
            CheckEditTerminCreateReport.Location = new System.Drawing.Point(196, 173);
            CheckEditTerminCreateReport.Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            CheckEditTerminCreateReport.Name = "CheckEditTerminCreateReport";
            CheckEditTerminCreateReport.Properties.Caption = "Terminreport erzeugen";
            CheckEditTerminCreateReport.Size = new System.Drawing.Size(201, 27);
            CheckEditTerminCreateReport.StyleController = LayoutControl1;
            CheckEditTerminCreateReport.TabIndex = 43;
            CheckEditTerminCreateReport.ToolTip = "Report nach Speicherung erstellen und anzeigen, wenn Reportbedingungen erfüllt sind.";
            // 
            // LayoutControlGroupRoot
            // 
            LayoutControlGroupRoot.CustomizationFormText = "Abrechnungsinformationen";
            LayoutControlGroupRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            LayoutControlGroupRoot.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlGroupTime, SimpleSeparator1, SimpleSeparator3, LayoutControlItemVorgangBetreff, LayoutControlGroup2, LayoutControlItemWork, LayoutControlItemStatus, LayoutControlItemStatus1, LayoutControlItemIntern, LayoutControlItemRabatt1, LayoutControlItem1 });
            LayoutControlGroupRoot.Name = "Root";
            LayoutControlGroupRoot.OptionsItemText.TextToControlDistance = 2;
            LayoutControlGroupRoot.Padding = new DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4);
            LayoutControlGroupRoot.Size = new System.Drawing.Size(406, 557);
            LayoutControlGroupRoot.Spacing = new DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1);
            LayoutControlGroupRoot.Text = "Abrechnungsinformationen";
            // 
            // LayoutControlGroupTime
            // 
            LayoutControlGroupTime.CustomizationFormText = "Zeiten";
            LayoutControlGroupTime.GroupBordersVisible = false;
            LayoutControlGroupTime.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItemStart, LayoutControlItemDurationText, LayoutControlItemDuration, LayoutControlItemDifferenz, LayoutControlItemDifferenzDuration, SimpleSeparator2, LayoutControlItemStartDate });
            LayoutControlGroupTime.Location = new System.Drawing.Point(0, 32);
            LayoutControlGroupTime.Name = "LayoutControlGroupTime";
            LayoutControlGroupTime.OptionsItemText.TextToControlDistance = 0;
            LayoutControlGroupTime.Padding = new DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1);
            LayoutControlGroupTime.Size = new System.Drawing.Size(394, 99);
            LayoutControlGroupTime.Text = "Zeiten";
            LayoutControlGroupTime.TextVisible = false;
            // 
            // LayoutControlItemStart
            // 
            LayoutControlItemStart.Control = StartTimeEdit;
            LayoutControlItemStart.CustomizationFormText = "Start";
            LayoutControlItemStart.Location = new System.Drawing.Point(0, 1);
            LayoutControlItemStart.Name = "LayoutControlItemStart";
            LayoutControlItemStart.Size = new System.Drawing.Size(270, 34);
            LayoutControlItemStart.Text = "Start:";
            LayoutControlItemStart.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItemDurationText
            // 
            LayoutControlItemDurationText.Control = TerminDurationTextEdit;
            LayoutControlItemDurationText.CustomizationFormText = "Dauer:";
            LayoutControlItemDurationText.Location = new System.Drawing.Point(0, 35);
            LayoutControlItemDurationText.Name = "LayoutControlItemDurationText";
            LayoutControlItemDurationText.Size = new System.Drawing.Size(270, 32);
            LayoutControlItemDurationText.Text = "Dauer:";
            LayoutControlItemDurationText.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItemDuration
            // 
            LayoutControlItemDuration.Control = TerminDurationEdit;
            LayoutControlItemDuration.CustomizationFormText = "Dauer Auswahl";
            LayoutControlItemDuration.Location = new System.Drawing.Point(270, 35);
            LayoutControlItemDuration.MaxSize = new System.Drawing.Size(124, 23);
            LayoutControlItemDuration.MinSize = new System.Drawing.Size(54, 23);
            LayoutControlItemDuration.Name = "LayoutControlItemDuration";
            LayoutControlItemDuration.Size = new System.Drawing.Size(124, 32);
            LayoutControlItemDuration.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
            LayoutControlItemDuration.Text = "Dauer Auswahl";
            LayoutControlItemDuration.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemDuration.TextVisible = false;
            // 
            // LayoutControlItemDifferenz
            // 
            LayoutControlItemDifferenz.Control = TerminDifferenzTextEdit;
            LayoutControlItemDifferenz.CustomizationFormText = "Differenz";
            LayoutControlItemDifferenz.Location = new System.Drawing.Point(0, 67);
            LayoutControlItemDifferenz.Name = "LayoutControlItemDifferenz";
            LayoutControlItemDifferenz.Size = new System.Drawing.Size(270, 32);
            LayoutControlItemDifferenz.Text = "Differenz:";
            LayoutControlItemDifferenz.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItemDifferenzDuration
            // 
            LayoutControlItemDifferenzDuration.Control = TerminDifferenzDurationEdit;
            LayoutControlItemDifferenzDuration.CustomizationFormText = "Differnenz Dauer";
            LayoutControlItemDifferenzDuration.Location = new System.Drawing.Point(270, 67);
            LayoutControlItemDifferenzDuration.MaxSize = new System.Drawing.Size(124, 23);
            LayoutControlItemDifferenzDuration.MinSize = new System.Drawing.Size(54, 23);
            LayoutControlItemDifferenzDuration.Name = "LayoutControlItemDifferenzDuration";
            LayoutControlItemDifferenzDuration.Size = new System.Drawing.Size(124, 32);
            LayoutControlItemDifferenzDuration.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
            LayoutControlItemDifferenzDuration.Text = "Differnenz Dauer";
            LayoutControlItemDifferenzDuration.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemDifferenzDuration.TextVisible = false;
            // 
            // SimpleSeparator2
            // 
            SimpleSeparator2.AllowHotTrack = false;
            SimpleSeparator2.CustomizationFormText = "SimpleSeparator2";
            SimpleSeparator2.Location = new System.Drawing.Point(0, 0);
            SimpleSeparator2.Name = "SimpleSeparator2";
            SimpleSeparator2.Size = new System.Drawing.Size(394, 1);
            // 
            // LayoutControlItemStartDate
            // 
            LayoutControlItemStartDate.Control = StartDateEdit;
            LayoutControlItemStartDate.CustomizationFormText = "StartDate";
            LayoutControlItemStartDate.Location = new System.Drawing.Point(270, 1);
            LayoutControlItemStartDate.Name = "LayoutControlItemStartDate";
            LayoutControlItemStartDate.Size = new System.Drawing.Size(124, 34);
            LayoutControlItemStartDate.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemStartDate.TextVisible = false;
            // 
            // SimpleSeparator1
            // 
            SimpleSeparator1.AllowHotTrack = false;
            SimpleSeparator1.CustomizationFormText = "SimpleSeparator1";
            SimpleSeparator1.Location = new System.Drawing.Point(0, 230);
            SimpleSeparator1.Name = "SimpleSeparator1";
            SimpleSeparator1.Size = new System.Drawing.Size(394, 1);
            // 
            // SimpleSeparator3
            // 
            SimpleSeparator3.AllowHotTrack = false;
            SimpleSeparator3.CustomizationFormText = "SimpleSeparator3";
            SimpleSeparator3.Location = new System.Drawing.Point(0, 131);
            SimpleSeparator3.Name = "SimpleSeparator3";
            SimpleSeparator3.Size = new System.Drawing.Size(394, 1);
            // 
            // LayoutControlItemVorgangBetreff
            // 
            LayoutControlItemVorgangBetreff.Control = VorgangBetreffTextEdit;
            LayoutControlItemVorgangBetreff.CustomizationFormText = "Betreff";
            LayoutControlItemVorgangBetreff.Location = new System.Drawing.Point(0, 0);
            LayoutControlItemVorgangBetreff.Name = "LayoutControlItemVorgangBetreff";
            LayoutControlItemVorgangBetreff.Size = new System.Drawing.Size(394, 32);
            LayoutControlItemVorgangBetreff.Text = "Betreff:";
            LayoutControlItemVorgangBetreff.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlGroup2
            // 
            LayoutControlGroup2.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { LayoutControlItemTerminText });
            LayoutControlGroup2.Location = new System.Drawing.Point(0, 231);
            LayoutControlGroup2.Name = "LayoutControlGroup2";
            LayoutControlGroup2.Padding = new DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0);
            LayoutControlGroup2.Size = new System.Drawing.Size(394, 282);
            LayoutControlGroup2.Text = "Beschreibung";
            // 
            // LayoutControlItemTerminText
            // 
            LayoutControlItemTerminText.Control = TerminTextMemoEdit;
            LayoutControlItemTerminText.CustomizationFormText = "Beschreibung";
            LayoutControlItemTerminText.Location = new System.Drawing.Point(0, 0);
            LayoutControlItemTerminText.Name = "LayoutControlItemTerminText";
            LayoutControlItemTerminText.Size = new System.Drawing.Size(386, 242);
            LayoutControlItemTerminText.Text = "Beschreibung:";
            LayoutControlItemTerminText.TextLocation = DevExpress.Utils.Locations.Top;
            LayoutControlItemTerminText.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemTerminText.TextVisible = false;
            // 
            // LayoutControlItemWork
            // 
            LayoutControlItemWork.Control = TerminTaetigkeitLookUpEdit;
            LayoutControlItemWork.CustomizationFormText = "Tätigkeit";
            LayoutControlItemWork.Location = new System.Drawing.Point(0, 132);
            LayoutControlItemWork.Name = "LayoutControlItemWork";
            LayoutControlItemWork.Size = new System.Drawing.Size(187, 33);
            LayoutControlItemWork.Text = "Tätigkeit:";
            LayoutControlItemWork.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItemStatus
            // 
            LayoutControlItemStatus.Control = TerminAbrechnungsStatusComboBoxEdit;
            LayoutControlItemStatus.CustomizationFormText = "Status";
            LayoutControlItemStatus.Location = new System.Drawing.Point(0, 165);
            LayoutControlItemStatus.Name = "LayoutControlItemStatus";
            LayoutControlItemStatus.Size = new System.Drawing.Size(187, 32);
            LayoutControlItemStatus.Text = "Status:";
            LayoutControlItemStatus.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItemStatus1
            // 
            LayoutControlItemStatus1.Control = ComboBoxEditTyp;
            LayoutControlItemStatus1.CustomizationFormText = "Typ";
            LayoutControlItemStatus1.Location = new System.Drawing.Point(0, 197);
            LayoutControlItemStatus1.Name = "LayoutControlItemStatus1";
            LayoutControlItemStatus1.Size = new System.Drawing.Size(187, 33);
            LayoutControlItemStatus1.Text = "Typ:";
            LayoutControlItemStatus1.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItemIntern
            // 
            LayoutControlItemIntern.Control = CheckEditIntern;
            LayoutControlItemIntern.Location = new System.Drawing.Point(187, 197);
            LayoutControlItemIntern.Name = "LayoutControlItemIntern";
            LayoutControlItemIntern.Size = new System.Drawing.Size(207, 33);
            LayoutControlItemIntern.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemIntern.TextVisible = false;
            // 
            // LayoutControlItemRabatt1
            // 
            LayoutControlItemRabatt1.Control = SpinEditRabatt1;
            LayoutControlItemRabatt1.Location = new System.Drawing.Point(187, 165);
            LayoutControlItemRabatt1.Name = "LayoutControlItemRabatt1";
            LayoutControlItemRabatt1.Size = new System.Drawing.Size(207, 32);
            LayoutControlItemRabatt1.Text = "Rabatt";
            LayoutControlItemRabatt1.TextSize = new System.Drawing.Size(69, 19);
            // 
            // LayoutControlItem1
            // 
            LayoutControlItem1.Control = CheckEditTerminCreateReport;
            LayoutControlItem1.Location = new System.Drawing.Point(187, 132);
            LayoutControlItem1.Name = "LayoutControlItem1";
            LayoutControlItem1.Size = new System.Drawing.Size(207, 33);
            LayoutControlItem1.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItem1.TextVisible = false;
            // 
            // TimerControl
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(9F, 19F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            AutoSize = true;
            Controls.Add(LayoutControl1);
            Margin = new System.Windows.Forms.Padding(4, 4, 4, 4);
            Name = "TimerControl";
            Size = new System.Drawing.Size(406, 557);
            ((System.ComponentModel.ISupportInitialize)LayoutControl1).EndInit();
            LayoutControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)StartTimeEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminRowBindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminDurationTextEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminAbrechnungsStatusComboBoxEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminDurationEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)VorgangBetreffTextEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminDifferenzTextEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminTaetigkeitLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminTextMemoEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TerminDifferenzDurationEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)ComboBoxEditTyp.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)StartDateEdit.Properties.CalendarTimeProperties).EndInit();
            ((System.ComponentModel.ISupportInitialize)StartDateEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)SpinEditRabatt1.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditIntern.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditTerminCreateReport.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroupRoot).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroupTime).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStart).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDurationText).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDuration).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDifferenz).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemDifferenzDuration).EndInit();
            ((System.ComponentModel.ISupportInitialize)SimpleSeparator2).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStartDate).EndInit();
            ((System.ComponentModel.ISupportInitialize)SimpleSeparator1).EndInit();
            ((System.ComponentModel.ISupportInitialize)SimpleSeparator3).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemVorgangBetreff).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroup2).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemTerminText).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemWork).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStatus).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemStatus1).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemIntern).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemRabatt1).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItem1).EndInit();
            ResumeLayout(false);
        }
    }
}
