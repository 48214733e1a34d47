' Defines an Outlook form, built on Add-in Express's ADXOlForm, that arranges DevExpress editors
' inside a DataLayoutControl. The editors are text, memo, check, combo and lookup edits. Each is
' placed by a LayoutControlItem, and those items are nested in LayoutControlGroups. Data can reach
' the editors through the BindingSource fields. A TerminDataTable instance is created together
' with the form. Construction runs InitializeComponent, and Dispose releases the components
' container before handing off to the base form.
Imports System.Reactive.Linq
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports AddinExpress.OL
Imports System.Web.UI.WebControls
Imports System.Drawing.Text
Imports System.Net.NetworkInformation
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports PostSharp.Patterns.Diagnostics
Imports PGK.Extensions
Partial Class ADXOlFormModuleTime
    Inherits AddinExpress.OL.ADXOlForm

    ''' <summary>
    ''' Created by its field initializer, so the table exists before the constructor body runs.
    ''' WithEvents lets Handles clauses in this partial class attach to its events, and assigning a
    ''' new table moves those handlers to the new instance automatically.
    ''' </summary>
    Private WithEvents tblTermin As New dsTermin.TerminDataTable

    Private flagOpen As Boolean

    Private sendAppointmentReportChanged As Boolean
    ''' <summary>
    ''' Starts at the moment the form is constructed, because the initializer runs once per
    ''' instance.
    ''' </summary>
    Private lastsendAppointmentReportChanged As Date = Now

    ''' <summary>
    ''' Holds components that need disposing together with the form. It stays Nothing unless
    ''' something assigns it, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Only calls InitializeComponent. The control fields declared below are reference types, so
    ''' each stays Nothing until something assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A disposing value of True means the call came through Dispose rather than a finalizer. Only
    ''' in that case are managed objects such as the components container touched.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not disposing is True, so the base form always gets its own cleanup,
        ' even from a finalizer path.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents on the binding sources and controls lets handler methods use Handles clauses, for
    ''' example to react to a BindingSource's CurrentChanged or an editor's EditValueChanged.
    ''' </summary>
    Friend WithEvents TerminDataTableBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Hosts the layout items and groups declared below, and sizes and positions every editor
    ''' placed in it.
    ''' </summary>
    Friend WithEvents DataLayoutControl1 As Global.DevExpress.XtraDataLayout.DataLayoutControl
    Friend WithEvents TerminAbrechnungsStatusComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit

    Friend WithEvents TerminKostenhTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TerminKostenKmTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TerminRabattTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TerminKostensatzTextEdit As DevExpress.XtraEditors.TextEdit

    Friend WithEvents VorgangBetreffTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SpesenTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TerminInternCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpesenTextKurzMemoEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents TerminTextMemoEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents CompanyNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents FirstNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LastNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Index1TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Index2TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Index3TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Index4TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Index5TextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Index6TextEdit As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' A ComboBoxEdit offers a list of items, but unlike a LookUpEdit it can also hold typed text,
    ''' depending on its TextEditStyle.
    ''' </summary>
    Friend WithEvents TerminTypeComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents FolderPathNameTextEdit As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' Each LayoutControlItem places one editor in the layout and supplies its caption, so hiding
    ''' an item hides its editor and caption together.
    ''' </summary>
    Friend WithEvents ItemForFolderPathName As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' LayoutControlGroups nest items and other groups. Moving an item between groups changes only
    ''' its position, not its data binding.
    ''' </summary>
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForTerminDifferenz As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminKostenh As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminKostenKm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminKostensatz As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForVorgangBetreff As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminText As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminTaetigkeit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSpesenTextKurz As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminRabatt As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminType As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForVorgangZustaendig As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminStatus As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForSpesen As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminIntern As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForCompanyName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForFirstName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForLastName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIndex1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIndex2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIndex3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIndex4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIndex5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForIndex6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroupAuswahl As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroupAddress As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TerminKostensatzInternTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TerminKostensatzMATextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroupSpesen As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForTerminKostensatzIntern As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminKostensatzMA As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TerminKmTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroupFahrtkosten As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ItemForTerminFahrzeit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ItemForTerminKm As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroupInfos As DevExpress.XtraLayout.LayoutControlGroup
    ''' <summary>
    ''' EmptySpaceItems take up free space so neighbouring items keep their size when the layout is
    ''' resized.
    ''' </summary>
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TerminDifferenzTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TerminFahrzeitTextEdit As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' A SimpleLabelItem shows text in the layout without any editor behind it.
    ''' </summary>
    Friend WithEvents SpesenBeschreibungLabelItem As DevExpress.XtraLayout.SimpleLabelItem
    ''' <summary>
    ''' A LookUpEdit picks its value from a list data source, displaying one field and storing
    ''' another, set by DisplayMember and ValueMember.
    ''' </summary>
    Friend WithEvents TerminTaetigkeitLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents WorkBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents VorgangZustaendigLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    ''' <summary>
    ''' UserBindingSource and WorkBindingSource are separate from TerminDataTableBindingSource, so
    ''' lists for lookups can change without moving the current record of the main binding.
    ''' </summary>
    Friend WithEvents UserBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlGroupStatus As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroupKS As DevExpress.XtraLayout.LayoutControlGroup
    ''' <summary>
    ''' The last layout field. The group and space-item fields here are only declared, and each one
    ''' that is used needs a matching instance added to the DataLayoutControl.
    ''' </summary>
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
End Class
