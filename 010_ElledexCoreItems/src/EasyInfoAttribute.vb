''' <summary>
''' A list column's default look, put on the property that the column shows (011's VerteilerControl.LoadCaptions
''' reads it through the column): member name, header text, tooltip, visibility, width and position.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class EasyInfoAttribute
    Inherits Attribute
    Public Property Name As String
    Public Property HeaderText As String
    Public Property ToolTip As String
    Public Property Visible As Boolean = True
    Public Property Width As Integer = 100
    Public Property VisibleIndex As Integer = -1
End Class
