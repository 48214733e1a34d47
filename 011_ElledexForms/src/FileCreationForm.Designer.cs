using DevExpress.Utils;
using DevExpress.XtraLayout;

namespace Elledex.Forms
{
    public partial class FileCreationForm : DevExpress.XtraEditors.XtraForm
    {
        public FileCreationForm()
        {
            InitializeComponent();
            FormClosed += FileCreationForm_FormClosed;
            FormClosing += FileCreationForm_FormClosing;
            Load += FileCreationForm_Load;
            Shown += FileCreationForm_Shown;
            IndexIsFirmaPopupContainerEdit.ButtonClick += IndexIsFirmaPopupContainerEdit_ButtonClick;
            IndexIsFirmaPopupContainerEdit.EditValueChanged += IndexIsFirmaPopupContainerEdit_EditValueChanged;
            IndexIsFirmaPopupContainerEdit.KeyDown += IndexIsFirmaPopupContainerEdit_KeyDown;
            IndexIsFirmaPopupContainerEdit.QueryCloseUp += IndexIsFirmaPopupContainerEdit_QueryCloseUp;
            IndexIsFirmaPopupContainerEdit.QueryPopUp += IndexIsFirmaPopupContainerEdit_QueryPopUp;
            PopupGridViewContacts.DoubleClick += PopupGridViewContacts_DoubleClick;
            SimpleButtonCancel.Click += SimpleButtonCancel_Click;
            SimpleButtonOK.Click += OnOkButtonClicked;
            SimpleButtonOKAndIndexToActivity.Click += SimpleButtonOKAndIndexToActivity_Click;
            SimpleButtonUseForAll.Click += SimpleButtonUseForAll_Click;
            TextEditFileName.EditValueChanged += TextEditFileName_Subject_EditValueChanged;
            TextEditSubject.ButtonClick += TextEditSubject_ButtonClick;
            XpInstantFeedbackSourceContact.DismissSession += XpInstantFeedbackSourceContact_DismissSession;
            XpInstantFeedbackSourceContact.ResolveSession += XpInstantFeedbackSourceContact_ResolveSession;
            Index1GridLookUpEdit.KeyDown += GridLookUpEdit_KeyDown;
            Index1GridLookUpEdit.KeyUp += GridLookUpEdit_KeyUp;
            Index1GridLookUpEdit.Validating += IndexGridLookUpEdit_Validating;
            Index2GridLookUpEdit.KeyDown += GridLookUpEdit_KeyDown;
            Index2GridLookUpEdit.KeyUp += GridLookUpEdit_KeyUp;
            Index2GridLookUpEdit.Validating += IndexGridLookUpEdit_Validating;
            Index3GridLookUpEdit.KeyDown += GridLookUpEdit_KeyDown;
            Index3GridLookUpEdit.KeyUp += GridLookUpEdit_KeyUp;
            Index3GridLookUpEdit.Validating += IndexGridLookUpEdit_Validating;
            Index4GridLookUpEdit.KeyDown += GridLookUpEdit_KeyDown;
            Index4GridLookUpEdit.KeyUp += GridLookUpEdit_KeyUp;
            Index4GridLookUpEdit.Validating += IndexGridLookUpEdit_Validating;
            Index5GridLookUpEdit.KeyDown += GridLookUpEdit_KeyDown;
            Index5GridLookUpEdit.KeyUp += GridLookUpEdit_KeyUp;
            Index5GridLookUpEdit.Validating += IndexGridLookUpEdit_Validating;
            Index6GridLookUpEdit.KeyDown += GridLookUpEdit_KeyDown;
            Index6GridLookUpEdit.KeyUp += GridLookUpEdit_KeyUp;
            Index6GridLookUpEdit.Validating += IndexGridLookUpEdit_Validating;
        }

        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new global::System.ComponentModel.Container();
            var fileNameButtonImageOptions = new DevExpress.XtraEditors.Controls.EditorButtonImageOptions();
            global::System.ComponentModel.ComponentResourceManager componentResourceManager = new global::System.ComponentModel.ComponentResourceManager(typeof(FileCreationForm));
            SerializableAppearanceObject res0 = new SerializableAppearanceObject();
            SerializableAppearanceObject res1 = new SerializableAppearanceObject();
            SerializableAppearanceObject res2 = new SerializableAppearanceObject();
            SerializableAppearanceObject res3 = new SerializableAppearanceObject();
            SuperToolTip st2 = new SuperToolTip();
            ToolTipItem sti2 = new ToolTipItem();
            var subjectButtonImageOptions = new DevExpress.XtraEditors.Controls.EditorButtonImageOptions();
            SerializableAppearanceObject res4 = new SerializableAppearanceObject();
            SerializableAppearanceObject res5 = new SerializableAppearanceObject();
            SerializableAppearanceObject res6 = new SerializableAppearanceObject();
            SerializableAppearanceObject res7 = new SerializableAppearanceObject();
            SuperToolTip st3 = new SuperToolTip();
            ToolTipItem sti3 = new ToolTipItem();
            ElledexItemFormLayoutControl = new LayoutControl();
            CheckEditIndexToActivity = new DevExpress.XtraEditors.CheckEdit();
            SimpleButtonUseForAll = new DevExpress.XtraEditors.SimpleButton();
            SimpleButtonCancel = new DevExpress.XtraEditors.SimpleButton();
            SimpleButtonOK = new DevExpress.XtraEditors.SimpleButton();
            IndexIsFirmaPopupContainerEdit = new DevExpress.XtraEditors.PopupContainerEdit();
            Index1GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index1BindingSource = new System.Windows.Forms.BindingSource(components);
            MasterDataBindingSource = new System.Windows.Forms.BindingSource(components);
            Index2GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index2BindingSource = new System.Windows.Forms.BindingSource(components);
            Index3GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index3BindingSource = new System.Windows.Forms.BindingSource(components);
            Index4GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index4BindingSource = new System.Windows.Forms.BindingSource(components);
            Index6GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index6BindingSource = new System.Windows.Forms.BindingSource(components);
            Index5GridLookUpEdit = new DevExpress.XtraEditors.GridLookUpEdit();
            Index5BindingSource = new System.Windows.Forms.BindingSource(components);
            TextEditFileName = new DevExpress.XtraEditors.ButtonEdit();
            TextEditSubject = new DevExpress.XtraEditors.ButtonEdit();
            CheckBoxMarkEntry = new DevExpress.XtraEditors.CheckEdit();
            LayoutControlGroup1 = new LayoutControlGroup();
            LayoutControlItem8 = new LayoutControlItem();
            LayoutControlItem9 = new LayoutControlItem();
            IndexLayoutControlGroup = new LayoutControlGroup();
            Index6LayoutControlItem = new LayoutControlItem();
            Index5LayoutControlItem = new LayoutControlItem();
            Index4LayoutControlItem = new LayoutControlItem();
            Index3LayoutControlItem = new LayoutControlItem();
            Index2LayoutControlItem = new LayoutControlItem();
            Index1LayoutControlItem = new LayoutControlItem();
            EmptySpaceItem4 = new EmptySpaceItem();
            IndexIsFirmaLayoutControlItem = new LayoutControlItem();
            FileNameLayoutControlItem = new LayoutControlItem();
            SubjectLayoutControlItem = new LayoutControlItem();
            LayoutControlItemUseForAll = new LayoutControlItem();
            EmptySpaceItem1 = new EmptySpaceItem();
            EmptySpaceItem2 = new EmptySpaceItem();
            LayoutControlItemCheckMarked = new LayoutControlItem();
            LayoutControlItemIndexToActivity = new LayoutControlItem();
            XpInstantFeedbackSourceContact = new DevExpress.Xpo.XPInstantFeedbackSource(components);
            DxValidationProvider1 = new DevExpress.XtraEditors.DXErrorProvider.DXValidationProvider(components);
            UnitOfWork1 = new DevExpress.Xpo.UnitOfWork(components);
            PopupGridControlContacts = new DevExpress.XtraGrid.GridControl();

            PopupGridViewContacts = new DevExpress.XtraGrid.Views.Grid.GridView();
            colFirstNamePopupGrid = new DevExpress.XtraGrid.Columns.GridColumn();
            colLastNamePopupGrid = new DevExpress.XtraGrid.Columns.GridColumn();
            colCompanyNamePopupGrid = new DevExpress.XtraGrid.Columns.GridColumn();
            colDepartmentPopupGrid = new DevExpress.XtraGrid.Columns.GridColumn();
            colFileAsPopupGrid = new DevExpress.XtraGrid.Columns.GridColumn();
            colEntryIDPopupGrid = new DevExpress.XtraGrid.Columns.GridColumn();
            GridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            PopupContainerControlContacts = new DevExpress.XtraEditors.PopupContainerControl();
            ContainerFixComponent1 = new VisualStudioHelper.ContainerFixComponent(components);
            SimpleButtonOKAndIndexToActivity = new DevExpress.XtraEditors.SimpleButton();
            LayoutControlItemAddIndexToActivity = new LayoutControlItem();
            EmptySpaceItem3 = new EmptySpaceItem();
            ((System.ComponentModel.ISupportInitialize)ElledexItemFormLayoutControl).BeginInit();
            ElledexItemFormLayoutControl.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)CheckEditIndexToActivity.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)IndexIsFirmaPopupContainerEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index1GridLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index1BindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)MasterDataBindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index2GridLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index2BindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index3GridLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index3BindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index4GridLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index4BindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index6GridLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index6BindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index5GridLookUpEdit.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index5BindingSource).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TextEditFileName.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TextEditSubject.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckBoxMarkEntry.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItem8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItem9).BeginInit();
            ((System.ComponentModel.ISupportInitialize)IndexLayoutControlGroup).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index6LayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index5LayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index4LayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index3LayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index2LayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Index1LayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem4).BeginInit();
            ((System.ComponentModel.ISupportInitialize)IndexIsFirmaLayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)FileNameLayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SubjectLayoutControlItem).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemUseForAll).BeginInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemCheckMarked).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemIndexToActivity).BeginInit();
            ((System.ComponentModel.ISupportInitialize)DxValidationProvider1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupGridControlContacts).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupGridViewContacts).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GridView1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PopupContainerControlContacts).BeginInit();
            PopupContainerControlContacts.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemAddIndexToActivity).BeginInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem3).BeginInit();
            SuspendLayout();
            // 
            // ElledexItemFormLayoutControl
            // 
            ElledexItemFormLayoutControl.AllowCustomization = false;
            ElledexItemFormLayoutControl.AutoSize = true;
            ElledexItemFormLayoutControl.Controls.Add(SimpleButtonOKAndIndexToActivity);
            ElledexItemFormLayoutControl.Controls.Add(CheckEditIndexToActivity);
            ElledexItemFormLayoutControl.Controls.Add(SimpleButtonUseForAll);
            ElledexItemFormLayoutControl.Controls.Add(SimpleButtonCancel);
            ElledexItemFormLayoutControl.Controls.Add(SimpleButtonOK);
            ElledexItemFormLayoutControl.Controls.Add(IndexIsFirmaPopupContainerEdit);
            ElledexItemFormLayoutControl.Controls.Add(Index1GridLookUpEdit);
            ElledexItemFormLayoutControl.Controls.Add(Index2GridLookUpEdit);
            ElledexItemFormLayoutControl.Controls.Add(Index3GridLookUpEdit);
            ElledexItemFormLayoutControl.Controls.Add(Index4GridLookUpEdit);
            ElledexItemFormLayoutControl.Controls.Add(Index6GridLookUpEdit);
            ElledexItemFormLayoutControl.Controls.Add(Index5GridLookUpEdit);
            ElledexItemFormLayoutControl.Controls.Add(TextEditFileName);
            ElledexItemFormLayoutControl.Controls.Add(TextEditSubject);
            ElledexItemFormLayoutControl.Controls.Add(CheckBoxMarkEntry);
            ElledexItemFormLayoutControl.Dock = System.Windows.Forms.DockStyle.Top;
            ElledexItemFormLayoutControl.HiddenItems.AddRange(new BaseLayoutItem[] { LayoutControlItemIndexToActivity });
            ElledexItemFormLayoutControl.Location = new System.Drawing.Point(0, 0);
            ElledexItemFormLayoutControl.Margin = new System.Windows.Forms.Padding(2);
            ElledexItemFormLayoutControl.Name = "ElledexItemFormLayoutControl";
            ElledexItemFormLayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(827, 147, 687, 645);
            ElledexItemFormLayoutControl.OptionsView.UseDefaultDragAndDropRendering = false;
            ElledexItemFormLayoutControl.Root = LayoutControlGroup1;
            ElledexItemFormLayoutControl.Size = new System.Drawing.Size(526, 337);
            ElledexItemFormLayoutControl.TabIndex = 0;
            ElledexItemFormLayoutControl.Text = "LayoutControl1";
            // 
            // CheckEditIndexToActivity
            // 
            CheckEditIndexToActivity.AutoSizeInLayoutControl = true;
            CheckEditIndexToActivity.Location = new System.Drawing.Point(340, 275);
            CheckEditIndexToActivity.Name = "CheckEditIndexToActivity";
            CheckEditIndexToActivity.Properties.Caption = "Auswahl an Vorgang übergeben";
            CheckEditIndexToActivity.Properties.CheckBoxOptions.Style = (DevExpress.XtraEditors.Controls.CheckBoxStyle)8;
            CheckEditIndexToActivity.Size = new System.Drawing.Size(180, 22);
            CheckEditIndexToActivity.StyleController = ElledexItemFormLayoutControl;
            CheckEditIndexToActivity.TabIndex = 14;
            // 
            // SimpleButtonUseForAll
            // 
            SimpleButtonUseForAll.Location = new System.Drawing.Point(6, 299);
            SimpleButtonUseForAll.Name = "SimpleButtonUseForAll";
            SimpleButtonUseForAll.Size = new System.Drawing.Size(119, 22);
            SimpleButtonUseForAll.StyleController = ElledexItemFormLayoutControl;
            SimpleButtonUseForAll.TabIndex = 12;
            SimpleButtonUseForAll.Text = "Für alle übernehmen";
            SimpleButtonUseForAll.ToolTip = "Für alle Dateien der aktuellen Operation diese Einstellungen übernehmen. Der Dateiname wird automatisch anhand der Globalen Einstellungen je Datei generiert.";
            // 
            // SimpleButtonCancel
            // 
            SimpleButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            SimpleButtonCancel.Location = new System.Drawing.Point(453, 299);
            SimpleButtonCancel.Margin = new System.Windows.Forms.Padding(2);
            SimpleButtonCancel.Name = "SimpleButtonCancel";
            SimpleButtonCancel.Size = new System.Drawing.Size(67, 22);
            SimpleButtonCancel.StyleController = ElledexItemFormLayoutControl;
            SimpleButtonCancel.TabIndex = 10;
            SimpleButtonCancel.Text = "Abbrechen";
            // 
            // SimpleButtonOK
            // 
            SimpleButtonOK.Location = new System.Drawing.Point(340, 299);
            SimpleButtonOK.Margin = new System.Windows.Forms.Padding(2);
            SimpleButtonOK.Name = "SimpleButtonOK";
            SimpleButtonOK.Size = new System.Drawing.Size(109, 22);
            SimpleButtonOK.StyleController = ElledexItemFormLayoutControl;
            SimpleButtonOK.TabIndex = 9;
            SimpleButtonOK.Text = "Ok";
            // 
            // IndexIsFirmaPopupContainerEdit
            // 
            IndexIsFirmaPopupContainerEdit.Location = new System.Drawing.Point(128, 39);
            IndexIsFirmaPopupContainerEdit.Margin = new System.Windows.Forms.Padding(2);
            IndexIsFirmaPopupContainerEdit.Name = "IndexIsFirmaPopupContainerEdit";
            IndexIsFirmaPopupContainerEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            IndexIsFirmaPopupContainerEdit.Properties.CloseOnLostFocus = false;
            IndexIsFirmaPopupContainerEdit.Properties.EditValueChangedDelay = 500;
            IndexIsFirmaPopupContainerEdit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered;
            IndexIsFirmaPopupContainerEdit.Properties.FocusPopupControl = false;
            IndexIsFirmaPopupContainerEdit.Properties.PopupFormMinSize = new System.Drawing.Size(0, 300);
            IndexIsFirmaPopupContainerEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            IndexIsFirmaPopupContainerEdit.Size = new System.Drawing.Size(223, 20);
            IndexIsFirmaPopupContainerEdit.StyleController = ElledexItemFormLayoutControl;
            IndexIsFirmaPopupContainerEdit.TabIndex = 2;
            // 
            // Index1GridLookUpEdit
            // 
            Index1GridLookUpEdit.EditValue = "";
            Index1GridLookUpEdit.Location = new System.Drawing.Point(128, 63);
            Index1GridLookUpEdit.Margin = new System.Windows.Forms.Padding(2);
            Index1GridLookUpEdit.Name = "Index1GridLookUpEdit";
            Index1GridLookUpEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            Index1GridLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            Index1GridLookUpEdit.Properties.DataSource = Index1BindingSource;
            Index1GridLookUpEdit.Properties.DisplayMember = "Name";
            Index1GridLookUpEdit.Properties.EditValueChangedDelay = 600;
            Index1GridLookUpEdit.Properties.NullText = "";
            Index1GridLookUpEdit.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith;
            Index1GridLookUpEdit.Properties.Tag = "";
            Index1GridLookUpEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            Index1GridLookUpEdit.Properties.ValidateOnEnterKey = true;
            Index1GridLookUpEdit.Properties.ValueMember = "Name";
            Index1GridLookUpEdit.Size = new System.Drawing.Size(223, 20);
            Index1GridLookUpEdit.StyleController = ElledexItemFormLayoutControl;
            Index1GridLookUpEdit.TabIndex = 3;
            // 
            // Index1BindingSource
            // 
            Index1BindingSource.DataMember = "Index1";
            Index1BindingSource.DataSource = MasterDataBindingSource;
            // 
            // MasterDataBindingSource
            // 
            MasterDataBindingSource.DataSource = typeof(Core.Items.MasterData);
            // 
            // Index2GridLookUpEdit
            // 
            Index2GridLookUpEdit.EditValue = "";
            Index2GridLookUpEdit.Location = new System.Drawing.Point(128, 87);
            Index2GridLookUpEdit.Margin = new System.Windows.Forms.Padding(2);
            Index2GridLookUpEdit.Name = "Index2GridLookUpEdit";
            Index2GridLookUpEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            Index2GridLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            Index2GridLookUpEdit.Properties.DataSource = Index2BindingSource;
            Index2GridLookUpEdit.Properties.DisplayMember = "Name";
            Index2GridLookUpEdit.Properties.EditValueChangedDelay = 600;
            Index2GridLookUpEdit.Properties.NullText = "";
            Index2GridLookUpEdit.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith;
            Index2GridLookUpEdit.Properties.Tag = "";
            Index2GridLookUpEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            Index2GridLookUpEdit.Properties.ValidateOnEnterKey = true;
            Index2GridLookUpEdit.Properties.ValueMember = "Name";
            Index2GridLookUpEdit.Size = new System.Drawing.Size(223, 20);
            Index2GridLookUpEdit.StyleController = ElledexItemFormLayoutControl;
            Index2GridLookUpEdit.TabIndex = 4;
            // 
            // Index2BindingSource
            // 
            Index2BindingSource.DataMember = "Index2";
            Index2BindingSource.DataSource = MasterDataBindingSource;
            // 
            // Index3GridLookUpEdit
            // 
            Index3GridLookUpEdit.EditValue = "";
            Index3GridLookUpEdit.Location = new System.Drawing.Point(128, 111);
            Index3GridLookUpEdit.Margin = new System.Windows.Forms.Padding(2);
            Index3GridLookUpEdit.Name = "Index3GridLookUpEdit";
            Index3GridLookUpEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            Index3GridLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            Index3GridLookUpEdit.Properties.DataSource = Index3BindingSource;
            Index3GridLookUpEdit.Properties.DisplayMember = "Name";
            Index3GridLookUpEdit.Properties.EditValueChangedDelay = 600;
            Index3GridLookUpEdit.Properties.NullText = "";
            Index3GridLookUpEdit.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith;
            Index3GridLookUpEdit.Properties.Tag = "";
            Index3GridLookUpEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            Index3GridLookUpEdit.Properties.ValidateOnEnterKey = true;
            Index3GridLookUpEdit.Properties.ValueMember = "Name";
            Index3GridLookUpEdit.Size = new System.Drawing.Size(223, 20);
            Index3GridLookUpEdit.StyleController = ElledexItemFormLayoutControl;
            Index3GridLookUpEdit.TabIndex = 5;
            // 
            // Index3BindingSource
            // 
            Index3BindingSource.DataMember = "Index3";
            Index3BindingSource.DataSource = MasterDataBindingSource;
            // 
            // Index4GridLookUpEdit
            // 
            Index4GridLookUpEdit.EditValue = "";
            Index4GridLookUpEdit.Location = new System.Drawing.Point(128, 135);
            Index4GridLookUpEdit.Margin = new System.Windows.Forms.Padding(2);
            Index4GridLookUpEdit.Name = "Index4GridLookUpEdit";
            Index4GridLookUpEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            Index4GridLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            Index4GridLookUpEdit.Properties.DataSource = Index4BindingSource;
            Index4GridLookUpEdit.Properties.DisplayMember = "Name";
            Index4GridLookUpEdit.Properties.EditValueChangedDelay = 600;
            Index4GridLookUpEdit.Properties.NullText = "";
            Index4GridLookUpEdit.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith;
            Index4GridLookUpEdit.Properties.Tag = "";
            Index4GridLookUpEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            Index4GridLookUpEdit.Properties.ValidateOnEnterKey = true;
            Index4GridLookUpEdit.Properties.ValueMember = "Name";
            Index4GridLookUpEdit.Size = new System.Drawing.Size(223, 20);
            Index4GridLookUpEdit.StyleController = ElledexItemFormLayoutControl;
            Index4GridLookUpEdit.TabIndex = 6;
            // 
            // Index4BindingSource
            // 
            Index4BindingSource.DataMember = "Index4";
            Index4BindingSource.DataSource = MasterDataBindingSource;
            // 
            // Index6GridLookUpEdit
            // 
            Index6GridLookUpEdit.EditValue = "";
            Index6GridLookUpEdit.Location = new System.Drawing.Point(128, 183);
            Index6GridLookUpEdit.Margin = new System.Windows.Forms.Padding(2);
            Index6GridLookUpEdit.Name = "Index6GridLookUpEdit";
            Index6GridLookUpEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            Index6GridLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            Index6GridLookUpEdit.Properties.DataSource = Index6BindingSource;
            Index6GridLookUpEdit.Properties.DisplayMember = "Name";
            Index6GridLookUpEdit.Properties.EditValueChangedDelay = 600;
            Index6GridLookUpEdit.Properties.NullText = "";
            Index6GridLookUpEdit.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith;
            Index6GridLookUpEdit.Properties.Tag = "";
            Index6GridLookUpEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            Index6GridLookUpEdit.Properties.ValidateOnEnterKey = true;
            Index6GridLookUpEdit.Properties.ValueMember = "Name";
            Index6GridLookUpEdit.Size = new System.Drawing.Size(223, 20);
            Index6GridLookUpEdit.StyleController = ElledexItemFormLayoutControl;
            Index6GridLookUpEdit.TabIndex = 8;
            // 
            // Index6BindingSource
            // 
            Index6BindingSource.DataMember = "Index6";
            Index6BindingSource.DataSource = MasterDataBindingSource;
            // 
            // Index5GridLookUpEdit
            // 
            Index5GridLookUpEdit.EditValue = "";
            Index5GridLookUpEdit.Location = new System.Drawing.Point(128, 159);
            Index5GridLookUpEdit.Margin = new System.Windows.Forms.Padding(2);
            Index5GridLookUpEdit.Name = "Index5GridLookUpEdit";
            Index5GridLookUpEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            Index5GridLookUpEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            Index5GridLookUpEdit.Properties.DataSource = Index5BindingSource;
            Index5GridLookUpEdit.Properties.DisplayMember = "Name";
            Index5GridLookUpEdit.Properties.EditValueChangedDelay = 600;
            Index5GridLookUpEdit.Properties.NullText = "";
            Index5GridLookUpEdit.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith;
            Index5GridLookUpEdit.Properties.Tag = "";
            Index5GridLookUpEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            Index5GridLookUpEdit.Properties.ValidateOnEnterKey = true;
            Index5GridLookUpEdit.Properties.ValueMember = "Name";
            Index5GridLookUpEdit.Size = new System.Drawing.Size(223, 20);
            Index5GridLookUpEdit.StyleController = ElledexItemFormLayoutControl;
            Index5GridLookUpEdit.TabIndex = 7;
            // 
            // Index5BindingSource
            // 
            Index5BindingSource.DataMember = "Index5";
            Index5BindingSource.DataSource = MasterDataBindingSource;
            // 
            // TextEditFileName
            // 
            TextEditFileName.Location = new System.Drawing.Point(116, 219);
            TextEditFileName.Margin = new System.Windows.Forms.Padding(2);
            TextEditFileName.Name = "TextEditFileName";
            fileNameButtonImageOptions.Image = (System.Drawing.Image)componentResourceManager.GetObject("EditorButtonImageOptions3.Image");
            sti2.Text = "Der Dateiname wird in den Betreff kopiert.";
            st2.Items.Add(sti2);
            TextEditFileName.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kopieren", 20, true, true, false, fileNameButtonImageOptions, new DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), res0, res1, res2, res3, "", null, st2, DevExpress.Utils.ToolTipAnchor.Default) });
            TextEditFileName.Size = new System.Drawing.Size(404, 24);
            TextEditFileName.StyleController = ElledexItemFormLayoutControl;
            TextEditFileName.TabIndex = 0;
            // 
            // TextEditSubject
            // 
            TextEditSubject.Location = new System.Drawing.Point(116, 247);
            TextEditSubject.Margin = new System.Windows.Forms.Padding(2);
            TextEditSubject.Name = "TextEditSubject";
            subjectButtonImageOptions.Image = (System.Drawing.Image)componentResourceManager.GetObject("EditorButtonImageOptions1.Image");
            sti3.Text = "Der Dokumentenbetreff wird in den Dateinamen kopiert";
            st3.Items.Add(sti3);
            TextEditSubject.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] { new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kopieren", 20, true, true, false, subjectButtonImageOptions, new DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), res4, res5, res6, res7, "", null, st3, DevExpress.Utils.ToolTipAnchor.Default) });
            TextEditSubject.Size = new System.Drawing.Size(404, 24);
            TextEditSubject.StyleController = ElledexItemFormLayoutControl;
            TextEditSubject.TabIndex = 1;
            // 
            // CheckBoxMarkEntry
            // 
            CheckBoxMarkEntry.Location = new System.Drawing.Point(6, 275);
            CheckBoxMarkEntry.Name = "CheckBoxMarkEntry";
            CheckBoxMarkEntry.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default;
            CheckBoxMarkEntry.Properties.Caption = "Markierung";
            CheckBoxMarkEntry.Size = new System.Drawing.Size(330, 20);
            CheckBoxMarkEntry.StyleController = ElledexItemFormLayoutControl;
            CheckBoxMarkEntry.TabIndex = 11;
            // 
            // LayoutControlGroup1
            // 
            LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1";
            LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            LayoutControlGroup1.GroupBordersVisible = false;
            LayoutControlGroup1.Items.AddRange(new BaseLayoutItem[] { LayoutControlItem8, LayoutControlItem9, IndexLayoutControlGroup, FileNameLayoutControlItem, SubjectLayoutControlItem, LayoutControlItemUseForAll, EmptySpaceItem2, LayoutControlItemCheckMarked, EmptySpaceItem1, LayoutControlItemAddIndexToActivity, EmptySpaceItem3 });
            LayoutControlGroup1.Name = "Root";
            LayoutControlGroup1.Padding = new DevExpress.XtraLayout.Utils.Padding(4, 4, 4, 4);
            LayoutControlGroup1.Size = new System.Drawing.Size(526, 337);
            LayoutControlGroup1.TextVisible = false;
            // 
            // LayoutControlItem8
            // 
            LayoutControlItem8.Control = SimpleButtonOK;
            LayoutControlItem8.CustomizationFormText = "LayoutControlItem8";
            LayoutControlItem8.Location = new System.Drawing.Point(334, 293);
            LayoutControlItem8.Name = "LayoutControlItem8";
            LayoutControlItem8.Size = new System.Drawing.Size(113, 26);
            LayoutControlItem8.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItem8.TextVisible = false;
            // 
            // LayoutControlItem9
            // 
            LayoutControlItem9.Control = SimpleButtonCancel;
            LayoutControlItem9.CustomizationFormText = "LayoutControlItem9";
            LayoutControlItem9.Location = new System.Drawing.Point(447, 293);
            LayoutControlItem9.Name = "LayoutControlItem9";
            LayoutControlItem9.Size = new System.Drawing.Size(71, 26);
            LayoutControlItem9.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItem9.TextVisible = false;
            // 
            // IndexLayoutControlGroup
            // 
            IndexLayoutControlGroup.CustomizationFormText = "Auswahlfelder";
            IndexLayoutControlGroup.Items.AddRange(new BaseLayoutItem[] { Index6LayoutControlItem, Index5LayoutControlItem, Index4LayoutControlItem, Index3LayoutControlItem, Index2LayoutControlItem, Index1LayoutControlItem, EmptySpaceItem4, IndexIsFirmaLayoutControlItem });
            IndexLayoutControlGroup.Location = new System.Drawing.Point(0, 0);
            IndexLayoutControlGroup.Name = "IndexLayoutControlGroup";
            IndexLayoutControlGroup.Size = new System.Drawing.Size(518, 213);
            IndexLayoutControlGroup.Text = "Auswahlfelder";
            // 
            // Index6LayoutControlItem
            // 
            Index6LayoutControlItem.Control = Index6GridLookUpEdit;
            Index6LayoutControlItem.CustomizationFormText = "Index6:";
            Index6LayoutControlItem.Location = new System.Drawing.Point(0, 144);
            Index6LayoutControlItem.Name = "Index6LayoutControlItem";
            Index6LayoutControlItem.Size = new System.Drawing.Size(337, 24);
            Index6LayoutControlItem.Text = "Index6:";
            Index6LayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // Index5LayoutControlItem
            // 
            Index5LayoutControlItem.Control = Index5GridLookUpEdit;
            Index5LayoutControlItem.CustomizationFormText = "Index5:";
            Index5LayoutControlItem.Location = new System.Drawing.Point(0, 120);
            Index5LayoutControlItem.Name = "Index5LayoutControlItem";
            Index5LayoutControlItem.Size = new System.Drawing.Size(337, 24);
            Index5LayoutControlItem.Text = "Index5:";
            Index5LayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // Index4LayoutControlItem
            // 
            Index4LayoutControlItem.Control = Index4GridLookUpEdit;
            Index4LayoutControlItem.CustomizationFormText = "Index4:";
            Index4LayoutControlItem.Location = new System.Drawing.Point(0, 96);
            Index4LayoutControlItem.Name = "Index4LayoutControlItem";
            Index4LayoutControlItem.Size = new System.Drawing.Size(337, 24);
            Index4LayoutControlItem.Text = "Index4:";
            Index4LayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // Index3LayoutControlItem
            // 
            Index3LayoutControlItem.Control = Index3GridLookUpEdit;
            Index3LayoutControlItem.CustomizationFormText = "Index3:";
            Index3LayoutControlItem.Location = new System.Drawing.Point(0, 72);
            Index3LayoutControlItem.Name = "Index3LayoutControlItem";
            Index3LayoutControlItem.Size = new System.Drawing.Size(337, 24);
            Index3LayoutControlItem.Text = "Index3:";
            Index3LayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // Index2LayoutControlItem
            // 
            Index2LayoutControlItem.Control = Index2GridLookUpEdit;
            Index2LayoutControlItem.CustomizationFormText = "Index2:";
            Index2LayoutControlItem.Location = new System.Drawing.Point(0, 48);
            Index2LayoutControlItem.Name = "Index2LayoutControlItem";
            Index2LayoutControlItem.Size = new System.Drawing.Size(337, 24);
            Index2LayoutControlItem.Text = "Index2:";
            Index2LayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // Index1LayoutControlItem
            // 
            Index1LayoutControlItem.Control = Index1GridLookUpEdit;
            Index1LayoutControlItem.CustomizationFormText = "Index1:";
            Index1LayoutControlItem.Location = new System.Drawing.Point(0, 24);
            Index1LayoutControlItem.Name = "Index1LayoutControlItem";
            Index1LayoutControlItem.Size = new System.Drawing.Size(337, 24);
            Index1LayoutControlItem.Text = "Index1:";
            Index1LayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // EmptySpaceItem4
            // 
            EmptySpaceItem4.AllowHotTrack = false;
            EmptySpaceItem4.CustomizationFormText = "EmptySpaceItem4";
            EmptySpaceItem4.Location = new System.Drawing.Point(337, 0);
            EmptySpaceItem4.Name = "EmptySpaceItem4";
            EmptySpaceItem4.Size = new System.Drawing.Size(157, 168);
            EmptySpaceItem4.TextSize = new System.Drawing.Size(0, 0);
            // 
            // IndexIsFirmaLayoutControlItem
            // 
            IndexIsFirmaLayoutControlItem.Control = IndexIsFirmaPopupContainerEdit;
            IndexIsFirmaLayoutControlItem.CustomizationFormText = "Firma:";
            IndexIsFirmaLayoutControlItem.Location = new System.Drawing.Point(0, 0);
            IndexIsFirmaLayoutControlItem.Name = "IndexIsFirmaLayoutControlItem";
            IndexIsFirmaLayoutControlItem.Size = new System.Drawing.Size(337, 24);
            IndexIsFirmaLayoutControlItem.Text = "Firma:";
            IndexIsFirmaLayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            IndexIsFirmaLayoutControlItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
            // 
            // FileNameLayoutControlItem
            // 
            FileNameLayoutControlItem.Control = TextEditFileName;
            FileNameLayoutControlItem.CustomizationFormText = "Dateiname:";
            FileNameLayoutControlItem.Location = new System.Drawing.Point(0, 213);
            FileNameLayoutControlItem.Name = "FileNameLayoutControlItem";
            FileNameLayoutControlItem.Size = new System.Drawing.Size(518, 28);
            FileNameLayoutControlItem.Text = "Dateiname:";
            FileNameLayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // SubjectLayoutControlItem
            // 
            SubjectLayoutControlItem.Control = TextEditSubject;
            SubjectLayoutControlItem.CustomizationFormText = "Betreff:";
            SubjectLayoutControlItem.Location = new System.Drawing.Point(0, 241);
            SubjectLayoutControlItem.Name = "SubjectLayoutControlItem";
            SubjectLayoutControlItem.Size = new System.Drawing.Size(518, 28);
            SubjectLayoutControlItem.Text = "Dokumentenbetreff:";
            SubjectLayoutControlItem.TextSize = new System.Drawing.Size(98, 13);
            // 
            // LayoutControlItemUseForAll
            // 
            LayoutControlItemUseForAll.Control = SimpleButtonUseForAll;
            LayoutControlItemUseForAll.Location = new System.Drawing.Point(0, 293);
            LayoutControlItemUseForAll.Name = "LayoutControlItemUseForAll";
            LayoutControlItemUseForAll.Size = new System.Drawing.Size(123, 26);
            LayoutControlItemUseForAll.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemUseForAll.TextVisible = false;
            // 
            // EmptySpaceItem1
            // 
            EmptySpaceItem1.AllowHotTrack = false;
            EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1";
            EmptySpaceItem1.Location = new System.Drawing.Point(0, 319);
            EmptySpaceItem1.Name = "EmptySpaceItem1";
            EmptySpaceItem1.Size = new System.Drawing.Size(518, 10);
            EmptySpaceItem1.TextSize = new System.Drawing.Size(0, 0);
            // 
            // EmptySpaceItem2
            // 
            EmptySpaceItem2.AllowHotTrack = false;
            EmptySpaceItem2.Location = new System.Drawing.Point(123, 293);
            EmptySpaceItem2.Name = "EmptySpaceItem2";
            EmptySpaceItem2.Size = new System.Drawing.Size(20, 26);
            EmptySpaceItem2.TextSize = new System.Drawing.Size(0, 0);
            // 
            // LayoutControlItemCheckMarked
            // 
            LayoutControlItemCheckMarked.Control = CheckBoxMarkEntry;
            LayoutControlItemCheckMarked.Location = new System.Drawing.Point(0, 269);
            LayoutControlItemCheckMarked.Name = "LayoutControlItemCheckMarked";
            LayoutControlItemCheckMarked.Size = new System.Drawing.Size(334, 24);
            LayoutControlItemCheckMarked.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemCheckMarked.TextVisible = false;
            // 
            // LayoutControlItemIndexToActivity
            // 
            LayoutControlItemIndexToActivity.Control = CheckEditIndexToActivity;
            LayoutControlItemIndexToActivity.CustomizationFormText = "LayoutControlItemIndexToActivity";
            LayoutControlItemIndexToActivity.Location = new System.Drawing.Point(334, 269);
            LayoutControlItemIndexToActivity.Name = "LayoutControlItemIndexToActivity";
            LayoutControlItemIndexToActivity.Size = new System.Drawing.Size(184, 26);
            LayoutControlItemIndexToActivity.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemIndexToActivity.TextVisible = false;
            // 
            // XpInstantFeedbackSourceContact
            // 
            XpInstantFeedbackSourceContact.ObjectType = typeof(Core.Items.XPOContact);
            // 
            // DxValidationProvider1
            // 
            DxValidationProvider1.ValidateHiddenControls = false;
            DxValidationProvider1.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual;
            // 
            // PopupGridControlContacts
            // 
            PopupGridControlContacts.Cursor = System.Windows.Forms.Cursors.Default;
            PopupGridControlContacts.DataSource = XpInstantFeedbackSourceContact;
            PopupGridControlContacts.Dock = System.Windows.Forms.DockStyle.Fill;
            PopupGridControlContacts.EmbeddedNavigator.Margin = new System.Windows.Forms.Padding(2);
            PopupGridControlContacts.Location = new System.Drawing.Point(0, 0);
            PopupGridControlContacts.MainView = PopupGridViewContacts;
            PopupGridControlContacts.Margin = new System.Windows.Forms.Padding(2);
            PopupGridControlContacts.Name = "PopupGridControlContacts";
            PopupGridControlContacts.Size = new System.Drawing.Size(600, 131);
            PopupGridControlContacts.TabIndex = 0;
            PopupGridControlContacts.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { PopupGridViewContacts, GridView1 });
            PopupGridControlContacts.Visible = false;
            // 
            // PopupGridViewContacts
            // 
            PopupGridViewContacts.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] { colFirstNamePopupGrid, colLastNamePopupGrid, colCompanyNamePopupGrid, colDepartmentPopupGrid, colFileAsPopupGrid, colEntryIDPopupGrid });
            PopupGridViewContacts.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            PopupGridViewContacts.GridControl = PopupGridControlContacts;
            PopupGridViewContacts.Name = "PopupGridViewContacts";
            PopupGridViewContacts.OptionsBehavior.Editable = false;
            PopupGridViewContacts.OptionsBehavior.ReadOnly = true;
            PopupGridViewContacts.OptionsView.ShowGroupedColumns = true;
            PopupGridViewContacts.OptionsView.ShowGroupPanel = false;
            PopupGridViewContacts.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] { new DevExpress.XtraGrid.Columns.GridColumnSortInfo(colCompanyNamePopupGrid, DevExpress.Data.ColumnSortOrder.Ascending) });
            // 
            // colFirstNamePopupGrid
            // 
            colFirstNamePopupGrid.Caption = "Vorname";
            colFirstNamePopupGrid.FieldName = "FirstName";
            colFirstNamePopupGrid.Name = "colFirstNamePopupGrid";
            colFirstNamePopupGrid.Visible = true;
            colFirstNamePopupGrid.VisibleIndex = 2;
            // 
            // colLastNamePopupGrid
            // 
            colLastNamePopupGrid.Caption = "Nachname";
            colLastNamePopupGrid.FieldName = "LastName";
            colLastNamePopupGrid.Name = "colLastNamePopupGrid";
            colLastNamePopupGrid.Visible = true;
            colLastNamePopupGrid.VisibleIndex = 1;
            // 
            // colCompanyNamePopupGrid
            // 
            colCompanyNamePopupGrid.Caption = "Firma";
            colCompanyNamePopupGrid.FieldName = "CompanyName";
            colCompanyNamePopupGrid.Name = "colCompanyNamePopupGrid";
            colCompanyNamePopupGrid.Visible = true;
            colCompanyNamePopupGrid.VisibleIndex = 0;
            // 
            // colDepartmentPopupGrid
            // 
            colDepartmentPopupGrid.Caption = "Abteilung";
            colDepartmentPopupGrid.FieldName = "Department";
            colDepartmentPopupGrid.Name = "colDepartmentPopupGrid";
            colDepartmentPopupGrid.Visible = true;
            colDepartmentPopupGrid.VisibleIndex = 4;
            // 
            // colFileAsPopupGrid
            // 
            colFileAsPopupGrid.Caption = "Speichern unter";
            colFileAsPopupGrid.FieldName = "FileAs";
            colFileAsPopupGrid.Name = "colFileAsPopupGrid";
            colFileAsPopupGrid.Visible = true;
            colFileAsPopupGrid.VisibleIndex = 3;
            // 
            // colEntryIDPopupGrid
            // 
            colEntryIDPopupGrid.FieldName = "EntryID";
            colEntryIDPopupGrid.Name = "colEntryIDPopupGrid";
            // 
            // GridView1
            // 
            GridView1.GridControl = PopupGridControlContacts;
            GridView1.Name = "GridView1";
            // 
            // PopupContainerControlContacts
            // 
            PopupContainerControlContacts.Controls.Add(PopupGridControlContacts);
            PopupContainerControlContacts.Location = new System.Drawing.Point(43, 210);
            PopupContainerControlContacts.Margin = new System.Windows.Forms.Padding(2);
            PopupContainerControlContacts.Name = "PopupContainerControlContacts";
            PopupContainerControlContacts.Size = new System.Drawing.Size(600, 131);
            PopupContainerControlContacts.TabIndex = 165;
            // 
            // SimpleButtonOKAndIndexToActivity
            // 
            SimpleButtonOKAndIndexToActivity.Location = new System.Drawing.Point(149, 299);
            SimpleButtonOKAndIndexToActivity.Margin = new System.Windows.Forms.Padding(2);
            SimpleButtonOKAndIndexToActivity.Name = "SimpleButtonOKAndIndexToActivity";
            SimpleButtonOKAndIndexToActivity.Size = new System.Drawing.Size(187, 22);
            SimpleButtonOKAndIndexToActivity.StyleController = ElledexItemFormLayoutControl;
            SimpleButtonOKAndIndexToActivity.TabIndex = 15;
            SimpleButtonOKAndIndexToActivity.Text = "Ok und Werte an Vorgang übergeben";
            SimpleButtonOKAndIndexToActivity.ToolTip = "Index-Werte an den Vorgang übergeben (Ausnahme: Kontakt-Neuauswahlen werden nicht übergeben)";
            // 
            // LayoutControlItemAddIndexToActivity
            // 
            LayoutControlItemAddIndexToActivity.Control = SimpleButtonOKAndIndexToActivity;
            LayoutControlItemAddIndexToActivity.Location = new System.Drawing.Point(143, 293);
            LayoutControlItemAddIndexToActivity.Name = "LayoutControlItemAddIndexToActivity";
            LayoutControlItemAddIndexToActivity.Size = new System.Drawing.Size(191, 26);
            LayoutControlItemAddIndexToActivity.TextSize = new System.Drawing.Size(0, 0);
            LayoutControlItemAddIndexToActivity.TextVisible = false;
            // 
            // EmptySpaceItem3
            // 
            EmptySpaceItem3.AllowHotTrack = false;
            EmptySpaceItem3.Location = new System.Drawing.Point(334, 269);
            EmptySpaceItem3.Name = "EmptySpaceItem3";
            EmptySpaceItem3.Size = new System.Drawing.Size(184, 24);
            EmptySpaceItem3.TextSize = new System.Drawing.Size(0, 0);
            // 
            // FileCreationForm
            // 
            AcceptButton = SimpleButtonOK;
            AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            AutoSize = true;
            CancelButton = SimpleButtonCancel;
            ClientSize = new System.Drawing.Size(526, 335);
            Controls.Add(ElledexItemFormLayoutControl);
            IconOptions.ShowIcon = false;
            Margin = new System.Windows.Forms.Padding(2);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FileCreationForm";
            ShowInTaskbar = false;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "Dokumentenerzeugung";
            TopMost = true;
            ((System.ComponentModel.ISupportInitialize)ElledexItemFormLayoutControl).EndInit();
            ElledexItemFormLayoutControl.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)CheckEditIndexToActivity.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)IndexIsFirmaPopupContainerEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index1GridLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index1BindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)MasterDataBindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index2GridLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index2BindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index3GridLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index3BindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index4GridLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index4BindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index6GridLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index6BindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index5GridLookUpEdit.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index5BindingSource).EndInit();
            ((System.ComponentModel.ISupportInitialize)TextEditFileName.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TextEditSubject.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckBoxMarkEntry.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlGroup1).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItem8).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItem9).EndInit();
            ((System.ComponentModel.ISupportInitialize)IndexLayoutControlGroup).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index6LayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index5LayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index4LayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index3LayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index2LayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)Index1LayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem4).EndInit();
            ((System.ComponentModel.ISupportInitialize)IndexIsFirmaLayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)FileNameLayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)SubjectLayoutControlItem).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemUseForAll).EndInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem1).EndInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem2).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemCheckMarked).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemIndexToActivity).EndInit();
            ((System.ComponentModel.ISupportInitialize)DxValidationProvider1).EndInit();
            ((System.ComponentModel.ISupportInitialize)UnitOfWork1).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupGridControlContacts).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupGridViewContacts).EndInit();
            ((System.ComponentModel.ISupportInitialize)GridView1).EndInit();
            ((System.ComponentModel.ISupportInitialize)PopupContainerControlContacts).EndInit();
            PopupContainerControlContacts.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)LayoutControlItemAddIndexToActivity).EndInit();
            ((System.ComponentModel.ISupportInitialize)EmptySpaceItem3).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
