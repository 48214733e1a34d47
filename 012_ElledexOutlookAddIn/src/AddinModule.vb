' Declares the Add-in Express module of an Outlook add-in as a partial class. Its fields hold the
' ribbon tabs, groups, buttons, menus and separators, the command-bar buttons, two image lists, an
' Outlook application-event component, and an Outlook forms manager with one forms-collection
' item, plus a few private state fields. Each control field is declared WithEvents, so handlers in
' other parts of the class can attach with Handles clauses. None of the fields gets a value here,
' so each stays Nothing until it is assigned. The Guid and ProgId attributes give the module its
' COM identity, which is what Office uses to find the registered add-in.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

<Guid("59CE07AB-85AF-48B2-9CA3-6F7340A92DA1"), ProgId("Elledex.OutlookAddIn.AddinModule")>
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field unhooks the Handles-bound handlers from the
    ''' old object and hooks them to the new one, so replacing a control here keeps its handlers
    ''' working.
    ''' </summary>
    Friend WithEvents AdxRibbonButtonContactShowOIContact As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroupContactElledex As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonTabContact As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonButtonSupportMail As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonPcVisit As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroupSupport As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButtonImport As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroupModule As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButtonShowAppointments As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowContacts As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowTasks As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowWV As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroupAnzeige As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButtonNewMail As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonNewContact As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonNewTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroupNew As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonTabElledex As AddinExpress.MSO.ADXRibbonTab
    ''' <summary>
    ''' These command-bar buttons are a different control type from the ribbon buttons above. A
    ''' command that appears in both UIs therefore needs a handler bound to each field.
    ''' </summary>
    Friend WithEvents btnPcvisit As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnElledexImport As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnShowTermine As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnContacts As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnShowTasks As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnWV As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnNewContact As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents btnNewTask As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents RibBtnRefresh As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibMenuSignatureInsertMenu As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents RibBtnContactToMail As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator1 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButtonMailSaveAsDraft As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibGPMailTemplates As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibTabElledexMail As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonButtonAddTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibBtnTerminOpenTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibGPElledexTime As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibTabElledexTermin As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents ImageList1 As ImageList
    ''' <summary>
    ''' Through WithEvents, this component passes Outlook application-level events to handlers in
    ''' this module.
    ''' </summary>
    Friend WithEvents adxOutlookEvents As AddinExpress.MSO.ADXOutlookAppEvents
    Friend WithEvents AdxOlFormsManager1 As AddinExpress.OL.ADXOlFormsManager
    ''' <summary>
    ''' This forms-collection item is held in its own field next to the manager, so code can reach
    ''' it directly.
    ''' </summary>
    Friend WithEvents AdxOlFormsCollectionItemModuleTime As AddinExpress.OL.ADXOlFormsCollectionItem
    Friend WithEvents AdxRibbonButtonCreateReport As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxCommandBarButtonTutorials As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents AdxRibbonButtonTutorials As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonContextMenuMail As AddinExpress.MSO.ADXRibbonContextMenu
    Friend WithEvents AdxRibbonButtonAddMailToTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonAddMailToNewTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonMenuSeparator1 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents AdxRibbonTabMessage As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroupTemplates As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonMenuSignatureInsert As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents AdxRibbonButtonRefreshBody As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonMenuSeparator2 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents AdxRibbonButtonOpenSelectedItems As AddinExpress.MSO.ADXRibbonButton

    ''' <summary>
    ''' The container is only declared here. Components placed in it can later be disposed together
    ''' through it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Boolean fields start as False, so this flag and flagImport read False until some code sets
    ''' them.
    ''' </summary>
    Private _IsStartCanceled As Boolean
    ''' <summary>
    ''' These event holders are plain fields rather than WithEvents fields, so Handles clauses
    ''' cannot bind to them. They start as Nothing.
    ''' </summary>
    Private itemEvents As ElledexItemEventsClass
    Private mailEvents As MailItemEvents
    Private flagImport As Boolean

End Class
