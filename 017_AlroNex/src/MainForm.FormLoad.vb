' Prepares the main form when it loads by showing a wait form and then running initialisation
' steps in a fixed order: labels, controls, combo boxes, import folders, report check, licence
' display, format conditions and the standard task view. An exception stops the remaining steps
' and is passed to the exception's Show extension. The wait form is closed in either case.
Imports System.Security
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.TextEdit
Imports DevExpress.XtraWizard
Imports Elledex.Core
Imports Elledex.Core.Common
Imports Elledex.Core.Configuration
Imports Elledex.Forms.FormatRules
Imports Elledex.Forms.Interfaces.Controls
Imports Elledex.Forms.Validations
Imports Microsoft.VisualBasic.CallType
Imports PGK.Extensions
Imports System.Xml.XPath

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(Me, GetType(Elledex.Core.ProgressWaitForm), False, True, False, 0)
            ' The null-conditional calls are skipped when no default splash manager exists.
            DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SendCommand(Elledex.Core.ProgressWaitForm.WaitFormCommand.SetBarIndeterminate, False)
            DevExpress.XtraSplashScreen.SplashScreenManager.Default?.SetWaitFormCaption("Die globale Konfiguration wird bereitgestellt ...")

            Init_Labels()
            Init()
            InitRadioGroupUPRefreshOptions()
            InitCboDecryptedEMailSaveOptions()
            InitCboPdfConvertDocType()
            InitFileImportFolders()
            StartWizardForm.CheckOIReports(False)

            LicenceInfoControl1.SetLicenceInfo(Elledex.Core.LicenceInfo.GetLicenceInfo)

            Global.Elledex.Forms.FormatConditionsController.RefreshLocalFile()
            Elledex.Core.Configuration.Views.UpdateTaskViewStandard()

        Catch ex As Exception
            ex.Show("")
        Finally
            ' Runs after success and failure alike, so an error does not leave the wait form open.
            DevExpress.XtraSplashScreen.SplashScreenManager.Default?.CloseWaitForm()
        End Try


    End Sub

End Class
