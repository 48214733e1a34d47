Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports DevExpress.Xpo
Imports Redemption

''' <summary>
''' The Redemption session of the Postbuch and the helpers that read an Elledex activity (an Outlook
''' item) for the indexer: its OITaskID, its index fields, its activity entries and its user properties.
''' </summary>
Public Module OutlookExtension

    Private _rdoSession As Redemption.RDOSession

    ''' <summary>
    ''' The session the indexer and the Outlook lookups use; made and logged on at the first use.
    ''' </summary>
    Public ReadOnly Property RDOSession As Redemption.RDOSession
        Get
            If _rdoSession Is Nothing OrElse Not _rdoSession.LoggedOn Then _rdoSession = CreateRDOSession()
            Return _rdoSession
        End Get
    End Property

    Public Function CreateRDOSession() As Redemption.RDOSession
        Dim session As New Redemption.RDOSession()
        session.Logon()
        Return session
    End Function

    ''' <summary>
    ''' Opens the session, trying again once a second up to retries times; False when there is none.
    ''' </summary>
    Public Function InitializeMAPISession(retries As Integer) As Boolean
        For i As Integer = 0 To retries
            Try
                Return RDOSession.LoggedOn
            Catch ex As Exception
                ex.Save("MAPI-Session")
                Threading.Thread.Sleep(1000)
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' Releases a COM object (nothing to release for a managed one) and clears the reference.
    ''' </summary>
    <Extension>
    Public Sub ReleaseComObject(Of T)(ByRef obj As T)
        Try
            If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then Marshal.ReleaseComObject(obj)
        Catch ex As Exception
        End Try
        obj = Nothing
    End Sub

    <Extension>
    Public Sub ReleaseCom(Of T)(ByRef obj As T)
        obj.ReleaseComObject()
    End Sub

    Public Function GetOITaskID(item As RDOMail) As String
        Return item.GetUserPropertyValueString("OITaskID")
    End Function

    ''' <summary>
    ''' An item without its own OITaskID keeps the one the register already holds for its EntryID.
    ''' </summary>
    <Extension>
    Public Function GetOITaskID(item As RDOMail, uow As UnitOfWork) As String
        Dim taskID = GetOITaskID(item)
        If taskID.IsEmptyOrWhiteSpace Then
            Dim entryID = item.EntryID
            taskID = uow.Query(Of Items.ActivityEntry).Where(Function(x) x.EntryID = entryID).Select(Function(x) x.OITaskID).FirstOrDefault
        End If
        Return taskID
    End Function

    Public Function GetOIIndex1(item As RDOMail) As String
        Return item.GetUserPropertyValueString("Index1")
    End Function

    Public Function GetOIIndex2(item As RDOMail) As String
        Return item.GetUserPropertyValueString("Index2")
    End Function

    Public Function GetOIIndex3(item As RDOMail) As String
        Return item.GetUserPropertyValueString("Index3")
    End Function

    Public Function GetOIIndex4(item As RDOMail) As String
        Return item.GetUserPropertyValueString("Index4")
    End Function

    Public Function GetOIIndex5(item As RDOMail) As String
        Return item.GetUserPropertyValueString("Index5")
    End Function

    Public Function GetOIIndex6(item As RDOMail) As String
        Return item.GetUserPropertyValueString("Index6")
    End Function

    ''' <summary>
    ''' The value of a user property, Nothing when the item has none; a date type gives a Date.
    ''' </summary>
    <Extension>
    Public Function GetUserPropertyValue(item As RDOMail, name As String, Optional type As TagTypes = TagTypes.TypeUnicode) As Object
        Dim prop = item.UserProperties.Find(name)
        If prop Is Nothing OrElse prop.Value Is Nothing Then Return Nothing
        If type = TagTypes.TypeSysTime Then Return CDate(prop.Value)
        Return prop.Value
    End Function

    <Extension>
    Public Function GetUserPropertyValueString(item As RDOMail, name As String) As String
        Dim value = item.GetUserPropertyValue(name)
        Return If(value Is Nothing, "", value.ToString)
    End Function

    ''' <summary>
    ''' The activity entries are kept as XML in the user property "OIActivityEntries". The mail's
    ''' attachment list is not part of that text.
    ''' </summary>
    Private ReadOnly Property EntriesSerializer As XmlSerializer
        Get
            Dim attributeOverrides As New XmlAttributeOverrides()
            attributeOverrides.Add(GetType(OI.MailItem), "Attachments", New XmlAttributes With {.XmlIgnore = True})
            Return New XmlSerializer(GetType(List(Of OI.ActivityEntry)), attributeOverrides)
        End Get
    End Property

    <Extension>
    Public Function GetOIActivityEntries(item As RDOMail) As ICollection(Of OI.ActivityEntry)
        Dim xml = item.GetUserPropertyValueString("OIActivityEntries")
        If xml.IsEmptyOrWhiteSpace Then Return New List(Of OI.ActivityEntry)
        Using reader As New StringReader(xml)
            Return CType(EntriesSerializer.Deserialize(reader), List(Of OI.ActivityEntry))
        End Using
    End Function

    <Extension>
    Public Sub SetOIActivityEntries(item As RDOMail, entries As ICollection(Of OI.ActivityEntry))
        Using writer As New StringWriter()
            EntriesSerializer.Serialize(writer, entries.ToList)
            Dim prop = If(item.UserProperties.Find("OIActivityEntries"), item.UserProperties.Add("OIActivityEntries", rdoUserPropertyType.olText))
            prop.Value = writer.ToString
        End Using
    End Sub

    <Extension>
    Public Function GetFolderFromIDEx(session As Redemption.RDOSession, entryID As String) As RDOFolder2
        Try
            If entryID.IsEmptyOrWhiteSpace Then Return Nothing
            Return session.GetFolderFromID(entryID)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    <Extension>
    Public Function GetFolderFromPathEx(session As Redemption.RDOSession, path As String) As RDOFolder2
        Try
            If path.IsEmptyOrWhiteSpace Then Return Nothing
            Return session.GetFolderFromPath(path)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Searches every store's folder tree for the folder whose path is the given one (without regard
    ''' to case or to leading backslashes).
    ''' </summary>
    <Extension>
    Public Function GetFolderFromPathRecursive(session As Redemption.RDOSession, path As String) As RDOFolder2
        If path.IsEmptyOrWhiteSpace Then Return Nothing
        For Each store As RDOStore In session.Stores
            Dim found = FindFolder(store.RootFolder, path.TrimStart("\"c))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function FindFolder(folder As RDOFolder, path As String) As RDOFolder2
        If String.Equals(folder.FolderPath.TrimStart("\"c), path, StringComparison.OrdinalIgnoreCase) Then Return folder
        For Each subFolder As RDOFolder In folder.Folders
            Dim found = FindFolder(subFolder, path)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A binary property (an entry ID) as the hexadecimal string Outlook shows for it.
    ''' </summary>
    <Extension>
    Public Function BinaryFieldToString(folder As RDOFolder, tag As MAPITags) As String
        Dim value = TryCast(folder(CInt(tag)), Byte())
        If value Is Nothing Then Return Nothing
        Return BitConverter.ToString(value).Replace("-", "")
    End Function

    ''' <summary>
    ''' The items of the folder that a query "Select ... from Folder where [Property] op 'value'
    ''' ORDER BY [Property]" selects: compared as dates where the value is a date, else as text.
    ''' </summary>
    <Extension>
    Public Function GetItems(Of T As RDOMail)(folder As RDOFolder, query As String) As List(Of T)
        Dim items = folder.Items.Cast(Of RDOMail).OfType(Of T)
        Dim where = Regex.Match(query, "where\s+\[?(?<p>\w+)\]?\s*(?<op>>=|<=|<>|=|>|<)\s*'(?<v>[^']*)'", RegexOptions.IgnoreCase)
        If where.Success Then
            Dim prop = where.Groups("p").Value
            Dim op = where.Groups("op").Value
            Dim value = where.Groups("v").Value
            items = items.Where(Function(item) Compares(CallByName(item, prop, CallType.Get), op, value))
        End If
        Dim order = Regex.Match(query, "order\s+by\s+\[?(?<p>\w+)\]?(?<desc>\s+desc)?", RegexOptions.IgnoreCase)
        If order.Success Then
            Dim prop = order.Groups("p").Value
            If order.Groups("desc").Success Then
                items = items.OrderByDescending(Function(item) CallByName(item, prop, CallType.Get))
            Else
                items = items.OrderBy(Function(item) CallByName(item, prop, CallType.Get))
            End If
        End If
        Return items.ToList
    End Function

    <Extension>
    Public Function GetCount(folder As RDOFolder, query As String) As Integer
        Return folder.GetItems(Of RDOMail)(query).Count
    End Function

    Private Function Compares(itemValue As Object, op As String, value As String) As Boolean
        Dim result As Integer
        Dim dateValue As Date
        If TypeOf itemValue Is Date AndAlso Date.TryParse(value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateValue) Then
            result = CDate(itemValue).CompareTo(dateValue)
        Else
            result = String.Compare(If(itemValue, "").ToString, value, StringComparison.OrdinalIgnoreCase)
        End If
        Select Case op
            Case ">" : Return result > 0
            Case "<" : Return result < 0
            Case ">=" : Return result >= 0
            Case "<=" : Return result <= 0
            Case "<>" : Return result <> 0
            Case Else : Return result = 0
        End Select
    End Function

End Module
