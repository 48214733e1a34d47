' Gives the add-in an IApplication for talking to the companion application. GetElledexApplication
' works under one lock: it reads a registry switch once and, if IPC is allowed and the process
' runs in this session, tries IPC ports until a remote application with Forms answers. Otherwise
' it returns the shared local AppConnector, whose Forms and Outlook are local connectors. The IPC
' connector and the remote app are static and reused across calls. ShutDown and ShutDownElledex
' disconnect that connector, and Start launches the executable beside this assembly.
Imports Microsoft.Win32
Imports System.Runtime.Remoting
Imports Elledex.Contracts

Public NotInheritable Class AppConnector
	Implements IApplication

	Private Shared _ipcConnector As IpcDataConnector(Of IApplication)
	Private Shared app As IApplication


	''' <summary>
	''' The constructor is private, so this field is where the local fallback instance is created.
	''' </summary>
	Private Shared appCommandLine As IApplication = New AppConnector
	Private ReadOnly _forms As FormConnector
	Private ReadOnly _outlookConnector As OutlookConnector
	''' <summary>
	''' Nothing means the registry switch has not been read yet. IPC is attempted only while the
	''' value is False.
	''' </summary>
	Private Shared _disableIPC As Boolean?
	Private Shared ReadOnly _appSync As New Object

	Private Sub New()
		_forms = New FormConnector
		_outlookConnector = New OutlookConnector
	End Sub

	''' <summary>
	''' Counts processes of either executable name, but only those in the caller's session.
	''' </summary>
	Shared Function IsElledexApplicationProcessRunning() As Boolean
		Return (System.Diagnostics.Process.GetProcessesByName("Elledex.Application").Where(Function(proc) System.Diagnostics.Process.GetCurrentProcess().SessionId = proc.SessionId).Count > 0) Or
									 (System.Diagnostics.Process.GetProcessesByName("Elledex.Application.vshost").Where(Function(proc) System.Diagnostics.Process.GetCurrentProcess().SessionId = proc.SessionId).Count > 0)
	End Function

	''' <summary>
	''' Folder item changes are not passed on while HKCU\Software\Outlook Elledex "DisableAutoRefresh" is set.
	''' </summary>
	Shared Function GetDisableAutoRefresh() As Boolean
		Using k As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
			' A missing key gives False, because OpenSubKey returns Nothing for it.
			Return k.IsNotNull AndAlso CBool(k.GetValue("DisableAutoRefresh", False))
		End Using
	End Function

	Shared Function GetElledexApplication(Optional focus As Boolean = True) As IApplication
		Try
			SyncLock _appSync
			Try
				If Not _disableIPC.HasValue Then
					Using k As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
						_disableIPC = k.IsNotNull AndAlso CBool(k.GetValue("DisableIPC", False))
					End Using
				End If
			Catch ex As Exception
			End Try

			' A Nothing value also fails this test, so IPC is skipped on any call where the
			' registry read failed.
			If _disableIPC = False Then

				If IsElledexApplicationProcessRunning() Then
					If _ipcConnector.IsNull Then
						_ipcConnector = New IpcDataConnector(Of IApplication)
					End If


					Dim name As String = $"ElledexApp-{Environment.UserName}"
					Dim portName As String = name
					' Both -1 and 0 try the bare name. Values 1 to 10 add a suffix, for example
					' "ElledexApp-<user>3", so there are up to 12 attempts.
					For i As Integer = -1 To 10
						Try
							If i > 0 Then
								portName = $"{name}{i.ToString()}"
							End If

							If _ipcConnector.IsNotNull Then
								app = _ipcConnector.Establish("ElledexApp", portName)
							End If

							' A connection counts only when the remote side also returns Forms.
							' Otherwise the loop tries the next port.
							If app.IsNotNull AndAlso app.Forms.IsNotNull Then
								Exit For
							End If
						Catch ex As RemotingException
							If _ipcConnector.IsNotNull Then
								_ipcConnector.Disconnect()
							End If

							app = Nothing

							' A remoting failure on the last port disables IPC for the rest of the
							' process. Earlier failures just move on to the next port.
							If i = 10 Then
								_disableIPC = True
								_ipcConnector = Nothing
							End If
						Catch ex As Exception
							' Any other error disables IPC at once. The remaining passes then skip
							' Establish because the connector is Nothing.
							_disableIPC = True

							If _ipcConnector.IsNotNull Then
								_ipcConnector.Disconnect()
							End If

							_ipcConnector = Nothing

							app = Nothing
						End Try
					Next


				Else
					' Drops the proxy to a process that has ended, so a later call builds a new
					' connector.
					app = Nothing

					If _ipcConnector.IsNotNull Then
						_ipcConnector.Disconnect()
						_ipcConnector = Nothing
					End If
				End If
			End If

			' Brings the first matching process to the front, whether or not IPC succeeded.
			If focus Then
				Try
					Using proc As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("Elledex.Application").Where(Function(p) p.SessionId = System.Diagnostics.Process.GetCurrentProcess().SessionId).FirstOrDefault
						If proc.IsNotNull Then
							AppActivate(proc.Id)
						End If
					End Using
				Catch ex As Exception
				End Try
			End If

			If app.IsNull Then
				Return appCommandLine
			Else
				Return app
			End If
			End SyncLock
		Catch ex As System.ComponentModel.Win32Exception
			Common.ShowError(ex, False, "", "")
			Return Nothing
		Catch ex As Exception
			Common.ShowError(ex, True, "", "")
			Return Nothing
		End Try
	End Function

	Public ReadOnly Property Forms As IFormConnector Implements IApplication.Forms
		Get
			Return _forms
		End Get
	End Property

	Public Sub ShutDown() Implements IApplication.ShutDown
		If _ipcConnector.IsNotNull Then
			_ipcConnector.Disconnect()
		End If
	End Sub

	''' <summary>
	''' Disconnects and then launches the executable with the /q switch, only while a process runs
	''' in this session.
	''' </summary>
	Public Shared Sub ShutDownElledex()
		If IsElledexApplicationProcessRunning() Then
			If _ipcConnector.IsNotNull Then
				_ipcConnector.Disconnect()
			End If
			Start("/q")
		End If
	End Sub

	Public Shared Sub Start(Optional args As String = "")
		Try
			' Sleeps one second per pass while more than three processes run, up to ten seconds in
			' total. It launches regardless once the passes end.
			For i = 1 To 10
				If GetCountOfElledexProcessRunning() > 3 Then
					System.Threading.Thread.Sleep(1000)
				End If
			Next
			Process.Start(IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Elledex.Application.exe"), args)

		Catch ex As Exception
			Common.ShowError(ex, True, "", "")
		End Try
	End Sub

	Private Shared Function GetCountOfElledexProcessRunning() As Integer
		Dim count As Integer = 0

		For Each proc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("Elledex.Application")
			If proc.SessionId = System.Diagnostics.Process.GetCurrentProcess().SessionId Then
				count += 1
			End If
		Next
		For Each proc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("Elledex.Application.vshost")
			If proc.SessionId = System.Diagnostics.Process.GetCurrentProcess().SessionId Then
				count += 1
			End If
		Next
		Return count
	End Function

	''' <summary>
	''' Does nothing on the local fallback.
	''' </summary>
	Public Sub Show() Implements IApplication.Show
	End Sub

	''' <summary>
	''' The add-in's side has no command line of its own: 008 reads the switches that Start hands it.
	''' </summary>
	Public ReadOnly Property CommandLineArgs As ICollection(Of String) = New List(Of String) Implements IApplication.CommandLineArgs

	''' <summary>
	''' Does nothing on the local fallback.
	''' </summary>
	Public Sub InitializeConfig() Implements IApplication.InitializeConfig
	End Sub

	''' <summary>
	''' Does nothing on the local fallback.
	''' </summary>
	Public Sub CheckCommandLineArgs() Implements IApplication.CheckCommandLineArgs
	End Sub

	Public ReadOnly Property Outlook As IOutlookConnector Implements IApplication.Outlook
		Get
			Return _outlookConnector
		End Get
	End Property
End Class
