' Holds the application settings deserialized from a shared XML file and fetches related data on
' demand. Index captions, index value lists and subject names are read lazily from a master-data
' XML file and cached in fields. The current user is resolved to an XPO User record, and contacts
' are read directly from SQL Server. Load() deserializes the configuration once and caches it in
' OutlookController.OIConfig, loading the per-user settings into the shared UserConfig along the
' way. The getters call LoadIndexes or LoadSubjects on first access, so MasterDataPath must be set
' before those are read. Many lookups swallow exceptions and answer Nothing, blank or False
' instead of throwing.
Imports System
Imports Redemption
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports DevExpress.Xpo
Imports Elledex.Postbuch.Items
Imports System.Linq
Imports Elledex.Postbuch.OI

Namespace OI
<Serializable>
Public Class Config
    ''' <summary>
    ''' Creating the Outlook section here means GetTaskFolders can reach Outlook.Vorgang on a
    ''' freshly constructed instance.
    ''' </summary>
    Public Sub New()
        Outlook = New OutlookConfig()
    End Sub
    Public Property LizenzName As String
    Public Property LizenzCode As String
    Public Property LizenzCodeV10 As String
    Public Property LizenzCodeV11 As String
    Public Property LizenzCodeV12 As String
    Public Property LizenzCodeV13 As String
    ''' <summary>
    ''' Path of the master-data XML that LoadIndexes and LoadSubjects read; its folder also anchors
    ''' ReportFolder.
    ''' </summary>
    Public Property MasterDataPath As String
    Public Property UseMapiSessionForIndexer As Boolean
    Public Property DisableDataExport As Boolean
    Public Property Outlook As OutlookConfig
    ''' <summary>
    ''' Shared rather than per instance. Every call to the private Load overwrites it from the
    ''' per-user XML, so it reflects the most recent load.
    ''' </summary>
    Public Shared Property UserConfig As Configuration.UserConfig
    ''' <summary>
    ''' Caption caches for the six index slots; a blank value counts as not yet loaded.
    ''' </summary>
    Private _index6 As String
    Private _index5 As String
    Private _index4 As String
    Private _index3 As String
    Private _index2 As String
    Private _index1 As String
    ''' <summary>
    ''' Cached subject names; an empty array counts as not loaded.
    ''' </summary>
    Private _subjects As String()
    Public Property Index1 As String
        Get
            ' Both tests treat a blank caption as unloaded. LoadIndexes(1) stores the caption
            ' through the setter below and also fills _indexes1. If the configured caption itself
            ' is blank, both files are re-read on every get.
            If _index1 = Nothing OrElse [String].IsNullOrWhiteSpace(_index1) Then
                LoadIndexes(1)
            End If
            Return _index1
        End Get
        Set
            _index1 = Value
        End Set
    End Property

    Public Property Index2 As String
        Get
            ' Same lazy pattern as Index1, for slot 2.
            If _index2 = Nothing OrElse [String].IsNullOrWhiteSpace(_index2) Then
                LoadIndexes(2)
            End If
            Return _index2
        End Get
        Set
            _index2 = Value
        End Set
    End Property

    Public Property Index3 As String
        Get
            ' Same lazy pattern, slot 3.
            If _index3 = Nothing OrElse [String].IsNullOrWhiteSpace(_index3) Then
                LoadIndexes(3)
            End If
            Return _index3
        End Get
        Set
            _index3 = Value
        End Set
    End Property

    Public Property Index4 As String
        Get
            ' Same lazy pattern, slot 4.
            If _index4 = Nothing OrElse [String].IsNullOrWhiteSpace(_index4) Then
                LoadIndexes(4)
            End If
            Return _index4
        End Get
        Set
            _index4 = Value
        End Set
    End Property

    Public Property Index5 As String
        Get
            ' Same lazy pattern, slot 5.
            If _index5 = Nothing OrElse [String].IsNullOrWhiteSpace(_index5) Then
                LoadIndexes(5)
            End If
            Return _index5
        End Get
        Set
            _index5 = Value
        End Set
    End Property

    Public Property Index6 As String
        Get
            ' Same lazy pattern, slot 6.
            If _index6 = Nothing OrElse [String].IsNullOrWhiteSpace(_index6) Then
                LoadIndexes(6)
            End If
            Return _index6
        End Get
        Set
            _index6 = Value
        End Set
    End Property

    Public ReadOnly Property ReportFolder As String
        Get
            Try
                ' Example: MasterDataPath C:\Data\master.xml gives C:\Data\Reports. A null or
                ' invalid path makes FileInfo throw; the exception is caught and the getter
                ' returns Nothing.
                Return (New FileInfo(MasterDataPath)).DirectoryName + "\Reports"
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Public Shared ReadOnly Property OIConfigXmlPath As String
        Get
            Try
                ' The local application-data copy wins if it exists. Otherwise the roaming path is
                ' returned whether or not that file exists.
                Dim path As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook Elledex", "Outlook Elledex Config.xml")
                If IO.File.Exists(path) Then
                    Return path
                Else
                    Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Contoso Apps\Outlook Elledex", "Outlook Elledex Config.xml")
                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Public Shared ReadOnly Property OIConfigXmlPathUser As String
        Get
            Try
                ' Same preference rule as OIConfigXmlPath, applied to the per-user file.
                Dim appDataUserConfig As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook Elledex", "UserConfig.xml")
                If IO.File.Exists(appDataUserConfig) Then
                    Return appDataUserConfig
                Else
                    Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Contoso Apps\Outlook Elledex", "UserConfig.xml")
                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Subjects As String()
        Get
            Try
                ' A cached array is reused only when it is non-empty, so an empty result triggers
                ' a re-read on the next access.
                If _subjects.IsNotNull AndAlso _subjects.IsNotEmpty Then
                    Return _subjects
                End If
                ' If the master-data file is missing, LoadSubjects leaves _subjects unchanged, so
                ' this can still return Nothing.
                LoadSubjects()
                Return _subjects
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Private _indexes1 As DataTable

    Public ReadOnly Property Indexes1 As DataTable
        Get
            Try
                ' Unlike the caption getters, only Nothing triggers a load, so a loaded table with
                ' zero rows stays cached. The call also overwrites the Index1 caption.
                If _indexes1 Is Nothing Then
                    LoadIndexes(1)
                End If
                Return _indexes1
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Private _indexes2 As DataTable

    Public ReadOnly Property Indexes2 As DataTable
        Get
            Try
                If _indexes2 Is Nothing Then
                    LoadIndexes(2)
                End If
                Return _indexes2
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Private _indexes3 As DataTable

    Public ReadOnly Property Indexes3 As DataTable
        Get
            Try
                If _indexes3 Is Nothing Then
                    LoadIndexes(3)
                End If
                Return _indexes3
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Private _indexes4 As DataTable

    Public ReadOnly Property Indexes4 As DataTable
        Get
            Try
                If _indexes4 Is Nothing Then
                    LoadIndexes(4)
                End If
                Return _indexes4
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Private _indexes5 As DataTable

    Public ReadOnly Property Indexes5 As DataTable
        Get
            Try
                If _indexes5 Is Nothing Then
                    LoadIndexes(5)
                End If
                Return _indexes5
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Private _indexes6 As DataTable

    Public ReadOnly Property Indexes6 As DataTable
        Get
            Try
                If _indexes6 Is Nothing Then
                    LoadIndexes(6)
                End If
                Return _indexes6
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Finds the User row whose Name equals the current user's name, creating and committing one if
    ''' none exists. Returns Nothing when no name can be determined or when an error occurs.
    ''' </summary>
    Public Shared Function GetCurrentUser(uow As UnitOfWork) As User
        Dim currentUser As Redemption.RDOSession = Nothing
        Dim coName As String = Nothing
        Try
            Try
                Dim doc As New XmlDocument()
                doc.Load(OIConfigXmlPathUser)
                ' FirstChild.Value reads the element's text node. A missing file, a missing
                ' element or an empty element throws, leaving coName Nothing and sending control
                ' to the Outlook fallback.
                coName = doc.SelectSingleNode("UserConfig").SelectSingleNode("UserName").FirstChild.Value
            Catch ex As Exception
            End Try
            If [String].IsNullOrWhiteSpace(coName) Then
                Try
                    ' The fallback logs on to MAPI through Redemption and takes the current user's
                    ' display name.
                    currentUser = New Redemption.RDOSession()
                    currentUser.Logon()
                    coName = currentUser.CurrentUser.Name
                Catch ex As Exception
                End Try
            End If
            ' When both sources fail, nothing is created and the function falls through to Return
            ' Nothing.
            If coName.IsNotEmptyOrWhiteSpace() Then
                Using users = New XPCollection(Of User)(uow)
                    ' Linear scan over all User rows, using exact string equality on Name.
                    For Each usr In users
                        If usr.Name = coName Then
                            Return usr
                        End If
                    Next
                    ' No match was found, so a record is created, added, committed through the
                    ' unit of work, and then found again by a second scan.
                    Dim benutzer = New User(uow) With {
                        .Name = coName
                    }
                    users.Add(benutzer)
                    uow.CommitChanges()
                    For Each usr In users
                        If usr.Name = coName Then
                            Return usr
                        End If
                    Next
                End Using
            End If
        Catch ex As Exception
            ' Errors from XPO or the commit are passed to the project's Save extension, and the
            ' function returns Nothing.
            ex.Save("")
        Finally
            ' Finally runs on every exit, including the Returns inside the loops. currentUser is
            ' still Nothing when the XML supplied the name.
            OutlookExtension.ReleaseComObject(currentUser)
        End Try
        Return Nothing
    End Function

    Private Shared Function Load(configPath As String) As Config
        ' UserConfig is reloaded even when the main configuration file turns out to be missing.
        UserConfig = Configuration.UserConfig.Load(OIConfigXmlPathUser)
        If IO.File.Exists(configPath) Then
            ' There is no Try here, so a deserialization error propagates to the caller.
            Return Core.Serialization(Of Config).LoadFromFile(configPath)
        Else
            ' The German message reports that the configuration was not found; {0} inserts vbCrLf
            ' twice, putting the path on its own line after a blank line.
            ShowMsgBox("Die Konfiguration konnte nicht gefunden. Bitte überprüfen Sie den Pfad: {0}{0}{1}".FormatWith(vbCrLf, configPath), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
    End Function

    Public Shared Function Load() As Config
        ' A Nothing result is not a usable cache entry, so the next call loads again and shows the
        ' message again.
        If OutlookController.OIConfig.IsNull Then
            OutlookController.OIConfig = Load(OIConfigXmlPath)
        End If
        Return OutlookController.OIConfig
    End Function

    Public Function GetTaskFolders() As ICollection(Of OutlookConfig.OLFolderConfig)
        ' The primary folder is added first, so it wins over any array entry with the same path
        ' key.
        Dim t = New List(Of OutlookConfig.OLFolderConfig)()
        t.Add(Outlook.Vorgang)
        For Each folder In Outlook.VorgangArray
            ' The comparison key is the text from the first backslash onward, lowercased. For
            ' example, "Box A\Vorgang" and "Box B\vorgang" both give "\vorgang", so the second is
            ' skipped. The Where is lazy and runs only when IsNullOrEmpty evaluates it, after the
            ' empty-path check.
            Dim existingFolder = t.Where(Function(x) x.FolderPath.Substring(x.FolderPath.IndexOf("\")).ToLower() = folder.FolderPath.Substring(folder.FolderPath.IndexOf("\")).ToLower())
            If folder.FolderPath.IsNotEmpty() AndAlso existingFolder.IsNullOrEmpty() Then
                t.Add(folder)
            End If
        Next
        Return t
    End Function

    Private Sub LoadSubjects()
        Try
            If IO.File.Exists(MasterDataPath) Then
                Dim doc As New XmlDocument()
                ' Expects MasterData/Subjects with child elements that each contain a Name. Any
                ' missing node throws and is caught, leaving _subjects unchanged.
                doc.LoadXml(IO.File.ReadAllText(MasterDataPath))
                Dim files As New List(Of String)
                For Each fileNode In doc.SelectSingleNode("MasterData").SelectSingleNode("Subjects").ChildNodes
                    files.Add(fileNode.SelectSingleNode("Name").InnerText)
                Next
                _subjects = files.ToArray()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetSQLServernameFromLocalOIConfig() As String
        ' Only the node lookup is inside the Try. The function returns Nothing when the file or
        ' the SQLServerName node is missing.
        If IO.File.Exists(OIConfigXmlPath) Then
            Dim xmlConfig As New XmlDocument()
            xmlConfig.LoadXml(IO.File.ReadAllText(OIConfigXmlPath))
            Try
                Return xmlConfig.SelectSingleNode("Config").SelectSingleNode("SQLServerName").InnerText
            Catch ex As Exception
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads one index slot: its caption from the shared config XML and its value list from the
    ''' master-data XML. Both results are stored in the fields for that slot.
    ''' </summary>
    Private Sub LoadIndexes(index As Integer)
        Try
            ' Both files must exist; otherwise nothing changes, and the getters keep calling back
            ' into this method.
            If IO.File.Exists(MasterDataPath) AndAlso IO.File.Exists(OIConfigXmlPath) Then
                Dim doc As New XmlDocument()
                doc.LoadXml(IO.File.ReadAllText(MasterDataPath))
                Dim oiXmlConfig As New XmlDocument()
                oiXmlConfig.LoadXml(IO.File.ReadAllText(OIConfigXmlPath))
                Dim files As New List(Of String)
                ' The index is 1-based. For example, index 3 reads the third child of
                ' Config/Documents/Index and then the children of MasterData/Index3.
                Dim nodeName As String = oiXmlConfig.SelectSingleNode("Config").SelectSingleNode("Documents").SelectSingleNode("Index").ChildNodes(index - 1).SelectSingleNode("Name").InnerText
                If nodeName.IsNotNull() Then
                    For Each fileNode In doc.SelectSingleNode("MasterData").SelectSingleNode("Index" & index.ToString()).ChildNodes
                        files.Add(fileNode.SelectSingleNode("Name").InnerText)
                    Next
                End If
                ' The table has a single Name column. An empty list still yields a non-Nothing
                ' table with zero rows, which stops the Indexes getters from retrying.
                Dim navData As New DataTable()
                navData.Columns.Add("Name")
                For Each f As String In files
                    navData.Rows.Add(f)
                Next
                Select Case index
                    Case 1
                        _indexes1 = navData
                        ' Assigning through the property runs only the setter, so no recursive
                        ' load happens here.
                        Index1 = nodeName
                        Exit Select
                    Case 2
                        _indexes2 = navData
                        Index2 = nodeName
                        Exit Select
                    Case 3
                        _indexes3 = navData
                        Index3 = nodeName
                        Exit Select
                    Case 4
                        _indexes4 = navData
                        Index4 = nodeName
                        Exit Select
                    Case 5
                        _indexes5 = navData
                        Index5 = nodeName
                        Exit Select
                    Case 6
                        _indexes6 = navData
                        Index6 = nodeName
                        Exit Select
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True when any of the five stored codes passes LCInt against LizenzName. OrElse stops at the
    ''' first code that passes.
    ''' </summary>
    Protected Friend Function LC() As Boolean
        Return If(LCInt(LizenzCode) OrElse LCInt(LizenzCodeV10) OrElse LCInt(LizenzCodeV11) OrElse LCInt(LizenzCodeV12) OrElse LCInt(LizenzCodeV13), True, False)
    End Function

    ''' <summary>
    ''' Checks one code against LizenzName. It rejects empty inputs and the literal name CCB, then
    ''' splits the code on "-" and takes a multiplier from the last two characters of the first
    ''' segment. The second segment is tested against the name's character-code sum, and the eighth
    ''' segment against the multiplier. Any parse error, missing segment or invalid value is caught
    ''' and yields False.
    ''' </summary>
    Private Function LCInt(licCode As String) As Boolean
        Try
            Dim licName As String = LizenzName
            Dim licensecode As String = licCode
            If licName = "" Or licensecode = "" Or licName = "CCB" Then
                Return False
            End If
            Dim k As Double
            Dim k1() As String = licensecode.Split("-")
            Dim userMulti As Double = Double.Parse(k1(0).Substring(k1(0).Length - 2))
            Dim i As Integer = 0
            Dim k2 As Double = 0
            ' A first segment longer than 10 characters must yield a tick count that forms a valid
            ' Date; if it does not, the check returns False.
            If k1(0).Length > 10 Then
                Dim datum2 As Long = Long.Parse(k1(0).Substring(0, k1(0).Length - userMulti.ToString().Length))
                datum2 = datum2 + 2406782406782406 * Integer.Parse(userMulti)
                Dim D As Integer
                Try
                    D = (New Date(datum2) - Date.Today).Days
                Catch ex As Exception
                    Return False
                End Try
            Else
                Dim minDate = Date.MinValue
            End If
            ' Sums the character codes of the name; for example, "AB" gives 65 + 66 = 131.
            For I2 As Integer = 0 To licName.Length - 1
                i = i + Asc(licName.Substring(I2, 1))
            Next
            k2 = Double.Parse(k1(1)) / Double.Parse(CStr(i)) / userMulti
            k2 = (k2 - 1991) / 2023 - 51
            ' The scaled value must be at least 1; anything smaller rejects the code.
            If k2 >= 1 Then
                For I3 As Integer = 1 To 1000
                    If k2 = I3 Then
                        Dim D As Integer = CInt(k2)
                        Exit For
                    End If
                Next
            Else
                Return False
            End If
            ' k1(7) requires at least eight dash-separated segments. Fewer segments throw, the
            ' exception is caught, and the result is False.
            Dim kMaske As String = CStr(k1(7))
            If Long.TryParse(kMaske, k) AndAlso k / userMulti = 9973 Then
                Return True
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Sources are tried in this order: the registry value, SQLServerName in the per-user XML, then
    ''' SQLServerName in the shared XML. A value containing "initial catalog" is used as a full
    ''' connection string. Any other value is treated as a server name, and the catalog is built
    ''' from the Windows user name with spaces replaced, e.g. user "a b" gives Elledex_a_b.
    ''' </summary>
    Private Function GetConnectionStringOI() As String
        Try
            ' A missing key makes rp Nothing, and a missing value makes connect Nothing. Either
            ' one throws on the next call, is caught, and control moves on to the XML sources.
            Using rp = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                Dim connect = rp.GetValue("ConnectionStringOI")
                If connect.ToString().ToLower().Contains("initial catalog") Then
                    Return connect
                Else
                    Return "Data Source={0};Initial Catalog=Elledex_{1};Integrated Security=True".FormatWith(connect, Environment.UserName.Replace(" ", "_"))
                End If
            End Using
        Catch ex As Exception
        End Try

        Try
            Dim doc As New XmlDocument()
            doc.Load(OIConfigXmlPathUser)
            ' An element without text has no FirstChild and throws, which is treated the same as a
            ' missing value.
            Dim serverName = doc.SelectSingleNode("UserConfig").SelectSingleNode("SQLServerName").FirstChild.Value
            If serverName.IsNotEmptyOrWhiteSpace() Then
                If serverName.ToString().ToLower().Contains("initial catalog") Then
                    Return serverName
                Else
                    Return "Data Source={0};Initial Catalog=Elledex_{1};Integrated Security=True".FormatWith(serverName, Environment.UserName.Replace(" ", "_"))
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            Dim doc As New XmlDocument()
            doc.Load(OIConfigXmlPath)
            ' Last resort. If this source also fails, the function returns Nothing.
            Dim serverName = doc.SelectSingleNode("Config").SelectSingleNode("SQLServerName").FirstChild.Value
            If serverName.IsNotEmptyOrWhiteSpace() Then
                If serverName.ToString().ToLower().Contains("initial catalog") Then
                    Return serverName
                Else
                    Return "Data Source={0};Initial Catalog=Elledex_{1};Integrated Security=True".FormatWith(serverName, Environment.UserName.Replace(" ", "_"))
                End If
            End If
        Catch ex As Exception
        End Try
        Return Nothing

    End Function


    ''' <summary>
    ''' Reads every contact row by joining XPOBaseItem and XPOContact on OID. The result is stored
    ''' in OutlookController.OIContacts and also returned.
    ''' </summary>
    Public Function GetAllOIContacts() As DataTable
        Dim tbl = New DataTable()
        Try
            Dim sqlConnStr = GetConnectionStringOI()
            ' Without a connection string, the function returns Nothing and leaves
            ' OutlookController.OIContacts unchanged.
            If [String].IsNullOrWhiteSpace(sqlConnStr) Then
                Return Nothing
            End If
            Using sqlConnection1 As New SqlClient.SqlConnection(sqlConnStr)
                sqlConnection1.Open()
                Try
                    Using comm As SqlClient.SqlCommand = sqlConnection1.CreateCommand()
                        ' The first attempt requests the widest column list, including the UP
                        ' columns and UPABSOpened.
                        comm.CommandText = "Select FileAs,FirstName,LastName,CompanyName,OIContactID,VorgangZustaendig,CustomerID,MailingAddressCity,MailingAddressStreet,MailingAddressPostalCode,Email1Address,Title,UPTitle,UPFirstName,UPLastName,UPABSOpened FROM [dbo].[XPOBaseItem],[dbo].[XPOContact]  where [dbo].[XPOBaseItem].OID = [dbo].[XPOContact].OID"
                        Dim oReader As SqlClient.SqlDataReader = comm.ExecuteReader()
                        tbl.Load(oReader)
                    End Using

                Catch
                    ' The second attempt drops UPABSOpened, and the third also drops UPTitle,
                    ' UPFirstName and UPLastName. A database lacking those columns still returns
                    ' rows. A failure in the third attempt reaches the outer Catch.
                    Try
                        Using comm As SqlClient.SqlCommand = sqlConnection1.CreateCommand()
                            comm.CommandText = "Select FileAs,FirstName,LastName,CompanyName,OIContactID,VorgangZustaendig,CustomerID,MailingAddressCity,MailingAddressStreet,MailingAddressPostalCode,Email1Address,Title,UPTitle,UPFirstName,UPLastName FROM [dbo].[XPOBaseItem],[dbo].[XPOContact]  where [dbo].[XPOBaseItem].OID = [dbo].[XPOContact].OID"
                            Dim oReader As SqlClient.SqlDataReader = comm.ExecuteReader()
                            tbl.Load(oReader)
                        End Using
                    Catch
                        Using comm As SqlClient.SqlCommand = sqlConnection1.CreateCommand()
                            comm.CommandText = "Select FileAs,FirstName,LastName,CompanyName,OIContactID,VorgangZustaendig,CustomerID,MailingAddressCity,MailingAddressStreet,MailingAddressPostalCode,Email1Address,Title FROM [dbo].[XPOBaseItem],[dbo].[XPOContact]  where [dbo].[XPOBaseItem].OID = [dbo].[XPOContact].OID"
                            Dim oReader As SqlClient.SqlDataReader = comm.ExecuteReader()
                            tbl.Load(oReader)
                        End Using
                    End Try
                End Try

                sqlConnection1.Close()
            End Using
        Catch ex As Exception
            ' After the error is shown, the table, which may be empty, is still stored and
            ' returned.
            ex.Show(True, "")
        End Try
        ' Every call that gets this far replaces the shared contact table.
        OutlookController.OIContacts = tbl
        Return tbl
    End Function

    ''' <summary>
    ''' Outlook folder settings: one primary folder in Vorgang and additional folders in
    ''' VorgangArray. The constructor makes both non-null.
    ''' </summary>
    Public Class OutlookConfig
        Public Sub New()
            Vorgang = New OLFolderConfig()
            VorgangArray = New List(Of OLFolderConfig)()
        End Sub
        Public Property Vorgang As OLFolderConfig
        Public Property VorgangArray As List(Of OLFolderConfig)

        ''' <summary>
        ''' Plain data for one Outlook folder; GetTaskFolders compares entries by FolderPath.
        ''' </summary>
        Public Class OLFolderConfig
            Public Property FolderPath As String
            Public Property EntryID As String
            Public Property IsArchiv As Boolean
            Public Property StoreID As String
            Public Property DocPath As String
        End Class
    End Class

End Class

End Namespace
