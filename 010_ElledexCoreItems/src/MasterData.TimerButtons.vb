' 011's timer control and master data form: the timer's own text buttons, beside the activity buttons.
Partial Public Class MasterData

    ''' <summary>The text snippets the timer offers (Ctrl+key inserts one); while empty, the activity buttons stand in.</summary>
    Public Property TimerButtons As New ComponentModel.BindingList(Of Button)

    Partial Public Class Button
        ''' <summary>Empty: the snippet stands in the timer menu's list, ordered by SortOrder; else it is placed directly in the menu.</summary>
        Public Property PlaceTag As String = String.Empty
        Public Property SortOrder As Integer
    End Class

End Class
