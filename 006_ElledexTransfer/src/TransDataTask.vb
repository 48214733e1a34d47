<Serializable()> _
Public Class TransDataTask
    ''' <summary> Dateierweiterung </summary>
    Public Const FileExtension As String = ".oitt"
    Public Shared DefaultFolderPath As String
    Public Shared DefaultResponseFolderPath As String

    Sub New()
        ' GetRandomFileName yields a name such as "x1y2z3w4.abc", and ChangeExtension turns it
        ' into "x1y2z3w4.oitt". Without DefaultFolderPath the path stays relative to the current
        ' directory.
        OptionFilePath = System.IO.Path.ChangeExtension(System.IO.Path.GetRandomFileName(), FileExtension)
        If Not String.IsNullOrEmpty(DefaultFolderPath) Then
            OptionFilePath = System.IO.Path.Combine(DefaultFolderPath, OptionFilePath)
        End If
        ' This copies the shared default at construction, so later changes to
        ' DefaultResponseFolderPath do not affect existing instances.
        OptionResponseFolderPath = DefaultResponseFolderPath
    End Sub

    ''' <summary> Eindeutige ID für die Zuordnung an die entsprechende Anwendung. </summary>
    Property Guid As Guid?
    ''' <summary> Angezeigter Text im MenuItem der anderen Anwendung. </summary>
    Property DisplayText As String
    ''' <summary> Kontaktsuchbegriff: ID </summary>
    Property OIContactID As String
    ''' <summary> Vorgangssuchbegriff: ID. Wenn nicht leer, wird kein Documents-Eintrag erstellt und nur der Document-Eintrag hinzugefügt. </summary>
    Property OITaskID As String
    ''' <summary> Kontaktsuchbegriff: Nummer beim Kunden (SuperOffice: contact.SubIdent2Num) </summary>
    Property CustomerID As String
    ''' <summary> Kontaktsuchbegriff: Firma </summary>
    Property CompanyName As String
    ''' <summary> Kontaktsuchbegriff: Vorname </summary>
    Property FirstName As String
    ''' <summary> Kontaktsuchbegriff: Nachname </summary>
    Property LastName As String

    ''' <summary> Suchfeld 1 bei Anwendung mit eingeschränkter Suchfeld-Anzahl (SuperOffice CRM: contact.Userdef1)</summary>
    Property Index1 As String
    ''' <summary> Suchfeld 2 bei Anwendung mit eingeschränkter Suchfeld-Anzahl (SuperOffice CRM: contact.Userdef2)</summary>
    Property Index2 As String
    ''' <summary> Suchfeld 3 bei Anwendung mit eingeschränkter Suchfeld-Anzahl (SuperOffice CRM: contact.Userdef3)</summary>
    Property Index3 As String
    ''' <summary> Suchfeld 4 bei Anwendung mit eingeschränkter Suchfeld-Anzahl (SuperOffice CRM: X-Number3 = Index4)</summary>
    Property Index4 As String
    ''' <summary> Suchfeld 5 bei Anwendung mit eingeschränkter Suchfeld-Anzahl (SuperOffice CRM: X-Number4 = Index5)</summary>
    Property Index5 As String
    ''' <summary> Suchfeld 6 bei Anwendung mit eingeschränkter Suchfeld-Anzahl (SuperOffice CRM: X-ServerFile1 = Index6)</summary>
    Property Index6 As String

    ''' <summary> Wenn nicht leer Klassifikationen hinzufügen.</summary>
    Property Categories As List(Of String) = New List(Of String)

    ''' <summary> Wenn nicht leer, wird dieser als Suchfeld beim Vorgang vorgegeben und die anderen Felder </summary>
    Property TaskSubject As String
    ''' <summary> Überschrift </summary>
    Property TaskEntrySubject As String
    ''' <summary> Inhalt </summary>
    Property TaskEntryText As String
    ''' <summary>
    ''' The default value is None, because None is the first member (0).
    ''' </summary>
    Property TaskEntryDirection As TaskEntryDirectionType
    ''' <summary>
    ''' The default value is Text, because Text is the first member.
    ''' </summary>
    Property TaskEntryType As TaskEntryType
    Property TaskEntryFilePath As String
    Property TaskEntryNotDelete As Boolean
    ''' <summary> Datum von Aktion </summary>
    Property TaskEntryDate As Date?

    ''' <summary> Verteilerliste : ContactIDs </summary>
    Property VerteilerContactIDs As New List(Of String)
    Function GetVerteilerContactIDsString() As String
        ' The IDs are joined with ";", for example {"12","34"} gives "12;34". An empty list gives
        ' an empty string.
        Return String.Join(";", VerteilerContactIDs.ToArray)
    End Function

    ''' <summary> Beliebige Programmdaten (SuperOffice CRM: XDisplayline) </summary>
    Property UserProprties As New ItemProperties

    ''' <summary> Beim Vorgang einzutragende Eigenschaften </summary>
    Property ItemProprties As New ItemProperties

    ''' <summary> Telefonnummer bei Telefonnummeueberweisung/Anruf </summary>
    Property PhoneCallNumber As String

    ''' <summary> Aufnahme starten bei Telefonnummeueberweisung/Anruf </summary>
    Property PhoneRecordStart As Date?

    ''' <summary> Aufnahme anhalten bei Telefonnummeueberweisung/Anruf </summary>
    Property PhoneRecordEnd As Date?

    ''' <summary> Dauer des Telefonats </summary>
    ReadOnly Property PhoneRecordDuration As TimeSpan?
        Get
            ' The duration is only computed when both times are set. For example, a start of
            ' 10:00:00 and an end of 10:02:30 give 00:02:30. An end before the start gives a
            ' negative span.
            If PhoneRecordStart.HasValue And PhoneRecordEnd.HasValue Then
                Return PhoneRecordEnd.Value.Subtract(PhoneRecordStart.Value)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary> Dateipfad zur Telefonatsaufnahme </summary>
    Property PhoneRecordFilePath As String

    ''' <summary> Speicherpfad, um eine Rückmeldung von SuperOffice mitzuteilen </summary>
    Property OptionResponseFolderPath As String
    ''' <summary> Dateipfad dieser Instanz (übergebe als Argument an Anwendung) </summary>
    Property OptionFilePath As String
    ''' <summary>
    ''' The default value is Show, because Show is the first member.
    ''' </summary>
    Property OptionShowTaskSelectionMode As ShowTaskSelectionMode
    Property OptionShowTask As Boolean = True

    ''' <summary> Gibt den Dateinamen des Dateipfades zurück. </summary>
    Public Function GetFileName() As String
        ' This returns an empty string when no file path is set.
        If Not String.IsNullOrEmpty(OptionFilePath) Then
            Return System.IO.Path.GetFileName(OptionFilePath)
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary> Lädt die Daten aus dem angegebenen Dateipfad. </summary>
    Public Shared Function Load(filepath As String) As TransDataTask
        Dim obj As New TransDataTask()
        obj = SerializationExtension.LoadFromFile(Of TransDataTask)(obj, filepath)
        ' This is set after loading, so Save and Delete act on the file actually read, whatever
        ' path was stored inside it.
        obj.OptionFilePath = filepath
        Return obj
    End Function

    ''' <summary> Konvertiert einen Dateinamen zu einem kompatiblen Dateinamen </summary>
    Public Shared Function CreateFileName(fileName As String) As String
        ' This replaces any existing extension, for example "report.txt" becomes "report.oitt". A
        ' name without an extension gets ".oitt" appended.
        Return System.IO.Path.ChangeExtension(fileName, FileExtension)
    End Function

    ''' <summary> Generiert den OptionFilePath eines eine Datei mit dem TransDataTask-Typ (konvertiert den Dateinamen) </summary>
    Public Function CreateOptionFilePath(fileName As String, Optional folderPath As String = Nothing) As TransDataTask
        ' If folderPath is empty and DefaultFolderPath is not set, Path.Combine receives Nothing
        ' and throws ArgumentNullException.
        Dim pActualFolderPath = DefaultFolderPath
        If Not String.IsNullOrEmpty(folderPath) Then
            pActualFolderPath = folderPath
        End If
        OptionFilePath = IO.Path.Combine(pActualFolderPath, CreateFileName(fileName))
        ' This returns the same instance so calls can be chained.
        Return Me
    End Function

    ''' <summary> Speichert die Instanz unter dem Dateipfad, der als Demant bereits existiert </summary>
    Public Overloads Sub Save()
        SerializationExtension.SaveToFile(Of TransDataTask)(Me, OptionFilePath)
    End Sub

    ''' <summary> Speichert die Instanz unter dem angegebenen Dateipfad und weist "OptionFilePath" diesem Dateipfad zu </summary>
    Public Overloads Sub Save(filePath As String)
        ' The path is assigned before saving, so it stays changed even if the save fails.
        OptionFilePath = filePath
        Save()
    End Sub

    ''' <summary> Speichert eine Kopie der Instanz als Rückmeldung im Ordner "OptionResponseFolderPath" </summary>
    Public Sub SaveResponse(Optional newOptionResponseFolderPath As String = Nothing)
        ' In Visual Basic, Nothing compares equal to "", so this check rejects both a missing and
        ' an empty response folder.
        If OptionResponseFolderPath = "" Then
            Throw New ArgumentNullException(NameOf(OptionResponseFolderPath))
        Else
            ' MemberwiseClone is a shallow copy, so the clone shares Categories,
            ' VerteilerContactIDs, UserProprties and ItemProprties with this instance. Saving the
            ' clone changes only the clone's OptionFilePath.
            Dim obj = DirectCast(MemberwiseClone(), TransDataTask)
            Dim folderPath = OptionResponseFolderPath
            ' The response carries the given folder, or Nothing by default. A response saved
            ' without that argument cannot itself be answered with SaveResponse, which would
            ' throw.
            obj.OptionResponseFolderPath = newOptionResponseFolderPath
            ' The response keeps this instance's file name, moved into the response folder, so the
            ' two files can be matched by name.
            obj.Save(System.IO.Path.Combine(folderPath, GetFileName()))
        End If
    End Sub

    ''' <summary> Löscht die Datei </summary>
    Public Sub Delete()
        ' File.Delete does not throw when the file is already missing.
        System.IO.File.Delete(OptionFilePath)
    End Sub
End Class

<Serializable()> _
Public Enum ShowTaskSelectionMode
    ''' <summary> Mengenauswahl anzeigen </summary>
    Show
    ''' <summary> Mengenauswahl automatisch anzeigen, wenn > 1 </summary>
    Auto
    ''' <summary> Auswahl erzwingen, auch wenn Suchelement = 1 ist </summary>
    [Force]
End Enum

<Serializable()> _
Public Enum TaskEntryDirectionType
    None
    ''' <summary> Eingehend </summary>
    Incoming
    ''' <summary> Ausgehend </summary>
    Outgoing
    ''' <summary> Intern </summary>
    Intern
    ''' <summary> Abstimmung </summary>
    Clarification
End Enum

<Serializable()>
Public Enum TaskEntryType
    ''' <summary> Text eintragen </summary>
    Text
    ''' <summary> Email abrufen und eintragen </summary>
    Email
    ''' <summary> Dokument eintragen </summary>
    Document
    ''' <summary> Link eintragen </summary>
    Link
    ''' <summary> Als Sprachaufnahme eintragen </summary>
    PhoneCall
    ''' <summary> Task berücksichtigen / TaskEntry eintragen</summary>
    Task
    ''' <summary> Termin eintragen</summary>
    Appointment
    ''' <summary> Word-Dokument erstellen und eintragen. Dokument muss durch andere Anwendung gefüllt worden sein.</summary>
    Word
    ''' <summary> Excel-Dokument erstellen und eintragen. Dokument muss durch andere Anwendung gefüllt worden sein.</summary>
    Excel
    ''' <summary> PDF-Dokument erstellen und eintragen. Dokument muss durch andere Anwendung gefüllt worden sein.</summary>
    Pdf
    ''' <summary> Protokollierung </summary>
    History
    ''' <summary> Aufzeichnung </summary>
    Recorder
    ''' <summary> Als Brief drucken </summary>
    Post
End Enum
