' Declares the ConfigForm class, which defines no members of its own here.
Imports DevExpress.XtraBars.Ribbon


Public Class ConfigForm


End Class
