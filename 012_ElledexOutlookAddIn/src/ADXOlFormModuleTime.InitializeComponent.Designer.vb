Partial Friend Class ADXOlFormModuleTime
    Inherits AddinExpress.OL.ADXOlForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TerminDataTableBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataLayoutControl1 = New DevExpress.XtraDataLayout.DataLayoutControl()
        Me.TerminAbrechnungsStatusComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TerminKostenhTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminKostenKmTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminRabattTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminKostensatzTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.VorgangBetreffTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SpesenTextKurzMemoEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.TerminTextMemoEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.CompanyNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SpesenTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminInternCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.FirstNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LastNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Index1TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Index2TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Index3TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Index4TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Index5TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Index6TextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminTypeComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.FolderPathNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminKostensatzInternTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminKostensatzMATextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminKmTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminDifferenzTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminFahrzeitTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.TerminTaetigkeitLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.WorkBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.VorgangZustaendigLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.UserBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CheckEditTerminCreateReport = New DevExpress.XtraEditors.CheckEdit()
        Me.ItemForFolderPathName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupAddress = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForCompanyName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForFirstName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForLastName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroupAuswahl = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForIndex1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIndex2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIndex3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIndex4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIndex5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForIndex6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForVorgangBetreff = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminType = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForTerminText = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupInfos = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroupFahrtkosten = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForTerminKostenKm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminKostenh = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminFahrzeit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminKm = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupSpesen = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForSpesenTextKurz = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForSpesen = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SpesenBeschreibungLabelItem = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroupStatus = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForTerminTaetigkeit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForVorgangZustaendig = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminStatus = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroupKS = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ItemForTerminKostensatzIntern = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminKostensatzMA = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminKostensatz = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminRabatt = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminDifferenz = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemForTerminIntern = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.TerminDataTableBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataLayoutControl1.SuspendLayout()
        CType(Me.TerminAbrechnungsStatusComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminKostenhTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminKostenKmTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminRabattTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminKostensatzTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VorgangBetreffTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpesenTextKurzMemoEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminTextMemoEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpesenTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminInternCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Index1TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Index2TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Index3TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Index4TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Index5TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Index6TextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminTypeComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FolderPathNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminKostensatzInternTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminKostensatzMATextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminKmTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminDifferenzTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminFahrzeitTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminTaetigkeitLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WorkBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VorgangZustaendigLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditTerminCreateReport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFolderPathName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForCompanyName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupAuswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIndex1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIndex2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIndex3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIndex4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIndex5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForIndex6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForVorgangBetreff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupInfos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupFahrtkosten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminKostenKm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminKostenh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminFahrzeit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminKm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupSpesen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSpesenTextKurz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForSpesen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpesenBeschreibungLabelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminTaetigkeit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForVorgangZustaendig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupKS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminKostensatzIntern, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminKostensatzMA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminKostensatz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminRabatt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminDifferenz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemForTerminIntern, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TerminDataTableBindingSource
        '
        Me.TerminDataTableBindingSource.DataSource = GetType(dsTermin.TerminDataTable)
        '
        'DataLayoutControl1
        '
        Me.DataLayoutControl1.AllowCustomization = False
        Me.DataLayoutControl1.Controls.Add(Me.TerminAbrechnungsStatusComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminKostenhTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminKostenKmTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminRabattTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminKostensatzTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.VorgangBetreffTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SpesenTextKurzMemoEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminTextMemoEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CompanyNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.SpesenTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminInternCheckEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FirstNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.LastNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Index1TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Index2TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Index3TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Index4TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Index5TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.Index6TextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminTypeComboBoxEdit)
        Me.DataLayoutControl1.Controls.Add(Me.FolderPathNameTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminKostensatzInternTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminKostensatzMATextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminKmTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminDifferenzTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminFahrzeitTextEdit)
        Me.DataLayoutControl1.Controls.Add(Me.TerminTaetigkeitLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.VorgangZustaendigLookUpEdit)
        Me.DataLayoutControl1.Controls.Add(Me.CheckEditTerminCreateReport)
        Me.DataLayoutControl1.DataSource = Me.TerminDataTableBindingSource
        Me.DataLayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataLayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForFolderPathName, Me.LayoutControlGroupAddress, Me.LayoutControlGroup3})
        Me.DataLayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.DataLayoutControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.DataLayoutControl1.Name = "DataLayoutControl1"
        Me.DataLayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1020, 359, 900, 682)
        Me.DataLayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DataLayoutControl1.Root = Me.LayoutControlGroup1
        Me.DataLayoutControl1.Size = New System.Drawing.Size(540, 252)
        Me.DataLayoutControl1.TabIndex = 0
        Me.DataLayoutControl1.Text = "DataLayoutControl1"
        '
        'TerminAbrechnungsStatusComboBoxEdit
        '
        Me.TerminAbrechnungsStatusComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminAbrechnungsStatus", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TerminAbrechnungsStatusComboBoxEdit.EditValue = "Offen"
        Me.TerminAbrechnungsStatusComboBoxEdit.Location = New System.Drawing.Point(72, 108)
        Me.TerminAbrechnungsStatusComboBoxEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminAbrechnungsStatusComboBoxEdit.Name = "TerminAbrechnungsStatusComboBoxEdit"
        Me.TerminAbrechnungsStatusComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TerminAbrechnungsStatusComboBoxEdit.Properties.Items.AddRange(New Object() {"Offen", "Freigegeben", "Storno", "Abgerechnet", "Bezahlt"})
        Me.TerminAbrechnungsStatusComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.TerminAbrechnungsStatusComboBoxEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminAbrechnungsStatusComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.TerminAbrechnungsStatusComboBoxEdit.TabIndex = 15
        '
        'TerminKostenhTextEdit
        '
        Me.TerminKostenhTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminKostenh", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.TerminKostenhTextEdit.EditValue = "0"
        Me.TerminKostenhTextEdit.Location = New System.Drawing.Point(73, 207)
        Me.TerminKostenhTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminKostenhTextEdit.Name = "TerminKostenhTextEdit"
        Me.TerminKostenhTextEdit.Properties.DisplayFormat.FormatString = "c"
        Me.TerminKostenhTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostenhTextEdit.Properties.Mask.EditMask = "c2"
        Me.TerminKostenhTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TerminKostenhTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminKostenhTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminKostenhTextEdit.TabIndex = 19
        '
        'TerminKostenKmTextEdit
        '
        Me.TerminKostenKmTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminKostenKm", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.TerminKostenKmTextEdit.EditValue = "0"
        Me.TerminKostenKmTextEdit.Location = New System.Drawing.Point(73, 231)
        Me.TerminKostenKmTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminKostenKmTextEdit.Name = "TerminKostenKmTextEdit"
        Me.TerminKostenKmTextEdit.Properties.DisplayFormat.FormatString = "c"
        Me.TerminKostenKmTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostenKmTextEdit.Properties.Mask.EditMask = "c2"
        Me.TerminKostenKmTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TerminKostenKmTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminKostenKmTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminKostenKmTextEdit.TabIndex = 20
        '
        'TerminRabattTextEdit
        '
        Me.TerminRabattTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminRabatt", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.TerminRabattTextEdit.Location = New System.Drawing.Point(318, 60)
        Me.TerminRabattTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminRabattTextEdit.Name = "TerminRabattTextEdit"
        Me.TerminRabattTextEdit.Properties.DisplayFormat.FormatString = "p0"
        Me.TerminRabattTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminRabattTextEdit.Properties.EditFormat.FormatString = "p0"
        Me.TerminRabattTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminRabattTextEdit.Properties.Mask.EditMask = "p0"
        Me.TerminRabattTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TerminRabattTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminRabattTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminRabattTextEdit.TabIndex = 21
        '
        'TerminKostensatzTextEdit
        '
        Me.TerminKostensatzTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminKostensatz", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "C2"))
        Me.TerminKostensatzTextEdit.EditValue = "0"
        Me.TerminKostensatzTextEdit.Location = New System.Drawing.Point(178, 60)
        Me.TerminKostensatzTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminKostensatzTextEdit.Name = "TerminKostensatzTextEdit"
        Me.TerminKostensatzTextEdit.Properties.DisplayFormat.FormatString = "c2"
        Me.TerminKostensatzTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostensatzTextEdit.Properties.EditFormat.FormatString = "c2"
        Me.TerminKostensatzTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostensatzTextEdit.Properties.Mask.EditMask = "c2"
        Me.TerminKostensatzTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TerminKostensatzTextEdit.Properties.ReadOnly = True
        Me.TerminKostensatzTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminKostensatzTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminKostensatzTextEdit.TabIndex = 23
        '
        'VorgangBetreffTextEdit
        '
        Me.VorgangBetreffTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "VorgangBetreff", True))
        Me.VorgangBetreffTextEdit.Location = New System.Drawing.Point(116, 12)
        Me.VorgangBetreffTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.VorgangBetreffTextEdit.Name = "VorgangBetreffTextEdit"
        Me.VorgangBetreffTextEdit.Size = New System.Drawing.Size(268, 20)
        Me.VorgangBetreffTextEdit.StyleController = Me.DataLayoutControl1
        Me.VorgangBetreffTextEdit.TabIndex = 27
        '
        'SpesenTextKurzMemoEdit
        '
        Me.SpesenTextKurzMemoEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "SpesenTextKurz", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SpesenTextKurzMemoEdit.Location = New System.Drawing.Point(145, 183)
        Me.SpesenTextKurzMemoEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.SpesenTextKurzMemoEdit.Name = "SpesenTextKurzMemoEdit"
        Me.SpesenTextKurzMemoEdit.Size = New System.Drawing.Size(224, 78)
        Me.SpesenTextKurzMemoEdit.StyleController = Me.DataLayoutControl1
        Me.SpesenTextKurzMemoEdit.TabIndex = 29
        '
        'TerminTextMemoEdit
        '
        Me.TerminTextMemoEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminText", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TerminTextMemoEdit.Location = New System.Drawing.Point(394, 60)
        Me.TerminTextMemoEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminTextMemoEdit.Name = "TerminTextMemoEdit"
        Me.TerminTextMemoEdit.Size = New System.Drawing.Size(156, 210)
        Me.TerminTextMemoEdit.StyleController = Me.DataLayoutControl1
        Me.TerminTextMemoEdit.TabIndex = 30
        '
        'CompanyNameTextEdit
        '
        Me.CompanyNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "CompanyName", True))
        Me.CompanyNameTextEdit.Location = New System.Drawing.Point(481, 302)
        Me.CompanyNameTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.CompanyNameTextEdit.Name = "CompanyNameTextEdit"
        Me.CompanyNameTextEdit.Properties.ReadOnly = True
        Me.CompanyNameTextEdit.Size = New System.Drawing.Size(211, 20)
        Me.CompanyNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.CompanyNameTextEdit.TabIndex = 31
        '
        'SpesenTextEdit
        '
        Me.SpesenTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Spesen", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "C2"))
        Me.SpesenTextEdit.EditValue = "0"
        Me.SpesenTextEdit.Location = New System.Drawing.Point(189, 159)
        Me.SpesenTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.SpesenTextEdit.Name = "SpesenTextEdit"
        Me.SpesenTextEdit.Properties.DisplayFormat.FormatString = "c2"
        Me.SpesenTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.SpesenTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.SpesenTextEdit.Properties.Mask.EditMask = "c2"
        Me.SpesenTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.SpesenTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.SpesenTextEdit.StyleController = Me.DataLayoutControl1
        Me.SpesenTextEdit.TabIndex = 28
        '
        'TerminInternCheckEdit
        '
        Me.TerminInternCheckEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminIntern", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TerminInternCheckEdit.Location = New System.Drawing.Point(504, 12)
        Me.TerminInternCheckEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminInternCheckEdit.Name = "TerminInternCheckEdit"
        Me.TerminInternCheckEdit.Properties.Caption = "Intern"
        Me.TerminInternCheckEdit.Size = New System.Drawing.Size(52, 19)
        Me.TerminInternCheckEdit.StyleController = Me.DataLayoutControl1
        Me.TerminInternCheckEdit.TabIndex = 16
        '
        'FirstNameTextEdit
        '
        Me.FirstNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "FirstName", True))
        Me.FirstNameTextEdit.Location = New System.Drawing.Point(481, 325)
        Me.FirstNameTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.FirstNameTextEdit.Name = "FirstNameTextEdit"
        Me.FirstNameTextEdit.Properties.ReadOnly = True
        Me.FirstNameTextEdit.Size = New System.Drawing.Size(211, 20)
        Me.FirstNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.FirstNameTextEdit.TabIndex = 33
        '
        'LastNameTextEdit
        '
        Me.LastNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "LastName", True))
        Me.LastNameTextEdit.Location = New System.Drawing.Point(481, 348)
        Me.LastNameTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.LastNameTextEdit.Name = "LastNameTextEdit"
        Me.LastNameTextEdit.Properties.ReadOnly = True
        Me.LastNameTextEdit.Size = New System.Drawing.Size(211, 20)
        Me.LastNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.LastNameTextEdit.TabIndex = 34
        '
        'Index1TextEdit
        '
        Me.Index1TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Index1", True))
        Me.Index1TextEdit.Location = New System.Drawing.Point(77, 302)
        Me.Index1TextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.Index1TextEdit.Name = "Index1TextEdit"
        Me.Index1TextEdit.Properties.ReadOnly = True
        Me.Index1TextEdit.Size = New System.Drawing.Size(261, 20)
        Me.Index1TextEdit.StyleController = Me.DataLayoutControl1
        Me.Index1TextEdit.TabIndex = 35
        '
        'Index2TextEdit
        '
        Me.Index2TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Index2", True))
        Me.Index2TextEdit.Location = New System.Drawing.Point(77, 325)
        Me.Index2TextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.Index2TextEdit.Name = "Index2TextEdit"
        Me.Index2TextEdit.Properties.ReadOnly = True
        Me.Index2TextEdit.Size = New System.Drawing.Size(261, 20)
        Me.Index2TextEdit.StyleController = Me.DataLayoutControl1
        Me.Index2TextEdit.TabIndex = 36
        '
        'Index3TextEdit
        '
        Me.Index3TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Index3", True))
        Me.Index3TextEdit.Location = New System.Drawing.Point(77, 348)
        Me.Index3TextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.Index3TextEdit.Name = "Index3TextEdit"
        Me.Index3TextEdit.Properties.ReadOnly = True
        Me.Index3TextEdit.Size = New System.Drawing.Size(261, 20)
        Me.Index3TextEdit.StyleController = Me.DataLayoutControl1
        Me.Index3TextEdit.TabIndex = 37
        '
        'Index4TextEdit
        '
        Me.Index4TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Index4", True))
        Me.Index4TextEdit.Location = New System.Drawing.Point(401, 302)
        Me.Index4TextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.Index4TextEdit.Name = "Index4TextEdit"
        Me.Index4TextEdit.Properties.ReadOnly = True
        Me.Index4TextEdit.Size = New System.Drawing.Size(291, 20)
        Me.Index4TextEdit.StyleController = Me.DataLayoutControl1
        Me.Index4TextEdit.TabIndex = 38
        '
        'Index5TextEdit
        '
        Me.Index5TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Index5", True))
        Me.Index5TextEdit.Location = New System.Drawing.Point(401, 325)
        Me.Index5TextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.Index5TextEdit.Name = "Index5TextEdit"
        Me.Index5TextEdit.Properties.ReadOnly = True
        Me.Index5TextEdit.Size = New System.Drawing.Size(291, 20)
        Me.Index5TextEdit.StyleController = Me.DataLayoutControl1
        Me.Index5TextEdit.TabIndex = 39
        '
        'Index6TextEdit
        '
        Me.Index6TextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "Index6", True))
        Me.Index6TextEdit.Location = New System.Drawing.Point(401, 348)
        Me.Index6TextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.Index6TextEdit.Name = "Index6TextEdit"
        Me.Index6TextEdit.Properties.ReadOnly = True
        Me.Index6TextEdit.Size = New System.Drawing.Size(291, 20)
        Me.Index6TextEdit.StyleController = Me.DataLayoutControl1
        Me.Index6TextEdit.TabIndex = 40
        '
        'TerminTypeComboBoxEdit
        '
        Me.TerminTypeComboBoxEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminType", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TerminTypeComboBoxEdit.Location = New System.Drawing.Point(450, 12)
        Me.TerminTypeComboBoxEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminTypeComboBoxEdit.Name = "TerminTypeComboBoxEdit"
        Me.TerminTypeComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TerminTypeComboBoxEdit.Properties.Items.AddRange(New Object() {"", "TerminAbrechnung", "Zeitnachweis"})
        Me.TerminTypeComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.TerminTypeComboBoxEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminTypeComboBoxEdit.StyleController = Me.DataLayoutControl1
        Me.TerminTypeComboBoxEdit.TabIndex = 41
        '
        'FolderPathNameTextEdit
        '
        Me.FolderPathNameTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "FolderPathName", True))
        Me.FolderPathNameTextEdit.Location = New System.Drawing.Point(0, 0)
        Me.FolderPathNameTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.FolderPathNameTextEdit.Name = "FolderPathNameTextEdit"
        Me.FolderPathNameTextEdit.Size = New System.Drawing.Size(0, 20)
        Me.FolderPathNameTextEdit.StyleController = Me.DataLayoutControl1
        Me.FolderPathNameTextEdit.TabIndex = 42
        '
        'TerminKostensatzInternTextEdit
        '
        Me.TerminKostensatzInternTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminKostensatzIntern", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "C2"))
        Me.TerminKostensatzInternTextEdit.EditValue = "0"
        Me.TerminKostensatzInternTextEdit.Location = New System.Drawing.Point(178, 108)
        Me.TerminKostensatzInternTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminKostensatzInternTextEdit.Name = "TerminKostensatzInternTextEdit"
        Me.TerminKostensatzInternTextEdit.Properties.DisplayFormat.FormatString = "c2"
        Me.TerminKostensatzInternTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostensatzInternTextEdit.Properties.EditFormat.FormatString = "c2"
        Me.TerminKostensatzInternTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostensatzInternTextEdit.Properties.Mask.EditMask = "c2"
        Me.TerminKostensatzInternTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TerminKostensatzInternTextEdit.Properties.ReadOnly = True
        Me.TerminKostensatzInternTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminKostensatzInternTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminKostensatzInternTextEdit.TabIndex = 45
        '
        'TerminKostensatzMATextEdit
        '
        Me.TerminKostensatzMATextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminKostensatzMA", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "C2"))
        Me.TerminKostensatzMATextEdit.EditValue = "0"
        Me.TerminKostensatzMATextEdit.Location = New System.Drawing.Point(178, 84)
        Me.TerminKostensatzMATextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminKostensatzMATextEdit.Name = "TerminKostensatzMATextEdit"
        Me.TerminKostensatzMATextEdit.Properties.DisplayFormat.FormatString = "c2"
        Me.TerminKostensatzMATextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostensatzMATextEdit.Properties.EditFormat.FormatString = "c2"
        Me.TerminKostensatzMATextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TerminKostensatzMATextEdit.Properties.Mask.EditMask = "c2"
        Me.TerminKostensatzMATextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TerminKostensatzMATextEdit.Properties.ReadOnly = True
        Me.TerminKostensatzMATextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminKostensatzMATextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminKostensatzMATextEdit.TabIndex = 46
        '
        'TerminKmTextEdit
        '
        Me.TerminKmTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminKm", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "N0"))
        Me.TerminKmTextEdit.EditValue = "0"
        Me.TerminKmTextEdit.Location = New System.Drawing.Point(73, 183)
        Me.TerminKmTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminKmTextEdit.Name = "TerminKmTextEdit"
        Me.TerminKmTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminKmTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminKmTextEdit.TabIndex = 50
        '
        'TerminDifferenzTextEdit
        '
        Me.TerminDifferenzTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminDifferenz", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.TerminDifferenzTextEdit.Location = New System.Drawing.Point(318, 84)
        Me.TerminDifferenzTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminDifferenzTextEdit.Name = "TerminDifferenzTextEdit"
        Me.TerminDifferenzTextEdit.Properties.DisplayFormat.FormatString = "{0:hh\:mm}"
        Me.TerminDifferenzTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.TerminDifferenzTextEdit.Properties.EditFormat.FormatString = "{0:hh\:mm}"
        Me.TerminDifferenzTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.TerminDifferenzTextEdit.Properties.Mask.EditMask = "\d?\d:\d\d"
        Me.TerminDifferenzTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.TerminDifferenzTextEdit.Properties.Mask.PlaceHolder = Global.Microsoft.VisualBasic.ChrW(48)
        Me.TerminDifferenzTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminDifferenzTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminDifferenzTextEdit.TabIndex = 14
        '
        'TerminFahrzeitTextEdit
        '
        Me.TerminFahrzeitTextEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminFahrzeit", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.TerminFahrzeitTextEdit.Location = New System.Drawing.Point(73, 159)
        Me.TerminFahrzeitTextEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminFahrzeitTextEdit.Name = "TerminFahrzeitTextEdit"
        Me.TerminFahrzeitTextEdit.Properties.DisplayFormat.FormatString = "{0:hh\:mm}"
        Me.TerminFahrzeitTextEdit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.TerminFahrzeitTextEdit.Properties.EditFormat.FormatString = "{0:hh\:mm}"
        Me.TerminFahrzeitTextEdit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.TerminFahrzeitTextEdit.Properties.Mask.EditMask = "\d?\d:\d\d"
        Me.TerminFahrzeitTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.TerminFahrzeitTextEdit.Properties.Mask.PlaceHolder = Global.Microsoft.VisualBasic.ChrW(48)
        Me.TerminFahrzeitTextEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminFahrzeitTextEdit.StyleController = Me.DataLayoutControl1
        Me.TerminFahrzeitTextEdit.TabIndex = 49
        '
        'TerminTaetigkeitLookUpEdit
        '
        Me.TerminTaetigkeitLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminTaetigkeit", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TerminTaetigkeitLookUpEdit.Location = New System.Drawing.Point(72, 60)
        Me.TerminTaetigkeitLookUpEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.TerminTaetigkeitLookUpEdit.Name = "TerminTaetigkeitLookUpEdit"
        Me.TerminTaetigkeitLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TerminTaetigkeitLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Tätigkeit", 20, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.TerminTaetigkeitLookUpEdit.Properties.DataSource = Me.WorkBindingSource
        Me.TerminTaetigkeitLookUpEdit.Properties.DisplayMember = "Name"
        Me.TerminTaetigkeitLookUpEdit.Properties.NullText = ""
        Me.TerminTaetigkeitLookUpEdit.Properties.PopupSizeable = False
        Me.TerminTaetigkeitLookUpEdit.Properties.ValueMember = "Name"
        Me.TerminTaetigkeitLookUpEdit.Size = New System.Drawing.Size(50, 20)
        Me.TerminTaetigkeitLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.TerminTaetigkeitLookUpEdit.TabIndex = 22
        '
        'VorgangZustaendigLookUpEdit
        '
        Me.VorgangZustaendigLookUpEdit.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "VorgangZustaendig", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.VorgangZustaendigLookUpEdit.Location = New System.Drawing.Point(72, 84)
        Me.VorgangZustaendigLookUpEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.VorgangZustaendigLookUpEdit.Name = "VorgangZustaendigLookUpEdit"
        Me.VorgangZustaendigLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.VorgangZustaendigLookUpEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name", 20, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.VorgangZustaendigLookUpEdit.Properties.DataSource = Me.UserBindingSource
        Me.VorgangZustaendigLookUpEdit.Properties.DisplayMember = "Name"
        Me.VorgangZustaendigLookUpEdit.Properties.NullText = ""
        Me.VorgangZustaendigLookUpEdit.Properties.ValueMember = "Name"
        Me.VorgangZustaendigLookUpEdit.Size = New System.Drawing.Size(50, 20)
        Me.VorgangZustaendigLookUpEdit.StyleController = Me.DataLayoutControl1
        Me.VorgangZustaendigLookUpEdit.TabIndex = 26
        '
        'CheckEditTerminCreateReport
        '
        Me.CheckEditTerminCreateReport.DataBindings.Add(New System.Windows.Forms.Binding("EditValue", Me.TerminDataTableBindingSource, "TerminCreateReport", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckEditTerminCreateReport.Location = New System.Drawing.Point(232, 108)
        Me.CheckEditTerminCreateReport.Name = "CheckEditTerminCreateReport"
        Me.CheckEditTerminCreateReport.Properties.Caption = "Terminreport erzeugen"
        Me.CheckEditTerminCreateReport.Size = New System.Drawing.Size(136, 19)
        Me.CheckEditTerminCreateReport.StyleController = Me.DataLayoutControl1
        Me.CheckEditTerminCreateReport.TabIndex = 51
        Me.CheckEditTerminCreateReport.ToolTip = "Report nach Speicherung erstellen und anzeigen, wenn Reportbedingungen erfüllt si" &
    "nd."
        '
        'ItemForFolderPathName
        '
        Me.ItemForFolderPathName.Control = Me.FolderPathNameTextEdit
        Me.ItemForFolderPathName.CustomizationFormText = "Ordner"
        Me.ItemForFolderPathName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForFolderPathName.Name = "ItemForFolderPathName"
        Me.ItemForFolderPathName.Size = New System.Drawing.Size(0, 0)
        Me.ItemForFolderPathName.Text = "Ordner"
        Me.ItemForFolderPathName.TextSize = New System.Drawing.Size(50, 20)
        '
        'LayoutControlGroupAddress
        '
        Me.LayoutControlGroupAddress.CustomizationFormText = "Kontaktdaten"
        Me.LayoutControlGroupAddress.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForCompanyName, Me.ItemForFirstName, Me.ItemForLastName})
        Me.LayoutControlGroupAddress.Location = New System.Drawing.Point(426, 0)
        Me.LayoutControlGroupAddress.Name = "LayoutControlGroupAddress"
        Me.LayoutControlGroupAddress.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroupAddress.Size = New System.Drawing.Size(293, 104)
        Me.LayoutControlGroupAddress.Text = "Kontaktdaten"
        '
        'ItemForCompanyName
        '
        Me.ItemForCompanyName.Control = Me.CompanyNameTextEdit
        Me.ItemForCompanyName.CustomizationFormText = "Firma"
        Me.ItemForCompanyName.Location = New System.Drawing.Point(0, 0)
        Me.ItemForCompanyName.Name = "ItemForCompanyName"
        Me.ItemForCompanyName.Size = New System.Drawing.Size(281, 24)
        Me.ItemForCompanyName.Text = "Firma"
        Me.ItemForCompanyName.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForCompanyName.TextSize = New System.Drawing.Size(55, 20)
        Me.ItemForCompanyName.TextToControlDistance = 2
        '
        'ItemForFirstName
        '
        Me.ItemForFirstName.Control = Me.FirstNameTextEdit
        Me.ItemForFirstName.CustomizationFormText = "Vorname"
        Me.ItemForFirstName.Location = New System.Drawing.Point(0, 24)
        Me.ItemForFirstName.Name = "ItemForFirstName"
        Me.ItemForFirstName.Size = New System.Drawing.Size(281, 24)
        Me.ItemForFirstName.Text = "Vorname"
        Me.ItemForFirstName.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForFirstName.TextSize = New System.Drawing.Size(55, 20)
        Me.ItemForFirstName.TextToControlDistance = 2
        '
        'ItemForLastName
        '
        Me.ItemForLastName.Control = Me.LastNameTextEdit
        Me.ItemForLastName.CustomizationFormText = "Nachname"
        Me.ItemForLastName.Location = New System.Drawing.Point(0, 48)
        Me.ItemForLastName.Name = "ItemForLastName"
        Me.ItemForLastName.Size = New System.Drawing.Size(281, 24)
        Me.ItemForLastName.Text = "Nachname"
        Me.ItemForLastName.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForLastName.TextSize = New System.Drawing.Size(55, 20)
        Me.ItemForLastName.TextToControlDistance = 2
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AllowDrawBackground = False
        Me.LayoutControlGroup3.CustomizationFormText = "autoGeneratedGroup1"
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroupAuswahl, Me.EmptySpaceItem1})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 280)
        Me.LayoutControlGroup3.Name = "autoGeneratedGroup1"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(719, 127)
        '
        'LayoutControlGroupAuswahl
        '
        Me.LayoutControlGroupAuswahl.CustomizationFormText = "Auswahlfelder"
        Me.LayoutControlGroupAuswahl.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForIndex1, Me.ItemForIndex2, Me.ItemForIndex3, Me.ItemForIndex4, Me.ItemForIndex5, Me.ItemForIndex6})
        Me.LayoutControlGroupAuswahl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupAuswahl.Name = "LayoutControlGroupAuswahl"
        Me.LayoutControlGroupAuswahl.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroupAuswahl.Size = New System.Drawing.Size(719, 104)
        Me.LayoutControlGroupAuswahl.Text = "Auswahlfelder"
        '
        'ItemForIndex1
        '
        Me.ItemForIndex1.Control = Me.Index1TextEdit
        Me.ItemForIndex1.CustomizationFormText = "Index1"
        Me.ItemForIndex1.Location = New System.Drawing.Point(0, 0)
        Me.ItemForIndex1.Name = "ItemForIndex1"
        Me.ItemForIndex1.Size = New System.Drawing.Size(338, 24)
        Me.ItemForIndex1.Text = "Index1"
        Me.ItemForIndex1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForIndex1.TextSize = New System.Drawing.Size(60, 20)
        Me.ItemForIndex1.TextToControlDistance = 2
        '
        'ItemForIndex2
        '
        Me.ItemForIndex2.Control = Me.Index2TextEdit
        Me.ItemForIndex2.CustomizationFormText = "Index2"
        Me.ItemForIndex2.Location = New System.Drawing.Point(0, 24)
        Me.ItemForIndex2.Name = "ItemForIndex2"
        Me.ItemForIndex2.Size = New System.Drawing.Size(338, 24)
        Me.ItemForIndex2.Text = "Index2"
        Me.ItemForIndex2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForIndex2.TextSize = New System.Drawing.Size(60, 20)
        Me.ItemForIndex2.TextToControlDistance = 2
        '
        'ItemForIndex3
        '
        Me.ItemForIndex3.Control = Me.Index3TextEdit
        Me.ItemForIndex3.CustomizationFormText = "Index3"
        Me.ItemForIndex3.Location = New System.Drawing.Point(0, 48)
        Me.ItemForIndex3.Name = "ItemForIndex3"
        Me.ItemForIndex3.Size = New System.Drawing.Size(338, 24)
        Me.ItemForIndex3.Text = "Index3"
        Me.ItemForIndex3.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForIndex3.TextSize = New System.Drawing.Size(60, 20)
        Me.ItemForIndex3.TextToControlDistance = 2
        '
        'ItemForIndex4
        '
        Me.ItemForIndex4.Control = Me.Index4TextEdit
        Me.ItemForIndex4.CustomizationFormText = "Index4"
        Me.ItemForIndex4.Location = New System.Drawing.Point(338, 0)
        Me.ItemForIndex4.Name = "ItemForIndex4"
        Me.ItemForIndex4.Size = New System.Drawing.Size(369, 24)
        Me.ItemForIndex4.Text = "Index4"
        Me.ItemForIndex4.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForIndex4.TextSize = New System.Drawing.Size(60, 20)
        Me.ItemForIndex4.TextToControlDistance = 2
        '
        'ItemForIndex5
        '
        Me.ItemForIndex5.Control = Me.Index5TextEdit
        Me.ItemForIndex5.CustomizationFormText = "Index5"
        Me.ItemForIndex5.Location = New System.Drawing.Point(338, 24)
        Me.ItemForIndex5.Name = "ItemForIndex5"
        Me.ItemForIndex5.Size = New System.Drawing.Size(369, 24)
        Me.ItemForIndex5.Text = "Index5"
        Me.ItemForIndex5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForIndex5.TextSize = New System.Drawing.Size(60, 20)
        Me.ItemForIndex5.TextToControlDistance = 2
        '
        'ItemForIndex6
        '
        Me.ItemForIndex6.Control = Me.Index6TextEdit
        Me.ItemForIndex6.CustomizationFormText = "Index6"
        Me.ItemForIndex6.Location = New System.Drawing.Point(338, 48)
        Me.ItemForIndex6.Name = "ItemForIndex6"
        Me.ItemForIndex6.Size = New System.Drawing.Size(369, 24)
        Me.ItemForIndex6.Text = "Index6"
        Me.ItemForIndex6.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForIndex6.TextSize = New System.Drawing.Size(60, 20)
        Me.ItemForIndex6.TextToControlDistance = 2
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 104)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(719, 23)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(568, 288)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AllowDrawBackground = False
        Me.LayoutControlGroup2.CustomizationFormText = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForVorgangBetreff, Me.ItemForTerminType, Me.LayoutControlGroup4, Me.LayoutControlGroupInfos, Me.ItemForTerminIntern})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "autoGeneratedGroup0"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(548, 268)
        '
        'ItemForVorgangBetreff
        '
        Me.ItemForVorgangBetreff.Control = Me.VorgangBetreffTextEdit
        Me.ItemForVorgangBetreff.CustomizationFormText = "Abrechnungsbetreff:"
        Me.ItemForVorgangBetreff.Location = New System.Drawing.Point(0, 0)
        Me.ItemForVorgangBetreff.Name = "ItemForVorgangBetreff"
        Me.ItemForVorgangBetreff.Size = New System.Drawing.Size(376, 24)
        Me.ItemForVorgangBetreff.Text = "Abrechnungsbetreff:"
        Me.ItemForVorgangBetreff.TextSize = New System.Drawing.Size(101, 13)
        '
        'ItemForTerminType
        '
        Me.ItemForTerminType.Control = Me.TerminTypeComboBoxEdit
        Me.ItemForTerminType.CustomizationFormText = "Termin Typ:"
        Me.ItemForTerminType.Location = New System.Drawing.Point(376, 0)
        Me.ItemForTerminType.Name = "ItemForTerminType"
        Me.ItemForTerminType.Size = New System.Drawing.Size(116, 24)
        Me.ItemForTerminType.Text = "Termin Typ:"
        Me.ItemForTerminType.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.ItemForTerminType.TextSize = New System.Drawing.Size(57, 13)
        Me.ItemForTerminType.TextToControlDistance = 5
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "Beschreibung"
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTerminText})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(376, 24)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(172, 244)
        Me.LayoutControlGroup4.Text = "Beschreibung"
        '
        'ItemForTerminText
        '
        Me.ItemForTerminText.Control = Me.TerminTextMemoEdit
        Me.ItemForTerminText.CustomizationFormText = "Beschreibung:"
        Me.ItemForTerminText.Location = New System.Drawing.Point(0, 0)
        Me.ItemForTerminText.Name = "ItemForTerminText"
        Me.ItemForTerminText.Size = New System.Drawing.Size(160, 214)
        Me.ItemForTerminText.Text = "Beschreibung:"
        Me.ItemForTerminText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ItemForTerminText.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForTerminText.TextToControlDistance = 0
        Me.ItemForTerminText.TextVisible = False
        '
        'LayoutControlGroupInfos
        '
        Me.LayoutControlGroupInfos.CustomizationFormText = "Abrechnungsinformationen"
        Me.LayoutControlGroupInfos.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroupFahrtkosten, Me.LayoutControlGroupSpesen, Me.EmptySpaceItem4, Me.LayoutControlGroupStatus, Me.LayoutControlGroupKS, Me.ItemForTerminRabatt, Me.ItemForTerminDifferenz, Me.EmptySpaceItem2, Me.LayoutControlItem1})
        Me.LayoutControlGroupInfos.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlGroupInfos.Name = "LayoutControlGroupInfos"
        Me.LayoutControlGroupInfos.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LayoutControlGroupInfos.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroupInfos.Size = New System.Drawing.Size(376, 244)
        Me.LayoutControlGroupInfos.Text = "Abrechnungsinformationen"
        '
        'LayoutControlGroupFahrtkosten
        '
        Me.LayoutControlGroupFahrtkosten.CustomizationFormText = "Fahrtkosten"
        Me.LayoutControlGroupFahrtkosten.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTerminKostenKm, Me.ItemForTerminKostenh, Me.ItemForTerminFahrzeit, Me.ItemForTerminKm})
        Me.LayoutControlGroupFahrtkosten.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlGroupFahrtkosten.Name = "LayoutControlGroupFahrtkosten"
        Me.LayoutControlGroupFahrtkosten.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.CustomSize
        Me.LayoutControlGroupFahrtkosten.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroupFahrtkosten.Size = New System.Drawing.Size(118, 132)
        Me.LayoutControlGroupFahrtkosten.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroupFahrtkosten.Text = "Fahrtkosten"
        '
        'ItemForTerminKostenKm
        '
        Me.ItemForTerminKostenKm.Control = Me.TerminKostenKmTextEdit
        Me.ItemForTerminKostenKm.CustomizationFormText = "FK/km:"
        Me.ItemForTerminKostenKm.Location = New System.Drawing.Point(0, 72)
        Me.ItemForTerminKostenKm.Name = "ItemForTerminKostenKm"
        Me.ItemForTerminKostenKm.Size = New System.Drawing.Size(100, 24)
        Me.ItemForTerminKostenKm.Text = "FK/km:"
        Me.ItemForTerminKostenKm.TextSize = New System.Drawing.Size(43, 13)
        '
        'ItemForTerminKostenh
        '
        Me.ItemForTerminKostenh.Control = Me.TerminKostenhTextEdit
        Me.ItemForTerminKostenh.CustomizationFormText = "FK/h"
        Me.ItemForTerminKostenh.Location = New System.Drawing.Point(0, 48)
        Me.ItemForTerminKostenh.Name = "ItemForTerminKostenh"
        Me.ItemForTerminKostenh.Size = New System.Drawing.Size(100, 24)
        Me.ItemForTerminKostenh.Text = "FK/h:"
        Me.ItemForTerminKostenh.TextSize = New System.Drawing.Size(43, 13)
        '
        'ItemForTerminFahrzeit
        '
        Me.ItemForTerminFahrzeit.Control = Me.TerminFahrzeitTextEdit
        Me.ItemForTerminFahrzeit.CustomizationFormText = "Fahrzeit:"
        Me.ItemForTerminFahrzeit.Location = New System.Drawing.Point(0, 0)
        Me.ItemForTerminFahrzeit.Name = "ItemForTerminFahrzeit"
        Me.ItemForTerminFahrzeit.Size = New System.Drawing.Size(100, 24)
        Me.ItemForTerminFahrzeit.Text = "Fahrzeit:"
        Me.ItemForTerminFahrzeit.TextSize = New System.Drawing.Size(43, 13)
        '
        'ItemForTerminKm
        '
        Me.ItemForTerminKm.Control = Me.TerminKmTextEdit
        Me.ItemForTerminKm.CustomizationFormText = "km:"
        Me.ItemForTerminKm.Location = New System.Drawing.Point(0, 24)
        Me.ItemForTerminKm.Name = "ItemForTerminKm"
        Me.ItemForTerminKm.Size = New System.Drawing.Size(100, 24)
        Me.ItemForTerminKm.Text = "km:"
        Me.ItemForTerminKm.TextSize = New System.Drawing.Size(43, 13)
        '
        'LayoutControlGroupSpesen
        '
        Me.LayoutControlGroupSpesen.CustomizationFormText = "Spesen"
        Me.LayoutControlGroupSpesen.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForSpesenTextKurz, Me.ItemForSpesen, Me.SpesenBeschreibungLabelItem})
        Me.LayoutControlGroupSpesen.Location = New System.Drawing.Point(118, 72)
        Me.LayoutControlGroupSpesen.Name = "LayoutControlGroupSpesen"
        Me.LayoutControlGroupSpesen.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.LayoutControlGroupSpesen.Size = New System.Drawing.Size(246, 142)
        Me.LayoutControlGroupSpesen.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroupSpesen.Text = "Spesen"
        '
        'ItemForSpesenTextKurz
        '
        Me.ItemForSpesenTextKurz.Control = Me.SpesenTextKurzMemoEdit
        Me.ItemForSpesenTextKurz.CustomizationFormText = "Spesenbeschreibung:"
        Me.ItemForSpesenTextKurz.Location = New System.Drawing.Point(0, 24)
        Me.ItemForSpesenTextKurz.Name = "ItemForSpesenTextKurz"
        Me.ItemForSpesenTextKurz.Size = New System.Drawing.Size(228, 82)
        Me.ItemForSpesenTextKurz.Text = "Spesenbeschreibung:"
        Me.ItemForSpesenTextKurz.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.ItemForSpesenTextKurz.TextLocation = DevExpress.Utils.Locations.Left
        Me.ItemForSpesenTextKurz.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForSpesenTextKurz.TextToControlDistance = 0
        Me.ItemForSpesenTextKurz.TextVisible = False
        '
        'ItemForSpesen
        '
        Me.ItemForSpesen.Control = Me.SpesenTextEdit
        Me.ItemForSpesen.CustomizationFormText = "Spesen:"
        Me.ItemForSpesen.Location = New System.Drawing.Point(0, 0)
        Me.ItemForSpesen.Name = "ItemForSpesen"
        Me.ItemForSpesen.Size = New System.Drawing.Size(98, 24)
        Me.ItemForSpesen.Text = "Spesen:"
        Me.ItemForSpesen.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.ItemForSpesen.TextSize = New System.Drawing.Size(39, 13)
        Me.ItemForSpesen.TextToControlDistance = 5
        '
        'SpesenBeschreibungLabelItem
        '
        Me.SpesenBeschreibungLabelItem.AllowHotTrack = False
        Me.SpesenBeschreibungLabelItem.CustomizationFormText = "Spesenbeschreibung:"
        Me.SpesenBeschreibungLabelItem.Location = New System.Drawing.Point(98, 0)
        Me.SpesenBeschreibungLabelItem.Name = "SpesenBeschreibungLabelItem"
        Me.SpesenBeschreibungLabelItem.Size = New System.Drawing.Size(130, 24)
        Me.SpesenBeschreibungLabelItem.Text = "Spesenbeschreibung:"
        Me.SpesenBeschreibungLabelItem.TextSize = New System.Drawing.Size(103, 13)
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.CustomizationFormText = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(354, 0)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(10, 72)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroupStatus
        '
        Me.LayoutControlGroupStatus.GroupBordersVisible = False
        Me.LayoutControlGroupStatus.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTerminTaetigkeit, Me.ItemForVorgangZustaendig, Me.ItemForTerminStatus})
        Me.LayoutControlGroupStatus.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupStatus.Name = "LayoutControlGroupStatus"
        Me.LayoutControlGroupStatus.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LayoutControlGroupStatus.Size = New System.Drawing.Size(108, 72)
        Me.LayoutControlGroupStatus.Text = "Status"
        '
        'ItemForTerminTaetigkeit
        '
        Me.ItemForTerminTaetigkeit.Control = Me.TerminTaetigkeitLookUpEdit
        Me.ItemForTerminTaetigkeit.CustomizationFormText = "Tätigkeit:"
        Me.ItemForTerminTaetigkeit.Location = New System.Drawing.Point(0, 0)
        Me.ItemForTerminTaetigkeit.Name = "ItemForTerminTaetigkeit"
        Me.ItemForTerminTaetigkeit.Size = New System.Drawing.Size(108, 24)
        Me.ItemForTerminTaetigkeit.Text = "Tätigkeit:"
        Me.ItemForTerminTaetigkeit.TextSize = New System.Drawing.Size(51, 13)
        '
        'ItemForVorgangZustaendig
        '
        Me.ItemForVorgangZustaendig.Control = Me.VorgangZustaendigLookUpEdit
        Me.ItemForVorgangZustaendig.CustomizationFormText = "Zuständig:"
        Me.ItemForVorgangZustaendig.Location = New System.Drawing.Point(0, 24)
        Me.ItemForVorgangZustaendig.Name = "ItemForVorgangZustaendig"
        Me.ItemForVorgangZustaendig.Size = New System.Drawing.Size(108, 24)
        Me.ItemForVorgangZustaendig.Text = "Zuständig:"
        Me.ItemForVorgangZustaendig.TextSize = New System.Drawing.Size(51, 13)
        '
        'ItemForTerminStatus
        '
        Me.ItemForTerminStatus.Control = Me.TerminAbrechnungsStatusComboBoxEdit
        Me.ItemForTerminStatus.CustomizationFormText = "Status:"
        Me.ItemForTerminStatus.Location = New System.Drawing.Point(0, 48)
        Me.ItemForTerminStatus.Name = "ItemForTerminStatus"
        Me.ItemForTerminStatus.Size = New System.Drawing.Size(108, 24)
        Me.ItemForTerminStatus.Text = "Status:"
        Me.ItemForTerminStatus.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlGroupKS
        '
        Me.LayoutControlGroupKS.GroupBordersVisible = False
        Me.LayoutControlGroupKS.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ItemForTerminKostensatzIntern, Me.ItemForTerminKostensatzMA, Me.ItemForTerminKostensatz})
        Me.LayoutControlGroupKS.Location = New System.Drawing.Point(108, 0)
        Me.LayoutControlGroupKS.Name = "LayoutControlGroupKS"
        Me.LayoutControlGroupKS.OptionsItemText.TextAlignMode = DevExpress.XtraLayout.TextAlignModeGroup.AlignLocal
        Me.LayoutControlGroupKS.Size = New System.Drawing.Size(106, 72)
        Me.LayoutControlGroupKS.Text = "KS"
        '
        'ItemForTerminKostensatzIntern
        '
        Me.ItemForTerminKostensatzIntern.Control = Me.TerminKostensatzInternTextEdit
        Me.ItemForTerminKostensatzIntern.CustomizationFormText = "KS Intern:"
        Me.ItemForTerminKostensatzIntern.Location = New System.Drawing.Point(0, 48)
        Me.ItemForTerminKostensatzIntern.Name = "ItemForTerminKostensatzIntern"
        Me.ItemForTerminKostensatzIntern.Size = New System.Drawing.Size(106, 24)
        Me.ItemForTerminKostensatzIntern.Text = "KS Intern:"
        Me.ItemForTerminKostensatzIntern.TextSize = New System.Drawing.Size(49, 13)
        '
        'ItemForTerminKostensatzMA
        '
        Me.ItemForTerminKostensatzMA.Control = Me.TerminKostensatzMATextEdit
        Me.ItemForTerminKostensatzMA.CustomizationFormText = "KS MA:"
        Me.ItemForTerminKostensatzMA.Location = New System.Drawing.Point(0, 24)
        Me.ItemForTerminKostensatzMA.Name = "ItemForTerminKostensatzMA"
        Me.ItemForTerminKostensatzMA.Size = New System.Drawing.Size(106, 24)
        Me.ItemForTerminKostensatzMA.Text = "KS MA:"
        Me.ItemForTerminKostensatzMA.TextSize = New System.Drawing.Size(49, 13)
        '
        'ItemForTerminKostensatz
        '
        Me.ItemForTerminKostensatz.Control = Me.TerminKostensatzTextEdit
        Me.ItemForTerminKostensatz.CustomizationFormText = "KS:"
        Me.ItemForTerminKostensatz.Location = New System.Drawing.Point(0, 0)
        Me.ItemForTerminKostensatz.Name = "ItemForTerminKostensatz"
        Me.ItemForTerminKostensatz.Size = New System.Drawing.Size(106, 24)
        Me.ItemForTerminKostensatz.Text = "KS:"
        Me.ItemForTerminKostensatz.TextSize = New System.Drawing.Size(49, 13)
        '
        'ItemForTerminRabatt
        '
        Me.ItemForTerminRabatt.Control = Me.TerminRabattTextEdit
        Me.ItemForTerminRabatt.CustomizationFormText = "Rabatt:"
        Me.ItemForTerminRabatt.Location = New System.Drawing.Point(214, 0)
        Me.ItemForTerminRabatt.Name = "ItemForTerminRabatt"
        Me.ItemForTerminRabatt.Size = New System.Drawing.Size(140, 24)
        Me.ItemForTerminRabatt.Text = "Rabatt:"
        Me.ItemForTerminRabatt.TextSize = New System.Drawing.Size(83, 13)
        '
        'ItemForTerminDifferenz
        '
        Me.ItemForTerminDifferenz.Control = Me.TerminDifferenzTextEdit
        Me.ItemForTerminDifferenz.CustomizationFormText = "Termin Differenz:"
        Me.ItemForTerminDifferenz.Location = New System.Drawing.Point(214, 24)
        Me.ItemForTerminDifferenz.Name = "ItemForTerminDifferenz"
        Me.ItemForTerminDifferenz.Size = New System.Drawing.Size(140, 24)
        Me.ItemForTerminDifferenz.Text = "Termin Differenz:"
        Me.ItemForTerminDifferenz.TextSize = New System.Drawing.Size(83, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 204)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(118, 10)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CheckEditTerminCreateReport
        Me.LayoutControlItem1.Location = New System.Drawing.Point(214, 48)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(140, 24)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'ItemForTerminIntern
        '
        Me.ItemForTerminIntern.Control = Me.TerminInternCheckEdit
        Me.ItemForTerminIntern.CustomizationFormText = "Intern"
        Me.ItemForTerminIntern.Location = New System.Drawing.Point(492, 0)
        Me.ItemForTerminIntern.Name = "ItemForTerminIntern"
        Me.ItemForTerminIntern.Size = New System.Drawing.Size(56, 24)
        Me.ItemForTerminIntern.Text = "Intern"
        Me.ItemForTerminIntern.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.ItemForTerminIntern.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemForTerminIntern.TextToControlDistance = 0
        Me.ItemForTerminIntern.TextVisible = False
        '
        'ADXOlFormModuleTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 252)
        Me.Controls.Add(Me.DataLayoutControl1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "ADXOlFormModuleTime"
        Me.ShowIcon = False
        Me.Text = "Terminabrechnung"
        CType(Me.TerminDataTableBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataLayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataLayoutControl1.ResumeLayout(False)
        CType(Me.TerminAbrechnungsStatusComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminKostenhTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminKostenKmTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminRabattTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminKostensatzTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VorgangBetreffTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpesenTextKurzMemoEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminTextMemoEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpesenTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminInternCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirstNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Index1TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Index2TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Index3TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Index4TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Index5TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Index6TextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminTypeComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FolderPathNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminKostensatzInternTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminKostensatzMATextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminKmTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminDifferenzTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminFahrzeitTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminTaetigkeitLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WorkBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VorgangZustaendigLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditTerminCreateReport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFolderPathName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForCompanyName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupAuswahl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIndex1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIndex2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIndex3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIndex4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIndex5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForIndex6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForVorgangBetreff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupInfos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupFahrtkosten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminKostenKm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminKostenh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminFahrzeit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminKm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupSpesen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSpesenTextKurz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForSpesen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpesenBeschreibungLabelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminTaetigkeit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForVorgangZustaendig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupKS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminKostensatzIntern, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminKostensatzMA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminKostensatz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminRabatt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminDifferenz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemForTerminIntern, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
