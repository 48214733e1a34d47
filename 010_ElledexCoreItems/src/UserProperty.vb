Imports DevExpress.Xpo

''' <summary>
''' A user-defined Outlook field known to the index (table UserProperty): 009's indexer adds a row for
''' each field of the configuration that the store lacks.
''' </summary>
Public Class UserProperty
    Inherits XPCustomObject

    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    Private _oid As Guid
    <Key(True)> Public Property Oid As Guid
        Get
            Return _oid
        End Get
        Set(value As Guid)
            SetPropertyValue("Oid", _oid, value)
        End Set
    End Property

    Private _propertyName As String
    <Indexed> Public Property PropertyName As String
        Get
            Return _propertyName
        End Get
        Set(value As String)
            SetPropertyValue("PropertyName", _propertyName, value)
        End Set
    End Property

    Private _propertyValueType As Integer
    Public Property PropertyValueType As Integer
        Get
            Return _propertyValueType
        End Get
        Set(value As Integer)
            SetPropertyValue("PropertyValueType", _propertyValueType, value)
        End Set
    End Property

    Private _valueString As String
    <Size(SizeAttribute.Unlimited)> Public Property ValueString As String
        Get
            Return _valueString
        End Get
        Set(value As String)
            SetPropertyValue("ValueString", _valueString, value)
        End Set
    End Property
End Class
