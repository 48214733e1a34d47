Partial Class ADXOlFormModuleTime
    Inherits AddinExpress.OL.ADXOlForm

    Friend WithEvents CheckEditTerminCreateReport As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
End Class
