''' <summary>
''' Property im Suchcontrol sichtbar.
''' </summary>
Public Class InSearchControlVisibleAttribute
    Inherits Attribute
End Class
