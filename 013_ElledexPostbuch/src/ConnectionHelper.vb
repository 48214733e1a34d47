' Works out the SQL Server connection string for the application and builds XPO data stores and
' data layers from it. GetConnectionString reads the per-user registry value and falls back to
' OI.Config. It turns a bare server name into a full string using the ConnectionString template,
' tests it with CheckSQLConnectionString, and keeps asking through ServerInputForm when needed.
' The result is written back to the registry. Connect installs a data layer built from that string
' as the XPO default, and the other factory methods build separate providers or layers. LocalDB
' connections get their instance created first, and recreated once after a failed connection.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports DevExpress.Xpo.DB
Imports PGK.Extensions.Windows.Forms
Imports DevExpress.XtraSplashScreen
Imports PGK.Extensions
Imports System.Threading

Public Class ConnectionHelper

    ''' <summary>
    ''' Template whose SERVER\INSTANZNAME part is replaced with a bare server name;
    ''' CheckSQLConnectionString rejects the unchanged template itself, so it never counts as a
    ''' valid connection.
    ''' </summary>
    Public Const ConnectionString As String = "data source=SERVER\INSTANZNAME;integrated security=SSPI;initial catalog=Elledex.Postbuch;connection timeout=15"

    ''' <summary>
    ''' Replaces the process-wide XPO data layer; the wait form is shown only when
    ''' donotShowSplashscreen is False, and is closed on the same condition once the layer exists.
    ''' </summary>
    Public Shared Sub Connect(autoCreationOption As AutoCreateOption, Optional donotShowSplashscreen As Boolean = False)
        If Not donotShowSplashscreen Then
            SplashScreenManager.ShowForm(Nothing, GetType(WaitForm1), False, True, False, 0)
            SplashScreenManager.Default?.SetWaitFormCaption("Der Datenbank Zugriff für das Elledex Postbuch wird initalisiert.")
            SplashScreenManager.Default?.SetWaitFormDescription("Die Wartezeit ist abhängig von der Systemgeschwindigkeit.")
        End If

        XpoDefault.DataLayer = XpoDefault.GetDataLayer(GetConnectionString(), autoCreationOption)
        ' Cleared after the new layer is set, so later readers of XpoDefault.Session do not keep a
        ' session from before this call.
        XpoDefault.Session = Nothing

        If Not donotShowSplashscreen Then
            SplashScreenManager.CloseForm(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns a standalone data store and leaves XpoDefault untouched; the string comes through
    ''' the same registry and prompt path as Connect.
    ''' </summary>
    Public Shared Function GetConnectionProvider(autoCreationOption As AutoCreateOption) As IDataStore
        Return XpoDefault.GetConnectionProvider(GetConnectionString(True), autoCreationOption)
    End Function

    Public Shared Function GetConnectionProvider(autoCreationOption As AutoCreateOption, ByRef objectsToDisposeOnDisconnect() As IDisposable) As IDataStore
        Return XpoDefault.GetConnectionProvider(GetConnectionString(), autoCreationOption, objectsToDisposeOnDisconnect)
    End Function

    ''' <summary>
    ''' Builds a data layer for the caller without replacing XpoDefault.DataLayer.
    ''' </summary>
    Public Shared Function GetDataLayer(autoCreationOption As AutoCreateOption) As IDataLayer
        Return XpoDefault.GetDataLayer(GetConnectionString(True), autoCreationOption)
    End Function

    ''' <summary>
    ''' When auto is False, the server dialog is shown even if the stored string already works, and
    ''' cancelling leaves the registry unchanged; when auto is True, the dialog appears only after a
    ''' failed check.
    ''' </summary>
    Public Shared Function GetConnectionString(Optional auto As Boolean = True) As String

        Using config = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch")
            Dim foundLocal As String = Nothing
            Try
                ' Any registry read error is swallowed, leaving foundLocal as Nothing so the
                ' fallback below runs.
                foundLocal = config.GetValue("ConnectionString")
            Catch ex As Exception

            End Try


            ' An empty stored value falls back to OI.Config only in auto mode; in manual mode the
            ' dialog starts empty.
            If String.IsNullOrEmpty(foundLocal) Then
                If auto Then
                    foundLocal = OI.Config.Load().GetSQLServernameFromLocalOIConfig()
                End If

            End If
            ' A value without ';' counts as a bare server name, e.g. "SRV01" becomes "data
            ' source=SRV01;integrated security=SSPI;initial catalog=Elledex.Postbuch;connection
            ' timeout=15".
            If foundLocal.IsNotEmptyOrWhiteSpace AndAlso Not foundLocal.Contains(";") Then
                foundLocal = ConnectionString.Replace("SERVER\INSTANZNAME", foundLocal)
            End If

            Dim abort As Boolean = False
            If Not auto OrElse Not CheckSQLConnectionString(foundLocal, auto) Then
                Dim success As Boolean = False
                ' Repeats the dialog until the entered string passes the check or the user
                ' cancels; each round uses a fresh form preloaded with the last value.
                Do
                    Using form As New ServerInputForm()
                        form.ConnectionString = foundLocal
                        If form.ShowDialog() = DialogResult.OK Then
                            foundLocal = form.ConnectionString
                            If foundLocal.IsNotEmptyOrWhiteSpace AndAlso Not foundLocal.Contains(";") Then
                                foundLocal = ConnectionString.Replace("SERVER\INSTANZNAME", foundLocal)
                            End If

                            success = CheckSQLConnectionString(foundLocal, auto)
                        Else
                            If auto Then
                                ' In auto mode, cancelling the dialog aborts the current thread,
                                ' so nothing is returned or saved.
                                Thread.CurrentThread.Abort()
                            Else
                                abort = True
                            End If

                        End If
                    End Using

                Loop While Not success AndAlso Not abort
            End If

            ' Only a non-empty, not-cancelled result is persisted; the returns below read the
            ' registry value again rather than foundLocal.
            If Not abort AndAlso Not String.IsNullOrEmpty(foundLocal) Then
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch").SetValue("ConnectionString", foundLocal)
            End If

            ' Strings with ";" get the XPO provider prefix unless they name a provider
            ' (case-insensitive): "data source=HOST;..." becomes "XpoProvider=MSSqlServer;data
            ' source=HOST;...", "XpoProvider=SQLite;Data Source=<file>" stays as it is.
            If config.GetValue("ConnectionString").ToString().Contains(";") AndAlso ((config.GetValue("ConnectionString").ToString().ToLower().Contains("xpoprovider=") = False)) Then
                Return "XpoProvider=MSSqlServer;" + config.GetValue("ConnectionString")
            ElseIf config.GetValue("ConnectionString").ToString().Contains(";") Then
                Return config.GetValue("ConnectionString")
            Else
                ' A stored bare server name is expanded through the template, the same way as
                ' above.
                Return ConnectionString.Replace("SERVER\INSTANZNAME", config.GetValue("ConnectionString"))
            End If

        End Using
    End Function

    ''' <summary>
    ''' Overwrites the stored string as a REG_SZ value without testing it; the next
    ''' GetConnectionString call checks it.
    ''' </summary>
    Public Shared Sub SetConnectionString(connection As String)
        Using config = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Elledex Postbuch")
            config.SetValue("ConnectionString", connection, RegistryValueKind.String)
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only if XPO can create a provider for the string. Any exception counts as
    ''' failure, except that a LocalDB failure triggers one instance rebuild and a second attempt,
    ''' with retry preventing further recursion.
    ''' </summary>
    Public Shared Function CheckSQLConnectionString(connection As String, Optional auto As Boolean = False, Optional retry As Boolean = False) As Boolean
        Try
            If connection.IsEmptyOrWhiteSpace OrElse connection = ConnectionString Then
                Return False
            End If
            ' The named LocalDB instance is created up front through sqllocaldb, and the call
            ' waits for the command to finish before connecting.
            If connection.Contains("(localDB)\MSSQLLocalDBElledexPostbuch") Then
                Dim p As Process = New Process() With {
                        .StartInfo = New ProcessStartInfo("cmd.exe", "/c sqllocaldb create MSSQLLocalDBElledexPostbuch") With {
                        .CreateNoWindow = True,
                        .WindowStyle = ProcessWindowStyle.Hidden
                            }
                }
                p.Start()
                p.WaitForExit()
            End If

            ' Other strings containing ';' get the XPO provider prefix added, while LocalDB
            ' strings are kept without it and have it stripped if present.
            If connection.Contains(";") AndAlso ((connection.ToLower().Contains("xpoprovider=") = False) AndAlso (connection.ToLower().Contains("(localdb)") = False)) Then
                connection = "XpoProvider=MSSqlServer;" + connection
            End If
            If connection.ToLower().Contains("(localdb)") AndAlso connection.StartsWith("XpoProvider=MSSqlServer;") Then
                connection = connection.Substring("XpoProvider=MSSqlServer;".Length)
            End If

            Try
                ' For an AttachDbFilename ending in .mdf, the file's folder is created first;
                ' errors here go to ex.Save and don't stop the check.
                Dim m As Match = Regex.Match(connection, "AttachDbFilename=""(?'filepath'[^""]+.mdf)")
                If m.Success Then
                    Dim fi As FileInfo = New FileInfo(m.Groups("filepath").Value)
                    fi.Directory.Create()
                End If
            Catch ex As Exception
                ex.Save()
            End Try

            ' DatabaseAndSchema lets XPO create the database and schema when they are missing; the
            ' success message appears only in manual mode.
            If XpoDefault.GetConnectionProvider(connection, AutoCreateOption.DatabaseAndSchema).IsNotNull() Then
                If Not auto Then
                    XtraMessageBox.Show("Verbindung erfolgreich! (Bitte starten Sie das Postbuch neu damit die Änderungen wirksam werden.)", "Elledex Postbuch", MessageBoxButtons.OK)
                End If

                Return True
            End If

        Catch ex As Exception
            If connection.ToLower().Contains("(localdb)") AndAlso Not retry Then
                RecreateLocalDBInstance()
                Return CheckSQLConnectionString(connection, auto, True)
            End If
            Return False
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Stops and deletes the LocalDB instance, then creates and starts it again, waiting up to 15
    ''' seconds per command; errors in the first block are ignored so creation still runs.
    ''' </summary>
    Private Shared Sub RecreateLocalDBInstance()
        Dim timeout As Integer = 15000

        Try
            Dim p As Process = New Process()
            ' The same Process object is reused by swapping StartInfo between runs.
            p.StartInfo = New ProcessStartInfo("cmd.exe", "/c sqllocaldb stop {0}".FormatWith("MSSQLLocalDBElledexPostbuch")) With {
                            .CreateNoWindow = True,
                            .WindowStyle = ProcessWindowStyle.Hidden
                            }
            p.Start()
            p.WaitForExit(timeout)
            p.StartInfo = New ProcessStartInfo("cmd.exe", "/c sqllocaldb delete {0}".FormatWith("MSSQLLocalDBElledexPostbuch")) With {
                            .CreateNoWindow = True,
                            .WindowStyle = ProcessWindowStyle.Hidden
                            }
            p.Start()
            p.WaitForExit(timeout)

        Catch ex As Exception

        End Try

        Try
            Dim p As Process = New Process()
            p.StartInfo = New ProcessStartInfo("cmd.exe", "/c sqllocaldb create {0}".FormatWith("MSSQLLocalDBElledexPostbuch")) With {
                            .CreateNoWindow = True,
                            .WindowStyle = ProcessWindowStyle.Hidden
                            }
            p.Start()
            p.WaitForExit(timeout)
            p.StartInfo = New ProcessStartInfo("cmd.exe", "/c sqllocaldb start {0}".FormatWith("MSSQLLocalDBElledexPostbuch")) With {
                            .CreateNoWindow = True,
                            .WindowStyle = ProcessWindowStyle.Hidden
                            }
            p.Start()
            p.WaitForExit(timeout)
        Catch ex As Exception

        End Try
    End Sub
End Class
