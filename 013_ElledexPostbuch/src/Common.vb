' Holds application-wide flags and helpers. It publishes configuration captions and lookup lists
' to the current user's registry, opens a prefilled support mail in Outlook, sets the DevExpress
' skin and font defaults, and runs an unattended indexing pass. IndexAutomatic is set by
' IndexAutomatically and read by the Show extension, which then suppresses message boxes so errors
' during unattended runs only reach the log. Each routine hands its failures to Save instead of
' rethrowing them.
Imports PGK.Extensions.Windows.Forms
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Threading
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports DevExpress.Xpo
Imports Elledex.Postbuch.Items

Public Module Common

  ''' <summary>
  ''' WriteErrorLog reads the license name through this form, so it stays Nothing until a caller
  ''' assigns it.
  ''' </summary>
  Public Property MainForm As MainForm
  Public Property FirstInit As Boolean = False
  ''' <summary>
  ''' Only IndexAutomatically sets this to True, and nothing here resets it.
  ''' </summary>
  Public Property IndexAutomatic As Boolean = False
  Public Property Importer As Boolean = True
  Public Property ActivateEditingInOI As Boolean = True

  ''' <summary>
  ''' Other Outlook Elledex parts read these values from the user's registry. If the key is
  ''' missing, nothing is written. Errors are logged silently.
  ''' </summary>
  Public Sub SetRegOIPreSelectionAndCaption(uow As UnitOfWork)
    Try
      Dim cfg As Items.Configuration = uow.GetConfiguration

      ' The key is opened writable, and OpenSubKey returns Nothing when it is absent, which is why
      ' the null check follows.
      Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex", True)
        If key.IsNotNull Then
          key.SetValue("MailingTypesCaption", cfg.MailingTypeCaption)
          key.SetValue("SpecialFeaturesCaption", cfg.SpecialFeatureCaption)
          key.SetValue("DataContentCaption", cfg.DataContentCaption)

          ' Values are joined with semicolons, so two types named A and B are stored as "A;B".
          key.SetValue("MailingTypes", (From x In uow.Query(Of MailingType) Select x.Name).ConcatWith(";"))
          key.SetValue("SpecialFeatures", (From x In uow.Query(Of SpecialFeature) Select x.Feature).ConcatWith(";"))
        End If
      End Using
    Catch ex As Exception
      Save(ex)
    End Try
  End Sub

  Public Sub CreateSupportmail()
    Dim app = OutlookController.GetOrCreateOutlookInstance
    ' When no Outlook instance can be obtained, the sub returns quietly without logging.
    If app Is Nothing Then Exit Sub
    Dim mail = DirectCast(app.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)

    mail.To = "support@vendor.example"
    mail.Subject = String.Format("Supportanfrage Elledex Postbuch v{0}", My.Application.Info.Version)

    ' The error log is attached only when it already exists. Each use of GetErrorlogFilePath reads
    ' the registry again.
    If System.IO.File.Exists(GetErrorlogFilePath) Then
      mail.Attachments.Add(GetErrorlogFilePath)
    End If

    mail.Body = String.Format("Bitte beschreiben Sie, was Sie unmittelbar vor Auftreten des Fehlers gemacht haben und wie sich der Fehler bemerkbar macht.{0}{0}Wir möchten darauf hinweisen,{0}dass sich bei unvollständigen Angaben die Bearbeitung der Supportanfrage verzögern kann.", vbCrLf)

    ' The inspector window is activated first so that SendKeys, which targets the foreground
    ' window, sends Ctrl+End into the mail body and leaves the caret after the prefilled text.
    mail.GetInspector.Activate()
    SendKeys.Send("^{END}")
    mail = Nothing
  End Sub

  Public Sub InitVisualStyles()
    Try
      SkinManager.SetDPIAware()
      Application.EnableVisualStyles()
      UserLookAndFeel.Default.SkinName = "The Bezier"    'The Bezier
      ' SetSkinStyle is called after SkinName is assigned, reusing that skin and applying the
      ' named palette to it.
      UserLookAndFeel.Default.SetSkinStyle(UserLookAndFeel.Default.SkinName, "Office Colorful")
      WindowsFormsSettings.AllowPixelScrolling = DefaultBoolean.False
      WindowsFormsSettings.FontBehavior = WindowsFormsFontBehavior.UseTahoma
      WindowsFormsSettings.AllowAutoFilterConditionChange = DefaultBoolean.True

    Catch ex As Exception
      Save(ex)
    End Try
  End Sub

  Public Sub IndexAutomatically()
    Try
      IndexAutomatic = True

      ' Die wichtigen Initaliserungsarbeiten dürfen staqrten
      Dim init As New Initialization
      ' A failed initialization throws into the outer Catch, so the indexer never starts and the
      ' failure is only logged.
      If Not init.Start(True) Then
        Throw New Exception("Initalisierung fehlgeschlagen!")
      End If

      ' The first check comes one second after the start, and IsWorking is then polled once per
      ' second until the indexer finishes.
      My.Application.Indexer.Start(True)
      Thread.Sleep(1000)
      While My.Application.Indexer.IsWorking
        Thread.Sleep(1000)
      End While
      ' Any failure while logging off or shutting down the RDO session is swallowed here rather
      ' than written to the log.
      Try
        RDOSession.Logoff()
        RDOSession.DoFastShutdown()

        ReleaseCom(RDOSession)
      Catch
      End Try
    Catch ex As Exception
      Save(ex)
    End Try
  End Sub

End Module
