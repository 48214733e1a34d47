''' <summary>
''' Ends an action that the user broke off; the caller catches it without a message.
''' </summary>
Public Class BreakException
    Inherits Exception

    Public Sub New()
        MyBase.New("Abgebrochen")
    End Sub

End Class
