Imports System.Windows.Forms
Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.OL

Imports Microsoft.Office.Interop.Outlook

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Component Designer generated code "

    Friend WithEvents AdxRibbonTabStart As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroupElledex As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButtonNewTask2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowWV2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowTasks2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowContacts2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibTabElledexJournal As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroup1 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibBtnJournalOpenTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibButtonJournalAddTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonTabMailRead As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroupElledexMailRead As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonButtonMailReadAddToTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonMailReadAddToNewTask As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonNewContact2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator3 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonSeparator2 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents AdxRibbonButtonShowDashboard As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonButtonShowDashboard2 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonSeparator4 As AddinExpress.MSO.ADXRibbonSeparator
#End Region

End Class
