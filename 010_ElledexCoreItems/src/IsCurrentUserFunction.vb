' Provides a DevExpress criteria function that tells whether a string operand equals one of a
' configured list of user names, compared case-insensitively under the current culture. It can
' also render that test as text. One shared instance holds the names: Register adds it to
' CriteriaOperator's custom functions, SetUserNames fills its list, and Evaluate and Format read
' that list. Until SetUserNames stores names, Evaluate returns False and Format returns an empty
' string.
Imports DevExpress.Data.Filtering
Imports PGK.Extensions

Public Class IsCurrentUserFunction
    Implements ICustomFunctionDisplayAttributes
    Implements ICustomFunctionOperatorFormattable

    Public Const FunctionName As String = "IsCurrentUser"

    ''' <summary>
    ''' Sole instance, since the constructor is private, so registration and the name list always
    ''' refer to this one object.
    ''' </summary>
    Private Shared ReadOnly Instance As New IsCurrentUserFunction()
    Private userNames As String()

    Private Sub New()
    End Sub

    Public Shared Sub Register()
        CriteriaOperator.RegisterCustomFunction(Instance)
    End Sub

    Public Shared Function Unregister() As Boolean
        Return CriteriaOperator.UnregisterCustomFunction(Instance)
    End Function

    Public Shared Sub SetUserNames(names As IEnumerable(Of String))
        ' An empty sequence leaves any earlier names unchanged instead of clearing them.
        ' Otherwise, blank or whitespace names become Nothing and are dropped, so {"u1", " ",
        ' "u2"} is stored as {"u1", "u2"}.
        If names.Any() Then
            Instance.userNames = names.
                               Select(Function(x) x.IfEmptyOrWhiteSpace(Nothing)).
                               IgnoreNulls.
                               ToArray()
        End If
    End Sub

    Public ReadOnly Property DisplayName() As String Implements ICustomFunctionDisplayAttributes.DisplayName
        Get
            Return "Ist aktueller Benutzer"
        End Get
    End Property

    Public ReadOnly Property Image As Object Implements ICustomFunctionDisplayAttributes.Image
        Get
            Return "bo_employee;Size16x16"
        End Get
    End Property

    Public ReadOnly Property MinOperandCount As Integer Implements ICustomFunctionOperator.MinOperandCount
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property MaxOperandCount As Integer Implements ICustomFunctionOperator.MaxOperandCount
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ICustomFunctionOperator.Description
        Get
            Return "Ist gleich aktueller Benutzer"
        End Get
    End Property

    Public ReadOnly Property Category As FunctionCategory Implements ICustomFunctionOperator.Category
        Get
            Return FunctionCategory.String
        End Get
    End Property

    Public ReadOnly Property Name As String Implements ICustomFunctionOperator.Name
        Get
            Return FunctionName
        End Get
    End Property

    Public Function IsValidOperandCount(count As Integer) As Boolean Implements ICustomFunctionOperator.IsValidOperandCount
        ' Together with the operand type check below, the function accepts exactly one String
        ' argument and yields a Boolean.
        Return count = 1
    End Function

    Public Function IsValidOperandType(operandIndex As Integer,
                                        operandCount As Integer,
                                        type As Type) As Boolean Implements ICustomFunctionOperator.IsValidOperandType
        Return type Is GetType(String)
    End Function

    Public Function ResultType(ParamArray operands() As Type) As Type Implements ICustomFunctionOperator.ResultType
        Return GetType(Boolean)
    End Function

    Public Function Evaluate(ParamArray operands() As Object) As Object Implements ICustomFunctionOperator.Evaluate
        Dim value = TryCast(operands(0), String)
        ' A null, empty or non-string operand is never treated as the current user.
        If value.IsNullOrEmpty Then Return False

        Return Not userNames.IsNull AndAlso
            userNames.Any(Function(x) String.Equals(x, value, StringComparison.CurrentCultureIgnoreCase))
    End Function

    Public Function Format(ByVal providerType As Type, ByVal ParamArray operands() As String) As String Implements DevExpress.Data.Filtering.ICustomFunctionOperatorFormattable.Format
        ' With no names stored there is nothing to compare against, so the result is empty text.
        If userNames.IsNull OrElse
            userNames.Length = 0 Then Return String.Empty

        ' One name gives an equality and several give an in-list, with single quotes doubled
        ' inside each name. For example, names {"o'k", "u2"} with operand "[User]" give "[User] in
        ' ('o''k','u2')".
        If userNames.Length = 1 Then
            Return String.Format("{0} = '{1}'",
                                 operands(0),
                                 userNames.First.Replace("'", "''"))
        End If
        Return String.Format("{0} in ({1})",
                             operands(0),
                             userNames.Select(Function(x) "'" & x.Replace("'", "''") & "'").
                                       ConcatWith(","))
    End Function
End Class
