' Runs as an install-time component: after the base install step, it calls
' InstallerForm.TryInstallPDFCreator on a worker thread and waits for it, showing any exception in
' a message box instead of letting the install fail.
Imports System.ComponentModel
Imports System.Configuration.Install

<RunInstaller(True)>
Public Class Installer
    Inherits System.Configuration.Install.Installer

    Private components As IContainer

    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New Container()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overrides Sub Install(stateSaver As IDictionary)
        Try
            MyBase.Install(stateSaver)
            ' Code to run after installation
            Dim installTask = Task.Run(Sub() InstallerForm.TryInstallPDFCreator())
            ' Wait rethrows a failure from the task wrapped in an AggregateException, which the
            ' Catch below displays.
            installTask.Wait()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
