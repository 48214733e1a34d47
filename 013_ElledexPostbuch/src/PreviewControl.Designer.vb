<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PreviewControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.RichEditControl1 = New DevExpress.XtraRichEdit.RichEditControl()
        Me.PreviewHandlerHostControl1 = New Elledex.PreviewHandler.PreviewHandlerHost.PreviewHandlerHostControl()
        Me.SpreadsheetControl1 = New DevExpress.XtraSpreadsheet.SpreadsheetControl()
        Me.PdfViewer1 = New DevExpress.XtraPdfViewer.PdfViewer()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichEditControl1
        '
        Me.RichEditControl1.AcceptsTab = False
        Me.RichEditControl1.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.RichEditControl1.Appearance.Text.Options.UseTextOptions = True
        Me.RichEditControl1.Appearance.Text.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.RichEditControl1.Appearance.Text.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.RichEditControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichEditControl1.Location = New System.Drawing.Point(0, 0)
        Me.RichEditControl1.Name = "RichEditControl1"
        Me.RichEditControl1.Options.Behavior.OfficeScrolling = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.RichEditControl1.Options.Behavior.Zooming = DevExpress.XtraRichEdit.DocumentCapability.Enabled
        Me.RichEditControl1.Options.Fields.UseCurrentCultureDateTimeFormat = False
        Me.RichEditControl1.Options.HorizontalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RichEditControl1.Options.Import.FallbackFormat = DevExpress.XtraRichEdit.DocumentFormat.Rtf
        Me.RichEditControl1.Options.MailMerge.KeepLastParagraph = False
        Me.RichEditControl1.Options.VerticalRuler.Visibility = DevExpress.XtraRichEdit.RichEditRulerVisibility.Hidden
        Me.RichEditControl1.Options.VerticalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Visible
        Me.RichEditControl1.ReadOnly = True
        Me.RichEditControl1.Size = New System.Drawing.Size(460, 451)
        Me.RichEditControl1.TabIndex = 3
        Me.RichEditControl1.Views.PrintLayoutView.AllowDisplayLineNumbers = False
        CType(Me.RichEditControl1.Views.SimpleView, DevExpress.XtraRichEdit.RichEditView).ZoomFactor = CType(0.9!, Single)
        '
        'PreviewHandlerHostControl1
        '
        Me.PreviewHandlerHostControl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PreviewHandlerHostControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewHandlerHostControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewHandlerHostControl1.FilePath = Nothing
        Me.PreviewHandlerHostControl1.Location = New System.Drawing.Point(0, 0)
        Me.PreviewHandlerHostControl1.Name = "PreviewHandlerHostControl1"
        Me.PreviewHandlerHostControl1.Size = New System.Drawing.Size(460, 451)
        Me.PreviewHandlerHostControl1.TabIndex = 5
        '
        'SpreadsheetControl1
        '
        Me.SpreadsheetControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadsheetControl1.Location = New System.Drawing.Point(0, 0)
        Me.SpreadsheetControl1.Name = "SpreadsheetControl1"
        Me.SpreadsheetControl1.Options.Behavior.FreezePanes = DevExpress.XtraSpreadsheet.DocumentCapability.Hidden
        Me.SpreadsheetControl1.ReadOnly = True
        Me.SpreadsheetControl1.Size = New System.Drawing.Size(460, 451)
        Me.SpreadsheetControl1.TabIndex = 7
        Me.SpreadsheetControl1.Text = "SpreadsheetControl1"
        '
        'PdfViewer1
        '
        Me.PdfViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PdfViewer1.Location = New System.Drawing.Point(0, 0)
        Me.PdfViewer1.Name = "PdfViewer1"
        Me.PdfViewer1.PasswordAttemptsLimit = 5
        Me.PdfViewer1.Size = New System.Drawing.Size(460, 451)
        Me.PdfViewer1.TabIndex = 8
        Me.PdfViewer1.Visible = False
        Me.PdfViewer1.ZoomMode = DevExpress.XtraPdfViewer.PdfZoomMode.PageLevel
        '
        'PictureEdit1
        '
        Me.PictureEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureEdit1.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.ReadOnly = True
        Me.PictureEdit1.Properties.ShowZoomSubMenu = DevExpress.Utils.DefaultBoolean.True
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.PictureEdit1.Size = New System.Drawing.Size(460, 451)
        Me.PictureEdit1.TabIndex = 9
        Me.PictureEdit1.Visible = False
        '
        'PreviewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RichEditControl1)
        Me.Controls.Add(Me.PreviewHandlerHostControl1)
        Me.Controls.Add(Me.SpreadsheetControl1)
        Me.Controls.Add(Me.PdfViewer1)
        Me.Controls.Add(Me.PictureEdit1)
        Me.Name = "PreviewControl"
        Me.Size = New System.Drawing.Size(460, 451)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RichEditControl1 As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents PreviewHandlerHostControl1 As Elledex.PreviewHandler.PreviewHandlerHost.PreviewHandlerHostControl
    Friend WithEvents SpreadsheetControl1 As DevExpress.XtraSpreadsheet.SpreadsheetControl
    Friend WithEvents PdfViewer1 As DevExpress.XtraPdfViewer.PdfViewer
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
End Class
