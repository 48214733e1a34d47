' Provides the message box and error-logging helpers used across the application, plus a custom
' DevExpress rich text editor. The ShowMsgBox overloads show an XtraMessageBox titled with the
' product name. The Show and Save extensions both end in WriteErrorLog. That method resolves the
' log path via GetErrorlogFilePath, keeps at most the newest 5000 old lines, adds the new entry
' after them, rewrites the file and may then show a box. The RichEditSearchEditor classes register
' one editor name shared by the editor, its repository item and a view info that displays the raw
' edit value as text.
Imports PGK.Extensions.IoC
Imports PGK.Extensions.Windows.Forms
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

''' <summary>
''' HideModuleName lets callers use these members without the module prefix.
''' </summary>
<HideModuleName>
Module CommonExtensions
  Public Function ShowMsgBox(text As String) As DialogResult
    ' The flag is set before every call so the box follows the application skin.
    XtraMessageBox.AllowCustomLookAndFeel = True
    Return XtraMessageBox.Show(text, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Function

  <Runtime.CompilerServices.Extension>
  Public Function ShowMsgBox(text As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
    XtraMessageBox.AllowCustomLookAndFeel = True
    Return XtraMessageBox.Show(text, My.Application.Info.ProductName, buttons, icon)
  End Function

  Public Function ShowMsgBox(owner As IWin32Window, text As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
    XtraMessageBox.AllowCustomLookAndFeel = True
    Return XtraMessageBox.Show(owner, text, My.Application.Info.ProductName, buttons, icon)
  End Function


  ''' <summary>
  ''' The log goes to a Logs folder beside the Outlook Elledex config file, but only when that file
  ''' exists. A missing registry key or any failure falls back to the AppData path.
  ''' </summary>
  ReadOnly Property GetErrorlogFilePath As String
    Get
      Try
        Dim configPath As String = String.Empty
        Using key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Outlook Elledex")
          If key.IsNotNull Then
            ' The newer value name wins when present. A missing value yields an empty string,
            ' which fails the check below and leads to the fallback path.
            If key.GetValueNames.Contains("OIConfigPathV9") Then
              configPath = key.GetValue("OIConfigPathV9", "")
            Else
              configPath = key.GetValue("OIConfigPath", "")
            End If
          End If
        End Using

        If configPath.IsNotEmptyOrWhiteSpace AndAlso File.Exists(configPath) Then
          Dim pathinfo As New FileInfo(configPath)
          Return Path.Combine(pathinfo.DirectoryName, "Logs", "ErrorLogFileElledexPostbuch.txt")
        End If
      Catch ex As Exception
      End Try

      ' Dots in the company and product folders become spaces; the AppData folder itself keeps its own
      ' (Mono's is ~/.config), so the log lands in the folder MainForm creates.
      Dim appData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
      Return Path.Combine(appData, My.Application.AppDataPath.Substring(appData.Length).TrimStart(Path.DirectorySeparatorChar).Replace(".", " "), "ErrorLogFileElledexPostbuch.txt")
    End Get
  End Property

  Public Sub WriteErrorLog(ByVal ex As Exception, Optional ByVal show As Boolean = True, Optional ByVal msg As String = "")
    Dim logText As String = ""
    Try
      Try
        ' When the license name contains the marker text, the dialog is suppressed. A Nothing
        ' MainForm or any failure while reading the name leaves show unchanged.
        If Common.MainForm?.configOI.LizenzName.ToLower.Contains("musterkunde")
          show = False
        End If
      Catch
      End Try

      ' Pfad zu unserer Log-Datei
      Dim logFileName As String = GetErrorlogFilePath

      Dim oldLines As New List(Of String)
      Dim oldEntries As String
      Dim addNewLines As Integer = 5000
      If File.Exists(logFileName) Then
        oldLines.AddRange(File.ReadAllLines(logFileName, Encoding.Default))
      End If

      Try
        ' History is capped at the newest lines. With 7200 lines, i runs from 2200 to 7199,
        ' keeping 5000. With exactly 5000, the Else branch keeps all of them.
        If oldLines.Count < 5000 Then
          For Each item In oldLines
            oldEntries &= item & vbCrLf
          Next
        Else
          For i As Integer = oldLines.Count - addNewLines To oldLines.Count - 1
            oldEntries &= oldLines.Item(i) & vbCrLf
          Next
        End If
      Catch
      End Try

      If ex.IsNotNull Then
        logText = ex.ToString
        ' Inner exception and stack trace are appended only when ex.ToString does not already
        ' contain them, which avoids duplicate blocks.
        If ex.InnerException.IsNotNull AndAlso Not logText.Contains(ex.InnerException.ToString) Then logText &= String.Format("{0}Inner Exception:{0}{1}", vbCrLf, ex.InnerException.ToString)
        If ex.StackTrace.IsNotNull AndAlso Not logText.Contains(ex.StackTrace) Then logText &= String.Format("{0}Stacktrace:{0}{1}", vbCrLf, ex.StackTrace)
      End If

      ' The old entries come first, followed by a blank line, timestamp, user, version, separator,
      ' the Show flag with msg, and finally "Meldung:" with the exception text.
      logText = "{5}{0}{0}{3} - {4} - Version:{6}------------------------------------------{0}Show:{7}{1}{0}Meldung:{2}".FormatWith(vbCrLf, msg, logText, Now.ToString, Environment.UserName, oldEntries, My.Application.Info.Version, show.ToString)

      If logText.Contains("Show:False") Then logText = logText.Replace("Show:False", "Show:False" & vbCrLf)
      ' When ex is Nothing the text ends in "Meldung:", so nothing is written or shown even if msg
      ' is set.
      If logText.EndsWith("Meldung:") Then Exit Sub

      ' Overwriting is correct because logText already includes the retained old entries.
      My.Computer.FileSystem.WriteAllText(logFileName, logText, False)

      If show Then
        Try
          Dim temp As String = ex.Message
          ' Text from "bei System." onward is cut off, so "X bei System.IO..." becomes "X ...".
          If temp.Contains("bei System.") Then
            temp = temp.Substring(0, temp.IndexOf("bei System.")) & "..."
          End If
          msg &= vbCrLf & vbCrLf & temp
          msg = msg.Trim
        Catch
        End Try
        If msg.IsNotEmptyOrWhiteSpace Then
          ShowMsgBox(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
      End If
    Catch
      ' When anything above fails, whatever logText holds so far goes to the application log
      ' instead.
      My.Application.Log.WriteEntry(logText)
    End Try
  End Sub

  <Runtime.CompilerServices.Extension>
  Public Sub Show(ByVal ex As Exception, Optional ByVal show As Boolean = True, Optional ByVal msg As String = "")
    ' During automatic indexing, errors are always logged silently.
    If Common.IndexAutomatic Then show = False
    WriteErrorLog(ex, show, msg)
  End Sub

  <Runtime.CompilerServices.Extension>
  Public Sub [Save](ByVal ex As Exception, Optional ByVal msg As String = "")
    WriteErrorLog(ex, False, msg)
  End Sub

End Module

Namespace RichEditSearchEditor
  <UserRepositoryItem("RegisterRichEditSearchEdit")>
  Public Class RepositoryItemRichEditSearchEdit
    Inherits RepositoryItemRichTextEdit

    ''' <summary>
    ''' Both shared constructors run the registration the first time either class is used.
    ''' </summary>
    Shared Sub New()
      RegisterRichEditSearchEdit()
    End Sub

    Public Const RichEditSearchEditName As String = "RichEditSearchEdit"

    Public Overrides ReadOnly Property EditorTypeName() As String
      Get
        Return RichEditSearchEditName
      End Get
    End Property

    Public Shared Sub RegisterRichEditSearchEdit()
      Dim img As Image = Nothing
      Try
        ' If the resource cannot be loaded, img stays Nothing and registration goes ahead without
        ' an icon.
        img = CType(Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DevExpress.RichEditSearchEditors.RichEditSearchEdit.bmp")), Bitmap)
      Catch
      End Try
      ' The name, editor, repository item, view info and painter are registered together, so the
      ' DevExpress editor factory can create matching pieces from the name.
      EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(RichEditSearchEditName, GetType(RichEditSearchEdit), GetType(RepositoryItemRichEditSearchEdit),
        GetType(RichEditSearchEditViewInfo), New RichTextEditPainter(), True, img))
    End Sub
    Public Sub New()
    End Sub

    Public Overrides Sub Assign(ByVal item As RepositoryItem)
      ' EndUpdate is placed in Finally so the item leaves update mode even when the base Assign
      ' throws.
      BeginUpdate()
      Try
        MyBase.Assign(item)

      Finally
        EndUpdate()
      End Try
    End Sub
  End Class

  Public Class RichEditSearchEdit
    Inherits RichTextEdit

    Shared Sub New()
      RepositoryItemRichEditSearchEdit.RegisterRichEditSearchEdit()
    End Sub

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
      Get
        Return RepositoryItemRichEditSearchEdit.RichEditSearchEditName
      End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties() As RepositoryItemRichEditSearchEdit
      Get
        ' TryCast yields Nothing when the base Properties is not this repository type.
        Return TryCast(MyBase.Properties, RepositoryItemRichEditSearchEdit)
      End Get
    End Property

  End Class

  Public Class RichEditSearchEditViewInfo
    Inherits RichTextEditViewInfo

    Public Sub New(ByVal item As RepositoryItem)
      MyBase.New(item)
    End Sub
    Public Overrides ReadOnly Property DisplayText() As String
      Get
        ' The display text comes straight from EditValue.ToString, so a Nothing value shows as
        ' empty.
        Dim val = Viewer.EditValue
        If val Is Nothing Then
          Return String.Empty
        Else
          Return val.ToString()
        End If
      End Get
    End Property


  End Class
End Namespace
