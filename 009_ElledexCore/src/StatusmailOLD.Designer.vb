#Region "Using directives"


Imports System.ComponentModel
Imports System.Collections.Generic
Imports DevExpress.Printing.ExportHelpers
Imports System.Security.Policy
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports Elledex.Core
Imports Elledex.Core.Items
Imports DevExpress.XtraReports.UI
Imports Elledex.Core.Items.MasterData
Imports Elledex.Core.Items.Settings
Imports DevExpress.XtraReports
Imports Elledex.Core.Options
Imports DevExpress.XtraEditors
Imports Elledex.Contracts

#End Region

Namespace Elledex.Core
    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Public Class StatusmailOLD
        Inherits DevExpress.XtraReports.UI.XtraReport

        Public Sub New()
            InitializeComponent()

        End Sub

#Region "Component Designer generated code"
        'XtraReport overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    'Required by the Component Designer
        Private components As System.ComponentModel.IContainer

        ' NOTE: The following procedure is required by the Component Designer
        ' It can be modified using the Component Designer. 
        ' Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            components = New ComponentModel.Container()
            Dim resources = New ComponentModel.ComponentResourceManager(GetType(StatusMail))
            Detail = New DevExpress.XtraReports.UI.DetailBand()
            XrTable3 = New DevExpress.XtraReports.UI.XRTable()
            XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDirection = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellTyp = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell123 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellText = New DevExpress.XtraReports.UI.XRTableCell()
            XrRichText1 = New DevExpress.XtraReports.UI.XRRichText()
            XrTableCellSubject = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellMailTo = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellMailSenderEmailAddress = New DevExpress.XtraReports.UI.XRTableCell()
            TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
            XrLabelStatusText = New DevExpress.XtraReports.UI.XRLabel()
            StatusMailType = New DevExpress.XtraReports.Parameters.Parameter()
            BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
            XrLabelSubject = New DevExpress.XtraReports.UI.XRLabel()
            ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
            XrTable5 = New DevExpress.XtraReports.UI.XRTable()
            XrTableRow24 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell25 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellStatus = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow26 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellImportance = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow25 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell27 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell28 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow23 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell22 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow22 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellDueDate = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow21 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTable4 = New DevExpress.XtraReports.UI.XRTable()
            XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
            XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
            XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell47 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell48 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell49 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTable2 = New DevExpress.XtraReports.UI.XRTable()
            XrTableRow16 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionCompany = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellCompany = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow19 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionName = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellName = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow20 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionDepartment = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellDepartment = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow8 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionBusTel1 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellBusTel1 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow15 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionBusTel2 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellBusTel2 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionMobil = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellMobil = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow17 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionMail = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellMail = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow18 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellDescriptionWWW = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellWWW = New DevExpress.XtraReports.UI.XRTableCell()
            XrTable9 = New DevExpress.XtraReports.UI.XRTable()
            XrTableRow9 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellIndex1Description = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellIndex1 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow10 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellIndex2Description = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellIndex2 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow12 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellIndex3Description = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellIndex3 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow11 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellIndex4Description = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellIndex4 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow14 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellIndex5Description = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellIndex5 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow13 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCellIndex6Description = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCellIndex6 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow27 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
            XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
            XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
            ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
            XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
            BindingSource1 = New System.Windows.Forms.BindingSource(components)
            BindingSource2 = New System.Windows.Forms.BindingSource(components)
            ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
            CType(XrTable3, ComponentModel.ISupportInitialize).BeginInit()
            CType(XrRichText1, ComponentModel.ISupportInitialize).BeginInit()
            CType(XrTable5, ComponentModel.ISupportInitialize).BeginInit()
            CType(XrTable4, ComponentModel.ISupportInitialize).BeginInit()
            CType(XrTable2, ComponentModel.ISupportInitialize).BeginInit()
            CType(XrTable9, ComponentModel.ISupportInitialize).BeginInit()
            CType(BindingSource1, ComponentModel.ISupportInitialize).BeginInit()
            CType(BindingSource2, ComponentModel.ISupportInitialize).BeginInit()
            CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
            CType(Me, ComponentModel.ISupportInitialize).BeginInit()
            ' 
            ' Detail
            ' 
            Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {
            XrTable3})
            Detail.Dpi = 254F
            Detail.HeightF = 100.5417F
            Detail.Name = "Detail"
            Detail.Padding = New PaddingInfo(0, 0, 0, 0, 254F)
            Detail.SortFields.AddRange(New GroupField() {New GroupField("EntryDate", XRColumnSortOrder.Ascending)})
            Detail.TextAlignment = TextAlignment.TopCenter
            ' 
            ' XrTable3
            ' 
            XrTable3.BorderColor = Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(216, Byte), Integer))
            XrTable3.Borders = CType((((BorderSide.Left Or BorderSide.Top) Or BorderSide.Bottom) Or BorderSide.Right), BorderSide)
            XrTable3.Dpi = 254F
            XrTable3.KeepTogether = True
            XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
            XrTable3.Name = "XrTable3"
            XrTable3.Padding = New PaddingInfo(0, 0, 5, 5, 254F)
            XrTable3.Rows.AddRange(New XRTableRow() {XrTableRow3})
            XrTable3.SizeF = New SizeF(2715.26F, 100.5417F)
            XrTable3.StylePriority.UseBorderColor = False
            XrTable3.StylePriority.UseBorders = False
            XrTable3.StylePriority.UsePadding = False
            XrTable3.StylePriority.UseTextAlignment = False
            XrTable3.TextAlignment = TextAlignment.TopCenter
            ' 
            ' XrTableRow3
            ' 
            XrTableRow3.Cells.AddRange(New XRTableCell() {XrTableCellDirection, XrTableCellTyp, XrTableCell5, XrTableCell123, XrTableCellText, XrTableCellSubject, XrTableCellMailTo, XrTableCellMailSenderEmailAddress})
            XrTableRow3.Dpi = 254F
            XrTableRow3.KeepTogether = False
            XrTableRow3.Name = "XrTableRow3"
            XrTableRow3.Weight = 1D
            ' 
            ' XrTableCellDirection
            ' 
            XrTableCellDirection.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.Direction")})
            XrTableCellDirection.Dpi = 254F
            XrTableCellDirection.Name = "XrTableCellDirection"
            XrTableCellDirection.Scripts.OnBeforePrint = "XrTableCellDirection_BeforePrint"
            XrTableCellDirection.StylePriority.UseTextAlignment = False
            XrTableCellDirection.Text = "XrTableCellDirection"
            XrTableCellDirection.TextAlignment = TextAlignment.TopCenter
            XrTableCellDirection.Weight = 0.10453695755789946R
            ' 
            ' XrTableCellTyp
            ' 
            XrTableCellTyp.CanShrink = True
            XrTableCellTyp.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.Type")})
            XrTableCellTyp.Dpi = 254F
            XrTableCellTyp.KeepTogether = True
            XrTableCellTyp.Multiline = True
            XrTableCellTyp.Name = "XrTableCellTyp"
            XrTableCellTyp.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellTyp.Scripts.OnBeforePrint = "SetTyp"
            XrTableCellTyp.StylePriority.UsePadding = False
            XrTableCellTyp.StylePriority.UseTextAlignment = False
            XrTableCellTyp.TextAlignment = TextAlignment.TopCenter
            XrTableCellTyp.Weight = 0.16007951488161916R
            ' 
            ' XrTableCell5
            ' 
            XrTableCell5.CanShrink = True
            XrTableCell5.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.EntryDate", "{0:dd.MM.yyyy HH:mm}")})
            XrTableCell5.Dpi = 254F
            XrTableCell5.KeepTogether = True
            XrTableCell5.Multiline = True
            XrTableCell5.Name = "XrTableCell5"
            XrTableCell5.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell5.StylePriority.UsePadding = False
            XrTableCell5.StylePriority.UseTextAlignment = False
            XrTableCell5.TextAlignment = TextAlignment.TopCenter
            XrTableCell5.Weight = 0.18054248001578354R
            ' 
            ' XrTableCell123
            ' 
            XrTableCell123.CanShrink = True
            XrTableCell123.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.User")})
            XrTableCell123.Dpi = 254F
            XrTableCell123.ForeColor = Color.Black
            XrTableCell123.KeepTogether = True
            XrTableCell123.Multiline = True
            XrTableCell123.Name = "XrTableCell123"
            XrTableCell123.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell123.StylePriority.UseForeColor = False
            XrTableCell123.StylePriority.UsePadding = False
            XrTableCell123.StylePriority.UseTextAlignment = False
            XrTableCell123.TextAlignment = TextAlignment.TopCenter
            XrTableCell123.Weight = 0.2390084505008479R
            ' 
            ' XrTableCellText
            ' 
            XrTableCellText.CanShrink = True
            XrTableCellText.Controls.AddRange(New XRControl() {XrRichText1})
            XrTableCellText.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.Text")})
            XrTableCellText.Dpi = 254F
            XrTableCellText.KeepTogether = True
            XrTableCellText.Multiline = True
            XrTableCellText.Name = "XrTableCellText"
            XrTableCellText.Padding = New PaddingInfo(0, 0, 0, 0, 254F)
            XrTableCellText.StylePriority.UsePadding = False
            XrTableCellText.Weight = 0.8434286608346284R
            ' 
            ' XrRichText1
            ' 
            XrRichText1.BorderColor = Color.Transparent
            XrRichText1.Borders = BorderSide.None
            XrRichText1.CanShrink = True
            XrRichText1.DataBindings.AddRange(New XRBinding() {New XRBinding("Rtf", Nothing, "ActivityEntries.Text")})
            XrRichText1.Dpi = 254F
            XrRichText1.Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
            XrRichText1.KeepTogether = True
            XrRichText1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
            XrRichText1.Name = "XrRichText1"
            XrRichText1.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrRichText1.Scripts.OnBeforePrint = "XrRichText1_BeforePrint"
            XrRichText1.SerializableRtfString = resources.GetString("XrRichText1.SerializableRtfString")
            XrRichText1.SizeF = New SizeF(760.7F, 97.8F)
            XrRichText1.StylePriority.UseBorderColor = False
            XrRichText1.StylePriority.UseBorders = False
            XrRichText1.StylePriority.UseFont = False
            XrRichText1.StylePriority.UsePadding = False
            ' 
            ' XrTableCellSubject
            ' 
            XrTableCellSubject.BorderColor = Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(216, Byte), Integer))
            XrTableCellSubject.CanShrink = True
            XrTableCellSubject.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.Subject"), New XRBinding("NavigateUrl", Nothing, "ActivityEntries.FilePath")})
            XrTableCellSubject.Dpi = 254F
            XrTableCellSubject.ForeColor = Color.Blue
            XrTableCellSubject.KeepTogether = True
            XrTableCellSubject.Multiline = True
            XrTableCellSubject.Name = "XrTableCellSubject"
            XrTableCellSubject.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellSubject.Scripts.OnHtmlItemCreated = "XrTableCell_HtmlItemCreated"
            XrTableCellSubject.StylePriority.UseBorderColor = False
            XrTableCellSubject.StylePriority.UseForeColor = False
            XrTableCellSubject.StylePriority.UsePadding = False
            XrTableCellSubject.StylePriority.UseTextAlignment = False
            XrTableCellSubject.TextAlignment = TextAlignment.TopCenter
            XrTableCellSubject.Weight = 0.52163185726199091R
            ' 
            ' XrTableCellMailTo
            ' 
            XrTableCellMailTo.CanShrink = True
            XrTableCellMailTo.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.Mail.To"), New XRBinding("NavigateUrl", Nothing, "ActivityEntries.Mail.To", "mailto:{0}")})
            XrTableCellMailTo.Dpi = 254F
            XrTableCellMailTo.KeepTogether = True
            XrTableCellMailTo.Multiline = True
            XrTableCellMailTo.Name = "XrTableCellMailTo"
            XrTableCellMailTo.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellMailTo.Scripts.OnHtmlItemCreated = "XrTableCell_HtmlItemCreated"
            XrTableCellMailTo.StylePriority.UsePadding = False
            XrTableCellMailTo.StylePriority.UseTextAlignment = False
            XrTableCellMailTo.TextAlignment = TextAlignment.TopCenter
            XrTableCellMailTo.Weight = 0.53543068584646405R
            ' 
            ' XrTableCellMailSenderEmailAddress
            ' 
            XrTableCellMailSenderEmailAddress.CanShrink = True
            XrTableCellMailSenderEmailAddress.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ActivityEntries.Mail.SenderEmailAddress"), New XRBinding("NavigateUrl", Nothing, "ActivityEntries.Mail.SenderEmailAddress", "mailto:{0}")})
            XrTableCellMailSenderEmailAddress.Dpi = 254F
            XrTableCellMailSenderEmailAddress.KeepTogether = True
            XrTableCellMailSenderEmailAddress.Multiline = True
            XrTableCellMailSenderEmailAddress.Name = "XrTableCellMailSenderEmailAddress"
            XrTableCellMailSenderEmailAddress.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellMailSenderEmailAddress.Scripts.OnHtmlItemCreated = "XrTableCell_HtmlItemCreated"
            XrTableCellMailSenderEmailAddress.StylePriority.UsePadding = False
            XrTableCellMailSenderEmailAddress.StylePriority.UseTextAlignment = False
            XrTableCellMailSenderEmailAddress.TextAlignment = TextAlignment.TopCenter
            XrTableCellMailSenderEmailAddress.Weight = 0.41534139310076645R
            ' 
            ' TopMargin
            ' 
            TopMargin.BorderDashStyle = BorderDashStyle.Solid
            TopMargin.Borders = BorderSide.None
            TopMargin.BorderWidth = 0F
            TopMargin.Controls.AddRange(New XRControl() {XrLabelStatusText})
            TopMargin.Dpi = 254F
            TopMargin.HeightF = 200F
            TopMargin.Name = "TopMargin"
            TopMargin.Padding = New PaddingInfo(0, 0, 0, 0, 254F)
            TopMargin.StylePriority.UseBorderDashStyle = False
            TopMargin.StylePriority.UseBorders = False
            TopMargin.StylePriority.UseBorderWidth = False
            TopMargin.TextAlignment = TextAlignment.TopLeft
            ' 
            ' XrLabelStatusText
            ' 
            XrLabelStatusText.AnchorVertical = VerticalAnchorStyles.Bottom Or VerticalAnchorStyles.Top
            XrLabelStatusText.AutoWidth = True
            XrLabelStatusText.CanGrow = False
            XrLabelStatusText.DataBindings.AddRange(New XRBinding() {New XRBinding(StatusMailType, "Tag", "")})
            XrLabelStatusText.Dpi = 254F
            XrLabelStatusText.Font = New Font("Arial", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
            XrLabelStatusText.LocationFloat = New DevExpress.Utils.PointFloat(0.74000227F, 0F)
            XrLabelStatusText.Multiline = True
            XrLabelStatusText.Name = "XrLabelStatusText"
            XrLabelStatusText.Padding = New PaddingInfo(5, 5, 0, 0, 254F)
            XrLabelStatusText.ProcessDuplicatesMode = DevExpress.XtraReports.UI.ProcessDuplicatesMode.Merge
            XrLabelStatusText.Scripts.OnBeforePrint = "XrLabelStatusText_BeforePrint"
            XrLabelStatusText.SizeF = New SizeF(2715.26F, 200F)
            XrLabelStatusText.StylePriority.UseFont = False
            ' 
            ' StatusMailType
            ' 
            StatusMailType.Description = "StatusMailType"
            StatusMailType.Name = "StatusMailType"
            StatusMailType.Type = GetType(Integer)
            StatusMailType.ValueInfo = "0"
            ' 
            ' BottomMargin
            ' 
            BottomMargin.Dpi = 254F
            BottomMargin.HeightF = 108.6216F
            BottomMargin.Name = "BottomMargin"
            BottomMargin.Padding = New PaddingInfo(0, 0, 0, 0, 254F)
            BottomMargin.TextAlignment = TextAlignment.TopCenter
            ' 
            ' XrLabelSubject
            ' 
            XrLabelSubject.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Subject"), New XRBinding("NavigateUrl", Nothing, "OITaskID", "oiopen:{0}")})
            XrLabelSubject.Dpi = 254F
            XrLabelSubject.Font = New Font("Arial", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
            XrLabelSubject.ForeColor = Color.Blue
            XrLabelSubject.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
            XrLabelSubject.Name = "XrLabelSubject"
            XrLabelSubject.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrLabelSubject.Scripts.OnHtmlItemCreated = "XrTableCell_HtmlItemCreated"
            XrLabelSubject.SizeF = New SizeF(2715.26F, 58.42F)
            XrLabelSubject.StylePriority.UseFont = False
            XrLabelSubject.StylePriority.UseForeColor = False
            XrLabelSubject.StylePriority.UsePadding = False
            XrLabelSubject.StylePriority.UseTextAlignment = False
            XrLabelSubject.TextAlignment = TextAlignment.MiddleCenter
            ' 
            ' ReportHeader
            ' 
            ReportHeader.Controls.AddRange(New XRControl() {XrTable5, XrTable4, XrTable2, XrTable9, XrLabelSubject})
            ReportHeader.Dpi = 254F
            ReportHeader.HeightF = 713F
            ReportHeader.Name = "ReportHeader"
            ReportHeader.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            ReportHeader.StylePriority.UsePadding = False
            ' 
            ' XrTable5
            ' 
            XrTable5.Dpi = 254F
            XrTable5.LocationFloat = New DevExpress.Utils.PointFloat(883.7084F, 90.48745F)
            XrTable5.Name = "XrTable5"
            XrTable5.Rows.AddRange(New XRTableRow() {XrTableRow24, XrTableRow26, XrTableRow25, XrTableRow23, XrTableRow22, XrTableRow21, XrTableRow5, XrTableRow6})
            XrTable5.SizeF = New SizeF(714.7981F, 508F)
            ' 
            ' XrTableRow24
            ' 
            XrTableRow24.Cells.AddRange(New XRTableCell() {XrTableCell25, XrTableCellStatus})
            XrTableRow24.Dpi = 254F
            XrTableRow24.Name = "XrTableRow24"
            XrTableRow24.Weight = 1D
            ' 
            ' XrTableCell25
            ' 
            XrTableCell25.CanShrink = True
            XrTableCell25.Dpi = 254F
            XrTableCell25.Name = "XrTableCell25"
            XrTableCell25.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell25.Text = "Status:"
            XrTableCell25.TextAlignment = TextAlignment.TopLeft
            XrTableCell25.Weight = 0.71652332558239778R
            ' 
            ' XrTableCellStatus
            ' 
            XrTableCellStatus.CanShrink = True
            XrTableCellStatus.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Status.Name")})
            XrTableCellStatus.Dpi = 254F
            XrTableCellStatus.Name = "XrTableCellStatus"
            XrTableCellStatus.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellStatus.Scripts.OnBeforePrint = "SetStatus"
            XrTableCellStatus.TextAlignment = TextAlignment.TopLeft
            XrTableCellStatus.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow26
            ' 
            XrTableRow26.Cells.AddRange(New XRTableCell() {XrTableCell31, XrTableCellImportance})
            XrTableRow26.Dpi = 254F
            XrTableRow26.Name = "XrTableRow26"
            XrTableRow26.Weight = 1D
            ' 
            ' XrTableCell31
            ' 
            XrTableCell31.CanShrink = True
            XrTableCell31.Dpi = 254F
            XrTableCell31.Name = "XrTableCell31"
            XrTableCell31.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell31.Text = "Priorität:"
            XrTableCell31.TextAlignment = TextAlignment.TopLeft
            XrTableCell31.Weight = 0.71652332558239778R
            ' 
            ' XrTableCellImportance
            ' 
            XrTableCellImportance.CanShrink = True
            XrTableCellImportance.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Importance")})
            XrTableCellImportance.Dpi = 254F
            XrTableCellImportance.Name = "XrTableCellImportance"
            XrTableCellImportance.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellImportance.Scripts.OnBeforePrint = "SetImportance"
            XrTableCellImportance.TextAlignment = TextAlignment.TopLeft
            XrTableCellImportance.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow25
            ' 
            XrTableRow25.Cells.AddRange(New XRTableCell() {XrTableCell27, XrTableCell28})
            XrTableRow25.Dpi = 254F
            XrTableRow25.Name = "XrTableRow25"
            XrTableRow25.Weight = 1D
            ' 
            ' XrTableCell27
            ' 
            XrTableCell27.CanShrink = True
            XrTableCell27.Dpi = 254F
            XrTableCell27.Name = "XrTableCell27"
            XrTableCell27.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell27.Text = "Zuständig:"
            XrTableCell27.TextAlignment = TextAlignment.TopLeft
            XrTableCell27.Weight = 0.71652332558239778R
            ' 
            ' XrTableCell28
            ' 
            XrTableCell28.CanShrink = True
            XrTableCell28.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "VorgangZustaendig")})
            XrTableCell28.Dpi = 254F
            XrTableCell28.Name = "XrTableCell28"
            XrTableCell28.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell28.TextAlignment = TextAlignment.TopLeft
            XrTableCell28.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow23
            ' 
            XrTableRow23.Cells.AddRange(New XRTableCell() {XrTableCell22, XrTableCell23})
            XrTableRow23.Dpi = 254F
            XrTableRow23.Name = "XrTableRow23"
            XrTableRow23.Weight = 1D
            ' 
            ' XrTableCell22
            ' 
            XrTableCell22.CanShrink = True
            XrTableCell22.Dpi = 254F
            XrTableCell22.Name = "XrTableCell22"
            XrTableCell22.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell22.Text = "Beginnt am:"
            XrTableCell22.TextAlignment = TextAlignment.TopLeft
            XrTableCell22.Weight = 0.71652332558239778R
            ' 
            ' XrTableCell23
            ' 
            XrTableCell23.CanShrink = True
            XrTableCell23.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "StartDate", "{0:dddd, d. MMMM yyyy}")})
            XrTableCell23.Dpi = 254F
            XrTableCell23.Name = "XrTableCell23"
            XrTableCell23.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell23.Scripts.OnTextChanged = "XrTableCellDate_TextChanged"
            XrTableCell23.TextAlignment = TextAlignment.TopLeft
            XrTableCell23.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow22
            ' 
            XrTableRow22.Cells.AddRange(New XRTableCell() {XrTableCell20, XrTableCellDueDate})
            XrTableRow22.Dpi = 254F
            XrTableRow22.Name = "XrTableRow22"
            XrTableRow22.Weight = 1D
            ' 
            ' XrTableCell20
            ' 
            XrTableCell20.CanShrink = True
            XrTableCell20.Dpi = 254F
            XrTableCell20.Name = "XrTableCell20"
            XrTableCell20.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell20.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCell20.Text = "Fällig am:"
            XrTableCell20.TextAlignment = TextAlignment.TopLeft
            XrTableCell20.Weight = 0.71652332558239778R
            ' 
            ' XrTableCellDueDate
            ' 
            XrTableCellDueDate.CanShrink = True
            XrTableCellDueDate.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "DueDate", "{0:dddd, d. MMMM yyyy}")})
            XrTableCellDueDate.Dpi = 254F
            XrTableCellDueDate.Name = "XrTableCellDueDate"
            XrTableCellDueDate.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDueDate.Scripts.OnTextChanged = "XrTableCellDate_TextChanged"
            XrTableCellDueDate.TextAlignment = TextAlignment.TopLeft
            XrTableCellDueDate.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow21
            ' 
            XrTableRow21.Cells.AddRange(New XRTableCell() {XrTableCell17, XrTableCell18})
            XrTableRow21.Dpi = 254F
            XrTableRow21.Name = "XrTableRow21"
            XrTableRow21.Weight = 1D
            ' 
            ' XrTableCell17
            ' 
            XrTableCell17.CanShrink = True
            XrTableCell17.Dpi = 254F
            XrTableCell17.Name = "XrTableCell17"
            XrTableCell17.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell17.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCell17.Text = "Erledigt am:"
            XrTableCell17.TextAlignment = TextAlignment.TopLeft
            XrTableCell17.Weight = 0.71652332558239778R
            ' 
            ' XrTableCell18
            ' 
            XrTableCell18.CanShrink = True
            XrTableCell18.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "DateCompleted", "{0:dddd, d. MMMM yyyy}")})
            XrTableCell18.Dpi = 254F
            XrTableCell18.Name = "XrTableCell18"
            XrTableCell18.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell18.Scripts.OnTextChanged = "XrTableCellDate_TextChanged"
            XrTableCell18.TextAlignment = TextAlignment.TopLeft
            XrTableCell18.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow5
            ' 
            XrTableRow5.Cells.AddRange(New XRTableCell() {XrTableCell2, XrTableCell3})
            XrTableRow5.Dpi = 254F
            XrTableRow5.Name = "XrTableRow5"
            XrTableRow5.Weight = 1D
            ' 
            ' XrTableCell2
            ' 
            XrTableCell2.CanShrink = True
            XrTableCell2.Dpi = 254F
            XrTableCell2.Name = "XrTableCell2"
            XrTableCell2.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell2.Text = "Erstellt am:"
            XrTableCell2.TextAlignment = TextAlignment.TopLeft
            XrTableCell2.Weight = 0.71652332558239778R
            ' 
            ' XrTableCell3
            ' 
            XrTableCell3.CanShrink = True
            XrTableCell3.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "OICreationTime", "{0:dddd, d. MMMM yyyy}")})
            XrTableCell3.Dpi = 254F
            XrTableCell3.Name = "XrTableCell3"
            XrTableCell3.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell3.Scripts.OnTextChanged = "XrTableCellDate_TextChanged"
            XrTableCell3.TextAlignment = TextAlignment.TopLeft
            XrTableCell3.Weight = 1.6008552546498491R
            ' 
            ' XrTableRow6
            ' 
            XrTableRow6.Cells.AddRange(New XRTableCell() {XrTableCell1, XrTableCell4})
            XrTableRow6.Dpi = 254F
            XrTableRow6.Name = "XrTableRow6"
            XrTableRow6.Weight = 1D
            ' 
            ' XrTableCell1
            ' 
            XrTableCell1.CanShrink = True
            XrTableCell1.Dpi = 254F
            XrTableCell1.Name = "XrTableCell1"
            XrTableCell1.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell1.Text = "von:"
            XrTableCell1.TextAlignment = TextAlignment.TopLeft
            XrTableCell1.Weight = 0.71652332558239778R
            ' 
            ' XrTableCell4
            ' 
            XrTableCell4.CanShrink = True
            XrTableCell4.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "OICreator")})
            XrTableCell4.Dpi = 254F
            XrTableCell4.Name = "XrTableCell4"
            XrTableCell4.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCell4.TextAlignment = TextAlignment.TopLeft
            XrTableCell4.Weight = 1.6008552546498491R
            ' 
            ' XrTable4
            ' 
            XrTable4.BackColor = Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(216, Byte), Integer))
            XrTable4.BorderColor = Color.White
            XrTable4.Dpi = 254F
            XrTable4.Font = New Font("Tahoma", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
            XrTable4.ForeColor = Color.White
            XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(0F, 649.2875F)
            XrTable4.Name = "XrTable4"
            XrTable4.Rows.AddRange(New XRTableRow() {XrTableRow4})
            XrTable4.SizeF = New SizeF(2715.26F, 63.5F)
            XrTable4.StylePriority.UseBackColor = False
            XrTable4.StylePriority.UseBorderColor = False
            XrTable4.StylePriority.UseFont = False
            XrTable4.StylePriority.UseForeColor = False
            XrTable4.StylePriority.UseTextAlignment = False
            XrTable4.TextAlignment = TextAlignment.TopCenter
            ' 
            ' XrTableRow4
            ' 
            XrTableRow4.Cells.AddRange(New XRTableCell() {XrTableCell8, XrTableCell13, XrTableCell14, XrTableCell15, XrTableCell16, XrTableCell47, XrTableCell48, XrTableCell49})
            XrTableRow4.Dpi = 254F
            XrTableRow4.Name = "XrTableRow4"
            XrTableRow4.Weight = 1D
            ' 
            ' XrTableCell8
            ' 
            XrTableCell8.Controls.AddRange(New XRControl() {XrPictureBox2})
            XrTableCell8.Dpi = 254F
            XrTableCell8.Multiline = True
            XrTableCell8.Name = "XrTableCell8"
            XrTableCell8.Text = "↓↑"
            XrTableCell8.Weight = 0.10453694768473R
            ' 
            ' XrPictureBox2
            ' 
            XrPictureBox2.Dpi = 254F
            XrPictureBox2.Image = CType(resources.GetObject("XrPictureBox2.Image"), Image)
            XrPictureBox2.ImageAlignment = ImageAlignment.MiddleCenter
            XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
            XrPictureBox2.Name = "XrPictureBox2"
            XrPictureBox2.SizeF = New SizeF(94.61503F, 63.5F)
            XrPictureBox2.Visible = False
            ' 
            ' XrTableCell13
            ' 
            XrTableCell13.Dpi = 254F
            XrTableCell13.Name = "XrTableCell13"
            XrTableCell13.Text = "Typ"
            XrTableCell13.Weight = 0.16007951343791261R
            ' 
            ' XrTableCell14
            ' 
            XrTableCell14.Dpi = 254F
            XrTableCell14.Name = "XrTableCell14"
            XrTableCell14.Text = "Datum"
            XrTableCell14.Weight = 0.18054250819158543R
            ' 
            ' XrTableCell15
            ' 
            XrTableCell15.Dpi = 254F
            XrTableCell15.Name = "XrTableCell15"
            XrTableCell15.Text = "User"
            XrTableCell15.Weight = 0.23900845050084793R
            ' 
            ' XrTableCell16
            ' 
            XrTableCell16.Dpi = 254F
            XrTableCell16.Name = "XrTableCell16"
            XrTableCell16.Text = "Text"
            XrTableCell16.Weight = 0.84342867769355431R
            ' 
            ' XrTableCell47
            ' 
            XrTableCell47.Dpi = 254F
            XrTableCell47.Name = "XrTableCell47"
            XrTableCell47.Text = "Betreff"
            XrTableCell47.Weight = 0.52163181073135645R
            ' 
            ' XrTableCell48
            ' 
            XrTableCell48.Dpi = 254F
            XrTableCell48.Name = "XrTableCell48"
            XrTableCell48.Text = "An"
            XrTableCell48.Weight = 0.53543069865924682R
            ' 
            ' XrTableCell49
            ' 
            XrTableCell49.Dpi = 254F
            XrTableCell49.Name = "XrTableCell49"
            XrTableCell49.Text = "Von"
            XrTableCell49.Weight = 0.41534139310076638R
            ' 
            ' XrTable2
            ' 
            XrTable2.Dpi = 254F
            XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(1598.507F, 90.48745F)
            XrTable2.Name = "XrTable2"
            XrTable2.Rows.AddRange(New XRTableRow() {XrTableRow16, XrTableRow19, XrTableRow20, XrTableRow8, XrTableRow15, XrTableRow7, XrTableRow17, XrTableRow18})
            XrTable2.SizeF = New SizeF(1116.753F, 508F)
            XrTable2.TextAlignment = TextAlignment.TopLeft
            ' 
            ' XrTableRow16
            ' 
            XrTableRow16.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionCompany, XrTableCellCompany})
            XrTableRow16.Dpi = 254F
            XrTableRow16.Name = "XrTableRow16"
            XrTableRow16.Weight = 1D
            ' 
            ' XrTableCellDescriptionCompany
            ' 
            XrTableCellDescriptionCompany.CanShrink = True
            XrTableCellDescriptionCompany.Dpi = 254F
            XrTableCellDescriptionCompany.Name = "XrTableCellDescriptionCompany"
            XrTableCellDescriptionCompany.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionCompany.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionCompany.Text = "Firma:"
            XrTableCellDescriptionCompany.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionCompany.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellCompany
            ' 
            XrTableCellCompany.CanShrink = True
            XrTableCellCompany.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.CompanyName")})
            XrTableCellCompany.Dpi = 254F
            XrTableCellCompany.Name = "XrTableCellCompany"
            XrTableCellCompany.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellCompany.TextAlignment = TextAlignment.TopLeft
            XrTableCellCompany.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow19
            ' 
            XrTableRow19.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionName, XrTableCellName})
            XrTableRow19.Dpi = 254F
            XrTableRow19.Name = "XrTableRow19"
            XrTableRow19.Weight = 1D
            ' 
            ' XrTableCellDescriptionName
            ' 
            XrTableCellDescriptionName.CanShrink = True
            XrTableCellDescriptionName.Dpi = 254F
            XrTableCellDescriptionName.Name = "XrTableCellDescriptionName"
            XrTableCellDescriptionName.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionName.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionName.Text = "Name:"
            XrTableCellDescriptionName.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionName.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellName
            ' 
            XrTableCellName.CanShrink = True
            XrTableCellName.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.FullName")})
            XrTableCellName.Dpi = 254F
            XrTableCellName.Name = "XrTableCellName"
            XrTableCellName.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellName.TextAlignment = TextAlignment.TopLeft
            XrTableCellName.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow20
            ' 
            XrTableRow20.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionDepartment, XrTableCellDepartment})
            XrTableRow20.Dpi = 254F
            XrTableRow20.Name = "XrTableRow20"
            XrTableRow20.Weight = 1D
            ' 
            ' XrTableCellDescriptionDepartment
            ' 
            XrTableCellDescriptionDepartment.CanShrink = True
            XrTableCellDescriptionDepartment.Dpi = 254F
            XrTableCellDescriptionDepartment.Name = "XrTableCellDescriptionDepartment"
            XrTableCellDescriptionDepartment.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionDepartment.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionDepartment.Text = "Abteilung:"
            XrTableCellDescriptionDepartment.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionDepartment.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellDepartment
            ' 
            XrTableCellDepartment.CanShrink = True
            XrTableCellDepartment.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.Department")})
            XrTableCellDepartment.Dpi = 254F
            XrTableCellDepartment.Name = "XrTableCellDepartment"
            XrTableCellDepartment.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDepartment.TextAlignment = TextAlignment.TopLeft
            XrTableCellDepartment.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow8
            ' 
            XrTableRow8.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionBusTel1, XrTableCellBusTel1})
            XrTableRow8.Dpi = 254F
            XrTableRow8.Name = "XrTableRow8"
            XrTableRow8.Weight = 1D
            ' 
            ' XrTableCellDescriptionBusTel1
            ' 
            XrTableCellDescriptionBusTel1.CanShrink = True
            XrTableCellDescriptionBusTel1.Dpi = 254F
            XrTableCellDescriptionBusTel1.Name = "XrTableCellDescriptionBusTel1"
            XrTableCellDescriptionBusTel1.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionBusTel1.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionBusTel1.Text = "Geschäftlich:"
            XrTableCellDescriptionBusTel1.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionBusTel1.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellBusTel1
            ' 
            XrTableCellBusTel1.CanShrink = True
            XrTableCellBusTel1.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.ContactTelephonePhoneNumbers.BusinessTelephoneNumber")})
            XrTableCellBusTel1.Dpi = 254F
            XrTableCellBusTel1.Name = "XrTableCellBusTel1"
            XrTableCellBusTel1.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellBusTel1.TextAlignment = TextAlignment.TopLeft
            XrTableCellBusTel1.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow15
            ' 
            XrTableRow15.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionBusTel2, XrTableCellBusTel2})
            XrTableRow15.Dpi = 254F
            XrTableRow15.Name = "XrTableRow15"
            XrTableRow15.Weight = 1D
            ' 
            ' XrTableCellDescriptionBusTel2
            ' 
            XrTableCellDescriptionBusTel2.CanShrink = True
            XrTableCellDescriptionBusTel2.Dpi = 254F
            XrTableCellDescriptionBusTel2.Name = "XrTableCellDescriptionBusTel2"
            XrTableCellDescriptionBusTel2.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionBusTel2.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionBusTel2.Text = "Geschäftlich 2:"
            XrTableCellDescriptionBusTel2.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionBusTel2.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellBusTel2
            ' 
            XrTableCellBusTel2.CanShrink = True
            XrTableCellBusTel2.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.ContactTelephonePhoneNumbers.Business2TelephoneNumber")})
            XrTableCellBusTel2.Dpi = 254F
            XrTableCellBusTel2.Name = "XrTableCellBusTel2"
            XrTableCellBusTel2.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellBusTel2.TextAlignment = TextAlignment.TopLeft
            XrTableCellBusTel2.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow7
            ' 
            XrTableRow7.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionMobil, XrTableCellMobil})
            XrTableRow7.Dpi = 254F
            XrTableRow7.Name = "XrTableRow7"
            XrTableRow7.Weight = 1D
            ' 
            ' XrTableCellDescriptionMobil
            ' 
            XrTableCellDescriptionMobil.CanShrink = True
            XrTableCellDescriptionMobil.Dpi = 254F
            XrTableCellDescriptionMobil.Name = "XrTableCellDescriptionMobil"
            XrTableCellDescriptionMobil.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionMobil.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionMobil.Text = "Mobil:"
            XrTableCellDescriptionMobil.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionMobil.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellMobil
            ' 
            XrTableCellMobil.CanShrink = True
            XrTableCellMobil.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.ContactTelephonePhoneNumbers.MobileTelephoneNumber")})
            XrTableCellMobil.Dpi = 254F
            XrTableCellMobil.Name = "XrTableCellMobil"
            XrTableCellMobil.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellMobil.TextAlignment = TextAlignment.TopLeft
            XrTableCellMobil.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow17
            ' 
            XrTableRow17.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionMail, XrTableCellMail})
            XrTableRow17.Dpi = 254F
            XrTableRow17.Name = "XrTableRow17"
            XrTableRow17.Weight = 1D
            ' 
            ' XrTableCellDescriptionMail
            ' 
            XrTableCellDescriptionMail.CanShrink = True
            XrTableCellDescriptionMail.Dpi = 254F
            XrTableCellDescriptionMail.Name = "XrTableCellDescriptionMail"
            XrTableCellDescriptionMail.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionMail.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionMail.Text = "E-Mail:"
            XrTableCellDescriptionMail.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionMail.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellMail
            ' 
            XrTableCellMail.CanShrink = True
            XrTableCellMail.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.Email1Address"), New XRBinding("NavigateUrl", Nothing, "ContactItem.Email1Address", "mailto:{0}")})
            XrTableCellMail.Dpi = 254F
            XrTableCellMail.Name = "XrTableCellMail"
            XrTableCellMail.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellMail.Scripts.OnHtmlItemCreated = "XrTableCell_HtmlItemCreated"
            XrTableCellMail.TextAlignment = TextAlignment.TopLeft
            XrTableCellMail.Weight = 3.3879159769867946R
            ' 
            ' XrTableRow18
            ' 
            XrTableRow18.Cells.AddRange(New XRTableCell() {XrTableCellDescriptionWWW, XrTableCellWWW})
            XrTableRow18.Dpi = 254F
            XrTableRow18.Name = "XrTableRow18"
            XrTableRow18.Weight = 1D
            ' 
            ' XrTableCellDescriptionWWW
            ' 
            XrTableCellDescriptionWWW.CanShrink = True
            XrTableCellDescriptionWWW.Dpi = 254F
            XrTableCellDescriptionWWW.Name = "XrTableCellDescriptionWWW"
            XrTableCellDescriptionWWW.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellDescriptionWWW.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellDescriptionWWW.Text = "Internet:"
            XrTableCellDescriptionWWW.TextAlignment = TextAlignment.TopLeft
            XrTableCellDescriptionWWW.Weight = 1.0087486839420911R
            ' 
            ' XrTableCellWWW
            ' 
            XrTableCellWWW.CanShrink = True
            XrTableCellWWW.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "ContactItem.WebPage")})
            XrTableCellWWW.Dpi = 254F
            XrTableCellWWW.Name = "XrTableCellWWW"
            XrTableCellWWW.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellWWW.TextAlignment = TextAlignment.TopLeft
            XrTableCellWWW.Weight = 3.3879159769867946R
            ' 
            ' XrTable9
            ' 
            XrTable9.Dpi = 254F
            XrTable9.LocationFloat = New DevExpress.Utils.PointFloat(0F, 90.48745F)
            XrTable9.Name = "XrTable9"
            XrTable9.Rows.AddRange(New XRTableRow() {XrTableRow9, XrTableRow10, XrTableRow12, XrTableRow11, XrTableRow14, XrTableRow13, XrTableRow27, XrTableRow1})
            XrTable9.SizeF = New SizeF(883.7084F, 508F)
            XrTable9.TextAlignment = TextAlignment.TopLeft
            ' 
            ' XrTableRow9
            ' 
            XrTableRow9.Cells.AddRange(New XRTableCell() {XrTableCellIndex1Description, XrTableCellIndex1})
            XrTableRow9.Dpi = 254F
            XrTableRow9.Name = "XrTableRow9"
            XrTableRow9.Weight = 1D
            ' 
            ' XrTableCellIndex1Description
            ' 
            XrTableCellIndex1Description.CanShrink = True
            XrTableCellIndex1Description.Dpi = 254F
            XrTableCellIndex1Description.Name = "XrTableCellIndex1Description"
            XrTableCellIndex1Description.NullValueText = "Index ..."
            XrTableCellIndex1Description.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex1Description.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellIndex1Description.Text = "Index1:"
            XrTableCellIndex1Description.Weight = 3.3926350064558886R
            ' 
            ' XrTableCellIndex1
            ' 
            XrTableCellIndex1.CanShrink = True
            XrTableCellIndex1.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Index.Index1")})
            XrTableCellIndex1.Dpi = 254F
            XrTableCellIndex1.Name = "XrTableCellIndex1"
            XrTableCellIndex1.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex1.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow10
            ' 
            XrTableRow10.Cells.AddRange(New XRTableCell() {XrTableCellIndex2Description, XrTableCellIndex2})
            XrTableRow10.Dpi = 254F
            XrTableRow10.Name = "XrTableRow10"
            XrTableRow10.Weight = 1D
            ' 
            ' XrTableCellIndex2Description
            ' 
            XrTableCellIndex2Description.CanShrink = True
            XrTableCellIndex2Description.Dpi = 254F
            XrTableCellIndex2Description.Name = "XrTableCellIndex2Description"
            XrTableCellIndex2Description.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex2Description.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellIndex2Description.Text = "Index2:"
            XrTableCellIndex2Description.Weight = 3.3926350064558886R
            ' 
            ' XrTableCellIndex2
            ' 
            XrTableCellIndex2.CanShrink = True
            XrTableCellIndex2.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Index.Index2")})
            XrTableCellIndex2.Dpi = 254F
            XrTableCellIndex2.Name = "XrTableCellIndex2"
            XrTableCellIndex2.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex2.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow12
            ' 
            XrTableRow12.Cells.AddRange(New XRTableCell() {XrTableCellIndex3Description, XrTableCellIndex3})
            XrTableRow12.Dpi = 254F
            XrTableRow12.Name = "XrTableRow12"
            XrTableRow12.Weight = 1D
            ' 
            ' XrTableCellIndex3Description
            ' 
            XrTableCellIndex3Description.CanShrink = True
            XrTableCellIndex3Description.Dpi = 254F
            XrTableCellIndex3Description.Name = "XrTableCellIndex3Description"
            XrTableCellIndex3Description.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex3Description.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellIndex3Description.Text = "Index3:"
            XrTableCellIndex3Description.Weight = 3.3926350064558886R
            ' 
            ' XrTableCellIndex3
            ' 
            XrTableCellIndex3.CanShrink = True
            XrTableCellIndex3.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Index.Index3")})
            XrTableCellIndex3.Dpi = 254F
            XrTableCellIndex3.Name = "XrTableCellIndex3"
            XrTableCellIndex3.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex3.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow11
            ' 
            XrTableRow11.Cells.AddRange(New XRTableCell() {XrTableCellIndex4Description, XrTableCellIndex4})
            XrTableRow11.Dpi = 254F
            XrTableRow11.Name = "XrTableRow11"
            XrTableRow11.Weight = 1D
            ' 
            ' XrTableCellIndex4Description
            ' 
            XrTableCellIndex4Description.CanShrink = True
            XrTableCellIndex4Description.Dpi = 254F
            XrTableCellIndex4Description.Name = "XrTableCellIndex4Description"
            XrTableCellIndex4Description.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex4Description.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellIndex4Description.Text = "Index4:"
            XrTableCellIndex4Description.Weight = 3.3926350064558886R
            ' 
            ' XrTableCellIndex4
            ' 
            XrTableCellIndex4.CanShrink = True
            XrTableCellIndex4.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Index.Index4")})
            XrTableCellIndex4.Dpi = 254F
            XrTableCellIndex4.Name = "XrTableCellIndex4"
            XrTableCellIndex4.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex4.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow14
            ' 
            XrTableRow14.Cells.AddRange(New XRTableCell() {XrTableCellIndex5Description, XrTableCellIndex5})
            XrTableRow14.Dpi = 254F
            XrTableRow14.Name = "XrTableRow14"
            XrTableRow14.Weight = 1D
            ' 
            ' XrTableCellIndex5Description
            ' 
            XrTableCellIndex5Description.CanShrink = True
            XrTableCellIndex5Description.Dpi = 254F
            XrTableCellIndex5Description.Name = "XrTableCellIndex5Description"
            XrTableCellIndex5Description.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex5Description.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellIndex5Description.Text = "Index5:"
            XrTableCellIndex5Description.Weight = 3.3926350064558886R
            ' 
            ' XrTableCellIndex5
            ' 
            XrTableCellIndex5.CanShrink = True
            XrTableCellIndex5.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Index.Index5")})
            XrTableCellIndex5.Dpi = 254F
            XrTableCellIndex5.Name = "XrTableCellIndex5"
            XrTableCellIndex5.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex5.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow13
            ' 
            XrTableRow13.Cells.AddRange(New XRTableCell() {XrTableCellIndex6Description, XrTableCellIndex6})
            XrTableRow13.Dpi = 254F
            XrTableRow13.Name = "XrTableRow13"
            XrTableRow13.Weight = 1D
            ' 
            ' XrTableCellIndex6Description
            ' 
            XrTableCellIndex6Description.CanShrink = True
            XrTableCellIndex6Description.Dpi = 254F
            XrTableCellIndex6Description.Name = "XrTableCellIndex6Description"
            XrTableCellIndex6Description.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex6Description.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCellIndex6Description.Text = "Index6:"
            XrTableCellIndex6Description.Weight = 3.3926350064558886R
            ' 
            ' XrTableCellIndex6
            ' 
            XrTableCellIndex6.CanShrink = True
            XrTableCellIndex6.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "Index.Index6")})
            XrTableCellIndex6.Dpi = 254F
            XrTableCellIndex6.Name = "XrTableCellIndex6"
            XrTableCellIndex6.Padding = New PaddingInfo(5, 5, 5, 5, 254F)
            XrTableCellIndex6.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow27
            ' 
            XrTableRow27.Cells.AddRange(New XRTableCell() {XrTableCell7, XrTableCell9})
            XrTableRow27.Dpi = 254F
            XrTableRow27.Name = "XrTableRow27"
            XrTableRow27.Weight = 1D
            ' 
            ' XrTableCell7
            ' 
            XrTableCell7.CanShrink = True
            XrTableCell7.Dpi = 254F
            XrTableCell7.Name = "XrTableCell7"
            XrTableCell7.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCell7.Text = "Verteiler Intern:"
            XrTableCell7.Weight = 3.3926350064558886R
            ' 
            ' XrTableCell9
            ' 
            XrTableCell9.CanShrink = True
            XrTableCell9.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "VerteilerInternString")})
            XrTableCell9.Dpi = 254F
            XrTableCell9.Name = "XrTableCell9"
            XrTableCell9.Weight = 7.2973649935441123R
            ' 
            ' XrTableRow1
            ' 
            XrTableRow1.Cells.AddRange(New XRTableCell() {XrTableCell11, XrTableCell12})
            XrTableRow1.Dpi = 254F
            XrTableRow1.Name = "XrTableRow1"
            XrTableRow1.Weight = 1D
            ' 
            ' XrTableCell11
            ' 
            XrTableCell11.CanShrink = True
            XrTableCell11.Dpi = 254F
            XrTableCell11.Name = "XrTableCell11"
            XrTableCell11.Scripts.OnBeforePrint = "CheckValueSetLabel"
            XrTableCell11.Text = "Verteiler Extern:"
            XrTableCell11.Weight = 3.3926350064558886R
            ' 
            ' XrTableCell12
            ' 
            XrTableCell12.CanShrink = True
            XrTableCell12.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "VerteilerExternString")})
            XrTableCell12.Dpi = 254F
            XrTableCell12.Name = "XrTableCell12"
            XrTableCell12.Weight = 7.2973649935441123R
            ' 
            ' ReportFooter
            ' 
            ReportFooter.Controls.AddRange(New XRControl() {XrLabel1})
            ReportFooter.Dpi = 254F
            ReportFooter.HeightF = 36.06595F
            ReportFooter.Name = "ReportFooter"
            ' 
            ' XrLabel1
            ' 
            XrLabel1.DataBindings.AddRange(New XRBinding() {New XRBinding("Text", Nothing, "OITaskID", "VorgangID:{0}")})
            XrLabel1.Dpi = 254F
            XrLabel1.Font = New Font("Arial", 2.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
            XrLabel1.ForeColor = Color.White
            XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(2278.698F, 0F)
            XrLabel1.Name = "XrLabel1"
            XrLabel1.Padding = New PaddingInfo(5, 5, 0, 0, 254F)
            XrLabel1.SizeF = New SizeF(436.5625F, 33.42F)
            XrLabel1.StylePriority.UseFont = False
            XrLabel1.StylePriority.UseForeColor = False
            ' 
            ' BindingSource1
            ' 
            BindingSource1.DataSource = GetType(ActivityItem)
            ' 
            ' ObjectDataSource1
            ' 
            ObjectDataSource1.DataSource = GetType(Status)
            ObjectDataSource1.Name = "ObjectDataSource1"
            ' 
            ' StatusmailOLD
            ' 
            Bands.AddRange(New Band() {Detail, TopMargin, BottomMargin, ReportHeader, ReportFooter})
            ComponentStorage.AddRange(New IComponent() {BindingSource1, ObjectDataSource1})
            DataMember = "ActivityEntries"
            DataSource = BindingSource1
            Dpi = 254F
            ExportOptions.Rtf.ExportMode = RtfExportMode.SingleFile
            ExportOptions.Rtf.ExportWatermarks = False
            FilterString = "[Type] <> 'History'"
            Font = New Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
            Landscape = True
            Margins = New Margins(127, 127, 200, 109)
            PageHeight = 2100
            PageWidth = 2970
            PaperKind = Drawing.Printing.PaperKind.A4
            Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {StatusMailType})
            ReportPrintOptions.DetailCountAtDesignTime = 2
            ReportUnit = ReportUnit.TenthsOfAMillimeter
            RequestParameters = False
            ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
            ScriptsSource = resources.GetString("$this.ScriptsSource")
            Version = "15.1"
            CType(XrTable3, ComponentModel.ISupportInitialize).EndInit()
            CType(XrRichText1, ComponentModel.ISupportInitialize).EndInit()
            CType(XrTable5, ComponentModel.ISupportInitialize).EndInit()
            CType(XrTable4, ComponentModel.ISupportInitialize).EndInit()
            CType(XrTable2, ComponentModel.ISupportInitialize).EndInit()
            CType(XrTable9, ComponentModel.ISupportInitialize).EndInit()
            CType(BindingSource1, ComponentModel.ISupportInitialize).EndInit()
            CType(BindingSource2, ComponentModel.ISupportInitialize).EndInit()
            CType(ObjectDataSource1, ComponentModel.ISupportInitialize).EndInit()
            CType(Me, ComponentModel.ISupportInitialize).EndInit()

        End Sub

#End Region
        Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
        Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
        Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
        Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
        Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellTyp As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell123 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellText As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrRichText1 As DevExpress.XtraReports.UI.XRRichText
        Friend WithEvents XrTableCellSubject As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellMailTo As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellMailSenderEmailAddress As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
        Friend WithEvents XrLabelSubject As DevExpress.XtraReports.UI.XRLabel
        Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
        Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
        Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell47 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell48 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell49 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
        Friend WithEvents XrTableRow17 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionMail As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellMail As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow18 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionWWW As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellWWW As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTable9 As DevExpress.XtraReports.UI.XRTable
        Friend WithEvents XrTableRow9 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellIndex1Description As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellIndex1 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow10 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellIndex2Description As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellIndex2 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow12 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellIndex3Description As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellIndex3 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellIndex4Description As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellIndex4 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow14 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellIndex5Description As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellIndex5 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow13 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellIndex6Description As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellIndex6 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTable5 As DevExpress.XtraReports.UI.XRTable
        Friend WithEvents XrTableRow24 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell25 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellStatus As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow26 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell31 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellImportance As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow25 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell27 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell28 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow23 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell22 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow22 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellDueDate As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow21 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow16 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionCompany As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellCompany As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow19 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionName As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellName As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow20 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionDepartment As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellDepartment As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionBusTel1 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellBusTel1 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow15 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionBusTel2 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellBusTel2 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCellDescriptionMobil As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellMobil As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCellDirection As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
        Friend WithEvents XrTableRow27 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
        Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
        Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
        Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
        Friend WithEvents XrLabelStatusText As DevExpress.XtraReports.UI.XRLabel
        Friend WithEvents StatusMailType As DevExpress.XtraReports.Parameters.Parameter
        Friend WithEvents BindingSource2 As System.Windows.Forms.BindingSource
        Friend WithEvents ObjectDataSource1 As DevExpress.DataAccess.ObjectBinding.ObjectDataSource
    End Class
End Namespace
