Namespace Elledex.Core
Partial Class StatusMail
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Hinweis: Die folgende Prozedur ist für den Designer erforderlich.
    'Das Bearbeiten ist mit dem Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager=New System.ComponentModel.ComponentResourceManager(GetType(StatusMail))
        Me.TopMargin=New DevExpress.XtraReports.UI.TopMarginBand()
        Me.label1=New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabelStatusTextFromMailType=New DevExpress.XtraReports.UI.XRLabel()
        Me.BottomMargin=New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.XrCheckBoxNoIcons=New DevExpress.XtraReports.UI.XRCheckBox()
        Me.XrPageInfo1=New DevExpress.XtraReports.UI.XRPageInfo()
        Me.XrLabel1=New DevExpress.XtraReports.UI.XRLabel()
        Me.Detail=New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable1=New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCellMarked=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBoxMarked=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCellDirection=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBoxDirection=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCellType=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBoxType=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCellHasAttachment=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBoxHasAttachment=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCell5=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell6=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCellText=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrRichText1=New DevExpress.XtraReports.UI.XRRichText()
        Me.XrTableCellSubject=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCellSharePointFilePath=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell9=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell10=New DevExpress.XtraReports.UI.XRTableCell()
        Me.ReportFooter=New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.XrLabel2=New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTable3=New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow10=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell59=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell61=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow11=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell62=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell64=New DevExpress.XtraReports.UI.XRTableCell()
        Me.ReportHeader=New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.XrTable6=New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow5=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell41=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell42=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell43=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell48=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell49=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow6=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell50=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell51=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell52=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCellImportance=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell1=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBoxImportanceHigh=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCell58=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell60=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow7=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell63=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell65=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell66=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell67=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell72=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell73=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow17=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell97=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell98=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell99=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell103=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell104=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell105=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow18=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell106=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell107=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell108=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell109=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell110=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell111=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow19=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell112=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell113=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell114=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell115=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell116=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCellEMail=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrLabelSubject=New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeader=New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrTable4=New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow8=New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell13=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell14=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBox1=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCell16=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell19=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrPictureBox2=New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableCell21=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell15=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell22=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell25=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell26=New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell27=New DevExpress.XtraReports.UI.XRTableCell()
        Me.StatusMailType=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index1Name=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index2Name=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index3Name=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index4Name=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index5Name=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Index6Name=New DevExpress.XtraReports.Parameters.Parameter()
        Me.Vorgangsbetreff=New DevExpress.XtraReports.Parameters.Parameter()
        Me.NoIcons=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsName=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsVorname=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsNachname=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsFirma=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsAbteilung=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsEmail=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsFax=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsFunk=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsOrt=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsKurzzeichen=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsStrasse=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsTel=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsKommentar=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsAnrede=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsPosition=New DevExpress.XtraReports.Parameters.Parameter()
        Me.AbsStandort=New DevExpress.XtraReports.Parameters.Parameter()
        Me.ActivityItem=New DevExpress.DataAccess.ObjectBinding.ObjectDataSource()
        CType(Me.XrTable1,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrRichText1,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable6,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable4,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActivityItem,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.label1,Me.XrLabelStatusTextFromMailType})
        Me.TopMargin.Dpi=254R
        Me.TopMargin.HeightF=171.9792!
        Me.TopMargin.Name="TopMargin"
        '
        'label1
        '
        Me.label1.Dpi=254R
        Me.label1.LocationFloat=New DevExpress.Utils.PointFloat(0!,82.02084!)
        Me.label1.Multiline=true
        Me.label1.Name="label1"
        Me.label1.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,0,0,254R)
        Me.label1.SizeF=New System.Drawing.SizeF(2727.727!,89.95831!)
        Me.label1.Text=resources.GetString("label1.Text")
        '
        'XrLabelStatusTextFromMailType
        '
        Me.XrLabelStatusTextFromMailType.Dpi=254R
        Me.XrLabelStatusTextFromMailType.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?StatusMailType")})
        Me.XrLabelStatusTextFromMailType.Font=New System.Drawing.Font("Arial",9.74!)
        Me.XrLabelStatusTextFromMailType.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrLabelStatusTextFromMailType.Multiline=true
        Me.XrLabelStatusTextFromMailType.Name="XrLabelStatusTextFromMailType"
        Me.XrLabelStatusTextFromMailType.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,0,0,254R)
        Me.XrLabelStatusTextFromMailType.Scripts.OnBeforePrint="XrLabelStatusTextFromMailType_BeforePrint"
        Me.XrLabelStatusTextFromMailType.SizeF=New System.Drawing.SizeF(2727.728!,82.02084!)
        Me.XrLabelStatusTextFromMailType.StylePriority.UseFont=false
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrCheckBoxNoIcons,Me.XrPageInfo1,Me.XrLabel1})
        Me.BottomMargin.Dpi=254R
        Me.BottomMargin.HeightF=139.6767!
        Me.BottomMargin.Name="BottomMargin"
        '
        'XrCheckBoxNoIcons
        '
        Me.XrCheckBoxNoIcons.Dpi=254R
        Me.XrCheckBoxNoIcons.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","CheckState","?NoIcons")})
        Me.XrCheckBoxNoIcons.LocationFloat=New DevExpress.Utils.PointFloat(2601.813!,85.36091!)
        Me.XrCheckBoxNoIcons.Name="XrCheckBoxNoIcons"
        Me.XrCheckBoxNoIcons.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,0,0,254R)
        Me.XrCheckBoxNoIcons.Scripts.OnAfterPrint="XrCheckBoxNoIcons_AfterPrint"
        Me.XrCheckBoxNoIcons.SizeF=New System.Drawing.SizeF(103.1875!,29.31588!)
        Me.XrCheckBoxNoIcons.Text="XrCheckBoxNoIcons"
        Me.XrCheckBoxNoIcons.TextTrimming=System.Drawing.StringTrimming.None
        Me.XrCheckBoxNoIcons.Visible=false
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.Dpi=254R
        Me.XrPageInfo1.LocationFloat=New DevExpress.Utils.PointFloat(2650.998!,0!)
        Me.XrPageInfo1.Name="XrPageInfo1"
        Me.XrPageInfo1.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,0,0,254R)
        Me.XrPageInfo1.Scripts.OnBeforePrint="XrPageInfo1_BeforePrint"
        Me.XrPageInfo1.SizeF=New System.Drawing.SizeF(76.72925!,47.83671!)
        '
        'XrLabel1
        '
        Me.XrLabel1.Dpi=254R
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[OITaskID]")})
        Me.XrLabel1.Font=New System.Drawing.Font("Arial",2.25!,System.Drawing.FontStyle.Regular,System.Drawing.GraphicsUnit.Point,CType(0,Byte))
        Me.XrLabel1.ForeColor=System.Drawing.Color.White
        Me.XrLabel1.LocationFloat=New DevExpress.Utils.PointFloat(2293.438!,47.83671!)
        Me.XrLabel1.Name="XrLabel1"
        Me.XrLabel1.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,0,0,254R)
        Me.XrLabel1.SizeF=New System.Drawing.SizeF(436.5625!,33.42!)
        Me.XrLabel1.StylePriority.UseFont=false
        Me.XrLabel1.StylePriority.UseForeColor=false
        Me.XrLabel1.TextFormatString="VorgangID:{0}"
        '
        'Detail
        '
        Me.Detail.BorderWidth=1!
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1})
        Me.Detail.Dpi=254R
        Me.Detail.HeightF=167.1875!
        Me.Detail.Name="Detail"
        Me.Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("Marked",DevExpress.XtraReports.UI.XRColumnSortOrder.Descending),New DevExpress.XtraReports.UI.GroupField("EntryDate",DevExpress.XtraReports.UI.XRColumnSortOrder.Descending)})
        Me.Detail.StylePriority.UseBorderWidth=false
        '
        'XrTable1
        '
        Me.XrTable1.Dpi=254R
        Me.XrTable1.KeepTogether=true
        Me.XrTable1.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrTable1.Name="XrTable1"
        Me.XrTable1.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrTable1.ProcessHiddenCellMode=DevExpress.XtraReports.UI.ProcessHiddenCellMode.ResizeCellsEqually
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.SizeF=New System.Drawing.SizeF(2727.727!,167.1875!)
        Me.XrTable1.StylePriority.UsePadding=false
        Me.XrTable1.StylePriority.UseTextAlignment=false
        Me.XrTable1.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow1
        '
        Me.XrTableRow1.BorderColor=System.Drawing.Color.FromArgb(CType(CType(65,Byte),Integer),CType(CType(105,Byte),Integer),CType(CType(225,Byte),Integer))
        Me.XrTableRow1.Borders=CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top)  _
            Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCellMarked,Me.XrTableCellDirection,Me.XrTableCellType,Me.XrTableCellHasAttachment,Me.XrTableCell5,Me.XrTableCell6,Me.XrTableCellText,Me.XrTableCellSubject,Me.XrTableCellSharePointFilePath,Me.XrTableCell9,Me.XrTableCell10})
        Me.XrTableRow1.Dpi=254R
        Me.XrTableRow1.Name="XrTableRow1"
        Me.XrTableRow1.StylePriority.UseBorderColor=false
        Me.XrTableRow1.StylePriority.UseBorders=false
        Me.XrTableRow1.Weight=0.5609756097560976R
        '
        'XrTableCellMarked
        '
        Me.XrTableCellMarked.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellMarked.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellMarked.CanGrow=false
        Me.XrTableCellMarked.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBoxMarked})
        Me.XrTableCellMarked.Dpi=254R
        Me.XrTableCellMarked.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Marked]")})
        Me.XrTableCellMarked.Multiline=true
        Me.XrTableCellMarked.Name="XrTableCellMarked"
        Me.XrTableCellMarked.Scripts.OnBeforePrint="XrTableCellMarked_BeforePrint"
        Me.XrTableCellMarked.StylePriority.UseBorderColor=false
        Me.XrTableCellMarked.StylePriority.UseBorders=false
        Me.XrTableCellMarked.Weight=0.025081371388712886R
        '
        'XrPictureBoxMarked
        '
        Me.XrPictureBoxMarked.AnchorHorizontal=CType((DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left Or DevExpress.XtraReports.UI.HorizontalAnchorStyles.Right),DevExpress.XtraReports.UI.HorizontalAnchorStyles)
        Me.XrPictureBoxMarked.AnchorVertical=CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom),DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPictureBoxMarked.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrPictureBoxMarked.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBoxMarked.Dpi=254R
        Me.XrPictureBoxMarked.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.MiddleCenter
        Me.XrPictureBoxMarked.ImageSource=New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("XrPictureBoxMarked.ImageSource"))
        Me.XrPictureBoxMarked.LocationFloat=New DevExpress.Utils.PointFloat(2.645833!,0!)
        Me.XrPictureBoxMarked.Name="XrPictureBoxMarked"
        Me.XrPictureBoxMarked.SizeF=New System.Drawing.SizeF(54.70836!,164.5417!)
        Me.XrPictureBoxMarked.StylePriority.UseBorderColor=false
        Me.XrPictureBoxMarked.StylePriority.UseBorders=false
        '
        'XrTableCellDirection
        '
        Me.XrTableCellDirection.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellDirection.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellDirection.BorderWidth=1!
        Me.XrTableCellDirection.CanGrow=false
        Me.XrTableCellDirection.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBoxDirection})
        Me.XrTableCellDirection.Dpi=254R
        Me.XrTableCellDirection.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Direction]")})
        Me.XrTableCellDirection.Multiline=true
        Me.XrTableCellDirection.Name="XrTableCellDirection"
        Me.XrTableCellDirection.Scripts.OnBeforePrint="XrTableCellDirection_BeforePrint"
        Me.XrTableCellDirection.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCellDirection.StylePriority.UseBorderColor=false
        Me.XrTableCellDirection.StylePriority.UseBorders=false
        Me.XrTableCellDirection.StylePriority.UseBorderWidth=false
        Me.XrTableCellDirection.StylePriority.UseTextAlignment=false
        Me.XrTableCellDirection.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCellDirection.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCellDirection.Weight=0.02717146651640091R
        '
        'XrPictureBoxDirection
        '
        Me.XrPictureBoxDirection.AnchorHorizontal=CType((DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left Or DevExpress.XtraReports.UI.HorizontalAnchorStyles.Right),DevExpress.XtraReports.UI.HorizontalAnchorStyles)
        Me.XrPictureBoxDirection.AnchorVertical=CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom),DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPictureBoxDirection.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrPictureBoxDirection.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBoxDirection.Dpi=254R
        Me.XrPictureBoxDirection.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.MiddleCenter
        Me.XrPictureBoxDirection.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrPictureBoxDirection.Name="XrPictureBoxDirection"
        Me.XrPictureBoxDirection.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrPictureBoxDirection.SizeF=New System.Drawing.SizeF(62.35415!,164.5417!)
        Me.XrPictureBoxDirection.StylePriority.UseBorderColor=false
        Me.XrPictureBoxDirection.StylePriority.UseBorders=false
        Me.XrPictureBoxDirection.StylePriority.UsePadding=false
        '
        'XrTableCellType
        '
        Me.XrTableCellType.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellType.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellType.BorderWidth=1!
        Me.XrTableCellType.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBoxType})
        Me.XrTableCellType.Dpi=254R
        Me.XrTableCellType.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Type]")})
        Me.XrTableCellType.Multiline=true
        Me.XrTableCellType.Name="XrTableCellType"
        Me.XrTableCellType.Scripts.OnBeforePrint="XrTableCellType_BeforePrint"
        Me.XrTableCellType.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCellType.StylePriority.UseBorderColor=false
        Me.XrTableCellType.StylePriority.UseBorders=false
        Me.XrTableCellType.StylePriority.UseBorderWidth=false
        Me.XrTableCellType.StylePriority.UseTextAlignment=false
        Me.XrTableCellType.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCellType.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCellType.Weight=0.031351702743068276R
        '
        'XrPictureBoxType
        '
        Me.XrPictureBoxType.AnchorHorizontal=CType((DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left Or DevExpress.XtraReports.UI.HorizontalAnchorStyles.Right),DevExpress.XtraReports.UI.HorizontalAnchorStyles)
        Me.XrPictureBoxType.AnchorVertical=CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom),DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPictureBoxType.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBoxType.Dpi=254R
        Me.XrPictureBoxType.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.MiddleCenter
        Me.XrPictureBoxType.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrPictureBoxType.Name="XrPictureBoxType"
        Me.XrPictureBoxType.SizeF=New System.Drawing.SizeF(72.35417!,164.5417!)
        Me.XrPictureBoxType.StylePriority.UseBorders=false
        '
        'XrTableCellHasAttachment
        '
        Me.XrTableCellHasAttachment.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellHasAttachment.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellHasAttachment.CanGrow=false
        Me.XrTableCellHasAttachment.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBoxHasAttachment})
        Me.XrTableCellHasAttachment.Dpi=254R
        Me.XrTableCellHasAttachment.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[HasAttachment]")})
        Me.XrTableCellHasAttachment.Multiline=true
        Me.XrTableCellHasAttachment.Name="XrTableCellHasAttachment"
        Me.XrTableCellHasAttachment.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrTableCellHasAttachment.Scripts.OnBeforePrint="XrTableCellHasAttachment_BeforePrint"
        Me.XrTableCellHasAttachment.StylePriority.UseBorderColor=false
        Me.XrTableCellHasAttachment.StylePriority.UseBorders=false
        Me.XrTableCellHasAttachment.StylePriority.UsePadding=false
        Me.XrTableCellHasAttachment.Weight=0.020901135162045503R
        '
        'XrPictureBoxHasAttachment
        '
        Me.XrPictureBoxHasAttachment.AnchorHorizontal=CType((DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left Or DevExpress.XtraReports.UI.HorizontalAnchorStyles.Right),DevExpress.XtraReports.UI.HorizontalAnchorStyles)
        Me.XrPictureBoxHasAttachment.AnchorVertical=CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom),DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPictureBoxHasAttachment.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrPictureBoxHasAttachment.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBoxHasAttachment.Dpi=254R
        Me.XrPictureBoxHasAttachment.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.MiddleCenter
        Me.XrPictureBoxHasAttachment.ImageSource=New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("XrPictureBoxHasAttachment.ImageSource"))
        Me.XrPictureBoxHasAttachment.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrPictureBoxHasAttachment.Name="XrPictureBoxHasAttachment"
        Me.XrPictureBoxHasAttachment.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrPictureBoxHasAttachment.SizeF=New System.Drawing.SizeF(47.35417!,164.5417!)
        Me.XrPictureBoxHasAttachment.StylePriority.UseBorderColor=false
        Me.XrPictureBoxHasAttachment.StylePriority.UseBorders=false
        Me.XrPictureBoxHasAttachment.StylePriority.UsePadding=false
        '
        'XrTableCell5
        '
        Me.XrTableCell5.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCell5.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell5.BorderWidth=1!
        Me.XrTableCell5.Dpi=254R
        Me.XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[EntryDate]")})
        Me.XrTableCell5.Multiline=true
        Me.XrTableCell5.Name="XrTableCell5"
        Me.XrTableCell5.Scripts.OnTextChanged="XrTableCellDate_TextChanged"
        Me.XrTableCell5.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell5.StylePriority.UseBorderColor=false
        Me.XrTableCell5.StylePriority.UseBorders=false
        Me.XrTableCell5.StylePriority.UseBorderWidth=false
        Me.XrTableCell5.StylePriority.UseTextAlignment=false
        Me.XrTableCell5.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell5.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell5.Weight=0.08421414220719452R
        '
        'XrTableCell6
        '
        Me.XrTableCell6.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCell6.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell6.BorderWidth=1!
        Me.XrTableCell6.Dpi=254R
        Me.XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[User]")})
        Me.XrTableCell6.Multiline=true
        Me.XrTableCell6.Name="XrTableCell6"
        Me.XrTableCell6.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell6.StylePriority.UseBorderColor=false
        Me.XrTableCell6.StylePriority.UseBorders=false
        Me.XrTableCell6.StylePriority.UseBorderWidth=false
        Me.XrTableCell6.StylePriority.UseTextAlignment=false
        Me.XrTableCell6.Text="XrTableCell6"
        Me.XrTableCell6.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell6.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell6.Weight=0.09024056176284789R
        '
        'XrTableCellText
        '
        Me.XrTableCellText.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellText.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellText.BorderWidth=1!
        Me.XrTableCellText.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrRichText1})
        Me.XrTableCellText.Dpi=254R
        Me.XrTableCellText.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Text]")})
        Me.XrTableCellText.Multiline=true
        Me.XrTableCellText.Name="XrTableCellText"
        Me.XrTableCellText.StylePriority.UseBorderColor=false
        Me.XrTableCellText.StylePriority.UseBorders=false
        Me.XrTableCellText.StylePriority.UseBorderWidth=false
        Me.XrTableCellText.StylePriority.UseTextAlignment=false
        Me.XrTableCellText.TextAlignment=DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.XrTableCellText.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCellText.Weight=0.3071944021515626R
        '
        'XrRichText1
        '
        Me.XrRichText1.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrRichText1.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrRichText1.BorderWidth=1!
        Me.XrRichText1.Dpi=254R
        Me.XrRichText1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Rtf","[Text]")})
        Me.XrRichText1.Font=New System.Drawing.Font("Arial",9.75!)
        Me.XrRichText1.KeepTogether=true
        Me.XrRichText1.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrRichText1.Name="XrRichText1"
        Me.XrRichText1.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrRichText1.Scripts.OnBeforePrint="XrRichText1_BeforePrint"
        Me.XrRichText1.SerializableRtfString=resources.GetString("XrRichText1.SerializableRtfString")
        Me.XrRichText1.SizeF=New System.Drawing.SizeF(732.2292!,164.5417!)
        Me.XrRichText1.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrRichText1.StylePriority.UseBorderColor=false
        Me.XrRichText1.StylePriority.UseBorders=false
        Me.XrRichText1.StylePriority.UseBorderWidth=false
        Me.XrRichText1.StylePriority.UsePadding=false
        '
        'XrTableCellSubject
        '
        Me.XrTableCellSubject.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellSubject.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellSubject.BorderWidth=1!
        Me.XrTableCellSubject.Dpi=254R
        Me.XrTableCellSubject.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Subject]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Subject]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","[FilePath]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","[FilePath]")})
        Me.XrTableCellSubject.ForeColor=System.Drawing.Color.Blue
        Me.XrTableCellSubject.Multiline=true
        Me.XrTableCellSubject.Name="XrTableCellSubject"
        Me.XrTableCellSubject.Scripts.OnHtmlItemCreated="XrTableCell_HtmlItemCreated"
        Me.XrTableCellSubject.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCellSubject.StylePriority.UseBorderColor=false
        Me.XrTableCellSubject.StylePriority.UseBorders=false
        Me.XrTableCellSubject.StylePriority.UseBorderWidth=false
        Me.XrTableCellSubject.StylePriority.UseForeColor=false
        Me.XrTableCellSubject.StylePriority.UseTextAlignment=false
        Me.XrTableCellSubject.Text="XrTableCellSubject"
        Me.XrTableCellSubject.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCellSubject.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCellSubject.Weight=0.11698574012262855R
        '
        'XrTableCellSharePointFilePath
        '
        Me.XrTableCellSharePointFilePath.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCellSharePointFilePath.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellSharePointFilePath.BorderWidth=1!
        Me.XrTableCellSharePointFilePath.Dpi=254R
        Me.XrTableCellSharePointFilePath.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","[FilePathSharepoint]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","iif(Len([FilePathSharepoint]) > 0, 'Share-'+Char(13)+'point',Null)")})
        Me.XrTableCellSharePointFilePath.ForeColor=System.Drawing.Color.Blue
        Me.XrTableCellSharePointFilePath.Multiline=true
        Me.XrTableCellSharePointFilePath.Name="XrTableCellSharePointFilePath"
        Me.XrTableCellSharePointFilePath.ProcessNullValues=DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.XrTableCellSharePointFilePath.Scripts.OnBeforePrint="XrTableCellSharePointFilePath_BeforePrint"
        Me.XrTableCellSharePointFilePath.Scripts.OnHtmlItemCreated="XrTableCell_HtmlItemCreated"
        Me.XrTableCellSharePointFilePath.StylePriority.UseBorderColor=false
        Me.XrTableCellSharePointFilePath.StylePriority.UseBorders=false
        Me.XrTableCellSharePointFilePath.StylePriority.UseBorderWidth=false
        Me.XrTableCellSharePointFilePath.StylePriority.UseForeColor=false
        Me.XrTableCellSharePointFilePath.StylePriority.UseTextAlignment=false
        Me.XrTableCellSharePointFilePath.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCellSharePointFilePath.Weight=0.057660440646861336R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCell9.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell9.BorderWidth=1!
        Me.XrTableCell9.Dpi=254R
        Me.XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Mail].[To]")})
        Me.XrTableCell9.Multiline=true
        Me.XrTableCell9.Name="XrTableCell9"
        Me.XrTableCell9.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell9.StylePriority.UseBorderColor=false
        Me.XrTableCell9.StylePriority.UseBorders=false
        Me.XrTableCell9.StylePriority.UseBorderWidth=false
        Me.XrTableCell9.StylePriority.UseTextAlignment=false
        Me.XrTableCell9.Text="XrTableCell9"
        Me.XrTableCell9.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell9.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell9.Weight=0.19210036324749835R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableCell10.Borders=CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell10.BorderWidth=1!
        Me.XrTableCell10.Dpi=254R
        Me.XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Mail].[SenderEmailAddress]")})
        Me.XrTableCell10.Multiline=true
        Me.XrTableCell10.Name="XrTableCell10"
        Me.XrTableCell10.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell10.StylePriority.UseBorderColor=false
        Me.XrTableCell10.StylePriority.UseBorders=false
        Me.XrTableCell10.StylePriority.UseBorderWidth=false
        Me.XrTableCell10.StylePriority.UseTextAlignment=false
        Me.XrTableCell10.Text="XrTableCell10"
        Me.XrTableCell10.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell10.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell10.Weight=0.1873504076357111R
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel2,Me.XrTable3})
        Me.ReportFooter.Dpi=254R
        Me.ReportFooter.HeightF=326.2379!
        Me.ReportFooter.Name="ReportFooter"
        '
        'XrLabel2
        '
        Me.XrLabel2.Dpi=254R
        Me.XrLabel2.Font=New System.Drawing.Font("Arial",8.25!,System.Drawing.FontStyle.Regular,System.Drawing.GraphicsUnit.Point,CType(0,Byte))
        Me.XrLabel2.ForeColor=System.Drawing.Color.FromArgb(CType(CType(169,Byte),Integer),CType(CType(169,Byte),Integer),CType(CType(169,Byte),Integer))
        Me.XrLabel2.LocationFloat=New DevExpress.Utils.PointFloat(0!,242.8179!)
        Me.XrLabel2.Multiline=true
        Me.XrLabel2.Name="XrLabel2"
        Me.XrLabel2.NavigateUrl="https:\\www.vendor.example"
        Me.XrLabel2.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrLabel2.SizeF=New System.Drawing.SizeF(2730.001!,58.41998!)
        Me.XrLabel2.StylePriority.UseFont=false
        Me.XrLabel2.StylePriority.UseForeColor=false
        Me.XrLabel2.StylePriority.UsePadding=false
        Me.XrLabel2.Text="Diese Nachricht wurde mit Outlook Elledex erstellt. Das Informations-, Projekt- u"& _
    "nd Dokumenten-Managementsystem auf der Basis von Microsoft Outlook"
        '
        'XrTable3
        '
        Me.XrTable3.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTable3.Dpi=254R
        Me.XrTable3.KeepTogether=true
        Me.XrTable3.LocationFloat=New DevExpress.Utils.PointFloat(0.0004844666!,81.09808!)
        Me.XrTable3.Name="XrTable3"
        Me.XrTable3.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow10, Me.XrTableRow11})
        Me.XrTable3.SizeF=New System.Drawing.SizeF(2727.728!,127!)
        Me.XrTable3.StylePriority.UseBorderColor=false
        Me.XrTable3.StylePriority.UsePadding=false
        '
        'XrTableRow10
        '
        Me.XrTableRow10.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell59, Me.XrTableCell61})
        Me.XrTableRow10.Dpi=254R
        Me.XrTableRow10.Name="XrTableRow10"
        Me.XrTableRow10.Weight=1R
        '
        'XrTableCell59
        '
        Me.XrTableCell59.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell59.Dpi=254R
        Me.XrTableCell59.Multiline=true
        Me.XrTableCell59.Name="XrTableCell59"
        Me.XrTableCell59.StylePriority.UseBorders=false
        Me.XrTableCell59.Text="Verteiler Intern:"
        Me.XrTableCell59.Weight=0.36686265815454644R
        '
        'XrTableCell61
        '
        Me.XrTableCell61.Borders=CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell61.Dpi=254R
        Me.XrTableCell61.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[VerteilerInternString]")})
        Me.XrTableCell61.Multiline=true
        Me.XrTableCell61.Name="XrTableCell61"
        Me.XrTableCell61.StylePriority.UseBorders=false
        Me.XrTableCell61.Text="XrTableCell61"
        Me.XrTableCell61.Weight=2.633137341845454R
        '
        'XrTableRow11
        '
        Me.XrTableRow11.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell62, Me.XrTableCell64})
        Me.XrTableRow11.Dpi=254R
        Me.XrTableRow11.Name="XrTableRow11"
        Me.XrTableRow11.Weight=1R
        '
        'XrTableCell62
        '
        Me.XrTableCell62.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell62.Dpi=254R
        Me.XrTableCell62.Multiline=true
        Me.XrTableCell62.Name="XrTableCell62"
        Me.XrTableCell62.StylePriority.UseBorders=false
        Me.XrTableCell62.Text="Verteiler Extern:"
        Me.XrTableCell62.Weight=0.36686265815454644R
        '
        'XrTableCell64
        '
        Me.XrTableCell64.Borders=CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell64.Dpi=254R
        Me.XrTableCell64.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[VerteilerExternString]")})
        Me.XrTableCell64.Multiline=true
        Me.XrTableCell64.Name="XrTableCell64"
        Me.XrTableCell64.StylePriority.UseBorders=false
        Me.XrTableCell64.Text="XrTableCell64"
        Me.XrTableCell64.Weight=2.633137341845454R
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable6,Me.XrLabelSubject})
        Me.ReportHeader.Dpi=254R
        Me.ReportHeader.HeightF=577.3575!
        Me.ReportHeader.Name="ReportHeader"
        '
        'XrTable6
        '
        Me.XrTable6.BorderColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTable6.BorderWidth=1!
        Me.XrTable6.Dpi=254R
        Me.XrTable6.LocationFloat=New DevExpress.Utils.PointFloat(0!,113.9825!)
        Me.XrTable6.Name="XrTable6"
        Me.XrTable6.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrTable6.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow5, Me.XrTableRow6, Me.XrTableRow7, Me.XrTableRow17, Me.XrTableRow18, Me.XrTableRow19})
        Me.XrTable6.SizeF=New System.Drawing.SizeF(2727.728!,384!)
        Me.XrTable6.StylePriority.UseBorderColor=false
        Me.XrTable6.StylePriority.UseBorderWidth=false
        Me.XrTable6.StylePriority.UsePadding=false
        '
        'XrTableRow5
        '
        Me.XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell41, Me.XrTableCell42, Me.XrTableCell43, Me.XrTableCell48, Me.XrTableCell49})
        Me.XrTableRow5.Dpi=254R
        Me.XrTableRow5.Name="XrTableRow5"
        Me.XrTableRow5.Weight=0.5609756097560976R
        '
        'XrTableCell41
        '
        Me.XrTableCell41.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell41.BorderWidth=1!
        Me.XrTableCell41.CanGrow=false
        Me.XrTableCell41.Dpi=254R
        Me.XrTableCell41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?Index1Name")})
        Me.XrTableCell41.Multiline=true
        Me.XrTableCell41.Name="XrTableCell41"
        Me.XrTableCell41.Padding=New DevExpress.XtraPrinting.PaddingInfo(10,10,10,10,254R)
        Me.XrTableCell41.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell41.StylePriority.UseBorders=false
        Me.XrTableCell41.StylePriority.UseBorderWidth=false
        Me.XrTableCell41.StylePriority.UsePadding=false
        Me.XrTableCell41.StylePriority.UseTextAlignment=false
        Me.XrTableCell41.Text="Index1:"
        Me.XrTableCell41.TextAlignment=DevExpress.XtraPrinting.TextAlignment.BottomLeft
        Me.XrTableCell41.TextFormatString="{0}:"
        Me.XrTableCell41.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell41.Weight=0.19024113557506056R
        '
        'XrTableCell42
        '
        Me.XrTableCell42.Borders=CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell42.BorderWidth=1!
        Me.XrTableCell42.Dpi=254R
        Me.XrTableCell42.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Index].[Index1]")})
        Me.XrTableCell42.Multiline=true
        Me.XrTableCell42.Name="XrTableCell42"
        Me.XrTableCell42.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell42.StylePriority.UseBorders=false
        Me.XrTableCell42.StylePriority.UseBorderWidth=false
        Me.XrTableCell42.StylePriority.UseTextAlignment=false
        Me.XrTableCell42.TextAlignment=DevExpress.XtraPrinting.TextAlignment.BottomLeft
        Me.XrTableCell42.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell42.Weight=0.44604646801569897R
        '
        'XrTableCell43
        '
        Me.XrTableCell43.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell43.BorderWidth=1!
        Me.XrTableCell43.CanGrow=false
        Me.XrTableCell43.Dpi=254R
        Me.XrTableCell43.Multiline=true
        Me.XrTableCell43.Name="XrTableCell43"
        Me.XrTableCell43.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell43.StylePriority.UseBorders=false
        Me.XrTableCell43.StylePriority.UseBorderWidth=false
        Me.XrTableCell43.StylePriority.UseTextAlignment=false
        Me.XrTableCell43.Text="Status:"
        Me.XrTableCell43.TextAlignment=DevExpress.XtraPrinting.TextAlignment.BottomLeft
        Me.XrTableCell43.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell43.Weight=0.13309566519549265R
        '
        'XrTableCell48
        '
        Me.XrTableCell48.Borders=CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell48.BorderWidth=1!
        Me.XrTableCell48.Dpi=254R
        Me.XrTableCell48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Status].[Name]")})
        Me.XrTableCell48.Multiline=true
        Me.XrTableCell48.Name="XrTableCell48"
        Me.XrTableCell48.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell48.StylePriority.UseBorders=false
        Me.XrTableCell48.StylePriority.UseBorderWidth=false
        Me.XrTableCell48.StylePriority.UseTextAlignment=false
        Me.XrTableCell48.TextAlignment=DevExpress.XtraPrinting.TextAlignment.BottomLeft
        Me.XrTableCell48.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell48.Weight=0.2976070570726264R
        '
        'XrTableCell49
        '
        Me.XrTableCell49.Borders=CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top)  _
            Or DevExpress.XtraPrinting.BorderSide.Right)  _
            Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell49.BorderWidth=1!
        Me.XrTableCell49.Dpi=254R
        Me.XrTableCell49.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text",resources.GetString("XrTableCell49.ExpressionBindings"))})
        Me.XrTableCell49.Multiline=true
        Me.XrTableCell49.Name="XrTableCell49"
        Me.XrTableCell49.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell49.StylePriority.UseBorders=false
        Me.XrTableCell49.StylePriority.UseBorderWidth=false
        Me.XrTableCell49.StylePriority.UseTextAlignment=false
        Me.XrTableCell49.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell49.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell49.Weight=0.62977567135005R
        '
        'XrTableRow6
        '
        Me.XrTableRow6.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell50, Me.XrTableCell51, Me.XrTableCell52, Me.XrTableCellImportance, Me.XrTableCell1, Me.XrTableCell58, Me.XrTableCell60})
        Me.XrTableRow6.Dpi=254R
        Me.XrTableRow6.Name="XrTableRow6"
        Me.XrTableRow6.Weight=0.5609756097560976R
        '
        'XrTableCell50
        '
        Me.XrTableCell50.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell50.BorderWidth=1!
        Me.XrTableCell50.CanGrow=false
        Me.XrTableCell50.Dpi=254R
        Me.XrTableCell50.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?Index2Name")})
        Me.XrTableCell50.Multiline=true
        Me.XrTableCell50.Name="XrTableCell50"
        Me.XrTableCell50.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell50.StylePriority.UseBorders=false
        Me.XrTableCell50.StylePriority.UseBorderWidth=false
        Me.XrTableCell50.StylePriority.UseTextAlignment=false
        Me.XrTableCell50.Text="Index2:"
        Me.XrTableCell50.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell50.TextFormatString="{0}:"
        Me.XrTableCell50.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell50.Weight=0.19024107129382672R
        '
        'XrTableCell51
        '
        Me.XrTableCell51.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell51.BorderWidth=1!
        Me.XrTableCell51.Dpi=254R
        Me.XrTableCell51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Index].[Index2]")})
        Me.XrTableCell51.Multiline=true
        Me.XrTableCell51.Name="XrTableCell51"
        Me.XrTableCell51.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell51.StylePriority.UseBorders=false
        Me.XrTableCell51.StylePriority.UseBorderWidth=false
        Me.XrTableCell51.StylePriority.UseTextAlignment=false
        Me.XrTableCell51.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell51.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell51.Weight=0.44604638091291815R
        '
        'XrTableCell52
        '
        Me.XrTableCell52.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell52.BorderWidth=1!
        Me.XrTableCell52.CanGrow=false
        Me.XrTableCell52.Dpi=254R
        Me.XrTableCell52.Multiline=true
        Me.XrTableCell52.Name="XrTableCell52"
        Me.XrTableCell52.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell52.StylePriority.UseBorders=false
        Me.XrTableCell52.StylePriority.UseBorderWidth=false
        Me.XrTableCell52.StylePriority.UseTextAlignment=false
        Me.XrTableCell52.Text="Priorität:"
        Me.XrTableCell52.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell52.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell52.Weight=0.13309554980271188R
        '
        'XrTableCellImportance
        '
        Me.XrTableCellImportance.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCellImportance.BorderWidth=1!
        Me.XrTableCellImportance.Dpi=254R
        Me.XrTableCellImportance.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","Iif( [Importance] = 0,'Niedrig',Iif([Importance] = 2,'Hoch','Normal'))")})
        Me.XrTableCellImportance.Multiline=true
        Me.XrTableCellImportance.Name="XrTableCellImportance"
        Me.XrTableCellImportance.Scripts.OnAfterPrint="XrTableCellImportance_AfterPrint"
        Me.XrTableCellImportance.Scripts.OnBeforePrint="XrTableCellImportance_BeforePrint"
        Me.XrTableCellImportance.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCellImportance.StylePriority.UseBorders=false
        Me.XrTableCellImportance.StylePriority.UseBorderWidth=false
        Me.XrTableCellImportance.StylePriority.UseTextAlignment=false
        Me.XrTableCellImportance.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCellImportance.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCellImportance.Weight=0.24261555499151816R
        '
        'XrTableCell1
        '
        Me.XrTableCell1.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell1.BorderWidth=1!
        Me.XrTableCell1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBoxImportanceHigh})
        Me.XrTableCell1.Dpi=254R
        Me.XrTableCell1.Multiline=true
        Me.XrTableCell1.Name="XrTableCell1"
        Me.XrTableCell1.StylePriority.UseBorders=false
        Me.XrTableCell1.StylePriority.UseBorderWidth=false
        Me.XrTableCell1.StylePriority.UseTextAlignment=false
        Me.XrTableCell1.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell1.Weight=0.05499124708381821R
        '
        'XrPictureBoxImportanceHigh
        '
        Me.XrPictureBoxImportanceHigh.AnchorVertical=CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom),DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPictureBoxImportanceHigh.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBoxImportanceHigh.Dpi=254R
        Me.XrPictureBoxImportanceHigh.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.MiddleCenter
        Me.XrPictureBoxImportanceHigh.ImageSource=New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("XrPictureBoxImportanceHigh.ImageSource"))
        Me.XrPictureBoxImportanceHigh.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrPictureBoxImportanceHigh.Name="XrPictureBoxImportanceHigh"
        Me.XrPictureBoxImportanceHigh.SizeF=New System.Drawing.SizeF(85.75835!,64!)
        Me.XrPictureBoxImportanceHigh.StylePriority.UseBorders=false
        Me.XrPictureBoxImportanceHigh.Visible=false
        '
        'XrTableCell58
        '
        Me.XrTableCell58.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell58.BorderWidth=1!
        Me.XrTableCell58.Dpi=254R
        Me.XrTableCell58.Multiline=true
        Me.XrTableCell58.Name="XrTableCell58"
        Me.XrTableCell58.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell58.StylePriority.UseBorders=false
        Me.XrTableCell58.StylePriority.UseBorderWidth=false
        Me.XrTableCell58.StylePriority.UseTextAlignment=false
        Me.XrTableCell58.Text="Abteilung:"
        Me.XrTableCell58.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell58.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell58.Weight=0.15180063748930117R
        '
        'XrTableCell60
        '
        Me.XrTableCell60.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell60.BorderWidth=1!
        Me.XrTableCell60.Dpi=254R
        Me.XrTableCell60.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[ContactItem].[Department]")})
        Me.XrTableCell60.Multiline=true
        Me.XrTableCell60.Name="XrTableCell60"
        Me.XrTableCell60.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell60.StylePriority.UseBorders=false
        Me.XrTableCell60.StylePriority.UseBorderWidth=false
        Me.XrTableCell60.StylePriority.UseTextAlignment=false
        Me.XrTableCell60.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell60.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell60.Weight=0.47797505307593524R
        '
        'XrTableRow7
        '
        Me.XrTableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell63, Me.XrTableCell65, Me.XrTableCell66, Me.XrTableCell67, Me.XrTableCell72, Me.XrTableCell73})
        Me.XrTableRow7.Dpi=254R
        Me.XrTableRow7.Name="XrTableRow7"
        Me.XrTableRow7.Weight=0.5609756097560976R
        '
        'XrTableCell63
        '
        Me.XrTableCell63.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell63.BorderWidth=1!
        Me.XrTableCell63.CanGrow=false
        Me.XrTableCell63.Dpi=254R
        Me.XrTableCell63.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?Index3Name")})
        Me.XrTableCell63.Multiline=true
        Me.XrTableCell63.Name="XrTableCell63"
        Me.XrTableCell63.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell63.StylePriority.UseBorders=false
        Me.XrTableCell63.StylePriority.UseBorderWidth=false
        Me.XrTableCell63.StylePriority.UseTextAlignment=false
        Me.XrTableCell63.Text="Index3:"
        Me.XrTableCell63.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell63.TextFormatString="{0}:"
        Me.XrTableCell63.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell63.Weight=0.1902410955347137R
        '
        'XrTableCell65
        '
        Me.XrTableCell65.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell65.BorderWidth=1!
        Me.XrTableCell65.Dpi=254R
        Me.XrTableCell65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Index].[Index3]")})
        Me.XrTableCell65.Multiline=true
        Me.XrTableCell65.Name="XrTableCell65"
        Me.XrTableCell65.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell65.StylePriority.UseBorders=false
        Me.XrTableCell65.StylePriority.UseBorderWidth=false
        Me.XrTableCell65.StylePriority.UseTextAlignment=false
        Me.XrTableCell65.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell65.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell65.Weight=0.44604631120398625R
        '
        'XrTableCell66
        '
        Me.XrTableCell66.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell66.BorderWidth=1!
        Me.XrTableCell66.CanGrow=false
        Me.XrTableCell66.Dpi=254R
        Me.XrTableCell66.Multiline=true
        Me.XrTableCell66.Name="XrTableCell66"
        Me.XrTableCell66.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell66.StylePriority.UseBorders=false
        Me.XrTableCell66.StylePriority.UseBorderWidth=false
        Me.XrTableCell66.StylePriority.UseTextAlignment=false
        Me.XrTableCell66.Text="Zuständig:"
        Me.XrTableCell66.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell66.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell66.Weight=0.13309580722307168R
        '
        'XrTableCell67
        '
        Me.XrTableCell67.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell67.BorderWidth=1!
        Me.XrTableCell67.Dpi=254R
        Me.XrTableCell67.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[VorgangZustaendig]")})
        Me.XrTableCell67.Multiline=true
        Me.XrTableCell67.Name="XrTableCell67"
        Me.XrTableCell67.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell67.StylePriority.UseBorders=false
        Me.XrTableCell67.StylePriority.UseBorderWidth=false
        Me.XrTableCell67.StylePriority.UseTextAlignment=false
        Me.XrTableCell67.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell67.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell67.Weight=0.2976062820048302R
        '
        'XrTableCell72
        '
        Me.XrTableCell72.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell72.BorderWidth=1!
        Me.XrTableCell72.Dpi=254R
        Me.XrTableCell72.Multiline=true
        Me.XrTableCell72.Name="XrTableCell72"
        Me.XrTableCell72.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell72.StylePriority.UseBorders=false
        Me.XrTableCell72.StylePriority.UseBorderWidth=false
        Me.XrTableCell72.StylePriority.UseTextAlignment=false
        Me.XrTableCell72.Text="Geschäftlich:"
        Me.XrTableCell72.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell72.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell72.Weight=0.15180074196747223R
        '
        'XrTableCell73
        '
        Me.XrTableCell73.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell73.BorderWidth=1!
        Me.XrTableCell73.Dpi=254R
        Me.XrTableCell73.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[ContactItem].[ContactTelephonePhoneNumbers].[BusinessTelephoneNumber]")})
        Me.XrTableCell73.Multiline=true
        Me.XrTableCell73.Name="XrTableCell73"
        Me.XrTableCell73.SnapLineMargin=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell73.StylePriority.UseBorders=false
        Me.XrTableCell73.StylePriority.UseBorderWidth=false
        Me.XrTableCell73.StylePriority.UseTextAlignment=false
        Me.XrTableCell73.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell73.TextTrimming=System.Drawing.StringTrimming.Word
        Me.XrTableCell73.Weight=0.47797479034508605R
        '
        'XrTableRow17
        '
        Me.XrTableRow17.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell97, Me.XrTableCell98, Me.XrTableCell99, Me.XrTableCell103, Me.XrTableCell104, Me.XrTableCell105})
        Me.XrTableRow17.Dpi=254R
        Me.XrTableRow17.Name="XrTableRow17"
        Me.XrTableRow17.Weight=0.5609756097560976R
        '
        'XrTableCell97
        '
        Me.XrTableCell97.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell97.BorderWidth=1!
        Me.XrTableCell97.Dpi=254R
        Me.XrTableCell97.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?Index4Name")})
        Me.XrTableCell97.Multiline=true
        Me.XrTableCell97.Name="XrTableCell97"
        Me.XrTableCell97.StylePriority.UseBorders=false
        Me.XrTableCell97.StylePriority.UseBorderWidth=false
        Me.XrTableCell97.StylePriority.UseTextAlignment=false
        Me.XrTableCell97.Text="Index4:"
        Me.XrTableCell97.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell97.TextFormatString="{0}:"
        Me.XrTableCell97.Weight=0.1902410955347137R
        '
        'XrTableCell98
        '
        Me.XrTableCell98.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell98.BorderWidth=1!
        Me.XrTableCell98.Dpi=254R
        Me.XrTableCell98.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Index].[Index4]")})
        Me.XrTableCell98.Multiline=true
        Me.XrTableCell98.Name="XrTableCell98"
        Me.XrTableCell98.StylePriority.UseBorders=false
        Me.XrTableCell98.StylePriority.UseBorderWidth=false
        Me.XrTableCell98.StylePriority.UseTextAlignment=false
        Me.XrTableCell98.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell98.Weight=0.44604631120398625R
        '
        'XrTableCell99
        '
        Me.XrTableCell99.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell99.BorderWidth=1!
        Me.XrTableCell99.Dpi=254R
        Me.XrTableCell99.Multiline=true
        Me.XrTableCell99.Name="XrTableCell99"
        Me.XrTableCell99.StylePriority.UseBorders=false
        Me.XrTableCell99.StylePriority.UseBorderWidth=false
        Me.XrTableCell99.StylePriority.UseTextAlignment=false
        Me.XrTableCell99.Text="Start:"
        Me.XrTableCell99.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell99.Weight=0.13309580722307168R
        '
        'XrTableCell103
        '
        Me.XrTableCell103.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell103.BorderWidth=1!
        Me.XrTableCell103.Dpi=254R
        Me.XrTableCell103.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[StartDate]")})
        Me.XrTableCell103.Multiline=true
        Me.XrTableCell103.Name="XrTableCell103"
        Me.XrTableCell103.Scripts.OnTextChanged="XrTableCellDate_TextChanged"
        Me.XrTableCell103.StylePriority.UseBorders=false
        Me.XrTableCell103.StylePriority.UseBorderWidth=false
        Me.XrTableCell103.StylePriority.UseTextAlignment=false
        Me.XrTableCell103.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell103.TextFormatString="{0:dd.MM.yyyy}"
        Me.XrTableCell103.Weight=0.2976062820048302R
        '
        'XrTableCell104
        '
        Me.XrTableCell104.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell104.BorderWidth=1!
        Me.XrTableCell104.Dpi=254R
        Me.XrTableCell104.Multiline=true
        Me.XrTableCell104.Name="XrTableCell104"
        Me.XrTableCell104.StylePriority.UseBorders=false
        Me.XrTableCell104.StylePriority.UseBorderWidth=false
        Me.XrTableCell104.StylePriority.UseTextAlignment=false
        Me.XrTableCell104.Text="Mobil:"
        Me.XrTableCell104.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell104.Weight=0.15180074196747223R
        '
        'XrTableCell105
        '
        Me.XrTableCell105.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell105.BorderWidth=1!
        Me.XrTableCell105.Dpi=254R
        Me.XrTableCell105.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[ContactItem].[ContactTelephonePhoneNumbers].[MobileTelephoneNumber]")})
        Me.XrTableCell105.Multiline=true
        Me.XrTableCell105.Name="XrTableCell105"
        Me.XrTableCell105.StylePriority.UseBorders=false
        Me.XrTableCell105.StylePriority.UseBorderWidth=false
        Me.XrTableCell105.StylePriority.UseTextAlignment=false
        Me.XrTableCell105.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell105.Weight=0.47797479034508605R
        '
        'XrTableRow18
        '
        Me.XrTableRow18.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell106, Me.XrTableCell107, Me.XrTableCell108, Me.XrTableCell109, Me.XrTableCell110, Me.XrTableCell111})
        Me.XrTableRow18.Dpi=254R
        Me.XrTableRow18.Name="XrTableRow18"
        Me.XrTableRow18.Weight=0.5609756097560976R
        '
        'XrTableCell106
        '
        Me.XrTableCell106.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell106.BorderWidth=1!
        Me.XrTableCell106.Dpi=254R
        Me.XrTableCell106.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?Index5Name")})
        Me.XrTableCell106.Multiline=true
        Me.XrTableCell106.Name="XrTableCell106"
        Me.XrTableCell106.StylePriority.UseBorders=false
        Me.XrTableCell106.StylePriority.UseBorderWidth=false
        Me.XrTableCell106.StylePriority.UseTextAlignment=false
        Me.XrTableCell106.Text="Index5:"
        Me.XrTableCell106.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell106.TextFormatString="{0}:"
        Me.XrTableCell106.Weight=0.1902410955347137R
        '
        'XrTableCell107
        '
        Me.XrTableCell107.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell107.BorderWidth=1!
        Me.XrTableCell107.Dpi=254R
        Me.XrTableCell107.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Index].[Index5]")})
        Me.XrTableCell107.Multiline=true
        Me.XrTableCell107.Name="XrTableCell107"
        Me.XrTableCell107.StylePriority.UseBorders=false
        Me.XrTableCell107.StylePriority.UseBorderWidth=false
        Me.XrTableCell107.StylePriority.UseTextAlignment=false
        Me.XrTableCell107.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell107.Weight=0.44604631120398625R
        '
        'XrTableCell108
        '
        Me.XrTableCell108.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell108.BorderWidth=1!
        Me.XrTableCell108.Dpi=254R
        Me.XrTableCell108.Multiline=true
        Me.XrTableCell108.Name="XrTableCell108"
        Me.XrTableCell108.StylePriority.UseBorders=false
        Me.XrTableCell108.StylePriority.UseBorderWidth=false
        Me.XrTableCell108.StylePriority.UseTextAlignment=false
        Me.XrTableCell108.Text="Fällig:"
        Me.XrTableCell108.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell108.Weight=0.13309580722307168R
        '
        'XrTableCell109
        '
        Me.XrTableCell109.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell109.BorderWidth=1!
        Me.XrTableCell109.Dpi=254R
        Me.XrTableCell109.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[DueDate]")})
        Me.XrTableCell109.Multiline=true
        Me.XrTableCell109.Name="XrTableCell109"
        Me.XrTableCell109.Scripts.OnTextChanged="XrTableCellDate_TextChanged"
        Me.XrTableCell109.StylePriority.UseBorders=false
        Me.XrTableCell109.StylePriority.UseBorderWidth=false
        Me.XrTableCell109.StylePriority.UseTextAlignment=false
        Me.XrTableCell109.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell109.TextFormatString="{0:dd.MM.yyyy}"
        Me.XrTableCell109.Weight=0.2976062820048302R
        '
        'XrTableCell110
        '
        Me.XrTableCell110.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell110.BorderWidth=1!
        Me.XrTableCell110.Dpi=254R
        Me.XrTableCell110.Multiline=true
        Me.XrTableCell110.Name="XrTableCell110"
        Me.XrTableCell110.StylePriority.UseBorders=false
        Me.XrTableCell110.StylePriority.UseBorderWidth=false
        Me.XrTableCell110.StylePriority.UseTextAlignment=false
        Me.XrTableCell110.Text="Privat:"
        Me.XrTableCell110.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell110.Weight=0.15180074196747223R
        '
        'XrTableCell111
        '
        Me.XrTableCell111.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell111.BorderWidth=1!
        Me.XrTableCell111.Dpi=254R
        Me.XrTableCell111.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[ContactItem].[ContactTelephonePhoneNumbers].[HomeTelephoneNumber]")})
        Me.XrTableCell111.Multiline=true
        Me.XrTableCell111.Name="XrTableCell111"
        Me.XrTableCell111.StylePriority.UseBorders=false
        Me.XrTableCell111.StylePriority.UseBorderWidth=false
        Me.XrTableCell111.StylePriority.UseTextAlignment=false
        Me.XrTableCell111.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell111.Weight=0.47797479034508605R
        '
        'XrTableRow19
        '
        Me.XrTableRow19.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell112, Me.XrTableCell113, Me.XrTableCell114, Me.XrTableCell115, Me.XrTableCell116, Me.XrTableCellEMail})
        Me.XrTableRow19.Dpi=254R
        Me.XrTableRow19.Name="XrTableRow19"
        Me.XrTableRow19.Weight=0.5609756097560976R
        '
        'XrTableCell112
        '
        Me.XrTableCell112.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell112.BorderWidth=1!
        Me.XrTableCell112.Dpi=254R
        Me.XrTableCell112.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","?Index6Name")})
        Me.XrTableCell112.Multiline=true
        Me.XrTableCell112.Name="XrTableCell112"
        Me.XrTableCell112.StylePriority.UseBorders=false
        Me.XrTableCell112.StylePriority.UseBorderWidth=false
        Me.XrTableCell112.StylePriority.UseTextAlignment=false
        Me.XrTableCell112.Text="Index6:"
        Me.XrTableCell112.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell112.TextFormatString="{0}:"
        Me.XrTableCell112.Weight=0.19024109553471363R
        '
        'XrTableCell113
        '
        Me.XrTableCell113.Borders=CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell113.BorderWidth=1!
        Me.XrTableCell113.Dpi=254R
        Me.XrTableCell113.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Index].[Index6]")})
        Me.XrTableCell113.Multiline=true
        Me.XrTableCell113.Name="XrTableCell113"
        Me.XrTableCell113.StylePriority.UseBorders=false
        Me.XrTableCell113.StylePriority.UseBorderWidth=false
        Me.XrTableCell113.StylePriority.UseTextAlignment=false
        Me.XrTableCell113.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell113.Weight=0.4460461011384521R
        '
        'XrTableCell114
        '
        Me.XrTableCell114.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell114.BorderWidth=1!
        Me.XrTableCell114.Dpi=254R
        Me.XrTableCell114.Multiline=true
        Me.XrTableCell114.Name="XrTableCell114"
        Me.XrTableCell114.StylePriority.UseBorders=false
        Me.XrTableCell114.StylePriority.UseBorderWidth=false
        Me.XrTableCell114.StylePriority.UseTextAlignment=false
        Me.XrTableCell114.Text="Deadline:"
        Me.XrTableCell114.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell114.Weight=0.13309594135558206R
        '
        'XrTableCell115
        '
        Me.XrTableCell115.Borders=CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell115.BorderWidth=1!
        Me.XrTableCell115.Dpi=254R
        Me.XrTableCell115.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[Deadline]")})
        Me.XrTableCell115.Multiline=true
        Me.XrTableCell115.Name="XrTableCell115"
        Me.XrTableCell115.Scripts.OnTextChanged="XrTableCellDate_TextChanged"
        Me.XrTableCell115.StylePriority.UseBorders=false
        Me.XrTableCell115.StylePriority.UseBorderWidth=false
        Me.XrTableCell115.StylePriority.UseTextAlignment=false
        Me.XrTableCell115.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell115.TextFormatString="{0:dd.MM.yyyy}"
        Me.XrTableCell115.Weight=0.297606357937854R
        '
        'XrTableCell116
        '
        Me.XrTableCell116.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell116.BorderWidth=1!
        Me.XrTableCell116.Dpi=254R
        Me.XrTableCell116.Multiline=true
        Me.XrTableCell116.Name="XrTableCell116"
        Me.XrTableCell116.StylePriority.UseBorders=false
        Me.XrTableCell116.StylePriority.UseBorderWidth=false
        Me.XrTableCell116.StylePriority.UseTextAlignment=false
        Me.XrTableCell116.Text="E-Mail:"
        Me.XrTableCell116.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell116.Weight=0.15180066609764173R
        '
        'XrTableCellEMail
        '
        Me.XrTableCellEMail.Borders=CType((DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCellEMail.BorderWidth=1!
        Me.XrTableCellEMail.Dpi=254R
        Me.XrTableCellEMail.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","[ContactItem].[Email1Address]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","'mailto:'+[ContactItem].[Email1Address]")})
        Me.XrTableCellEMail.ForeColor=System.Drawing.Color.Black
        Me.XrTableCellEMail.Multiline=true
        Me.XrTableCellEMail.Name="XrTableCellEMail"
        Me.XrTableCellEMail.Scripts.OnHtmlItemCreated="XrTableCell_HtmlItemCreated"
        Me.XrTableCellEMail.StylePriority.UseBorders=false
        Me.XrTableCellEMail.StylePriority.UseBorderWidth=false
        Me.XrTableCellEMail.StylePriority.UseForeColor=false
        Me.XrTableCellEMail.StylePriority.UseTextAlignment=false
        Me.XrTableCellEMail.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCellEMail.Weight=0.47797486621491664R
        '
        'XrLabelSubject
        '
        Me.XrLabelSubject.Dpi=254R
        Me.XrLabelSubject.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","[OITaskID]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","[OITaskID]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","NavigateUrl","'oiopen:'+[OITaskID]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint","Text","Iif(Len(?Vorgangsbetreff) > 0, ?Vorgangsbetreff, 'Vorgang mit der ID: '+[OITaskID] )")})
        Me.XrLabelSubject.Font=New System.Drawing.Font("Arial",12!,System.Drawing.FontStyle.Bold,System.Drawing.GraphicsUnit.Point,CType(0,Byte))
        Me.XrLabelSubject.ForeColor=System.Drawing.Color.Blue
        Me.XrLabelSubject.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrLabelSubject.Multiline=true
        Me.XrLabelSubject.Name="XrLabelSubject"
        Me.XrLabelSubject.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,0,0,254R)
        Me.XrLabelSubject.Scripts.OnHtmlItemCreated="XrTableCell_HtmlItemCreated"
        Me.XrLabelSubject.SizeF=New System.Drawing.SizeF(2727.727!,58.42!)
        Me.XrLabelSubject.StylePriority.UseFont=false
        Me.XrLabelSubject.StylePriority.UseForeColor=false
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable4})
        Me.PageHeader.Dpi=254R
        Me.PageHeader.HeightF=55!
        Me.PageHeader.Name="PageHeader"
        '
        'XrTable4
        '
        Me.XrTable4.BackColor=System.Drawing.Color.FromArgb(CType(CType(65,Byte),Integer),CType(CType(105,Byte),Integer),CType(CType(225,Byte),Integer))
        Me.XrTable4.BorderColor=System.Drawing.Color.White
        Me.XrTable4.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right),DevExpress.XtraPrinting.BorderSide)
        Me.XrTable4.Dpi=254R
        Me.XrTable4.ForeColor=System.Drawing.Color.White
        Me.XrTable4.LocationFloat=New DevExpress.Utils.PointFloat(0.0009689331!,0!)
        Me.XrTable4.Name="XrTable4"
        Me.XrTable4.Padding=New DevExpress.XtraPrinting.PaddingInfo(2,2,0,0,96R)
        Me.XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow8})
        Me.XrTable4.SizeF=New System.Drawing.SizeF(2727.727!,55!)
        Me.XrTable4.StylePriority.UseBackColor=false
        Me.XrTable4.StylePriority.UseBorderColor=false
        Me.XrTable4.StylePriority.UseBorders=false
        Me.XrTable4.StylePriority.UseForeColor=false
        '
        'XrTableRow8
        '
        Me.XrTableRow8.BackColor=System.Drawing.Color.FromArgb(CType(CType(16,Byte),Integer),CType(CType(110,Byte),Integer),CType(CType(190,Byte),Integer))
        Me.XrTableRow8.BorderColor=System.Drawing.Color.White
        Me.XrTableRow8.Borders=CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right),DevExpress.XtraPrinting.BorderSide)
        Me.XrTableRow8.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell13, Me.XrTableCell14, Me.XrTableCell16, Me.XrTableCell19, Me.XrTableCell21, Me.XrTableCell15, Me.XrTableCell22, Me.XrTableCell25, Me.XrTableCell26, Me.XrTableCell27})
        Me.XrTableRow8.Dpi=254R
        Me.XrTableRow8.Name="XrTableRow8"
        Me.XrTableRow8.Padding=New DevExpress.XtraPrinting.PaddingInfo(0,0,0,0,254R)
        Me.XrTableRow8.StylePriority.UseBackColor=false
        Me.XrTableRow8.StylePriority.UseBorderColor=false
        Me.XrTableRow8.StylePriority.UseBorders=false
        Me.XrTableRow8.StylePriority.UsePadding=false
        Me.XrTableRow8.StylePriority.UseTextAlignment=false
        Me.XrTableRow8.TextAlignment=DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableRow8.Weight=1R
        '
        'XrTableCell13
        '
        Me.XrTableCell13.Borders=DevExpress.XtraPrinting.BorderSide.Right
        Me.XrTableCell13.Dpi=254R
        Me.XrTableCell13.Multiline=true
        Me.XrTableCell13.Name="XrTableCell13"
        Me.XrTableCell13.StylePriority.UseBorders=false
        Me.XrTableCell13.Weight=0.21978021875986078R
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox1})
        Me.XrTableCell14.Dpi=254R
        Me.XrTableCell14.Multiline=true
        Me.XrTableCell14.Name="XrTableCell14"
        Me.XrTableCell14.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell14.StylePriority.UsePadding=false
        Me.XrTableCell14.Text="↓↑"
        Me.XrTableCell14.Weight=0.2284002343770287R
        '
        'XrPictureBox1
        '
        Me.XrPictureBox1.BackColor=System.Drawing.Color.Transparent
        Me.XrPictureBox1.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox1.Dpi=254R
        Me.XrPictureBox1.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.TopCenter
        Me.XrPictureBox1.ImageSource=New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("XrPictureBox1.ImageSource"))
        Me.XrPictureBox1.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrPictureBox1.Name="XrPictureBox1"
        Me.XrPictureBox1.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrPictureBox1.SizeF=New System.Drawing.SizeF(59.70744!,55!)
        Me.XrPictureBox1.StylePriority.UseBackColor=false
        Me.XrPictureBox1.StylePriority.UseBorders=false
        Me.XrPictureBox1.StylePriority.UsePadding=false
        '
        'XrTableCell16
        '
        Me.XrTableCell16.Dpi=254R
        Me.XrTableCell16.Multiline=true
        Me.XrTableCell16.Name="XrTableCell16"
        Me.XrTableCell16.Text="Typ"
        Me.XrTableCell16.Weight=0.27472505506465245R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox2})
        Me.XrTableCell19.Dpi=254R
        Me.XrTableCell19.Multiline=true
        Me.XrTableCell19.Name="XrTableCell19"
        Me.XrTableCell19.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrTableCell19.StylePriority.UsePadding=false
        Me.XrTableCell19.Text="A."
        Me.XrTableCell19.Weight=0.19284189541733512R
        '
        'XrPictureBox2
        '
        Me.XrPictureBox2.BackColor=System.Drawing.Color.Transparent
        Me.XrPictureBox2.Borders=DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox2.Dpi=254R
        Me.XrPictureBox2.ImageAlignment=DevExpress.XtraPrinting.ImageAlignment.TopCenter
        Me.XrPictureBox2.ImageSource=New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("XrPictureBox2.ImageSource"))
        Me.XrPictureBox2.LocationFloat=New DevExpress.Utils.PointFloat(0!,0!)
        Me.XrPictureBox2.Name="XrPictureBox2"
        Me.XrPictureBox2.Padding=New DevExpress.XtraPrinting.PaddingInfo(5,5,5,5,254R)
        Me.XrPictureBox2.SizeF=New System.Drawing.SizeF(50.00001!,55!)
        Me.XrPictureBox2.StylePriority.UseBackColor=false
        Me.XrPictureBox2.StylePriority.UseBorders=false
        Me.XrPictureBox2.StylePriority.UsePadding=false
        '
        'XrTableCell21
        '
        Me.XrTableCell21.Dpi=254R
        Me.XrTableCell21.Multiline=true
        Me.XrTableCell21.Name="XrTableCell21"
        Me.XrTableCell21.Padding=New DevExpress.XtraPrinting.PaddingInfo(0,0,0,0,254R)
        Me.XrTableCell21.StylePriority.UsePadding=false
        Me.XrTableCell21.Text="Datum"
        Me.XrTableCell21.Weight=0.7379480345820993R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.Dpi=254R
        Me.XrTableCell15.Multiline=true
        Me.XrTableCell15.Name="XrTableCell15"
        Me.XrTableCell15.Text="User"
        Me.XrTableCell15.Weight=0.7907499325783038R
        '
        'XrTableCell22
        '
        Me.XrTableCell22.Dpi=254R
        Me.XrTableCell22.Multiline=true
        Me.XrTableCell22.Name="XrTableCell22"
        Me.XrTableCell22.Text="Text"
        Me.XrTableCell22.Weight=2.691849057022459R
        '
        'XrTableCell25
        '
        Me.XrTableCell25.Dpi=254R
        Me.XrTableCell25.Multiline=true
        Me.XrTableCell25.Name="XrTableCell25"
        Me.XrTableCell25.Text="Betreff"
        Me.XrTableCell25.Weight=1.5303691088569147R
        '
        'XrTableCell26
        '
        Me.XrTableCell26.Dpi=254R
        Me.XrTableCell26.Multiline=true
        Me.XrTableCell26.Name="XrTableCell26"
        Me.XrTableCell26.Text="An"
        Me.XrTableCell26.Weight=1.6833160735748633R
        '
        'XrTableCell27
        '
        Me.XrTableCell27.Borders=DevExpress.XtraPrinting.BorderSide.Left
        Me.XrTableCell27.Dpi=254R
        Me.XrTableCell27.Multiline=true
        Me.XrTableCell27.Name="XrTableCell27"
        Me.XrTableCell27.StylePriority.UseBorders=false
        Me.XrTableCell27.Text="Von"
        Me.XrTableCell27.Weight=1.6416937859503775R
        '
        'StatusMailType
        '
        Me.StatusMailType.Description="StatusMailType"
        Me.StatusMailType.Name="StatusMailType"
        Me.StatusMailType.Type=GetType(Integer)
        Me.StatusMailType.ValueInfo="0"
        '
        'Index1Name
        '
        Me.Index1Name.Name="Index1Name"
        Me.Index1Name.ValueInfo="Index1"
        '
        'Index2Name
        '
        Me.Index2Name.Name="Index2Name"
        Me.Index2Name.ValueInfo="Index2"
        '
        'Index3Name
        '
        Me.Index3Name.Name="Index3Name"
        Me.Index3Name.ValueInfo="Index3"
        '
        'Index4Name
        '
        Me.Index4Name.Name="Index4Name"
        Me.Index4Name.ValueInfo="Index4"
        '
        'Index5Name
        '
        Me.Index5Name.Name="Index5Name"
        Me.Index5Name.ValueInfo="Index5"
        '
        'Index6Name
        '
        Me.Index6Name.Name="Index6Name"
        Me.Index6Name.ValueInfo="Index6"
        '
        'Vorgangsbetreff
        '
        Me.Vorgangsbetreff.Description="Vorgangsbetreff"
        Me.Vorgangsbetreff.Name="Vorgangsbetreff"
        '
        'NoIcons
        '
        Me.NoIcons.Name="NoIcons"
        Me.NoIcons.Type=GetType(Boolean)
        Me.NoIcons.ValueInfo="False"
        '
        'AbsName
        '
        Me.AbsName.Name="AbsName"
        '
        'AbsVorname
        '
        Me.AbsVorname.Name="AbsVorname"
        '
        'AbsNachname
        '
        Me.AbsNachname.Name="AbsNachname"
        '
        'AbsFirma
        '
        Me.AbsFirma.Name="AbsFirma"
        '
        'AbsAbteilung
        '
        Me.AbsAbteilung.Name="AbsAbteilung"
        '
        'AbsEmail
        '
        Me.AbsEmail.Name="AbsEmail"
        '
        'AbsFax
        '
        Me.AbsFax.Name="AbsFax"
        '
        'AbsFunk
        '
        Me.AbsFunk.Name="AbsFunk"
        '
        'AbsOrt
        '
        Me.AbsOrt.Name="AbsOrt"
        '
        'AbsKurzzeichen
        '
        Me.AbsKurzzeichen.Name="AbsKurzzeichen"
        '
        'AbsStrasse
        '
        Me.AbsStrasse.Name="AbsStrasse"
        '
        'AbsTel
        '
        Me.AbsTel.Name="AbsTel"
        '
        'AbsKommentar
        '
        Me.AbsKommentar.Name="AbsKommentar"
        '
        'AbsAnrede
        '
        Me.AbsAnrede.Name="AbsAnrede"
        '
        'AbsPosition
        '
        Me.AbsPosition.Name="AbsPosition"
        '
        'AbsStandort
        '
        Me.AbsStandort.Name="AbsStandort"
        '
        'ActivityItem
        '
        Me.ActivityItem.DataMember=""
        Me.ActivityItem.DataSource=GetType(Elledex.Core.Items.ActivityItem)
        Me.ActivityItem.Name="ActivityItem"
        '
        'StatusMail
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.TopMargin, Me.BottomMargin, Me.Detail, Me.ReportFooter, Me.ReportHeader, Me.PageHeader})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ActivityItem})
        Me.DataMember="ActivityEntries"
        Me.DisplayName="Statusmail"
        Me.Dpi=254R
        Me.ExportOptions.Html.AllowURLsWithJSContent=true
        Me.ExportOptions.Html.InlineCss=true
        Me.ExportOptions.Rtf.ExportMode=DevExpress.XtraPrinting.RtfExportMode.SingleFile
        Me.FilterString="[Type] <> 10"
        Me.Font=New System.Drawing.Font("Arial",9.75!)
        Me.Landscape=true
        Me.Margins=New System.Drawing.Printing.Margins(120,120,172,140)
        Me.PageHeight=2100
        Me.PageWidth=2970
        Me.PaperKind=System.Drawing.Printing.PaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.StatusMailType, Me.Index1Name, Me.Index2Name, Me.Index3Name, Me.Index4Name, Me.Index5Name, Me.Index6Name, Me.Vorgangsbetreff, Me.NoIcons, Me.AbsName, Me.AbsVorname, Me.AbsNachname, Me.AbsFirma, Me.AbsAbteilung, Me.AbsEmail, Me.AbsFax, Me.AbsFunk, Me.AbsOrt, Me.AbsKurzzeichen, Me.AbsStrasse, Me.AbsTel, Me.AbsKommentar, Me.AbsAnrede, Me.AbsPosition, Me.AbsStandort})
        Me.ReportPrintOptions.DetailCountAtDesignTime=20
        Me.ReportUnit=DevExpress.XtraReports.UI.ReportUnit.TenthsOfAMillimeter
        Me.RequestParameters=false
        Me.ScriptLanguage=DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Scripts.OnAfterPrint="XrCheckBoxNoIcons_AfterPrint"
        Me.Scripts.OnBeforePrint="StatusMail_BeforePrint"
        Me.ScriptsSource=resources.GetString("$this.ScriptsSource")
        Me.SnapGridSize=25!
        Me.Version="18.2"
        CType(Me.XrTable1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrRichText1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable6,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable4,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActivityItem,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
