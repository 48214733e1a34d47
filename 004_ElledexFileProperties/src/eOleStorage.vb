Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Runtime.InteropServices

''' <summary>
''' Eigenschaften (Property Sets) von OLE-Verbunddateien lesen und schreiben. Die Verbunddatei selbst
''' verwaltet OpenMcdf; hier werden die Property-Set-Streams ("\005SummaryInformation",
''' "\005DocumentSummaryInformation") gelesen und geschrieben.
''' </summary>
Namespace eOleStorage

    ''' <summary> Eine geöffnete Verbunddatei </summary>
    Public Class Storage
        Implements IDisposable

        ''' <summary>
        ''' The opened compound file; the PropertySetStorage objects handed out by
        ''' PropertySetStorage use it without owning it, so this Storage must stay undisposed while
        ''' they are in use.
        ''' </summary>
        Private ReadOnly _root As OpenMcdf.RootStorage

        Public Sub New(path As String)
            ' FileMode.Open makes this throw when the file does not exist instead of creating one.
            _root = OpenMcdf.RootStorage.Open(path, FileMode.Open, OpenMcdf.StorageModeFlags.None)
        End Sub

        ''' <summary> True, wenn die Datei mit der Signatur einer Verbunddatei beginnt </summary>
        Public Shared Function IsCompoundStorageFile(path As String) As Boolean
            Dim signature As Byte() = {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1}
            ' FileShare.ReadWrite lets the check run while another process has the file open for
            ' writing; a file shorter than eight bytes makes Read return fewer than 8, so the
            ' result is False.
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim head(7) As Byte
                Return fs.Read(head, 0, 8) = 8 AndAlso head.SequenceEqual(signature)
            End Using
        End Function

        Public ReadOnly Property PropertySetStorage As PropertySetStorage
            Get
                ' Each access builds a new wrapper over the same root with ownsRoot False, so
                ' disposing that wrapper leaves the root open.
                Return New PropertySetStorage(_root, False)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            _root.Dispose()
        End Sub
    End Class

    ''' <summary> Die Property Sets einer Verbunddatei </summary>
    Public Class PropertySetStorage
        Implements IDisposable

        ''' <summary>
        ''' Summary information goes to its own stream, while the document summary and user-defined
        ''' sets share one stream (see StreamName).
        ''' </summary>
        Public Shared ReadOnly FMTID_SummaryInformation As New Guid("F29F85E0-4FF9-1068-AB91-08002B27B3D9")
        Public Shared ReadOnly FMTID_DocSummaryInformation As New Guid("D5CDD502-2E9C-101B-9397-08002B2CF9AE")
        Public Shared ReadOnly FMTID_UserProperties As New Guid("D5CDD505-2E9C-101B-9397-08002B2CF9AE")

        Private ReadOnly _root As OpenMcdf.RootStorage
        ''' <summary>
        ''' True only when the path constructor opened the root, so Dispose closes just roots this
        ''' instance opened itself.
        ''' </summary>
        Private ReadOnly _ownsRoot As Boolean

        Public Sub New(path As String)
            Me.New(OpenMcdf.RootStorage.Open(path, FileMode.Open, OpenMcdf.StorageModeFlags.None), True)
        End Sub

        Friend Sub New(root As OpenMcdf.RootStorage, ownsRoot As Boolean)
            _root = root
            _ownsRoot = ownsRoot
        End Sub

        ''' <summary> Öffnet das Property Set; Fehler, wenn es fehlt </summary>
        Public Function Open(fmtid As Guid) As PropertyStorage
            ' The stream is parsed afresh on every call; a missing stream parses to no sections,
            ' so Find yields Nothing and the exception follows.
            Dim section = ReadStream(StreamName(fmtid)).Sections.Find(Function(s) s.FormatId = fmtid)
            If section Is Nothing Then Throw New FileNotFoundException("Property set not found: " & fmtid.ToString)
            Return New PropertyStorage(Me, section)
        End Function

        ''' <summary> Legt das Property Set leer an (ein vorhandenes wird ersetzt) und schreibt es sofort </summary>
        Public Function Create(fmtid As Guid) As PropertyStorage
            ' The new section replaces, on Flush, any section with the same format id in the
            ' stream, while the stream's other sections are kept.
            Dim ps As New PropertyStorage(Me, New PropertySection With {.FormatId = fmtid})
            ' Property 1 holds the code page, read by PropertySection.CodePage; as a Short it is
            ' stored as VT_I2 with the value at byte 4.
            ps.Item(1) = CShort(1252)
            ps.Flush()
            Return ps
        End Function

        Private Shared Function StreamName(fmtid As Guid) As String
            If fmtid = FMTID_SummaryInformation Then Return ChrW(5) & "SummaryInformation"
            If fmtid = FMTID_DocSummaryInformation OrElse fmtid = FMTID_UserProperties Then Return ChrW(5) & "DocumentSummaryInformation"
            ' Open, Create and WriteSection therefore accept only the three format ids above.
            Throw New ArgumentException("Unknown property set: " & fmtid.ToString)
        End Function

        ''' <summary>
        ''' A missing stream gives an empty PropertySetStream with its default header; otherwise the
        ''' whole stream is copied into memory and parsed.
        ''' </summary>
        Private Function ReadStream(name As String) As PropertySetStream
            Dim result As New PropertySetStream
            Dim cfb As OpenMcdf.CfbStream = Nothing
            If _root.TryOpenStream(name, cfb) Then
                Using cfb
                    Dim ms As New MemoryStream()
                    cfb.CopyTo(ms)
                    result.Parse(ms.ToArray())
                End Using
            End If
            Return result
        End Function

        ''' <summary> Schreibt einen Abschnitt in seinen Stream; die anderen Abschnitte des Streams bleiben </summary>
        Friend Sub WriteSection(section As PropertySection)
            Dim name = StreamName(section.FormatId)
            ' Read-modify-write: the stream is read again so the sections other than this one
            ' survive the rewrite.
            Dim stream = ReadStream(name)
            Dim index = stream.Sections.FindIndex(Function(s) s.FormatId = section.FormatId)
            If index >= 0 Then
                stream.Sections(index) = section
            ElseIf section.FormatId = FMTID_UserProperties AndAlso stream.Sections.Count = 0 Then
                ' The user-defined set is the second section; the first must be DocSummaryInformation.
                stream.Sections.Add(New PropertySection With {.FormatId = FMTID_DocSummaryInformation})
                ' When the stream is not empty, a user set without a matching section falls
                ' through to the last branch and is appended.
                stream.Sections.Add(section)
            ElseIf section.FormatId = FMTID_DocSummaryInformation Then
                ' A document summary section goes in front of any sections already present.
                stream.Sections.Insert(0, section)
            Else
                stream.Sections.Add(section)
            End If
            Dim bytes = stream.ToBytes()
            Dim cfb As OpenMcdf.CfbStream = Nothing
            If Not _root.TryOpenStream(name, cfb) Then cfb = _root.CreateStream(name)
            Using cfb
                ' Truncating first keeps a longer old stream from leaving stale bytes after the
                ' new, shorter content.
                cfb.SetLength(0)
                cfb.Write(bytes, 0, bytes.Length)
            End Using
            ' Commits the rewritten stream to the file at once, so every Flush reaches the disk.
            _root.Flush(False)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Roots shared from a Storage are left for that Storage to dispose.
            If _ownsRoot Then _root.Dispose()
        End Sub
    End Class

    ''' <summary> Die Eigenschaften eines Property Sets, über ihre ID oder ihren Namen </summary>
    Public Class PropertyStorage
        Implements IDisposable

        Private ReadOnly _owner As PropertySetStorage
        ''' <summary>
        ''' The same section object the owner parsed; setting Item changes it only in memory until
        ''' Flush writes it.
        ''' </summary>
        Private ReadOnly _section As PropertySection

        Friend Sub New(owner As PropertySetStorage, section As PropertySection)
            _owner = owner
            _section = section
        End Sub

        ''' <summary> Der Wert der Eigenschaft, Nothing wenn sie fehlt; Nothing als Wert löscht sie </summary>
        Default Public Property Item(propId As Integer) As Object
            Get
                ' CUInt is a checked conversion, so a negative id throws OverflowException.
                Return _section.GetValue(CUInt(propId))
            End Get
            Set(value As Object)
                _section.SetValue(CUInt(propId), value)
            End Set
        End Property

        Default Public Property Item(name As String) As Object
            Get
                ' Name lookup is case-insensitive; an unknown name reads as Nothing.
                Dim id = _section.FindId(name)
                Return If(id.HasValue, _section.GetValue(id.Value), Nothing)
            End Get
            Set(value As Object)
                Dim id = _section.FindId(name)
                ' Clearing an unknown name is a no-op; clearing a known name removes its value but
                ' keeps its dictionary entry.
                If value Is Nothing AndAlso Not id.HasValue Then Return
                ' AddName picks a free id and rewrites the dictionary (property 0) before the
                ' value is stored.
                If Not id.HasValue Then id = _section.AddName(name)
                _section.SetValue(id.Value, value)
            End Set
        End Property

        Default Public ReadOnly Property Item(stat As StatPropStg) As Object
            Get
                Return _section.GetValue(stat.PropId)
            End Get
        End Property

        ''' <summary> Die Eigenschaften des Sets (ohne Wörterbuch, Codepage und Gebietsschema) </summary>
        Public ReadOnly Property Elements As ReadOnlyCollection(Of StatPropStg)
            Get
                Dim list As New List(Of StatPropStg)
                For Each p In _section.Properties
                    ' Ids 0 and 1 and ids of &H80000000 and above stay in the section but are not
                    ' listed here.
                    If p.Key > 1UI AndAlso p.Key < &H80000000UI Then
                        Dim name As String = Nothing
                        ' Name stays Nothing for ids without a dictionary entry, as in a summary
                        ' set.
                        _section.Names.TryGetValue(p.Key, name)
                        ' The type is the first two bytes of the stored value.
                        list.Add(New StatPropStg(name, p.Key, CType(BitConverter.ToUInt16(p.Value, 0), VarEnum)))
                    End If
                Next
                Return list.AsReadOnly()
            End Get
        End Property

        ''' <summary> Schreibt das Set in die Datei </summary>
        Public Sub Flush()
            _owner.WriteSection(_section)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary> Name, ID und Typ einer Eigenschaft </summary>
    Public Class StatPropStg
        Public ReadOnly Property Name As String
        Public ReadOnly Property PropId As UInteger
        Public ReadOnly Property Type As VarEnum

        Public Sub New(name As String, propId As UInteger, type As VarEnum)
            Me.Name = name
            Me.PropId = propId
            Me.Type = type
        End Sub
    End Class

    ''' <summary> Ein Property-Set-Stream: Kopf und ein oder zwei Abschnitte </summary>
    Friend Class PropertySetStream
        ''' <summary>
        ''' The order of this list is the order in which ToBytes writes the sections and their
        ''' offset table.
        ''' </summary>
        Public Sections As New List(Of PropertySection)
        ''' <summary>
        ''' The 24 header bytes are kept from Parse and written back by ToBytes, with only the first
        ''' two bytes overwritten.
        ''' </summary>
        Private _header As Byte() = New Byte(23) {}

        Public Sub Parse(data As Byte())
            ' Anything shorter than header plus section count is treated like a missing stream: no
            ' sections.
            If data.Length < 28 Then Return
            Array.Copy(data, 0, _header, 0, 24)
            Dim count = BitConverter.ToInt32(data, 24)
            For i = 0 To count - 1
                ' Each entry after byte 28 is 20 bytes, a 16-byte format id and a 4-byte offset;
                ' the second section's id is at 48 and its offset at 64.
                Dim section As New PropertySection With {.FormatId = New Guid(data.Skip(28 + i * 20).Take(16).ToArray())}
                section.Parse(data, BitConverter.ToInt32(data, 44 + i * 20))
                Sections.Add(section)
            Next
        End Sub

        Public Function ToBytes() As Byte()
            Using ms As New MemoryStream(), w As New BinaryWriter(ms)
                ' Byte order mark &HFFFE, format version 0, then the original system id and class id.
                BitConverter.GetBytes(&HFFFEUS).CopyTo(_header, 0)
                w.Write(_header)
                w.Write(Sections.Count)
                Dim bodies = Sections.Select(Function(s) s.ToBytes()).ToList()
                ' Bodies follow the header, count and entry table; with two sections the first
                ' starts at 28 + 40 = 68, and a first body of 100 bytes puts the second at 168.
                Dim offset = 28 + Sections.Count * 20
                For i = 0 To Sections.Count - 1
                    w.Write(Sections(i).FormatId.ToByteArray())
                    w.Write(offset)
                    offset += bodies(i).Length
                Next
                bodies.ForEach(Sub(b) w.Write(b))
                Return ms.ToArray()
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Ein Abschnitt (Property Set): jede Eigenschaft wird als ihre gespeicherten Bytes (Typ, Wert)
    ''' gehalten, so bleiben auch Typen, die hier nicht gelesen werden, beim Schreiben erhalten.
    ''' ID 0 ist das Wörterbuch der Namen, ID 1 die Codepage.
    ''' </summary>
    Friend Class PropertySection
        Public FormatId As Guid
        ''' <summary>
        ''' Raw bytes per id, sorted so ToBytes writes ids in ascending order.
        ''' </summary>
        Public Properties As New SortedDictionary(Of UInteger, Byte())
        ''' <summary>
        ''' Names from the dictionary (property 0), keyed by property id.
        ''' </summary>
        Public Names As New Dictionary(Of UInteger, String)

        Private ReadOnly Property CodePage As Integer
            Get
                Dim raw As Byte() = Nothing
                ' The code page value sits at byte 4 after the type and its padding; 1252 is used
                ' when property 1 is absent.
                Return If(Properties.TryGetValue(1UI, raw), CInt(BitConverter.ToUInt16(raw, 4)), 1252)
            End Get
        End Property

        Private ReadOnly Property TextEncoding As Text.Encoding
            Get
                ' Code page 1200 is mapped to Encoding.Unicode; every other value goes through
                ' Encoding.GetEncoding.
                Return If(CodePage = 1200, Text.Encoding.Unicode, Text.Encoding.GetEncoding(CodePage))
            End Get
        End Property

        Public Sub Parse(data As Byte(), start As Integer)
            ' A section begins with its byte size and property count, followed by count pairs of
            ' id and offset relative to the section start.
            Dim size = BitConverter.ToInt32(data, start)
            Dim count = BitConverter.ToInt32(data, start + 4)
            ' Keyed by offset so the values can be sliced in file order even when the id table is
            ' not sorted; two ids with the same offset keep only the later one.
            Dim offsets As New SortedDictionary(Of Integer, UInteger)
            For i = 0 To count - 1
                offsets(BitConverter.ToInt32(data, start + 12 + i * 8)) = BitConverter.ToUInt32(data, start + 8 + i * 8)
            Next
            ' Each value runs up to the next value's offset, or to the end of the section.
            Dim starts = offsets.Keys.ToList()
            For i = 0 To starts.Count - 1
                Dim [end] = If(i + 1 < starts.Count, starts(i + 1), size)
                ' With offsets 48 and 64 and a size of 80, both values get 16 bytes, trailing
                ' padding included.
                Properties(offsets(starts(i))) = data.Skip(start + starts(i)).Take([end] - starts(i)).ToArray()
            Next
            Dim dictionary As Byte() = Nothing
            ' Names are decoded after all properties are read, so CodePage already sees property
            ' 1.
            If Properties.TryGetValue(0UI, dictionary) Then ParseNames(dictionary)
        End Sub

        Private Sub ParseNames(raw As Byte())
            Dim pos = 4
            ' The dictionary starts with its entry count; each entry then has an id, a length and
            ' the text.
            For i = 1 To BitConverter.ToInt32(raw, 0)
                Dim id = BitConverter.ToUInt32(raw, pos)
                Dim length = BitConverter.ToInt32(raw, pos + 4)
                pos += 8
                If CodePage = 1200 Then
                    ' Under code page 1200 the length counts characters, and each name is padded
                    ' to four bytes: "Ab" plus a null is 3 chars, 6 bytes, advanced by 8.
                    Names(id) = Text.Encoding.Unicode.GetString(raw, pos, length * 2).TrimEnd(ChrW(0))
                    pos += (length * 2 + 3) And Not 3
                Else
                    Names(id) = TextEncoding.GetString(raw, pos, length).TrimEnd(ChrW(0))
                    ' Other code pages count bytes and add no per-name padding.
                    pos += length
                End If
            Next
        End Sub

        Private Function NamesToBytes() As Byte()
            Using ms As New MemoryStream(), w As New BinaryWriter(ms)
                w.Write(Names.Count)
                For Each n In Names
                    Dim bytes = TextEncoding.GetBytes(n.Value & ChrW(0))
                    w.Write(n.Key)
                    ' The length is written in the same units ParseNames reads: characters for
                    ' 1200, bytes otherwise.
                    w.Write(If(CodePage = 1200, bytes.Length \ 2, bytes.Length))
                    w.Write(bytes)
                    ' For "Ab" plus null (6 bytes) Pad gives 8, so 2 zero bytes follow; an aligned
                    ' length gives an empty array.
                    If CodePage = 1200 Then w.Write(New Byte(Pad(bytes.Length) - bytes.Length - 1) {})
                Next
                ' Pads the whole dictionary to a multiple of four; 13 bytes get 3 zero bytes.
                w.Write(New Byte(Pad(CInt(ms.Length)) - CInt(ms.Length) - 1) {})
                Return ms.ToArray()
            End Using
        End Function

        Private Shared Function Pad(length As Integer) As Integer
            ' Rounds up to a multiple of four: 6 gives 8, 8 stays 8.
            Return (length + 3) And Not 3
        End Function

        Public Function FindId(name As String) As UInteger?
            For Each n In Names
                ' Returns the first case-insensitive match in the dictionary's enumeration order.
                If String.Equals(n.Value, name, StringComparison.OrdinalIgnoreCase) Then Return n.Key
            Next
            Return Nothing
        End Function

        Public Function AddName(name As String) As UInteger
            ' One above the highest id under &H80000000 among values and names, at least 2: ids
            ' {0, 1, 5} give 6, an empty section gives 2.
            Dim id = Math.Max(1UI, Properties.Keys.Concat(Names.Keys).Where(Function(k) k < &H80000000UI).DefaultIfEmpty(0UI).Max()) + 1UI
            Names(id) = name
            ' The dictionary bytes are rebuilt at once so a Flush after AddName always carries the
            ' new name.
            Properties(0UI) = NamesToBytes()
            Return id
        End Function

        Public Function GetValue(id As UInteger) As Object
            Dim raw As Byte() = Nothing
            If Not Properties.TryGetValue(id, raw) Then Return Nothing
            ' The type is the first two bytes; fixed-size values start at byte 4, after two
            ' padding bytes.
            Select Case CType(BitConverter.ToUInt16(raw, 0), VarEnum)
                Case VarEnum.VT_EMPTY, VarEnum.VT_NULL : Return Nothing
                Case VarEnum.VT_I2 : Return BitConverter.ToInt16(raw, 4)
                Case VarEnum.VT_I4, VarEnum.VT_INT : Return BitConverter.ToInt32(raw, 4)
                Case VarEnum.VT_UI4, VarEnum.VT_UINT : Return BitConverter.ToUInt32(raw, 4)
                Case VarEnum.VT_I8 : Return BitConverter.ToInt64(raw, 4)
                Case VarEnum.VT_R4 : Return BitConverter.ToSingle(raw, 4)
                Case VarEnum.VT_R8 : Return BitConverter.ToDouble(raw, 4)
                ' Any nonzero value reads as True.
                Case VarEnum.VT_BOOL : Return BitConverter.ToInt16(raw, 4) <> 0
                ' FromFileTime returns local time, the counterpart of ToFileTime in SetValue.
                Case VarEnum.VT_FILETIME : Return Date.FromFileTime(BitConverter.ToInt64(raw, 4))
                ' Byte count at 4, text from 8 in the section's code page; the stored terminating
                ' null is trimmed off.
                Case VarEnum.VT_LPSTR : Return TextEncoding.GetString(raw, 8, BitConverter.ToInt32(raw, 4)).TrimEnd(ChrW(0))
                ' Here the count at 4 is in characters, hence times two for the byte length.
                Case VarEnum.VT_LPWSTR : Return Text.Encoding.Unicode.GetString(raw, 8, BitConverter.ToInt32(raw, 4) * 2).TrimEnd(ChrW(0))
                ' Types not handled above come back as the bytes after the 4-byte type field.
                Case Else : Return raw.Skip(4).ToArray()
            End Select
        End Function

        Public Sub SetValue(id As UInteger, value As Object)
            If value Is Nothing Then
                Properties.Remove(id)
                Return
            End If
            Dim old As Byte() = Nothing
            ' A property stored as VT_LPWSTR stays wide when it gets a new string; all other
            ' strings are written as VT_LPSTR in the section's code page.
            Dim wide = Properties.TryGetValue(id, old) AndAlso BitConverter.ToUInt16(old, 0) = VarEnum.VT_LPWSTR
            Dim type As VarEnum
            Dim data As Byte()
            ' The first matching Case wins, so the wide-string case must stay before the plain
            ' string case.
            Select Case True
                Case TypeOf value Is String AndAlso wide
                    type = VarEnum.VT_LPWSTR
                    Dim chars = CStr(value) & ChrW(0)
                    ' The count includes the terminating null, in characters: "Ab" gives 3 and 6
                    ' bytes of text.
                    data = BitConverter.GetBytes(chars.Length).Concat(Text.Encoding.Unicode.GetBytes(chars)).ToArray()
                Case TypeOf value Is String
                    type = VarEnum.VT_LPSTR
                    Dim bytes = TextEncoding.GetBytes(CStr(value) & ChrW(0))
                    ' Here the count is the encoded byte length including the null.
                    data = BitConverter.GetBytes(bytes.Length).Concat(bytes).ToArray()
                Case TypeOf value Is Boolean
                    type = VarEnum.VT_BOOL
                    ' True is stored as -1, all bits set, and False as 0.
                    data = BitConverter.GetBytes(If(CBool(value), -1S, 0S))
                Case TypeOf value Is Date
                    type = VarEnum.VT_FILETIME
                    data = BitConverter.GetBytes(CDate(value).ToFileTime())
                Case TypeOf value Is Short
                    type = VarEnum.VT_I2
                    data = BitConverter.GetBytes(CShort(value))
                Case TypeOf value Is Integer
                    type = VarEnum.VT_I4
                    data = BitConverter.GetBytes(CInt(value))
                Case TypeOf value Is Long
                    type = VarEnum.VT_I8
                    data = BitConverter.GetBytes(CLng(value))
                Case TypeOf value Is Double
                    type = VarEnum.VT_R8
                    data = BitConverter.GetBytes(CDbl(value))
                Case Else
                    ' Types not listed, such as Single, UInteger or the byte arrays GetValue
                    ' returns for unknown types, cannot be written and throw here.
                    Throw New NotSupportedException("Property type not supported: " & value.GetType().Name)
            End Select
            ' Layout: 2-byte type, 2 zero bytes, data, zero padding to four: an Integer gives 8
            ' bytes, "Ab" as VT_LPSTR (4 + 3 data bytes) gives Pad(11) = 12.
            Dim raw(Pad(4 + data.Length) - 1) As Byte
            BitConverter.GetBytes(CUShort(type)).CopyTo(raw, 0)
            data.CopyTo(raw, 4)
            Properties(id) = raw
        End Sub

        Public Function ToBytes() As Byte()
            ' 8 bytes for size and count, 8 per table entry, then the values: two values of 8 and
            ' 12 bytes give 8 + 16 + 20 = 44.
            Dim size = 8 + Properties.Count * 8 + Properties.Values.Sum(Function(v) v.Length)
            Using ms As New MemoryStream(), w As New BinaryWriter(ms)
                w.Write(size)
                w.Write(Properties.Count)
                ' Offsets count from the section start, so the first value above sits at 24 and
                ' the second at 32.
                Dim offset = 8 + Properties.Count * 8
                For Each p In Properties
                    w.Write(p.Key)
                    w.Write(offset)
                    offset += p.Value.Length
                Next
                For Each p In Properties
                    w.Write(p.Value)
                Next
                Return ms.ToArray()
            End Using
        End Function
    End Class

End Namespace
