Namespace Elledex.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ActivityLockedForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivityLockedForm))
        Me.SimpleButtonUserCall = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelControlTXT = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleButtonUserEMail = New DevExpress.XtraEditors.SimpleButton()
        Me.ContainerFixComponent1 = New Elledex.VisualStudioHelper.ContainerFixComponent(Me.components)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButtonUserCall
        '
        Me.SimpleButtonUserCall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonUserCall.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.SimpleButtonUserCall.Enabled = False
        Me.SimpleButtonUserCall.Location = New System.Drawing.Point(15, 176)
        Me.SimpleButtonUserCall.Name = "SimpleButtonUserCall"
        Me.SimpleButtonUserCall.Size = New System.Drawing.Size(101, 22)
        Me.SimpleButtonUserCall.TabIndex = 2
        Me.SimpleButtonUserCall.Text = "Benutzer anrufen"
        Me.SimpleButtonUserCall.ToolTip = "Den Benutzer anrufen der den Vorgang gerade geöffnet hat"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.DialogResult = System.Windows.Forms.DialogResult.No
        Me.SimpleButton2.Location = New System.Drawing.Point(391, 175)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(101, 23)
        Me.SimpleButton2.TabIndex = 0
        Me.SimpleButton2.Text = "Nur lesen"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton3.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.SimpleButton3.Location = New System.Drawing.Point(284, 175)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(101, 23)
        Me.SimpleButton3.TabIndex = 1
        Me.SimpleButton3.Text = "Entsperren"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.LabelControlTXT)
        Me.LayoutControl1.Location = New System.Drawing.Point(3, 4)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(503, 166)
        Me.LayoutControl1.TabIndex = 3
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'LabelControlTXT
        '
        Me.LabelControlTXT.Location = New System.Drawing.Point(12, 12)
        Me.LabelControlTXT.Name = "LabelControlTXT"
        Me.LabelControlTXT.Size = New System.Drawing.Size(474, 130)
        Me.LabelControlTXT.StyleController = Me.LayoutControl1
        Me.LabelControlTXT.TabIndex = 4
        Me.LabelControlTXT.Text = resources.GetString("LabelControlTXT.Text")
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(503, 166)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LabelControlTXT
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(483, 146)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'SimpleButtonUserEMail
        '
        Me.SimpleButtonUserEMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButtonUserEMail.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.SimpleButtonUserEMail.Enabled = False
        Me.SimpleButtonUserEMail.Location = New System.Drawing.Point(122, 176)
        Me.SimpleButtonUserEMail.Name = "SimpleButtonUserEMail"
        Me.SimpleButtonUserEMail.Size = New System.Drawing.Size(101, 22)
        Me.SimpleButtonUserEMail.TabIndex = 4
        Me.SimpleButtonUserEMail.Text = "Benutzer fragen"
        Me.SimpleButtonUserEMail.ToolTip = "Eine E-Mail an den Benutzer schreiben der den Vorgang gerade geöffnet hat"
        '
        'ActivityLockedForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 210)
        Me.Controls.Add(Me.SimpleButtonUserEMail)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.SimpleButton3)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.SimpleButtonUserCall)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 225)
        Me.Name = "ActivityLockedForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Der Vorgang ist schreibgeschützt"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SimpleButtonUserCall As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LabelControlTXT As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButtonUserEMail As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ContainerFixComponent1 As VisualStudioHelper.ContainerFixComponent
End Class
End Namespace
