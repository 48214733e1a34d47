Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.DashboardCommon
Imports Elledex.Core

''' <summary>
''' The dashboard designer that MainForm opens for admins. It edits the file DashboardFileName and,
''' when closed with changes that the user wants kept, writes it back the way Common.ReadCryptedFile
''' reads it; MainForm then reloads the dashboard.
''' </summary>
Public Class DashboardDesignerForm

    Public Enum DashboardDesignerType
        Dashboard
    End Enum

    Public Property DashboardFileName As String
    Public Property DesignerType As DashboardDesignerType

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub DashboardDesignerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Text = "Dashboard Designer - " & Path.GetFileName(DashboardFileName)
            Dim dashboard As New Dashboard
            ' A file that isn't there (no public Views folder to copy the template into) opens the template
            ' beside the program; an empty file opens an empty dashboard.
            Dim xml = Common.ReadCryptedFile(If(File.Exists(DashboardFileName), DashboardFileName, Path.Combine(System.Windows.Forms.Application.StartupPath, "Dashboard.xml")))
            If xml.IsNotEmpty Then
                dashboard.LoadFromXDocument(XDocument.Parse(Elledex.DashboardDataSources.DataSources.ReplaceDashboardDataSourcesDll(xml)))
            End If
            DashboardDesigner1.Dashboard = dashboard
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

    Private Sub DashboardDesignerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If DashboardDesigner1.IsDashboardModified Then
                Select Case ControlExtension.ShowMsgBox("Sollen die Änderungen am Dashboard gespeichert werden?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes
                        Directory.CreateDirectory(Path.GetDirectoryName(DashboardFileName))
                        Common.WriteCryptedFile(DashboardDesigner1.Dashboard.SaveToXDocument().ToString(), DashboardFileName)
                        ' The user's local copy, which the main window reloads when the designer closes.
                        File.Copy(DashboardFileName, Path.Combine(Common.LocalWorkingPath, "Views", Path.GetFileName(DashboardFileName)), True)
                    Case DialogResult.Cancel
                        e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            ex.Show("")
        End Try
    End Sub

End Class
