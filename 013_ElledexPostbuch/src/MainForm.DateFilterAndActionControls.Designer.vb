Partial Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BarCheckItemDirectionToImportExtIn As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemDirectionToImportIntOut As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemDirectionToImportExtOut As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemTypToImportMSG As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemTypToImportPDF As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemTypToImportWord As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemTypToImportExcel As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItemTypToImportDocuments As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents RibbonPageGroupFilterDate As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroupPreselection As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarEditItemFilterDateFrom As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarEditItemFilterDateTo As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarButtonItemFilterDateCurentMonth As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateCurrentQuarter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateCurrentYear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateLastMonth As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateLastQuarter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateLatYear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateLast4Weeks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterDateClearFilter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFilterClearAllFilter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSetToProtected As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemGenerateReport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupAction As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemConnection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemTypesSelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDirection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemEditReport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemCreateEntry As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemEditEntry As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItemImportDate As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarButtonItemDeleteEntry As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositoryItemImageComboBoxEntryType As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents RepositoryItemImageComboBoxDirection As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
End Class
