Imports Microsoft.Win32
Imports AddinExpress.MSO
Imports AddinExpress.OL

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

End Class
