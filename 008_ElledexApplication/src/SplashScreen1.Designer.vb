<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SplashScreen1
    Inherits DevExpress.XtraSplashScreen.SplashScreen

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
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.LabelState = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.PictureBoxCompany = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.Image = My.Resources.Resources.outlook_elledex_gross
        Me.PictureBoxLogo.Location = New System.Drawing.Point(12, 12)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(400, 160)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'LabelState
        '
        Me.LabelState.Location = New System.Drawing.Point(12, 184)
        Me.LabelState.Name = "LabelState"
        Me.LabelState.Size = New System.Drawing.Size(400, 20)
        Me.LabelState.Text = "Starte Outlook Elledex"
        '
        'LabelVersion
        '
        Me.LabelVersion.Location = New System.Drawing.Point(12, 220)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(200, 20)
        '
        'PictureBoxCompany
        '
        Me.PictureBoxCompany.Image = My.Resources.Resources.pelnenix_software_180x32
        Me.PictureBoxCompany.Location = New System.Drawing.Point(232, 212)
        Me.PictureBoxCompany.Name = "PictureBoxCompany"
        Me.PictureBoxCompany.Size = New System.Drawing.Size(180, 32)
        '
        'SplashScreen1
        '
        Me.ClientSize = New System.Drawing.Size(424, 256)
        Me.Controls.Add(Me.PictureBoxLogo)
        Me.Controls.Add(Me.LabelState)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.PictureBoxCompany)
        Me.Name = "SplashScreen1"
        Me.Text = "Outlook Elledex"
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBoxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LabelState As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents PictureBoxCompany As System.Windows.Forms.PictureBox
End Class
