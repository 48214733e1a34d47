Imports DevExpress.XtraGrid

Namespace Elledex.Forms.FormatCondition
    ''' <summary>An entry of the condition editor's list: one format condition of the grid, shown by its column and rule.</summary>
    Public Class ItemCondition

        Public Sub New(condition As StyleFormatCondition)
            Me.Condition = condition
        End Sub

        Public ReadOnly Property Condition As StyleFormatCondition

        ''' <summary>The condition's position among the grid's conditions (-1 once removed).</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return If(Condition.Collection Is Nothing, -1, Condition.Collection.IndexOf(Condition))
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim column = If(Condition.Column Is Nothing, "(Zeile)", Condition.Column.GetTextCaption())
            If Condition.Condition = FormatConditionEnum.Expression Then
                Return $"{column}: {Condition.Expression}"
            End If
            Return $"{column}: {Condition.Condition} {Condition.Value1}"
        End Function

    End Class
End Namespace
