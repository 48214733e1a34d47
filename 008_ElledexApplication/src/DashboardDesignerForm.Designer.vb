<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DashboardDesignerForm
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DashboardDesigner1 = New DevExpress.DashboardWin.DashboardDesigner()
        Me.SuspendLayout()
        '
        'DashboardDesigner1
        '
        Me.DashboardDesigner1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DashboardDesigner1.Name = "DashboardDesigner1"
        '
        'DashboardDesignerForm
        '
        Me.ClientSize = New System.Drawing.Size(1200, 800)
        Me.Controls.Add(Me.DashboardDesigner1)
        Me.Name = "DashboardDesignerForm"
        Me.Text = "Dashboard Designer"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DashboardDesigner1 As DevExpress.DashboardWin.DashboardDesigner
End Class
