' Reads and writes document metadata such as title, subject, author and keywords, choosing a
' storage route from the file's extension and content. Setting FilePath classifies the file and
' immediately loads its properties into private fields. While auto-update is on, each public
' property setter then writes the whole set back through ApplyChanges. OLE compound files and
' other files go through the eOleStorage property sets, PDF files through the DevExpress PDF
' processor, and Office Open XML packages through System.IO.Packaging, where only the keywords are
' read and written. Most errors are caught and discarded, and outcomes are reported only through
' the four events.
Imports System.Xml
Imports System.IO
Imports System.IO.Packaging
Imports System.Collections.ObjectModel
Imports Elledex.FileProperties.eOleStorage
Imports PGK.Extensions
Imports System.Text.RegularExpressions

Public Class Fileproperty
    ''' <summary>
    ''' Raised by the FilePath setter when the extension matches no case and the file is neither a
    ''' compound storage file nor on Windows NT 5 or later; the setter still goes on to load.
    ''' </summary>
    Public Event FileFormatInvalid(ByVal fileExtension As String)
    ''' <summary>
    ''' Raised instead of loading when the given path does not name an existing file; the previous
    ''' path is kept.
    ''' </summary>
    Public Event FilePathInvalid(ByVal filePath As String)
    ''' <summary>
    ''' Raised by LoadData after a load for any of the four handled file types, even when the reader
    ''' caught an error and left fields empty.
    ''' </summary>
    Public Event PropertiesLoaded()
    ''' <summary>
    ''' Raised by ApplyChanges once the save method for the current file type has returned without
    ''' throwing.
    ''' </summary>
    Public Event PropertiesSaved()

#Region "Felder"
    Private _filepath As String
    ''' <summary>
    ''' When True, every property setter writes all properties back to the file; set it to False and
    ''' call ApplyChanges to batch several changes into one write.
    ''' </summary>
    Private _autoUpdateProperties As Boolean = True
    ''' <summary>
    ''' Chosen by the FilePath setter; it selects both the loader in LoadData and the writer in
    ''' ApplyChanges.
    ''' </summary>
    Private _fileTyp As FileTyp

    ''' <summary>
    ''' Backing fields are filled by the loaders and written by the save methods; they are assigned
    ''' directly so that loading never triggers a write.
    ''' </summary>
    Private _title As String
    Private _subject As String
    Private _author As String
    Private _lastSavedBy As String
    Private _manager As String
    Private _company As String
    Private _category As String
    Private _keywords As String
    Private _comments As String
    Private _revision As String
    Private _template As String
    Private _openWithApplication As String
    ''' <summary>
    ''' Cleared and refilled by FillUserProperties on each OLE or Other load.
    ''' </summary>
    Private _userProperties As New List(Of UserProperty)
#End Region

    Private Enum FileTyp
        OLE
        pdf
        Office07
        xlsx
        Other
    End Enum

    ''' <summary>
    ''' Namespace of the coreProperties root element, bound to the prefix cp for XPath and used for
    ''' newly created property elements.
    ''' </summary>
    Private Const corePropertiesSchema As String = _
      "http://schemas.openxmlformats.org/package/2006/metadata/core-properties"
    ''' <summary>
    ''' Dublin Core namespace, bound to the prefix dc.
    ''' </summary>
    Private Const dcPropertiesSchema As String = _
      "http://purl.org/dc/elements/1.1/"
    ''' <summary>
    ''' Relationship type that points from the package root to its core-properties part.
    ''' </summary>
    Private Const corePropertiesRelationshipType As String = _
      "http://schemas.openxmlformats.org/package/2006/relationships/metadata/core-properties"
    ''' <summary>
    ''' The package, part and namespace manager are set by GetOffice07CorePropertyPart and then used
    ''' by the get, set and save helpers. The package is closed by LoadDataOfice07 or SaveOffice07,
    ''' and closing it is when written changes reach the file.
    ''' </summary>
    Private wdPackage As Package
    Private corePropertiesPart As PackagePart
    Private nsManager As XmlNamespaceManager

#Region "Konstruktoren"
    ''' <summary>
    ''' Loading happens inside the FilePath setter, so events it raises during construction reach no
    ''' handler, since none can be attached before New returns.
    ''' </summary>
    Public Sub New(ByVal filepath As String)
        Me.FilePath = filepath
    End Sub

    ''' <summary>
    ''' The flag is stored after loading, which is harmless because loading writes fields directly
    ''' and never calls ApplyChanges.
    ''' </summary>
    Public Sub New(ByVal filepath As String, ByVal autoUpdateProperties As Boolean)
        Me.FilePath = filepath
        _autoUpdateProperties = autoUpdateProperties
    End Sub
#End Region

#Region "Eigenschaften"
    Public Property FilePath() As String
        Get
            Return _filepath
        End Get
        Set(ByVal value As String)
            ' For a missing file nothing changes except that FilePathInvalid is raised.
            If My.Computer.FileSystem.FileExists(value) Then

                Dim fileinfo As New FileInfo(value)
                ' The extension is lower-cased and its leading dot removed, so "Report.DOCX" gives
                ' ".docx" and then "docx".
                Dim _extension As String = fileinfo.Extension.ToLower()
                _extension = Regex.Replace(_extension, "\A\.", "")

                ' The path is stored before classifying because the Case Else branch reads it back
                ' through Me.FilePath to test for compound storage.
                _filepath = value
                Select Case _extension
                    Case "pdf"
                        ' PDF handling is chosen unless the OS version string starts with
                        ' "Microsoft Windows NT 5" and no C:\WINDOWS\SysWow64 folder exists; in
                        ' that case the file is treated as Other. Not binds tighter than Or, so
                        ' the test is (Not prefix) Or folder.
                        If Not Environment.OSVersion.ToString.StartsWith("Microsoft Windows NT 5") Or System.IO.Directory.Exists("C:\WINDOWS\SysWow64") Then
                            _fileTyp = FileTyp.pdf
                        Else

                            _fileTyp = FileTyp.Other
                        End If
                    ' All these Office Open XML extensions share one package route that reads and
                    ' writes only the keywords.
                    Case "docx", "docm", "dotx", "xlsx", "xlsm", "xlsb", "xla", "xlam", "pptx", "pptm", "xltm", "xltx", "dotm"
                        _fileTyp = FileTyp.Office07
                    ' Files ending in msg skip the compound storage test and use the same
                    ' property-set route as Other.
                    Case "msg"
                        _fileTyp = FileTyp.Other
                    Case Else
                        ' Unknown extensions are probed: a compound storage file becomes OLE;
                        ' otherwise, on Windows NT 5 or later, the file is handled as Other.
                        If (eOleStorage.Storage.IsCompoundStorageFile(Me.FilePath)) Then
                            _fileTyp = FileTyp.OLE
                        ElseIf Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 5 Then
                            _fileTyp = FileTyp.Other
                        Else
                            ' On this branch _fileTyp keeps its earlier value, which on a fresh
                            ' instance is OLE as the enum's first member, and LoadData still runs.
                            RaiseEvent FileFormatInvalid(_extension)
                        End If
                End Select

                ' Every existing path ends in a load, so changing FilePath refreshes the fields
                ' from the new file.
                LoadData()
            Else
                RaiseEvent FilePathInvalid(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other setters below, this stores the value and, with auto-update on, rewrites every
    ''' property of the file; setting Title and then Author therefore writes the file twice.
    ''' </summary>
    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Subject() As String
        Get
            Return _subject
        End Get
        Set(ByVal value As String)
            _subject = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Author() As String
        Get
            Return _author
        End Get
        Set(ByVal value As String)
            _author = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    ''' <summary>
    ''' LastSavedBy, Revision and OpenWithApplication are loaded from IDs 8, 9 and 18, but
    ''' SaveSummaryInfo writes only IDs 2 to 7, so setting these changes just the field.
    ''' </summary>
    Public Property LastSavedBy() As String
        Get
            Return _lastSavedBy
        End Get
        Set(ByVal value As String)
            _lastSavedBy = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Manager, Company and Category live in the document summary set and are saved only on the OLE
    ''' and Other routes; the PDF and Office07 saves ignore them.
    ''' </summary>
    Public Property Manager() As String
        Get
            Return _manager
        End Get
        Set(ByVal value As String)
            _manager = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal value As String)
            _company = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Category() As String
        Get
            Return _category
        End Get
        Set(ByVal value As String)
            _category = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Keywords() As String
        Get
            Return _keywords
        End Get
        Set(ByVal value As String)
            _keywords = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _comments
        End Get
        Set(ByVal value As String)
            _comments = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Revision() As String
        Get
            Return _revision
        End Get
        Set(ByVal value As String)
            _revision = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property Template() As String
        Get
            Return _template
        End Get
        Set(ByVal value As String)
            _template = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    Public Property OpenWithApplication() As String
        Get
            Return _openWithApplication
        End Get
        Set(ByVal value As String)
            _openWithApplication = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the live list, so adding or editing entries through it does not trigger a
    ''' write; only assigning a whole list does, or a later ApplyChanges call.
    ''' </summary>
    Public Property UserPropertyList() As List(Of UserProperty)
        Get
            Return _userProperties
        End Get
        Set(ByVal value As List(Of UserProperty))
            _userProperties = value
            If _autoUpdateProperties Then
                ApplyChanges()
            End If
        End Set
    End Property

#End Region

#Region "Methoden"
    ''' <summary>
    ''' Writes the current fields using the route for _fileTyp. OLE and Other both open a
    ''' property-set storage on the path and write the summary, document summary and user sets in
    ''' turn. Any exception is discarded, and in that case PropertiesSaved is not raised.
    ''' </summary>
    Public Sub ApplyChanges()
        Try
            Select Case _fileTyp
                Case FileTyp.OLE, FileTyp.Other
                    ' The save methods only Open the property sets. A missing set makes that
                    ' method's Open throw, which the method catches, so the other sets are still
                    ' written.
                    Dim PropSetStg As New eOleStorage.PropertySetStorage(Me.FilePath)
                    SaveSummaryInfo(PropSetStg)
                    SaveDocSummaryInfo(PropSetStg)
                    SaveUserProps(PropSetStg)
                    PropSetStg.Dispose()
                Case FileTyp.pdf
                    SavePDF()
                Case FileTyp.Office07
                    SaveOffice07()
            End Select
            RaiseEvent PropertiesSaved()
        Catch ex As System.UnauthorizedAccessException

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rereads the current file, overwriting whichever fields the route for _fileTyp loads.
    ''' </summary>
    Public Sub Reload()
        LoadData()
    End Sub

    ''' <summary>
    ''' The FilePath setter already loads an existing file, so the following LoadData reads it a
    ''' second time; for a missing path it reloads the previous file.
    ''' </summary>
    Public Sub Reload(newFilePath As String)
        Me.FilePath = newFilePath
        LoadData()
    End Sub

    ''' <summary>
    ''' Loads the summary set, then the document summary set, into the fields, creating either set
    ''' when Open fails. All twelve fields are cleared first, so values from an earlier file never
    ''' survive a missing ID.
    ''' </summary>
    Private Sub FillProperties(ByVal PropSetStg As PropertySetStorage)
        Dim oPS As PropertyStorage
        Try
            'Titel, Betreff, Verfasser, Stichwörter, Kommentar, Dokumentvorlage, zuletzt gespeichert von, 
            'Überarbeitungsnummer
            Try
                oPS = PropSetStg.Open(eOleStorage.PropertySetStorage.FMTID_SummaryInformation)
            Catch
                oPS = PropSetStg.Create(eOleStorage.PropertySetStorage.FMTID_SummaryInformation) 'kein Summaryinfo vorhanden > neu anlegen
            End Try
            _title = Nothing
            _subject = Nothing
            _author = Nothing
            _keywords = Nothing
            _comments = Nothing
            _template = Nothing
            _openWithApplication = Nothing
            _lastSavedBy = Nothing
            _revision = Nothing
            _manager = Nothing
            _company = Nothing
            _category = Nothing
            Try
                ' Fields are set directly rather than through the properties, so reading never
                ' triggers ApplyChanges. Each read has its own Try, so a missing ID leaves that
                ' field empty and the later reads still run.
                _title = oPS.Item(2).ToString
            Catch
            End Try
            Try
                _subject = oPS.Item(3).ToString
            Catch
            End Try
            Try
                _author = oPS.Item(4).ToString
            Catch
            End Try
            Try
                _keywords = oPS.Item(5).ToString
            Catch
            End Try
            Try
                _comments = oPS.Item(6).ToString
            Catch
            End Try
            Try
                _template = oPS.Item(7).ToString
            Catch
            End Try
            Try
                _openWithApplication = oPS.Item(18).ToString
            Catch
            End Try
            Try
                _lastSavedBy = oPS.Item(8).ToString
            Catch
            End Try
            Try
                _revision = oPS.Item(9).ToString
            Catch
            End Try
            ' The first set is disposed before the variable is reused for the document summary
            ' set; the Finally then disposes that second one.
            oPS.Dispose()
            'Manager, Company, Category
            Try
                oPS = PropSetStg.Open(eOleStorage.PropertySetStorage.FMTID_DocSummaryInformation)
            Catch
                oPS = PropSetStg.Create(eOleStorage.PropertySetStorage.FMTID_DocSummaryInformation) 'keine DocSummaryInfo vorhanden > neu anlegen
            End Try
            Try
                ' Each of these three reads has its own Try, so a missing ID does not stop the
                ' others.
                _manager = oPS.Item(14).ToString
            Catch
            End Try
            Try
                _company = oPS.Item(15).ToString
            Catch
            End Try
            Try
                ' ID 2 in this set is the category; property IDs are counted per set, so it does
                ' not clash with the title's ID 2 above.
                _category = oPS.Item(2).ToString
            Catch
            End Try
        Catch ex As Exception

        Finally
            If oPS IsNot Nothing Then
                oPS.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the user property list from the user-defined set, creating that set if it cannot be
    ''' opened. Each element's value is read through its stat entry, and its name and variant type
    ''' are kept for SaveUserProps.
    ''' </summary>
    Private Sub FillUserProperties(ByVal PropSetStg As PropertySetStorage)
        Dim oPS As PropertyStorage
        Try
            'open or create user properties
            Try
                oPS = PropSetStg.Open(eOleStorage.PropertySetStorage.FMTID_UserProperties)
            Catch
                oPS = PropSetStg.Create(eOleStorage.PropertySetStorage.FMTID_UserProperties)
            End Try

            Dim prop As eOleStorage.StatPropStg

            _userProperties.Clear()
            For Each prop In oPS.Elements
                ' Entries are appended to _userProperties after the list has been cleared above.
                _userProperties.Add(New UserProperty(oPS.Item(prop), prop.Name, prop.Type))
            Next

        Catch ex As Exception

        Finally
            oPS.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches to the loader for _fileTyp and then raises PropertiesLoaded; the loaders catch
    ''' their own errors, so the event follows even a failed read.
    ''' </summary>
    Private Sub LoadData()
        Try
            Select Case _fileTyp
                Case FileTyp.pdf
                    LoadDataPDF()
                Case FileTyp.OLE
                    LoadDataOLE()
                Case FileTyp.Other
                    LoadDataOther()
                Case FileTyp.Office07
                    LoadDataOfice07()
            End Select

            Select Case _fileTyp
                Case FileTyp.OLE, FileTyp.pdf, FileTyp.Office07, FileTyp.Other
                    RaiseEvent PropertiesLoaded()
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the file as a compound storage and reads both the standard and user property sets
    ''' through its property-set storage; the storage is disposed in the Finally.
    ''' </summary>
    Private Sub LoadDataOLE()
        Dim s As Storage = Nothing
        Try
            s = New Storage(Me.FilePath)
            Dim PropSetStg As eOleStorage.PropertySetStorage = s.PropertySetStorage
            FillProperties(PropSetStg)
            FillUserProperties(PropSetStg)
        Catch ex As Exception

        Finally
            If s.IsNotNull Then
                s.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Makes the same reads as LoadDataOLE, but builds the property-set storage directly from the
    ''' path instead of from an opened compound storage. A failing Dispose is caught so that it
    ''' cannot escape the Finally.
    ''' </summary>
    Private Sub LoadDataOther()
        Dim Prop As PropertySetStorage = Nothing
        Try
            Prop = New PropertySetStorage(Me.FilePath)
            FillProperties(Prop)
            FillUserProperties(Prop)
        Catch ex As Exception

        Finally
            Try
                If Prop.IsNotNull Then
                    Prop.Dispose()
                End If
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Only title, subject, author and keywords are read; the other fields keep whatever they held
    ''' before.
    ''' </summary>
    Private Sub LoadDataPDF()
        Try
            ' Waits until loading has finished, so the fields are assigned before
            ' PropertiesLoaded is raised.
            Task.Run(
            Sub()
                Try
                    Using processor As New DevExpress.Pdf.PdfDocumentProcessor

                        processor.LoadDocument(Me.FilePath)
                        With processor.Document
                            _title = .Title
                            _subject = .Subject
                            _author = .Author
                            _keywords = .Keywords
                        End With
                        processor.CloseDocument()
                    End Using
                Catch ex As Exception
                End Try
            End Sub).Wait()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the keywords element from the core properties and leaves other fields unchanged.
    ''' The package opened by GetOffice07CorePropertyPart is closed in the Finally.
    ''' </summary>
    Private Sub LoadDataOfice07()
        Try

            Dim xmlDoc As XmlDocument = Me.GetOffice07CorePropertyPart(Me.FilePath)

            _keywords = Me.GetOffice07CoreProperty(xmlDoc, "cp:keywords")

        Catch ex As Exception

        Finally
            If wdPackage.IsNotNull Then
                wdPackage.Close()
            End If
        End Try
    End Sub

    'Haben die Dateiendungen Excel und Word .docx and .xlsx gemeinsam kann gleiches Vorgehen genommen werden.
    Private Function GetOffice07CorePropertyPart(docName As String) As XmlDocument
        ' Open the package and find the core props part.
        Try
            ' Read-write is tried first so that a later save through the same package can write.
            ' The opened package stays in wdPackage and must be closed by the caller.
            wdPackage = Package.Open(docName, FileMode.Open, FileAccess.ReadWrite)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            ' A file that cannot be opened for writing is opened read-only, so its properties
            ' can still be read.
            wdPackage = Package.Open(docName, FileMode.Open, FileAccess.Read)
        End Try
        ' Only the first core-properties relationship is used. Its target is resolved against the
        ' package root, so a target of docProps/core.xml becomes the part /docProps/core.xml.
        For Each relationship As PackageRelationship In wdPackage.GetRelationshipsByType(corePropertiesRelationshipType)

            Dim partUri As Uri = PackUriHelper.ResolvePartUri(New Uri("/", UriKind.Relative), relationship.TargetUri)
            corePropertiesPart = wdPackage.GetPart(partUri)
            Exit For
        Next

        ' Set up the namespace manager and add all known namespaces to it.
        Dim nt As New NameTable
        ' The namespace manager shares the document's NameTable and is kept in nsManager for the
        ' later XPath lookups in GetOffice07CoreProperty and SetOffice07CoreProperty, so this
        ' method must run first.
        nsManager = New XmlNamespaceManager(nt)
        nsManager.AddNamespace("cp", corePropertiesSchema)
        nsManager.AddNamespace("dc", dcPropertiesSchema)

        ' Load the part into an XmlDocument object and return it
        Dim xmlDoc As New XmlDocument(nt)
        Using corePropertiesPartStream As Stream = corePropertiesPart.GetStream()
            xmlDoc.Load(corePropertiesPartStream)
        End Using
        Return xmlDoc
    End Function

    ''' <summary>
    ''' Finds the child of the cp:coreProperties root named by propertyName, a prefixed name such as
    ''' "cp:keywords", sets its text and returns the previous text. A missing element is created in
    ''' the core namespace and appended to the root, and an empty string is returned.
    ''' </summary>
    Private Function SetOffice07CoreProperty(ByVal xmlDoc As XmlDocument, ByVal propertyName As String, ByVal propertyValue As String) As String
        Dim oldValue As String

        Dim xPath As String = String.Format("//cp:coreProperties/{0}", propertyName)
        Dim node As XmlNode = xmlDoc.SelectSingleNode(xPath, nsManager)

        ' If the desired core property does not exist in the XML, add it.
        If node Is Nothing Then
            ' Create the node
            node = xmlDoc.CreateElement(propertyName, corePropertiesSchema)
            node.InnerText = propertyValue

            ' Add the node to the document
            xmlDoc.DocumentElement.AppendChild(node)
            ' Return an empty string
            oldValue = String.Empty
        Else
            ' If the desired core property already exists in the XML, update it
            oldValue = node.InnerText
        End If

        If Not (node Is Nothing) Then
            node.InnerText = propertyValue
        End If

        Return oldValue
    End Function

    ''' <summary>
    ''' FileMode.Create truncates the part stream, so the saved XML replaces the old part in full.
    ''' The package must have been opened read-write, and the change reaches the file only when
    ''' wdPackage is closed.
    ''' </summary>
    Private Sub SaveOffice07CorePropertyPart(ByVal xdoc As XmlDocument)
        Using corePropertiesPartStream As Stream = corePropertiesPart.GetStream(FileMode.Create,
          FileAccess.Write)
            ' Save the changed XmlDocument to the core properties part
            xdoc.Save(corePropertiesPartStream)
        End Using
    End Sub

    ''' <summary>
    ''' Returns the element's text, or an empty string rather than Nothing when the element is
    ''' absent.
    ''' </summary>
    Private Function GetOffice07CoreProperty(ByVal xmlDoc As XmlDocument, ByVal propertyName As String) As String
        Dim propertyValue As String = ""

        Dim xPath As String = String.Format("//cp:coreProperties/{0}", propertyName)
        Dim node As XmlNode = xmlDoc.SelectSingleNode(xPath, nsManager)
        If node Is Nothing Then
            Return propertyValue
        Else
            propertyValue = node.InnerText
            Return propertyValue
        End If
    End Function
#End Region

#Region "Getter"
    ''' <summary>
    ''' Writes title, subject, author, keywords, comments and template to IDs 2 to 7 of the summary
    ''' set and flushes. Any error, such as a missing set, is discarded and the set is disposed.
    ''' </summary>
    Private Sub SaveSummaryInfo(ByVal PropSetStg As PropertySetStorage)
        Dim prop As PropertyStorage = Nothing
        Try
            prop = PropSetStg.Open(eOleStorage.PropertySetStorage.FMTID_SummaryInformation)
            prop.Item(2) = Me.Title
            prop.Item(3) = Me.Subject
            prop.Item(4) = Me.Author
            prop.Item(5) = Me.Keywords
            prop.Item(6) = Me.Comments
            prop.Item(7) = Me.Template
            prop.Flush()
        Catch ex As Exception

        Finally
            If prop.IsNotNull Then
                prop.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Writes manager, company and category to IDs 14, 15 and 2 of the document summary set, the
    ''' same IDs FillProperties reads.
    ''' </summary>
    Private Sub SaveDocSummaryInfo(ByVal PropSetStg As PropertySetStorage)
        Dim prop As PropertyStorage = Nothing
        Try
            prop = PropSetStg.Open(eOleStorage.PropertySetStorage.FMTID_DocSummaryInformation)
            prop.Item(14) = Me.Manager
            prop.Item(15) = Me.Company
            prop.Item(2) = Me.Category
            prop.Flush()
        Catch ex As Exception

        Finally
            If prop.IsNotNull Then
                prop.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes each user property under its name, converting the value by its stored variant type.
    ''' For example, an entry of type VT_I4 with value "42" is stored as the integer 42; VT_LPSTR
    ''' and any unlisted type are stored unchanged.
    ''' </summary>
    Private Sub SaveUserProps(ByVal PropSetStg As PropertySetStorage)
        Dim prop As PropertyStorage = Nothing
        Try
            prop = PropSetStg.Open(eOleStorage.PropertySetStorage.FMTID_UserProperties)
            For Each up As UserProperty In Me.UserPropertyList
                'Auf die Aufzählung NOT wird verzichtet. Es sollten alle Feld keine Aufzählungsfelder sein.
                'Bei Datum und bool ist das relevant.
                Try
                    Select Case up.Type
                        Case Runtime.InteropServices.VarEnum.VT_LPSTR
                            prop.Item(up.Name) = up.Value
                        Case Runtime.InteropServices.VarEnum.VT_BOOL
                            prop.Item(up.Name) = CBool(up.Value)
                        ' CBool, CDate and CInt throw on a value that does not convert. The catch
                        ' below then skips only this property; the others and the Flush call still run.
                        Case Runtime.InteropServices.VarEnum.VT_FILETIME
                            prop.Item(up.Name) = CDate(up.Value)
                        Case Runtime.InteropServices.VarEnum.VT_I4
                            prop.Item(up.Name) = CInt(up.Value)
                        Case Else
                            prop.Item(up.Name) = up.Value
                    End Select
                Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                End Try
            Next

            prop.Flush()

        Catch ex As Exception

        Finally
            If prop.IsNotNull Then
                prop.Dispose()
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Writes title, subject, author and keywords back into the PDF, saving over the same path.
    ''' Documents that contain form fields are left untouched, and only the processor is closed.
    ''' </summary>
    Private Sub SavePDF()
        Try

            Using processor As New DevExpress.Pdf.PdfDocumentProcessor
                processor.LoadDocument(Me.FilePath)
                Dim doc As DevExpress.Pdf.PdfDocument = processor.Document
                If doc.IsNotNull Then
                    ' The save runs only when there is no AcroForm, the AcroForm has no field
                    ' collection, or that collection is empty.
                    If ((doc.AcroForm.IsNull) OrElse (doc.AcroForm.Fields.IsNull) OrElse (doc.AcroForm.Fields.Count = 0)) Then
                        doc.Title = _title
                        doc.Subject = _subject
                        doc.Author = _author
                        doc.Keywords = _keywords
                        processor.SaveDocument(FilePath)
                    End If
                End If
                processor.CloseDocument()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the package, replaces or adds the cp:keywords element with the current Keywords value,
    ''' writes the part back and closes the package in the Finally, which commits the change. If the
    ''' package could only be opened read-only, the write throws and the error is discarded.
    ''' </summary>
    Private Sub SaveOffice07()
        Try

            Dim xmlDoc As XmlDocument = Me.GetOffice07CorePropertyPart(Me.FilePath)
            Me.SetOffice07CoreProperty(xmlDoc, "cp:keywords", Me.Keywords)
            Me.SaveOffice07CorePropertyPart(xmlDoc)

        Catch ex As Exception

        Finally
            If wdPackage.IsNotNull Then
                wdPackage.Close()
            End If
        End Try
    End Sub

#Region "Hilfstypen"
    ''' <summary>
    ''' Holds one user-defined property: its value, name and variant type. The type decides how
    ''' SaveUserProps converts the value; an instance made with the parameterless constructor has
    ''' type VT_EMPTY, which SaveUserProps stores unchanged.
    ''' </summary>
    Public Class UserProperty
        Sub New()
            MyBase.New()
        End Sub
        Sub New(ByVal value As Object, name As String, type As Runtime.InteropServices.VarEnum)
            _value = value
            _name = name
            _type = type
        End Sub
        Private _value As Object
        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property
        Private _name As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property
        Private _type As Runtime.InteropServices.VarEnum
        Public Property Type() As Runtime.InteropServices.VarEnum
            Get
                Return _type
            End Get
            Set(value As Runtime.InteropServices.VarEnum)
                _type = value
            End Set
        End Property
    End Class
#End Region

End Class
