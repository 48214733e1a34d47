Namespace Elledex.Core

Partial Class StatusMail
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents XrTableCell109 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell110 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell111 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow19 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell112 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell113 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell114 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell115 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell116 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCellEMail As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabelSubject As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell22 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell25 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell26 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell27 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents StatusMailType As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index1Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index2Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index3Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index4Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index5Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Index6Name As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents Vorgangsbetreff As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents NoIcons As DevExpress.XtraReports.Parameters.Parameter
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
    Friend WithEvents ActivityItem As DevExpress.DataAccess.ObjectBinding.ObjectDataSource
End Class

End Namespace
