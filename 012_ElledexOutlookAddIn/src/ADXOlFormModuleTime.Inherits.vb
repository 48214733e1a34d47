Imports DevExpress.XtraEditors

Partial Friend Class ADXOlFormModuleTime
    Inherits AddinExpress.OL.ADXOlForm

End Class
