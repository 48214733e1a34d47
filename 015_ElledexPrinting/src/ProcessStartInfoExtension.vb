Imports System.IO
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32

''' <summary>
''' Mono's ProcessStartInfo.Verbs is always empty outside Windows. ShellVerbs reads a file's verbs
''' where Windows keeps them, in the registry's classes (HKCR\.ext names the class, HKCR\class\shell
''' holds one subkey a verb); Mono keeps that registry in its own files.
''' </summary>
Friend Module ProcessStartInfoExtension

    <Extension()>
    Friend Function ShellVerbs(psi As ProcessStartInfo) As String()
        If psi.Verbs.Length > 0 OrElse String.IsNullOrEmpty(psi.FileName) Then Return psi.Verbs
        Dim ext = Path.GetExtension(psi.FileName)
        If String.IsNullOrEmpty(ext) Then Return psi.Verbs
        Using extKey = Registry.ClassesRoot.OpenSubKey(ext)
            Dim fileClass = TryCast(extKey?.GetValue(""), String)
            If String.IsNullOrEmpty(fileClass) Then Return psi.Verbs
            Using shellKey = Registry.ClassesRoot.OpenSubKey(fileClass & "\shell")
                If shellKey Is Nothing Then Return psi.Verbs
                Return shellKey.GetSubKeyNames()
            End Using
        End Using
    End Function

End Module
