Imports Microsoft.Win32

' Shared by the tests that set 008's and 017's config path in the registry (HKCU Software\Outlook Elledex).
Friend Module ConfigPathRegistry

    ''' <summary>Runs action with OIConfigPath as it is set there, and puts the user's value back.</summary>
    Sub WithConfigPath(action As Action)
        Dim old As Object
        Using key = Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex")
            old = key.GetValue("OIConfigPath")
        End Using
        Try
            action()
        Finally
            Using key = Registry.CurrentUser.CreateSubKey("Software\Outlook Elledex")
                If old Is Nothing Then key.DeleteValue("OIConfigPath", False) Else key.SetValue("OIConfigPath", old)
            End Using
        End Try
    End Sub

End Module
