' Defers add-in initialization until the companion application can be reached. If its process
' already runs in this session, this waits ten seconds and runs Inititialize on a thread-pool
' thread. Otherwise it initializes after the first new Calendar explorer.
Imports System.Reactive
Imports System.Reactive.Linq
Imports AddinExpress.MSO
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class AddinModule
	Inherits AddinExpress.MSO.ADXAddinModule

	Private Async Sub AddinModule_AddinStartupComplete(sender As Object, e As System.EventArgs) Handles Me.AddinStartupComplete
		' A canceled start skips all deferred initialization, so canConnect keeps its previous
		' value.
		If Me.IsStartCanceled Then
			Exit Sub
		End If

		Try
			canConnect = AppConnector.IsElledexApplicationProcessRunning

			If canConnect Then
				Await Task.Delay(10000)
				Await Task.Run(Sub() Inititialize())
			Else
				' The folder-name check runs four seconds after the event, so it sees whatever
				' folder the explorer shows by then. Take(1) ends the subscription after the first
				' match, and initialization follows ten seconds later.
				Dim s = Observable _
					.FromEventPattern(Me.adxOutlookEvents, "NewExplorer") _
					.Delay(TimeSpan.FromSeconds(4)) _
					.Where(Function(args)
											 Return TypeOf args.EventArgs Is Outlook.Explorer AndAlso TryCast(args.EventArgs, Outlook.Explorer).CurrentFolder.Name = "Calendar"
									 End Function) _
					.Take(1)

				s.Do(Sub(args) System.Diagnostics.Debug.Print("Batman")) _
					.Delay(TimeSpan.FromSeconds(10)) _
					.Subscribe(Sub(args)
											 canConnect = True
											 Inititialize()
										 End Sub, Sub(ex) ex.Save())
			End If

		Catch ex As Exception
			ex.Save()
		End Try
	End Sub

End Class
