Imports DevExpress.Xpo

''' <summary>
''' Base of the indexed Outlook folders (table XPOBaseFolder): 009's Folder, made from its folder
''' configuration, derives from it; an indexed item refers to its folder (XPOBaseItem.Folder), found by
''' the folder's EntryID.
''' </summary>
Public Class XPOBaseFolder
    Inherits XPObject

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    ''' <summary>
    ''' The kinds of folder, as the folder configuration numbers them (OLFolderConfig.FolderType, the
    ''' folder's Outlook item type). Sonstige is the kind whose missing items the deleted-items check
    ''' hands on to the refresh as contacts (IndexerExtension.CheckDeletedItems): the contact folder's.
    ''' </summary>
    Public NotInheritable Class FolderTypes
        Public Const Sonstige As Integer = 2
        Public Const Termine As Integer = 1
        Public Const Kontakte As Integer = 2
        Public Const Vorgaenge As Integer = 3
    End Class

    Private _entryID As String
    <Size(255)> <Indexed> Public Property EntryID As String
        Get
            Return _entryID
        End Get
        Set(value As String)
            SetPropertyValue("EntryID", _entryID, value)
        End Set
    End Property

    Private _folderType As Integer
    Public Property FolderType As Integer
        Get
            Return _folderType
        End Get
        Set(value As Integer)
            SetPropertyValue("FolderType", _folderType, value)
        End Set
    End Property
End Class
