Imports System.IO
Imports System.IO.Packaging
Imports Elledex.FileProperties
Imports Xunit

Public Class FilePropertiesTests
    ''' <summary>
    ''' Each test instance gets a new folder of its own under the temp path, so the fixed file names
    ''' used below don't collide between tests or runs.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "elledex-fileprops-" & Path.GetRandomFileName())).FullName

    <Fact>
    Public Sub OleDocumentPropertiesAreWrittenAndReadBack()
        Dim file = Path.Combine(folder, "Brief.doc")
        ' Builds a minimal compound file whose only content is a four-byte WordDocument stream;
        ' the length check after the round trip shows that writing the property streams left this
        ' stream as it was.
        Using root = OpenMcdf.RootStorage.Create(file, OpenMcdf.Version.V3, OpenMcdf.StorageModeFlags.None)
            Using s = root.CreateStream("WordDocument")
                s.Write({1, 2, 3, 4}, 0, 4)
            End Using
        End Using

        Dim props As New Fileproperty(file, False)
        props.Title = "Angebot Müller"
        props.Author = "Elledex"
        props.Keywords = "CRM; Angebot"
        props.Manager = "Frau Müller"
        props.Company = "Müller GmbH"
        ' User properties carry their variant type, one string and one boolean here, and the
        ' reload must return them as the string "4711" and the Boolean True.
        props.UserPropertyList.Add(New Fileproperty.UserProperty("4711", "Kundennummer", Runtime.InteropServices.VarEnum.VT_LPSTR))
        props.UserPropertyList.Add(New Fileproperty.UserProperty(True, "Erledigt", Runtime.InteropServices.VarEnum.VT_BOOL))
        props.ApplyChanges()

        ' A fresh instance reads only what ApplyChanges actually stored in the file, not values
        ' still held in props.
        Dim loaded As New Fileproperty(file)
        Assert.Equal("Angebot Müller", loaded.Title)
        Assert.Equal("Elledex", loaded.Author)
        Assert.Equal("CRM; Angebot", loaded.Keywords)
        Assert.Equal("Müller GmbH", loaded.Company)
        Assert.Equal("4711", loaded.UserPropertyList.Single(Function(p) p.Name = "Kundennummer").Value)
        Assert.Equal(True, loaded.UserPropertyList.Single(Function(p) p.Name = "Erledigt").Value)
        Using root = OpenMcdf.RootStorage.OpenRead(file, OpenMcdf.StorageModeFlags.None), s = root.OpenStream("WordDocument")
            Assert.Equal(4L, s.Length)
        End Using

        ' Another document without these entries shows none of the first one's.
        Dim other = Path.Combine(folder, "Leer.doc")
        Using root = OpenMcdf.RootStorage.Create(other, OpenMcdf.Version.V3, OpenMcdf.StorageModeFlags.None)
            root.CreateStream("WordDocument").Dispose()
        End Using
        ' Assigning FilePath reuses the same loaded instance for the second file, so the null
        ' Title and empty user list prove its earlier values were dropped rather than kept.
        loaded.FilePath = other
        Assert.Null(loaded.Title)
        Assert.Empty(loaded.UserPropertyList)
    End Sub

    <Fact>
    Public Sub PdfPropertiesAreWrittenAndReadBack()
        Dim file = Path.Combine(folder, "Rechnung.pdf")
        ' The PDF already has a title, so the test checks both that an existing Info title is read
        ' and that ApplyChanges replaces it.
        Using pdf As New PdfSharp.Pdf.PdfDocument()
            pdf.AddPage()
            pdf.Info.Title = "Entwurf"
            pdf.Save(file)
        End Using

        Dim props As New Fileproperty(file, False)
        Assert.Equal("Entwurf", props.Title)
        props.Title = "Rechnung 2024-17"
        props.Subject = "Rechnung"
        props.Author = "Buchhaltung"
        props.Keywords = "Rechnung; Müller"
        props.ApplyChanges()

        Dim loaded As New Fileproperty(file)
        Assert.Equal("Rechnung 2024-17", loaded.Title)
        Assert.Equal("Rechnung", loaded.Subject)
        Assert.Equal("Buchhaltung", loaded.Author)
        Assert.Equal("Rechnung; Müller", loaded.Keywords)
    End Sub

    <Fact>
    Public Sub OfficeOpenXmlKeywordsAreWrittenAndReadBack()
        Dim file = Path.Combine(folder, "Vertrag.docx")
        ' The package holds only a main part and the officeDocument relationship to it, with a
        ' title already in its core properties; only Keywords is changed afterwards.
        Using pkg = Package.Open(file, FileMode.Create)
            Dim part = pkg.CreatePart(New Uri("/word/document.xml", UriKind.Relative), "application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml")
            pkg.CreateRelationship(part.Uri, TargetMode.Internal, "http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument")
            pkg.PackageProperties.Title = "Vertrag"
        End Using

        Dim props As New Fileproperty(file, False)
        props.Keywords = "Vertrag; Müller"
        props.ApplyChanges()

        Assert.Equal("Vertrag; Müller", New Fileproperty(file).Keywords)
    End Sub
End Class
