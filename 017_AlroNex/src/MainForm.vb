' Declares the fields of the main settings form, a DevExpress XtraForm marked as
' designer-generated, with no methods of its own in this part. The fields fall into two groups.
' Plain state fields hold paths, flags, a password string and configuration objects, all starting
' at their type defaults (Nothing, False or 0) until code assigns them. The WithEvents fields are
' the form's controls, menus, binding sources and layout items, including four TabPage fields that
' group the settings. The Friend members can be read and written by any code in the assembly, and
' the one Shared flag is common to every MainForm instance.
Imports PGK.Extensions
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.Win32
Imports Elledex.Core
Imports Elledex.API
Imports Elledex.Core.SettingsHelp
Imports Elledex.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Holds a folder or file path as a String; it stays Nothing until assigned, so readers should
    ''' test it with String.IsNullOrEmpty rather than comparing to an empty string.
    ''' </summary>
    Private pathElledexImport As String
    ''' <summary>
    ''' Starts as False for each new form instance, because no initializer is given.
    ''' </summary>
    Private flagDontAskSaveProfile As Boolean

    ''' <summary>
    ''' A compile-time constant whose literal is substituted at each use, so it cannot be changed at
    ''' run time.
    ''' </summary>
    Private Const C_TITLE = "Outlook AlroNex"
    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or overwrite this value, and it remains
    ''' Nothing until set.
    ''' </summary>
    Friend DBPassword As String
    ''' <summary>
    ''' Dim at class level without an access modifier is Private in Visual Basic, so this flag is
    ''' visible only inside MainForm.
    ''' </summary>
    Dim isFormOpen As Boolean
    ''' <summary>
    ''' An Integer that starts at 0, so a reader cannot tell zero from not yet counted without
    ''' another flag.
    ''' </summary>
    Friend VorgangFolderCount As Integer
    ''' <summary>
    ''' Because it is Shared, this single Boolean is common to all MainForm instances and to any
    ''' other code. Setting it from one place changes it everywhere, and it starts as False.
    ''' </summary>
    Public Shared DisableNewRootPathCheck As Boolean

    Friend TaetigkeitStandard As String
    ''' <summary>
    ''' Object reference that is Nothing until a configuration is created or loaded, so any member
    ''' access must follow that assignment.
    ''' </summary>
    Private phoneConfig As Elledex.Core.ElledexPhone.Config
    ''' <summary>
    ''' Like phoneConfig, this stays Nothing until assigned, and callers must not dereference it
    ''' earlier.
    ''' </summary>
    Private configSharePoint As Elledex.API.MSGraph.ConfigMSGraph
    ''' <summary>
    ''' These Boolean and String fields start as False or Nothing for each instance, because none
    ''' has an initializer.
    ''' </summary>
    Private isSPOOnlineModus As Boolean
    Private spoLocalConfigFolder As String
    Private oiConfigPath As String
    Private flagUPCaption As Boolean
    Private flagInitDataLayer As Boolean

#Region "Private Properties"

#End Region

#Region "ElledexImport Lookup Values"

    ''' <summary>
    ''' Nothing until a profile object is assigned, so code that reads it before then must handle
    ''' the Nothing case.
    ''' </summary>
    Private currentProfile As Elledex.Core.ElledexImportSettings.Profile

#End Region

    ''' <summary>
    ''' Container field of the Windows Forms designer pattern for non-visual components; it is
    ''' Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents allows methods to attach with a Handles clause. Assigning a new object to such a
    ''' field detaches those handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A BindingSource relays its DataSource to every control bound to it. Replacing the DataSource
    ''' at run time rebinds those controls in one step, without touching each control.
    ''' </summary>
    Friend WithEvents ConfigBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AdrFeldBezBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents VorgangArrayBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' DevExpress repository items are editor settings that an editor host such as a grid column
    ''' can share. Changing their items or properties affects every place that uses them.
    ''' </summary>
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AufrufStammdatenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormulareEntwerfenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KontaktToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VorgangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileNamePartsBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Grid columns belong to a particular GridView. A column only shows up after it has been added
    ''' to that view's Columns collection and made visible.
    ''' </summary>
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReportdateienErsetzenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Visual Basic accepts Unicode letters such as umlauts in identifiers. Renaming this field
    ''' means updating every reference and every Handles clause that names it.
    ''' </summary>
    Friend WithEvents VorgangsZuständigkeitEinesUsersÄndernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AufUpdatesPrüfenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pLizenz As System.Windows.Forms.TabPage
    Friend WithEvents lblTradeMark As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtLizenzcode As System.Windows.Forms.TextBox
    Friend WithEvents lblLizenzcode As System.Windows.Forms.Label
    Friend WithEvents txtLizenzname As System.Windows.Forms.TextBox
    Friend WithEvents lblLizenzname As System.Windows.Forms.Label
    Friend WithEvents pElledexImport As System.Windows.Forms.TabPage
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colProperty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colField As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CheckBoxStartprotokoll As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOIContactIDisPath As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A NumericUpDown stores its Value as Decimal. Assigning a value outside Minimum to Maximum
    ''' throws ArgumentOutOfRangeException, so values loaded from settings need to be within that
    ''' range first.
    ''' </summary>
    Friend WithEvents NumericUpDownOIContactIDisPath As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSendOptionsContact As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxSpellChecker As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDisableEmailFlagStatus As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDisableUpdateBtns As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowMainWindowMinimizedOverride As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDeactivateActivityLock As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' For a DevExpress TextEdit, EditValue is typed Object and can be Nothing. Text is always a
    ''' String, so conversions should pick the property that matches the bound data.
    ''' </summary>
    Friend WithEvents txtUPCBOValues As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboPdfConvertDocType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPdfConvertDocType As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents pPhone As System.Windows.Forms.TabPage
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataLayoutControl arranges editors through layout items. The ItemFor… fields below follow
    ''' the names DataLayoutControl gives items it generates from a bound data source.
    ''' </summary>
    Friend WithEvents DataLayoutControl1 As DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents OpenContactImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    ''' <summary>
    ''' The phone-tab editors can take their values from this BindingSource. Its DataSource
    ''' therefore has to point at the object being edited before the values are read back.
    ''' </summary>
    Friend WithEvents ElledexPhoneConfigBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents OpenJournalImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents IPPabxTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents NebenstelleTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SearchNumberToRemoveTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ShowMonitorImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents OpenEmailImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents OpenOLTaskImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents OpenOIActivityImageComboBoxEdit As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DisableLyncStatesCheckEdit As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' A LayoutControlItem hosts exactly one control and its caption. Hiding or removing the item
    ''' also hides that control from the layout.
    ''' </summary>
    Friend WithEvents ItemForNebenstelle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSQLServerName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSQLConnectionString As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForOpenContact As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForShowMonitor As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForOpenEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForOpenOIActivity As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForDisableLyncStates As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForOpenOLTask As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSearchNumberToRemove As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForNumbersLengthToSkipSignalized As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIPPabx As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForOpenJournal As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' A ButtonEdit raises ButtonClick when its embedded button is pressed, separately from text
    ''' edits in the box, so browsing logic and typed paths arrive through different events.
    ''' </summary>
    Friend WithEvents JournalFolderFolderPathButtonEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents JournalCategorieInTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents JournalCategorieOutTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForJournalFolderFolderPath As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GlobalesKonfigurationsverzeichnisÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckBoxCopyActivityCategoriesToAppontment As System.Windows.Forms.CheckBox
    Friend WithEvents CheckEditDisableCallList1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItemDisableCallList1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NumericUpDownOITaskIDisPath As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxOITaskIDisPath As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxEnableSetUPsInSendFolder As System.Windows.Forms.CheckBox
    Friend WithEvents pSharepoint As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Same pattern as the phone binding source: the editors on the SharePoint group follow
    ''' whatever object this source currently points at.
    ''' </summary>
    Friend WithEvents SharepointConfigBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SharePoint As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TextBoxSharepointClientID As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents SimpleButtonShowSharepointHelp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CheckBoxEnableMSRoamingSignatures As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAutoScript2 As System.Windows.Forms.Label
    Friend WithEvents LabelAutoScript1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSkriptFileName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Also a NumericUpDown, so the Minimum/Maximum range rule above applies to any interval value
    ''' assigned to it.
    ''' </summary>
    Friend WithEvents NumericUpDownSkriptIntervall As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxStatusMailWithNoIcons As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents TextEditFileImportFolders As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButtonShowSharepointOnlineSettings As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxActiivtyDueDate As System.Windows.Forms.GroupBox
    Friend WithEvents SimpleButtonAddAutoResponse As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSigniusLizenz As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A LinkLabel reports clicks through its LinkClicked event, not Click, and the handler
    ''' receives the clicked Link in the event arguments.
    ''' </summary>
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Last control field; each CheckBox exposes Checked as a Boolean, and CheckedChanged fires on
    ''' every change, including changes made by code or by data binding.
    ''' </summary>
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox

End Class
