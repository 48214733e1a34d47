' Counts the files in a directory tree, flattens Windows shell folders into their files, and reads
' shell keywords when a registry value allows it. GetPresumedNumberOfFiles walks the file system
' directly. The two shell extensions recurse through ShellFileSystemFolder contents and hand any
' exception to Save along with the parsing name that failed. The newer variant also records those
' names in a list owned by the caller.
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem

Module ExtensionsFileCheck


    Function GetPresumedNumberOfFiles(TheDirectory As IO.DirectoryInfo) As Long
        Dim totalfiles As Long = 0
        Dim tmpDirectories() As IO.DirectoryInfo = Nothing
        Try
            ' Subfolders are fetched before files, so a failing GetFiles still lets the recursion
            ' below run; if GetDirectories fails, this folder and everything under it count as 0.
            tmpDirectories = TheDirectory.GetDirectories
            Dim tmpFiles() As IO.FileInfo = TheDirectory.GetFiles
            totalfiles = totalfiles + tmpFiles.Length
        Catch ex As Exception

        End Try
        If tmpDirectories IsNot Nothing Then
            If tmpDirectories.Length > 0 Then
                For Each d As IO.DirectoryInfo In tmpDirectories
                    ' Example: 3 files here plus subfolders holding 2 and 4 files give 3 + 2 + 4 =
                    ' 9.
                    totalfiles = totalfiles + GetPresumedNumberOfFiles(d)
                Next
            End If
        End If


        Return totalfiles
    End Function

    <Runtime.CompilerServices.Extension>
    Function GetAllShellObjects(ByVal obj As IEnumerable(Of ShellObject)) As IEnumerable(Of ShellObject)
        ' SelectMany is lazy, so nothing is read from the shell until the caller enumerates the
        ' result.
        Return obj.SelectMany(Function(x)
                                  Try
                                      If TypeOf x Is ShellFile Then
                                          Return {x}
                                      End If
                                      If TypeOf x Is ShellFileSystemFolder Then
                                          ' ToList forces the nested enumeration here, inside the
                                          ' Try, so a folder that fails while being read is caught
                                          ' at this level instead of escaping to the caller.
                                          Return GetAllShellObjects(CType(x, ShellFileSystemFolder)).ToList()
                                      End If
                                      ' Shell objects that are neither files nor file-system
                                      ' folders contribute nothing.
                                      Return Enumerable.Empty(Of ShellObject)()
                                  Catch ex As Exception
                                      Dim tmpSPath As String = ""
                                      Try
                                          tmpSPath = x.ParsingName
                                      Catch ex1 As Exception
                                          ex1.Save("")
                                      End Try
                                      ex.Save("Pfad: " + tmpSPath)
                                  End Try
                                  Return Enumerable.Empty(Of ShellObject)()
                              End Function)
    End Function

    <Runtime.CompilerServices.Extension>
    Function GetAllShellObjectsNew(obj As IEnumerable(Of ShellObject), ByRef skippedFolders As List(Of String)) As IEnumerable(Of ShellObject)
        Dim result As IEnumerable(Of ShellObject) = Enumerable.Empty(Of ShellObject)()
        Try
            If TypeOf obj Is ShellFile Then
                result = {CType(obj, ShellObject)}
            ElseIf TypeOf obj Is ShellFileSystemFolder Then
                For Each o As ShellObject In obj
                    If TypeOf o Is ShellFileSystemFolder Then
                        ' Each nested call has its own Catch, so one unreadable subfolder drops
                        ' only its own results and adds its parsing name to skippedFolders.
                        result = result.Concat(GetAllShellObjectsNew(CType(o, ShellFileSystemFolder), skippedFolders))
                    Else
                        result = result.Concat(GetAllShellObjects({o}))
                    End If
                Next
            End If
        Catch ex As Exception
            result = Enumerable.Empty(Of ShellObject)()
            Dim tmpSPath As String = String.Empty
            Try
                tmpSPath = CType(obj, ShellObject).ParsingName
            Catch

            End Try
            ex.Save("Pfad: " + tmpSPath)
            ' skippedFolders is ByRef, so a list created here replaces the caller's Nothing or
            ' empty list.
            If skippedFolders.IsNullOrEmpty Then skippedFolders = New List(Of String)
            skippedFolders.AddUnique(tmpSPath)
        End Try
        Return result
    End Function

    <Runtime.CompilerServices.Extension>
    Function FindElledexIDs(obj As ShellObject) As String
        Try
            Using TmpRKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Elledex Postbuch")
                ' GetValue defaults to False, so keywords are read only when the value is absent
                ' or lowercases to "false"; any other stored value returns Nothing.
                If TmpRKey.GetValue("FileCheckNoIDs", False).ToString.ToLower.Equals("false") Then
                    Dim tmpProperty As ShellProperty(Of String()) = obj.Properties.System.Keywords
                    If tmpProperty.Value.IsNotNull Then
                        Return tmpProperty.Value.ConcatWith(";", "")
                    End If
                End If
            End Using
        Catch ex As Exception
            ex.Save("FindIDS")
        End Try
        ' Reached when keywords are disabled or absent, or after an exception.
        Return Nothing
    End Function

End Module
