Namespace Elledex.Core
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stundennachweis
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stundennachweis))
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary5 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.table3 = New DevExpress.XtraReports.UI.XRTable()
        Me.tableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.checkBox1 = New DevExpress.XtraReports.UI.XRCheckBox()
        Me.tableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tableCell28 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell44 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell40 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell41 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.ReportHeaderBand = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.labelHeadline2nd = New DevExpress.XtraReports.UI.XRLabel()
        Me.labelAbsenderKomplett = New DevExpress.XtraReports.UI.XRLabel()
        Me.labelAdresse = New DevExpress.XtraReports.UI.XRLabel()
        Me.labelAbsender = New DevExpress.XtraReports.UI.XRLabel()
        Me.labelHeadLine = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMarginBand = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.Signature = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.table5 = New DevExpress.XtraReports.UI.XRTable()
        Me.tableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell22 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell26 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell29 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.Work = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrRichText1 = New DevExpress.XtraReports.UI.XRRichText()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.table1 = New DevExpress.XtraReports.UI.XRTable()
        Me.tableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell25 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.tableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell27 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPageInfo2 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.table2 = New DevExpress.XtraReports.UI.XRTable()
        Me.tableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.tableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell24 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.tableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.Title = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.calculatedFieldFahrtkosten = New DevExpress.XtraReports.UI.CalculatedField()
        Me.calculatedFieldAbzug = New DevExpress.XtraReports.UI.CalculatedField()
        Me.calculatedFieldGesamt = New DevExpress.XtraReports.UI.CalculatedField()
        Me.calculatedFieldGesamt19Prozent = New DevExpress.XtraReports.UI.CalculatedField()
        Me.calculatedFieldGesamtInklMwSt = New DevExpress.XtraReports.UI.CalculatedField()
        Me.Address = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Headline = New DevExpress.XtraReports.Parameters.Parameter()
        Me.InvoiceNr = New DevExpress.XtraReports.Parameters.Parameter()
        Me.ContactPerson = New DevExpress.XtraReports.Parameters.Parameter()
        Me.PaymentTerms = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Headline2nd = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index1Name = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index2Name = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index3Name = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index4Name = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index5Name = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index6Name = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsName = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsVorname = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsNachname = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsFirma = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsAbteilung = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsEmail = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsFax = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsFunk = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsOrt = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsKurzzeichen = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsStrasse = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsTel = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsKommentar = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsAnrede = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsPosition = New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsStandort = New DevExpress.XtraReports.Parameters.Parameter()
        CType(Me.table3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.table5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrRichText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.table1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.table2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.table3})
        Me.Detail.Dpi = 254.0!
        Me.Detail.HeightF = 127.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("Start", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'table3
        '
        Me.table3.BorderColor = System.Drawing.Color.Silver
        Me.table3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.table3.Dpi = 254.0!
        Me.table3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.table3.Name = "table3"
        Me.table3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.tableRow4, Me.tableRow5})
        Me.table3.SizeF = New System.Drawing.SizeF(1860.0!, 127.0!)
        Me.table3.StylePriority.UseBorderColor = False
        Me.table3.StylePriority.UseBorders = False
        '
        'tableRow4
        '
        Me.tableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tableCell18, Me.tableCell20, Me.tableCell9, Me.tableCell19, Me.tableCell13, Me.tableCell21})
        Me.tableRow4.Dpi = 254.0!
        Me.tableRow4.Name = "tableRow4"
        Me.tableRow4.Weight = 1.0R
        '
        'tableCell18
        '
        Me.tableCell18.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell18.CanShrink = True
        Me.tableCell18.Dpi = 254.0!
        Me.tableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Start]")})
        Me.tableCell18.Name = "tableCell18"
        Me.tableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell18.StylePriority.UseBorders = False
        Me.tableCell18.StylePriority.UsePadding = False
        Me.tableCell18.Text = "tableCell18"
        Me.tableCell18.TextFormatString = "{0:dd.MM.yyyy HH:mm'h'}"
        Me.tableCell18.Weight = 0.30725806500945263R
        '
        'tableCell20
        '
        Me.tableCell20.Borders = CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell20.CanShrink = True
        Me.tableCell20.Dpi = 254.0!
        Me.tableCell20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[VorgangBetreff]")})
        Me.tableCell20.Multiline = True
        Me.tableCell20.Name = "tableCell20"
        Me.tableCell20.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell20.StylePriority.UseBorders = False
        Me.tableCell20.StylePriority.UsePadding = False
        Me.tableCell20.Text = "tableCell20"
        Me.tableCell20.Weight = 1.126843907703696R
        '
        'tableCell9
        '
        Me.tableCell9.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell9.Dpi = 254.0!
        Me.tableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Duration]")})
        Me.tableCell9.Name = "tableCell9"
        Me.tableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell9.StylePriority.UseBorders = False
        Me.tableCell9.StylePriority.UsePadding = False
        Me.tableCell9.Text = "tableCell9"
        Me.tableCell9.Weight = 0.3179629354834151R
        '
        'tableCell19
        '
        Me.tableCell19.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell19.CanShrink = True
        Me.tableCell19.Dpi = 254.0!
        Me.tableCell19.Name = "tableCell19"
        Me.tableCell19.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell19.StylePriority.UseBorders = False
        Me.tableCell19.StylePriority.UsePadding = False
        Me.tableCell19.StylePriority.UseTextAlignment = False
        XrSummary1.FormatString = "{0:d""d ""hh""h ""mm""min""}"
        Me.tableCell19.Summary = XrSummary1
        Me.tableCell19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell19.Weight = 0.32231324194871946R
        '
        'tableCell13
        '
        Me.tableCell13.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell13.CanShrink = True
        Me.tableCell13.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.checkBox1})
        Me.tableCell13.Dpi = 254.0!
        Me.tableCell13.Name = "tableCell13"
        Me.tableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell13.StylePriority.UseBorders = False
        Me.tableCell13.StylePriority.UsePadding = False
        Me.tableCell13.StylePriority.UseTextAlignment = False
        XrSummary2.IgnoreNullValues = True
        Me.tableCell13.Summary = XrSummary2
        Me.tableCell13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.tableCell13.Weight = 0.3760970589879111R
        '
        'checkBox1
        '
        Me.checkBox1.BorderColor = System.Drawing.Color.Transparent
        Me.checkBox1.Dpi = 254.0!
        Me.checkBox1.LocationFloat = New DevExpress.Utils.PointFloat(79.13538!, 0.0!)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.SizeF = New System.Drawing.SizeF(63.5!, 63.5!)
        Me.checkBox1.StylePriority.UseBorderColor = False
        Me.checkBox1.StylePriority.UseTextAlignment = False
        '
        'tableCell21
        '
        Me.tableCell21.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell21.CanShrink = True
        Me.tableCell21.Dpi = 254.0!
        Me.tableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SpesenTextKurz]")})
        Me.tableCell21.Name = "tableCell21"
        Me.tableCell21.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell21.StylePriority.UseBorders = False
        Me.tableCell21.StylePriority.UsePadding = False
        Me.tableCell21.StylePriority.UseTextAlignment = False
        XrSummary3.FormatString = "{0:c2}"
        Me.tableCell21.Summary = XrSummary3
        Me.tableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.tableCell21.Weight = 0.5495247908668061R
        '
        'tableRow5
        '
        Me.tableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tableCell28, Me.tableCell35, Me.tableCell38, Me.tableCell44, Me.tableCell40, Me.tableCell41})
        Me.tableRow5.Dpi = 254.0!
        Me.tableRow5.Name = "tableRow5"
        Me.tableRow5.Weight = 1.0R
        '
        'tableCell28
        '
        Me.tableCell28.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell28.CanShrink = True
        Me.tableCell28.Dpi = 254.0!
        Me.tableCell28.Name = "tableCell28"
        Me.tableCell28.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell28.StylePriority.UseBorders = False
        Me.tableCell28.StylePriority.UsePadding = False
        Me.tableCell28.Weight = 0.30725791670434544R
        '
        'tableCell35
        '
        Me.tableCell35.Borders = CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell35.CanShrink = True
        Me.tableCell35.Dpi = 254.0!
        Me.tableCell35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TerminText]")})
        Me.tableCell35.Multiline = True
        Me.tableCell35.Name = "tableCell35"
        Me.tableCell35.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell35.StylePriority.UseBorders = False
        Me.tableCell35.StylePriority.UsePadding = False
        Me.tableCell35.Text = "tableCell35"
        Me.tableCell35.Weight = 1.1268439096558163R
        '
        'tableCell38
        '
        Me.tableCell38.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell38.CanShrink = True
        Me.tableCell38.Dpi = 254.0!
        Me.tableCell38.Name = "tableCell38"
        Me.tableCell38.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell38.StylePriority.UseBorders = False
        Me.tableCell38.StylePriority.UsePadding = False
        Me.tableCell38.Weight = 0.3179628822407918R
        '
        'tableCell44
        '
        Me.tableCell44.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell44.Dpi = 254.0!
        Me.tableCell44.Name = "tableCell44"
        Me.tableCell44.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell44.StylePriority.UseBorders = False
        Me.tableCell44.StylePriority.UsePadding = False
        Me.tableCell44.Weight = 0.3223132415134619R
        '
        'tableCell40
        '
        Me.tableCell40.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell40.CanShrink = True
        Me.tableCell40.Dpi = 254.0!
        Me.tableCell40.Name = "tableCell40"
        Me.tableCell40.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell40.StylePriority.UseBorders = False
        Me.tableCell40.StylePriority.UsePadding = False
        Me.tableCell40.Weight = 0.376097261790342R
        '
        'tableCell41
        '
        Me.tableCell41.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell41.CanShrink = True
        Me.tableCell41.Dpi = 254.0!
        Me.tableCell41.Name = "tableCell41"
        Me.tableCell41.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell41.StylePriority.UseBorders = False
        Me.tableCell41.StylePriority.UsePadding = False
        Me.tableCell41.Weight = 0.5495247880952426R
        '
        'ReportHeaderBand
        '
        Me.ReportHeaderBand.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.labelHeadline2nd, Me.labelAbsenderKomplett, Me.labelAdresse, Me.labelAbsender, Me.labelHeadLine})
        Me.ReportHeaderBand.Dpi = 254.0!
        Me.ReportHeaderBand.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ReportHeaderBand.HeightF = 1013.0!
        Me.ReportHeaderBand.Name = "ReportHeaderBand"
        Me.ReportHeaderBand.StylePriority.UseFont = False
        '
        'labelHeadline2nd
        '
        Me.labelHeadline2nd.Dpi = 254.0!
        Me.labelHeadline2nd.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?Headline2nd")})
        Me.labelHeadline2nd.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.labelHeadline2nd.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 915.564!)
        Me.labelHeadline2nd.Multiline = True
        Me.labelHeadline2nd.Name = "labelHeadline2nd"
        Me.labelHeadline2nd.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.labelHeadline2nd.SizeF = New System.Drawing.SizeF(1860.0!, 50.48236!)
        Me.labelHeadline2nd.StylePriority.UseFont = False
        '
        'labelAbsenderKomplett
        '
        Me.labelAbsenderKomplett.Dpi = 254.0!
        Me.labelAbsenderKomplett.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", resources.GetString("labelAbsenderKomplett.ExpressionBindings"))})
        Me.labelAbsenderKomplett.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.labelAbsenderKomplett.LocationFloat = New DevExpress.Utils.PointFloat(1246.396!, 374.25!)
        Me.labelAbsenderKomplett.Multiline = True
        Me.labelAbsenderKomplett.Name = "labelAbsenderKomplett"
        Me.labelAbsenderKomplett.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.labelAbsenderKomplett.SizeF = New System.Drawing.SizeF(613.604!, 390.5015!)
        Me.labelAbsenderKomplett.StylePriority.UseFont = False
        '
        'labelAdresse
        '
        Me.labelAdresse.Dpi = 254.0!
        Me.labelAdresse.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?Address")})
        Me.labelAdresse.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 484.0815!)
        Me.labelAdresse.Multiline = True
        Me.labelAdresse.Name = "labelAdresse"
        Me.labelAdresse.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.labelAdresse.SizeF = New System.Drawing.SizeF(948.5998!, 280.67!)
        '
        'labelAbsender
        '
        Me.labelAbsender.Dpi = 254.0!
        Me.labelAbsender.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?AbsFirma+' - '+?AbsStrasse+' - '+?AbsOrt")})
        Me.labelAbsender.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.labelAbsender.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 374.25!)
        Me.labelAbsender.Multiline = True
        Me.labelAbsender.Name = "labelAbsender"
        Me.labelAbsender.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.labelAbsender.SizeF = New System.Drawing.SizeF(948.5998!, 58.42001!)
        Me.labelAbsender.StylePriority.UseFont = False
        '
        'labelHeadLine
        '
        Me.labelHeadLine.CanShrink = True
        Me.labelHeadLine.Dpi = 254.0!
        Me.labelHeadLine.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?Headline")})
        Me.labelHeadLine.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelHeadLine.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 819.8912!)
        Me.labelHeadLine.Name = "labelHeadLine"
        Me.labelHeadLine.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        Me.labelHeadLine.SizeF = New System.Drawing.SizeF(1860.0!, 74.50629!)
        Me.labelHeadLine.StylePriority.UseFont = False
        Me.labelHeadLine.StylePriority.UsePadding = False
        '
        'TopMarginBand1
        '
        Me.TopMarginBand1.Dpi = 254.0!
        Me.TopMarginBand1.HeightF = 120.0!
        Me.TopMarginBand1.Name = "TopMarginBand1"
        '
        'BottomMarginBand
        '
        Me.BottomMarginBand.Dpi = 254.0!
        Me.BottomMarginBand.HeightF = 120.0!
        Me.BottomMarginBand.Name = "BottomMarginBand"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.Signature, Me.table5, Me.Work, Me.XrRichText1})
        Me.ReportFooter.Dpi = 254.0!
        Me.ReportFooter.HeightF = 571.5002!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'Signature
        '
        Me.Signature.Dpi = 254.0!
        Me.Signature.ImageUrl = "C:\Users\jdoe\Desktop\sign.bmp"
        Me.Signature.LocationFloat = New DevExpress.Utils.PointFloat(946.1049!, 246.5003!)
        Me.Signature.Name = "Signature"
        Me.Signature.SizeF = New System.Drawing.SizeF(889.8951!, 299.9999!)
        Me.Signature.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'table5
        '
        Me.table5.BorderColor = System.Drawing.Color.Silver
        Me.table5.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.table5.Dpi = 254.0!
        Me.table5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 24.99993!)
        Me.table5.Name = "table5"
        Me.table5.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.tableRow7})
        Me.table5.SizeF = New System.Drawing.SizeF(1860.0!, 96.70839!)
        Me.table5.StylePriority.UseBorderColor = False
        Me.table5.StylePriority.UseBorders = False
        '
        'tableRow7
        '
        Me.tableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tableCell15, Me.tableCell22, Me.tableCell26, Me.tableCell29})
        Me.tableRow7.Dpi = 254.0!
        Me.tableRow7.Name = "tableRow7"
        Me.tableRow7.Weight = 1.0R
        '
        'tableCell15
        '
        Me.tableCell15.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell15.CanShrink = True
        Me.tableCell15.Dpi = 254.0!
        Me.tableCell15.Multiline = True
        Me.tableCell15.Name = "tableCell15"
        Me.tableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell15.StylePriority.UseBorders = False
        Me.tableCell15.StylePriority.UsePadding = False
        Me.tableCell15.Text = "Summe"
        Me.tableCell15.Weight = 1.4341015658529699R
        '
        'tableCell22
        '
        Me.tableCell22.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell22.Dpi = 254.0!
        Me.tableCell22.Name = "tableCell22"
        Me.tableCell22.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell22.StylePriority.UseBorders = False
        Me.tableCell22.StylePriority.UsePadding = False
        Me.tableCell22.Weight = 0.3179637841947609R
        '
        'tableCell26
        '
        Me.tableCell26.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell26.Dpi = 254.0!
        Me.tableCell26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([Duration])")})
        Me.tableCell26.Name = "tableCell26"
        Me.tableCell26.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell26.StylePriority.UseBorders = False
        Me.tableCell26.StylePriority.UsePadding = False
        Me.tableCell26.StylePriority.UseTextAlignment = False
        XrSummary4.IgnoreNullValues = True
        XrSummary4.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.tableCell26.Summary = XrSummary4
        Me.tableCell26.Text = "tableCell26"
        Me.tableCell26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell26.TextFormatString = "{0:d""d ""hh""h ""mm""min""}"
        Me.tableCell26.Weight = 0.32231340652362184R
        '
        'tableCell29
        '
        Me.tableCell29.Borders = DevExpress.XtraPrinting.BorderSide.Left
        Me.tableCell29.Dpi = 254.0!
        Me.tableCell29.Name = "tableCell29"
        Me.tableCell29.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell29.StylePriority.UseBorders = False
        Me.tableCell29.StylePriority.UsePadding = False
        Me.tableCell29.StylePriority.UseTextAlignment = False
        XrSummary5.IgnoreNullValues = True
        Me.tableCell29.Summary = XrSummary5
        Me.tableCell29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.tableCell29.Weight = 0.9256212434286479R
        '
        'Work
        '
        Me.Work.BackColor = System.Drawing.Color.Transparent
        Me.Work.BorderColor = System.Drawing.Color.Black
        Me.Work.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        Me.Work.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.Work.BorderWidth = 1.0!
        Me.Work.Dpi = 254.0!
        Me.Work.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Work.ForeColor = System.Drawing.Color.Black
        Me.Work.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 166.5819!)
        Me.Work.Multiline = True
        Me.Work.Name = "Work"
        Me.Work.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.Work.SizeF = New System.Drawing.SizeF(889.1432!, 404.9183!)
        Me.Work.StylePriority.UseBackColor = False
        Me.Work.StylePriority.UseBorderColor = False
        Me.Work.StylePriority.UseBorderDashStyle = False
        Me.Work.StylePriority.UseBorders = False
        Me.Work.StylePriority.UseBorderWidth = False
        Me.Work.StylePriority.UseFont = False
        Me.Work.StylePriority.UseForeColor = False
        Me.Work.StylePriority.UsePadding = False
        Me.Work.StylePriority.UseTextAlignment = False
        Me.Work.Text = "Die Arbeit wurde ordnungsgemäß erbracht?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ja O" & Global.Microsoft.VisualBasic.ChrW(9) & "Nein O"
        Me.Work.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrRichText1
        '
        Me.XrRichText1.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrRichText1.Dpi = 254.0!
        Me.XrRichText1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.XrRichText1.LocationFloat = New DevExpress.Utils.PointFloat(889.1432!, 166.5819!)
        Me.XrRichText1.Name = "XrRichText1"
        Me.XrRichText1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrRichText1.SerializableRtfString = resources.GetString("XrRichText1.SerializableRtfString")
        Me.XrRichText1.SizeF = New System.Drawing.SizeF(968.2109!, 404.9181!)
        Me.XrRichText1.StylePriority.UseBorders = False
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.table1, Me.table2})
        Me.PageHeader.Dpi = 254.0!
        Me.PageHeader.HeightF = 285.7499!
        Me.PageHeader.Name = "PageHeader"
        '
        'table1
        '
        Me.table1.BorderColor = System.Drawing.Color.Black
        Me.table1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.table1.BorderWidth = 1.0!
        Me.table1.Dpi = 254.0!
        Me.table1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.table1.Name = "table1"
        Me.table1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.tableRow1, Me.tableRow2})
        Me.table1.SizeF = New System.Drawing.SizeF(1860.0!, 127.0!)
        Me.table1.StylePriority.UseBorderColor = False
        Me.table1.StylePriority.UseBorders = False
        Me.table1.StylePriority.UseBorderWidth = False
        '
        'tableRow1
        '
        Me.tableRow1.Borders = DevExpress.XtraPrinting.BorderSide.Top
        Me.tableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tableCell1, Me.tableCell2, Me.tableCell6, Me.tableCell25})
        Me.tableRow1.Dpi = 254.0!
        Me.tableRow1.Name = "tableRow1"
        Me.tableRow1.StylePriority.UseBorders = False
        Me.tableRow1.Weight = 1.0R
        '
        'tableCell1
        '
        Me.tableCell1.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell1.Dpi = 254.0!
        Me.tableCell1.Name = "tableCell1"
        Me.tableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell1.StylePriority.UseBorders = False
        Me.tableCell1.StylePriority.UsePadding = False
        Me.tableCell1.Text = "Beleg-Nr."
        Me.tableCell1.Weight = 0.8928571089063884R
        '
        'tableCell2
        '
        Me.tableCell2.Borders = DevExpress.XtraPrinting.BorderSide.Top
        Me.tableCell2.Dpi = 254.0!
        Me.tableCell2.Name = "tableCell2"
        Me.tableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell2.StylePriority.UseBorders = False
        Me.tableCell2.StylePriority.UsePadding = False
        Me.tableCell2.Text = "Beleg-Datum"
        Me.tableCell2.Weight = 0.8942999798836584R
        '
        'tableCell6
        '
        Me.tableCell6.Borders = DevExpress.XtraPrinting.BorderSide.Top
        Me.tableCell6.Dpi = 254.0!
        Me.tableCell6.Name = "tableCell6"
        Me.tableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell6.StylePriority.UseBorders = False
        Me.tableCell6.StylePriority.UsePadding = False
        Me.tableCell6.Text = "Ansprechpartner"
        Me.tableCell6.Weight = 1.5982603491689162R
        '
        'tableCell25
        '
        Me.tableCell25.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell25.Dpi = 254.0!
        Me.tableCell25.Name = "tableCell25"
        Me.tableCell25.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell25.StylePriority.UseBorders = False
        Me.tableCell25.StylePriority.UsePadding = False
        Me.tableCell25.StylePriority.UseTextAlignment = False
        Me.tableCell25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.tableCell25.Weight = 0.8024402920834672R
        '
        'tableRow2
        '
        Me.tableRow2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.tableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tableCell7, Me.tableCell8, Me.tableCell11, Me.tableCell27})
        Me.tableRow2.Dpi = 254.0!
        Me.tableRow2.Name = "tableRow2"
        Me.tableRow2.StylePriority.UseBorders = False
        Me.tableRow2.Weight = 1.0R
        '
        'tableCell7
        '
        Me.tableCell7.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell7.Dpi = 254.0!
        Me.tableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?InvoiceNr")})
        Me.tableCell7.Name = "tableCell7"
        Me.tableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell7.StylePriority.UseBorders = False
        Me.tableCell7.StylePriority.UsePadding = False
        Me.tableCell7.Weight = 0.8928571089063884R
        '
        'tableCell8
        '
        Me.tableCell8.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.tableCell8.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPageInfo1})
        Me.tableCell8.Dpi = 254.0!
        Me.tableCell8.Name = "tableCell8"
        Me.tableCell8.StylePriority.UseBorders = False
        Me.tableCell8.Weight = 0.8942999422244519R
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPageInfo1.Dpi = 254.0!
        Me.XrPageInfo1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(397.1954!, 60.85417!)
        Me.XrPageInfo1.StyleName = "PageInfo"
        Me.XrPageInfo1.StylePriority.UseBorders = False
        Me.XrPageInfo1.StylePriority.UseFont = False
        Me.XrPageInfo1.StylePriority.UsePadding = False
        Me.XrPageInfo1.TextFormatString = "{0:dd.MM.yyyy}"
        '
        'tableCell11
        '
        Me.tableCell11.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.tableCell11.Dpi = 254.0!
        Me.tableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?ContactPerson")})
        Me.tableCell11.Name = "tableCell11"
        Me.tableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell11.StylePriority.UseBorders = False
        Me.tableCell11.StylePriority.UsePadding = False
        Me.tableCell11.Weight = 1.5982603411330332R
        '
        'tableCell27
        '
        Me.tableCell27.Borders = CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.tableCell27.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPageInfo2})
        Me.tableCell27.Dpi = 254.0!
        Me.tableCell27.Name = "tableCell27"
        Me.tableCell27.StylePriority.UseBorders = False
        Me.tableCell27.Weight = 0.8024406576441826R
        '
        'XrPageInfo2
        '
        Me.XrPageInfo2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPageInfo2.Dpi = 254.0!
        Me.XrPageInfo2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.XrPageInfo2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPageInfo2.Name = "XrPageInfo2"
        Me.XrPageInfo2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.XrPageInfo2.SizeF = New System.Drawing.SizeF(353.7511!, 60.85417!)
        Me.XrPageInfo2.StyleName = "PageInfo"
        Me.XrPageInfo2.StylePriority.UseBorders = False
        Me.XrPageInfo2.StylePriority.UseFont = False
        Me.XrPageInfo2.StylePriority.UsePadding = False
        Me.XrPageInfo2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrPageInfo2.TextFormatString = "Seite {0} / {1}"
        '
        'table2
        '
        Me.table2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.table2.Dpi = 254.0!
        Me.table2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 230.1874!)
        Me.table2.Name = "table2"
        Me.table2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.tableRow3})
        Me.table2.SizeF = New System.Drawing.SizeF(1860.0!, 55.56248!)
        Me.table2.StylePriority.UseBorders = False
        '
        'tableRow3
        '
        Me.tableRow3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.tableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.tableCell16, Me.tableCell14, Me.tableCell10, Me.tableCell23, Me.tableCell24, Me.tableCell17})
        Me.tableRow3.Dpi = 254.0!
        Me.tableRow3.Name = "tableRow3"
        Me.tableRow3.StylePriority.UseBorders = False
        Me.tableRow3.Weight = 1.0R
        '
        'tableCell16
        '
        Me.tableCell16.BackColor = System.Drawing.Color.Transparent
        Me.tableCell16.BorderColor = System.Drawing.Color.Silver
        Me.tableCell16.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell16.Dpi = 254.0!
        Me.tableCell16.Name = "tableCell16"
        Me.tableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell16.StylePriority.UseBackColor = False
        Me.tableCell16.StylePriority.UseBorderColor = False
        Me.tableCell16.StylePriority.UseBorders = False
        Me.tableCell16.StylePriority.UsePadding = False
        Me.tableCell16.StylePriority.UseTextAlignment = False
        Me.tableCell16.Text = "Datum"
        Me.tableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell16.Weight = 0.30725777923621317R
        '
        'tableCell14
        '
        Me.tableCell14.BackColor = System.Drawing.Color.Transparent
        Me.tableCell14.BorderColor = System.Drawing.Color.Silver
        Me.tableCell14.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell14.Dpi = 254.0!
        Me.tableCell14.Name = "tableCell14"
        Me.tableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell14.StylePriority.UseBackColor = False
        Me.tableCell14.StylePriority.UseBorderColor = False
        Me.tableCell14.StylePriority.UseBorders = False
        Me.tableCell14.StylePriority.UsePadding = False
        Me.tableCell14.Text = " Leistungsbeschreibung"
        Me.tableCell14.Weight = 1.1268436005944098R
        '
        'tableCell10
        '
        Me.tableCell10.BackColor = System.Drawing.Color.Transparent
        Me.tableCell10.BorderColor = System.Drawing.Color.Silver
        Me.tableCell10.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell10.Dpi = 254.0!
        Me.tableCell10.Multiline = True
        Me.tableCell10.Name = "tableCell10"
        Me.tableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell10.StylePriority.UseBackColor = False
        Me.tableCell10.StylePriority.UseBorderColor = False
        Me.tableCell10.StylePriority.UseBorders = False
        Me.tableCell10.StylePriority.UsePadding = False
        Me.tableCell10.StylePriority.UseTextAlignment = False
        Me.tableCell10.Text = "Dauer Soll" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.tableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell10.Weight = 0.3179639369342655R
        '
        'tableCell23
        '
        Me.tableCell23.BackColor = System.Drawing.Color.Transparent
        Me.tableCell23.BorderColor = System.Drawing.Color.Silver
        Me.tableCell23.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell23.Dpi = 254.0!
        Me.tableCell23.Multiline = True
        Me.tableCell23.Name = "tableCell23"
        Me.tableCell23.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell23.StylePriority.UseBackColor = False
        Me.tableCell23.StylePriority.UseBorderColor = False
        Me.tableCell23.StylePriority.UseBorders = False
        Me.tableCell23.StylePriority.UsePadding = False
        Me.tableCell23.StylePriority.UseTextAlignment = False
        Me.tableCell23.Text = "Dauer Ist"
        Me.tableCell23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell23.Weight = 0.3223130078108871R
        '
        'tableCell24
        '
        Me.tableCell24.BackColor = System.Drawing.Color.Transparent
        Me.tableCell24.BorderColor = System.Drawing.Color.Silver
        Me.tableCell24.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell24.Dpi = 254.0!
        Me.tableCell24.Name = "tableCell24"
        Me.tableCell24.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell24.StylePriority.UseBackColor = False
        Me.tableCell24.StylePriority.UseBorderColor = False
        Me.tableCell24.StylePriority.UseBorders = False
        Me.tableCell24.StylePriority.UsePadding = False
        Me.tableCell24.StylePriority.UseTextAlignment = False
        Me.tableCell24.Text = "Fahrtkosten"
        Me.tableCell24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell24.Weight = 0.3760966476737232R
        '
        'tableCell17
        '
        Me.tableCell17.BackColor = System.Drawing.Color.Transparent
        Me.tableCell17.BorderColor = System.Drawing.Color.Silver
        Me.tableCell17.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.tableCell17.Dpi = 254.0!
        Me.tableCell17.Name = "tableCell17"
        Me.tableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 5, 5, 254.0!)
        Me.tableCell17.StylePriority.UseBackColor = False
        Me.tableCell17.StylePriority.UseBorderColor = False
        Me.tableCell17.StylePriority.UseBorders = False
        Me.tableCell17.StylePriority.UsePadding = False
        Me.tableCell17.StylePriority.UseTextAlignment = False
        Me.tableCell17.Text = "Spesen"
        Me.tableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.tableCell17.Weight = 0.5495250277505008R
        '
        'Title
        '
        Me.Title.BackColor = System.Drawing.Color.White
        Me.Title.BorderColor = System.Drawing.SystemColors.ControlText
        Me.Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.Title.BorderWidth = 1.0!
        Me.Title.Font = New System.Drawing.Font("Arial Narrow", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Title.ForeColor = System.Drawing.Color.Teal
        Me.Title.Name = "Title"
        '
        'FieldCaption
        '
        Me.FieldCaption.BackColor = System.Drawing.Color.Transparent
        Me.FieldCaption.BorderColor = System.Drawing.SystemColors.ControlText
        Me.FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.FieldCaption.BorderWidth = 1.0!
        Me.FieldCaption.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.FieldCaption.ForeColor = System.Drawing.Color.Black
        Me.FieldCaption.Name = "FieldCaption"
        '
        'PageInfo
        '
        Me.PageInfo.BackColor = System.Drawing.Color.White
        Me.PageInfo.BorderColor = System.Drawing.SystemColors.ControlText
        Me.PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.PageInfo.BorderWidth = 1.0!
        Me.PageInfo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.PageInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PageInfo.Name = "PageInfo"
        '
        'DataField
        '
        Me.DataField.BackColor = System.Drawing.Color.Transparent
        Me.DataField.BorderColor = System.Drawing.SystemColors.ControlText
        Me.DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.DataField.BorderWidth = 1.0!
        Me.DataField.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.DataField.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataField.Name = "DataField"
        Me.DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        '
        'calculatedFieldFahrtkosten
        '
        Me.calculatedFieldFahrtkosten.Expression = "iif([Terminintern],0,([TerminKostenh]/60*[TerminFahrzeitMinutes])+(([TerminKm]*[T" & _
    "erminKostenKm])))"
        Me.calculatedFieldFahrtkosten.FieldType = DevExpress.XtraReports.UI.FieldType.[Decimal]
        Me.calculatedFieldFahrtkosten.Name = "calculatedFieldFahrtkosten"
        '
        'calculatedFieldAbzug
        '
        Me.calculatedFieldAbzug.Expression = "(([TerminKostensatz]/60)*[TerminDifferenzMinutes]*-1)+((([TerminKostensatz]/60)*" & _
    "[DurationMinutes])*[TerminRabatt]*-1)"
        Me.calculatedFieldAbzug.FieldType = DevExpress.XtraReports.UI.FieldType.[Decimal]
        Me.calculatedFieldAbzug.Name = "calculatedFieldAbzug"
        '
        'calculatedFieldGesamt
        '
        Me.calculatedFieldGesamt.Expression = "([TerminKostensatz]/60)*[DurationMinutes]+[calculatedFieldAbzug]+iif(IsNullOrEmp" & _
    "ty([Spesen]),0,[Spesen])+[calculatedFieldFahrtkosten]"
        Me.calculatedFieldGesamt.FieldType = DevExpress.XtraReports.UI.FieldType.[Decimal]
        Me.calculatedFieldGesamt.Name = "calculatedFieldGesamt"
        '
        'calculatedFieldGesamt19Prozent
        '
        Me.calculatedFieldGesamt19Prozent.Expression = "[calculatedFieldGesamt]*0.19"
        Me.calculatedFieldGesamt19Prozent.FieldType = DevExpress.XtraReports.UI.FieldType.[Decimal]
        Me.calculatedFieldGesamt19Prozent.Name = "calculatedFieldGesamt19Prozent"
        '
        'calculatedFieldGesamtInklMwSt
        '
        Me.calculatedFieldGesamtInklMwSt.Expression = "[calculatedFieldGesamt]*1.19"
        Me.calculatedFieldGesamtInklMwSt.FieldType = DevExpress.XtraReports.UI.FieldType.[Decimal]
        Me.calculatedFieldGesamtInklMwSt.Name = "calculatedFieldGesamtInklMwSt"
        '
        'Address
        '
        Me.Address.Name = "Address"
        Me.Address.Visible = False
        '
        'Headline
        '
        Me.Headline.Name = "Headline"
        Me.Headline.ValueInfo = "Stundennachweis"
        '
        'InvoiceNr
        '
        Me.InvoiceNr.Name = "InvoiceNr"
        '
        'ContactPerson
        '
        Me.ContactPerson.Name = "ContactPerson"
        '
        'PaymentTerms
        '
        Me.PaymentTerms.Name = "PaymentTerms"
        '
        'Headline2nd
        '
        Me.Headline2nd.Name = "Headline2nd"
        '
        'Index1Name
        '
        Me.Index1Name.Name = "Index1Name"
        '
        'Index2Name
        '
        Me.Index2Name.Name = "Index2Name"
        '
        'Index3Name
        '
        Me.Index3Name.Name = "Index3Name"
        '
        'Index4Name
        '
        Me.Index4Name.Name = "Index4Name"
        '
        'Index5Name
        '
        Me.Index5Name.Name = "Index5Name"
        '
        'Index6Name
        '
        Me.Index6Name.Name = "Index6Name"
        '
        'AbsName
        '
        Me.AbsName.Name = "AbsName"
        '
        'AbsVorname
        '
        Me.AbsVorname.Name = "AbsVorname"
        '
        'AbsNachname
        '
        Me.AbsNachname.Name = "AbsNachname"
        '
        'AbsFirma
        '
        Me.AbsFirma.Name = "AbsFirma"
        '
        'AbsAbteilung
        '
        Me.AbsAbteilung.Name = "AbsAbteilung"
        '
        'AbsEmail
        '
        Me.AbsEmail.Name = "AbsEmail"
        '
        'AbsFax
        '
        Me.AbsFax.Name = "AbsFax"
        '
        'AbsFunk
        '
        Me.AbsFunk.Name = "AbsFunk"
        '
        'AbsOrt
        '
        Me.AbsOrt.Name = "AbsOrt"
        '
        'AbsKurzzeichen
        '
        Me.AbsKurzzeichen.Name = "AbsKurzzeichen"
        '
        'AbsStrasse
        '
        Me.AbsStrasse.Name = "AbsStrasse"
        '
        'AbsTel
        '
        Me.AbsTel.Name = "AbsTel"
        '
        'AbsKommentar
        '
        Me.AbsKommentar.Name = "AbsKommentar"
        '
        'AbsAnrede
        '
        Me.AbsAnrede.Name = "AbsAnrede"
        '
        'AbsPosition
        '
        Me.AbsPosition.Name = "AbsPosition"
        '
        'AbsStandort
        '
        Me.AbsStandort.Name = "AbsStandort"
        '
        'Stundennachweis
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.ReportHeaderBand, Me.TopMarginBand1, Me.BottomMarginBand, Me.ReportFooter, Me.PageHeader})
        Me.Bookmark = "OI-Stundennachweis"
        Me.CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {Me.calculatedFieldFahrtkosten, Me.calculatedFieldAbzug, Me.calculatedFieldGesamt, Me.calculatedFieldGesamt19Prozent, Me.calculatedFieldGesamtInklMwSt})
        Me.DisplayName = "Stundennachweis"
        Me.Dpi = 254.0!
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Margins = New System.Drawing.Printing.Margins(119, 120, 120, 120)
        Me.PageHeight = 2970
        Me.PageWidth = 2100
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Address, Me.Headline, Me.InvoiceNr, Me.ContactPerson, Me.PaymentTerms, Me.Headline2nd, Me.Index1Name, Me.Index2Name, Me.Index3Name, Me.Index4Name, Me.Index5Name, Me.Index6Name, Me.AbsName, Me.AbsVorname, Me.AbsNachname, Me.AbsFirma, Me.AbsAbteilung, Me.AbsEmail, Me.AbsFax, Me.AbsFunk, Me.AbsOrt, Me.AbsKurzzeichen, Me.AbsStrasse, Me.AbsTel, Me.AbsKommentar, Me.AbsAnrede, Me.AbsPosition, Me.AbsStandort})
        Me.ReportPrintOptions.DetailCountAtDesignTime = 4
        Me.ReportPrintOptions.DetailCountOnEmptyDataSource = 4
        Me.ReportUnit = DevExpress.XtraReports.UI.ReportUnit.TenthsOfAMillimeter
        Me.RequestParameters = False
        Me.SnapGridSize = 31.75!
        Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.Version = "18.2"
        CType(Me.table3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.table5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrRichText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.table1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.table2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents table3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents tableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents checkBox1 As DevExpress.XtraReports.UI.XRCheckBox
    Friend WithEvents tableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tableCell28 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell35 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell38 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell44 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell40 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell41 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents ReportHeaderBand As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents labelHeadline2nd As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents labelAbsenderKomplett As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents labelAdresse As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents labelAbsender As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents labelHeadLine As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents Signature As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents table5 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents tableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell22 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell26 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell29 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Work As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrRichText1 As DevExpress.XtraReports.UI.XRRichText
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents table1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents tableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell25 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents tableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell27 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents table2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents tableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents tableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell24 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Title As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents FieldCaption As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents PageInfo As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents DataField As DevExpress.XtraReports.UI.XRControlStyle
    Friend WithEvents calculatedFieldFahrtkosten As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents calculatedFieldAbzug As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents calculatedFieldGesamt As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents calculatedFieldGesamt19Prozent As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents calculatedFieldGesamtInklMwSt As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents Address As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Headline As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents InvoiceNr As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents ContactPerson As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents PaymentTerms As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Headline2nd As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index1Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index2Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index3Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index4Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index5Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index6Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsName As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsVorname As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsNachname As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsFirma As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsAbteilung As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsEmail As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsFax As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsFunk As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsOrt As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsKurzzeichen As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsStrasse As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsTel As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsKommentar As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsAnrede As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsPosition As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents AbsStandort As DevExpress.XtraReports.Parameters.Parameter
End Class
End Namespace
