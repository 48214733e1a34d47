Imports DevExpress.Xpo

Partial Class MainForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BarEditItemRefreshInterval As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BarButtonItemDateFilterToday As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemResetLayout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSupportMail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colTaskPath As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemIndexDocs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowMissingDocsInActivities As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowMatching As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageCheckFiles As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroupFileCheck As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarStaticItemSupportNotification As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItemSupportNotification2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItemSupportNotification3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RepositoryItemMemoEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents BarButtonItemAutoFilterMode As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RepositoryItemComboBox3 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents XpInstantFeedbackSourceEntry As DevExpress.Xpo.XPInstantFeedbackSource
    Friend WithEvents UnitOfWorkEntry As DevExpress.Xpo.UnitOfWork
    Friend WithEvents RepositoryItemRichEditSearchEdit1 As RichEditSearchEditor.RepositoryItemRichEditSearchEdit
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemIndexFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumn42 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemRestore As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumn43 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn44 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn45 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn46 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn47 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn48 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn49 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn56 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn57 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn58 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn59 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn60 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupExport As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemShowMissingDocsInFileSystem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemCheckFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemCheckPathes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemShowIndexFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemHummel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroupHummel As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GridColumn50 As DevExpress.XtraGrid.Columns.GridColumn
End Class
