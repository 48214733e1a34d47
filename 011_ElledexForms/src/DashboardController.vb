' Builds a DevExpress Dashboard from an XML layout file and feeds it XPO data. LoadDashbord shows
' a wait form and calls InitDashboard, which discards the current Dashboard and loads a fresh one
' from the resolved file. It then binds the sources with component names "dsContacts" and
' "dsTasks" to the caller's views or collections. For views, SetDataSource first adds every field
' the bound items and calculated fields need and renames dimensions and measures. It binds the
' view only after an asynchronous load. AddParameters publishes the current user's details as
' string parameters after each load and after each view binding.
Imports System.Text.RegularExpressions
Imports DevExpress.DashboardCommon
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Helpers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports Elledex.Core
Imports Elledex.Core.Common
Imports Elledex.VisualStudioHelper
Imports PGK.Extensions
Imports Microsoft.VisualBasic.CompilerServices

Namespace Elledex.Forms
    ''' <summary>
    ''' Holds one Dashboard at a time, and InitDashboard replaces it, so callers should use the
    ''' object LoadDashbord returns rather than a reference kept from before a load.
    ''' </summary>
    Public Class DashboardController
        Inherits System.ComponentModel.Component

#Region " Windows Form-Designer generierter Code "

        ''' <summary>
        ''' Starts with an empty Dashboard so that InitDashboard has an instance whose IsDisposed it
        ''' can read.
        ''' </summary>
        Public Sub New()
            Me.DashboardFileName = STR_DashboardXMLFileName
            Me.Dashboard = New Dashboard
        End Sub

        ''' <summary>
        ''' Disposes whichever Dashboard the property holds at that moment, including one passed to
        ''' the other constructor.
        ''' </summary>
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Me.Dashboard IsNot Nothing Then Me.Dashboard.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer
        Friend WithEvents ContainerFixComponent1 As ContainerFixComponent
        'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
        'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ContainerFixComponent1 = New ContainerFixComponent(Me.components)
        End Sub

#End Region

#Region "Overloads"

        ''' <summary>
        ''' The given Dashboard must not be Nothing, because InitDashboard reads its IsDisposed; it
        ''' is disposed and replaced on the next load.
        ''' </summary>
        Public Sub New(db As Dashboard)
            Me.DashboardFileName = STR_DashboardXMLFileName
            Me.Dashboard = db
        End Sub


#End Region

#Region "Konstante"

        Public Const STR_DashboardXMLFileName As String = "Dashboard.xml"

#End Region

#Region "Properties"

        ''' <summary>
        ''' File name under LocalWorkingPath\Views; InitDashboard resets it to the constant or to an
        ''' empty string when the file is missing.
        ''' </summary>
        Public Property DashboardFileName As String
        Public Property Dashboard As Dashboard


#End Region

#Region "Functions"

        ''' <summary>
        ''' Each view goes through SetDataSource, which binds asynchronously, so a source's Data may
        ''' still be unset when this returns. Exceptions are passed to Save, not rethrown, and the
        ''' Dashboard is returned anyway.
        ''' </summary>
        Public Function LoadDashbord(dsContacts As XPView, dsActivity As XPView, Optional donotCloseSplashScreen As Boolean = False) As Dashboard
            Me.WriteLogEntryDebug("LoadDashbord-Start")
            ' The wait form must exist before the commands are sent; the null-conditional calls
            ' skip them if there is no default manager.
            SplashScreenManager.ShowForm(Common.MainForm, GetType(ProgressWaitForm), False, True, False)
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, False)
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, True)
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeShowOnTopMode, CType(2, DevExpress.XtraWaitForm.ShowFormOnTopMode))
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetCaption, "Dashboard wird initialisiert")
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetDescription, "Die Zeit ist abhängig von der Datenbank-Anbindung")
            Try
                Me.InitDashboard()
                SetDataSource("dsContacts", dsContacts)
                SetDataSource("dsTasks", dsActivity)
            Catch ex As Exception
                ex.Save("")
            Finally
                ' Finally closes the wait form even after a failure, unless the caller asked to
                ' keep it open and close it itself.
                If Not donotCloseSplashScreen Then SplashScreenManager.CloseForm(False)
            End Try
            Me.WriteLogEntryDebug("LoadDashbord-Ende")
            Return Me.Dashboard
        End Function

        ''' <summary>
        ''' The collections are assigned directly, without adding properties or renaming items, and
        ''' a source whose component name is absent from the layout is skipped.
        ''' </summary>
        Public Function LoadDashbord(dsContacts As XPCollection, dsTasks As XPCollection, Optional donotCloseSplashScreen As Boolean = False) As Dashboard
            Me.WriteLogEntryDebug("LoadDashbord-Start")
            SplashScreenManager.ShowForm(Common.MainForm, GetType(ProgressWaitForm), False, True, False)
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeVisibilityProgressbar, False)
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeTopLevel, True)
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.ChangeShowOnTopMode, CType(2, DevExpress.XtraWaitForm.ShowFormOnTopMode))
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetCaption, "Dashboard wird initialisiert")
            SplashScreenManager.Default?.SendCommand(ProgressWaitForm.WaitFormCommand.SetDescription, "Die Zeit ist abhängig von der Datenbank-Anbindung")
            Try
                Me.InitDashboard()
                Dim contactsSource = GetDataSourceByComponentName("dsContacts")
                If contactsSource.IsNotNull Then contactsSource.Data = dsContacts
                Dim tasksSource = GetDataSourceByComponentName("dsTasks")
                If tasksSource.IsNotNull Then tasksSource.Data = dsTasks
            Catch ex As Exception
                ex.Save("")
            Finally
                If Not donotCloseSplashScreen Then SplashScreenManager.CloseForm(False)
            End Try
            Me.WriteLogEntryDebug("LoadDashbord-Ende")
            Return Me.Dashboard
        End Function

        ''' <summary>
        ''' Resolution example with DashboardFileName "Sales.xml" in touch mode: it uses
        ''' Views\TouchSales.xml if present, else Views\Sales.xml. Failing that it tries
        ''' Views\Dashboard.xml, with the property reset to the constant. The last fallback is
        ''' TouchDashboard.xml or Dashboard.xml in the application directory, with the property set
        ''' to empty.
        ''' </summary>
        Private Sub InitDashboard()
            Me.WriteLogEntryDebug("InitDashboard-Start")
            ' The old instance is cleared and disposed before being dropped, so any other holder
            ' of it now has a disposed Dashboard.
            If Not Me.Dashboard.IsDisposed Then
                Me.Dashboard.Items.Clear()
                Me.Dashboard.Dispose()
            End If
            Me.Dashboard = Nothing
            GCCollect(0)
            Me.Dashboard = New Dashboard()
            ' IfEmptyOrWhiteSpace substitutes the constant, so a blank property still yields
            ' Views\Dashboard.xml.
            Dim fileName As String = IO.Path.Combine(LocalWorkingPath, "Views", Me.DashboardFileName.IfEmptyOrWhiteSpace(STR_DashboardXMLFileName))
            If WindowsFormsSettings.TouchUIMode = CType(1, DevExpress.LookAndFeel.TouchUIMode) Then
                Dim touchFileName As String = IO.Path.Combine(LocalWorkingPath, "Views", "Touch" & Me.DashboardFileName.IfEmptyOrWhiteSpace(STR_DashboardXMLFileName))
                If IO.File.Exists(touchFileName) Then fileName = touchFileName
            End If
            If Not IO.File.Exists(fileName) Then
                Me.DashboardFileName = STR_DashboardXMLFileName
                fileName = IO.Path.Combine(LocalWorkingPath, "Views", Me.DashboardFileName)
                If Not IO.File.Exists(fileName) Then
                    Me.DashboardFileName = String.Empty
                    If WindowsFormsSettings.TouchUIMode = CType(1, DevExpress.LookAndFeel.TouchUIMode) Then
                        fileName = IO.Path.Combine(Global.My.Application.Info.DirectoryPath, "TouchDashboard.xml")
                    Else
                        fileName = IO.Path.Combine(Global.My.Application.Info.DirectoryPath, STR_DashboardXMLFileName)
                    End If
                End If
            End If
            Try
                ' The file text goes through Common.ReadCryptedFile and
                ' ReplaceDashboardDataSourcesDll before parsing. A failure is saved and leaves the
                ' new Dashboard empty, but parameters are still added below.
                Dim x = Xml.Linq.XDocument.Parse(DashboardDataSources.DataSources.ReplaceDashboardDataSourcesDll(Common.ReadCryptedFile(fileName)))
                Me.Dashboard.LoadFromXDocument(x)
            Catch ex As Exception
                ex.Save("")
            End Try
            Me.AddParameters()
            Me.WriteLogEntryDebug("InitDashboard-Ende")
        End Sub

        ''' <summary>
        ''' Parameters are replaced by name instead of added twice, because this runs after every
        ''' InitDashboard and again in each view-load callback. The current user's AdminModus flag
        ''' is passed as the constructor's visibility argument.
        ''' </summary>
        Private Sub AddParameters()
            Dim admin As Boolean = Common.MDB.GetUserFromName(Common.Benutzer).AdminModus
            Dim addParam As New Action(Of String, String, String)(
                Sub(name, value, description)
                    Dim oldParam = Me.Dashboard.Parameters.FirstOrDefault(Function(x) x.Name = name)
                    If oldParam.IsNotNull Then Me.Dashboard.Parameters.Remove(oldParam)
                    Try
                        ' An exception while adding is ignored, so that one parameter is simply
                        ' missing.
                        Me.Dashboard.Parameters.Add(New DashboardParameter(name, GetType(String), value, description, admin, Nothing))
                    Catch ex As Exception
                    End Try
                End Sub)
            addParam.Invoke("UserName", Common.Benutzer, "Aktueller Benutzer")
            addParam.Invoke("UserEMail", Common.BenutzerAbs.EMail, "E-Mail des aktuellen Benutzers")
            addParam.Invoke("UserPLZCity", Common.BenutzerAbs.PLZCity, "Postleitzahl / Ort des aktuellen Benutzers")
            addParam.Invoke("UserDepartment", Common.BenutzerAbs.Department, "Abteilung des aktuellen Benutzers")
            addParam.Invoke("UserCompany", Common.BenutzerAbs.CompanyName, "Firma des aktuellen Benutzers")
            addParam.Invoke("UserComment", Common.BenutzerAbs.Comment, "Kommentar zum aktuellen Benutzer")
            addParam.Invoke("UserPosition", Common.BenutzerAbs.Position, "Position des aktuellen Benutzers")
        End Sub

        ''' <summary>
        ''' Example: a calculated field Total with expression [Price] * [Qty] + [Parameters.Rate]
        ''' contributes Price and Qty to the needed fields. Parameter references and names of other
        ''' calculated fields are excluded.
        ''' </summary>
        Private Sub SetDataSource(name As String, view As XPView)
            'Methode um die Properties zu aktualisieren, wird verwendet da AddProperty nocht nicht normal funktioniert.
            Dim ds = GetDataSourceByComponentName(name)
            If ds.IsNull Then Exit Sub
            Dim calcFields = ds.CalculatedFields
            Dim calcFieldNames = calcFields.Select(Function(x) x.Name).Distinct.ToArray

            ' Captures the text between square brackets; the Replace calls below strip the
            ' brackets from the whole match value.
            Dim bracketRegex As New System.Text.RegularExpressions.Regex("\[(?'val'[^\]]+)\]")
            'Alle Feldnamen
            Dim fieldsInCalcFields = ds.CalculatedFields.SelectMany(Function(x) bracketRegex.Matches(x.Expression).Cast(Of Object).Select(Function(ma) CType(ma, Match)).Select(Function(ma) ma.Value.IfEmpty("").Replace("[", "").Replace("]", "")))
            Dim allNeedeFields = fieldsInCalcFields.Where(Function(x) Not x.StartsWith("Parameters.")).Distinct.Except(calcFieldNames).ToArray

            ' Existing view properties are excluded later, so AddProperty is not called twice for
            ' one name.
            Dim currProps = view.Properties.Cast(Of Object).Select(Function(mem) CType(mem, ViewProperty)).Select(Function(x) x.Name).ToArray
            Dim classInfo = view.Session.GetClassInfo(view.ObjectType)

            'Alle Felder ohne Simulierter und Berechneter Felder
            For Each fieldName In Me.Dashboard.Items.Where(Function(x) x.IsOfTypeOrInherits(Of DataDashboardItem)() AndAlso x.CastTo(Of DataDashboardItem)().DataSource Is ds).SelectMany(Function(x) x.CastTo(Of DataDashboardItem)().GetDataMembers()).Concat(allNeedeFields).Distinct.Except(calcFieldNames).Except(currProps)
                view.AddProperty(fieldName, fieldName)
            Next

            'Caption aller Daten Items updaten
            For Each dataItem In Me.Dashboard.Items.Where(Function(x) x.IsOfTypeOrInherits(Of DataDashboardItem)() AndAlso x.CastTo(Of DataDashboardItem)().DataSource Is ds).Select(Function(x) x.CastTo(Of DataDashboardItem)())
                ' Each dimension takes the XPO member's DisplayName when FindMember finds it,
                ' otherwise keeps its current name; measures are handled the same way below.
                dataItem.GetDimensions.ForEach(Sub(x) x.Name = If(classInfo.FindMember(x.DataMember)?.DisplayName, x.Name))
                ' When no dimension uses OID, compared with EquivalentTo, a hidden Oid dimension
                ' is added; the measure check below adds a hidden measure the same way.
                If Not dataItem.GetDimensions.Any(Function(x) x.DataMember.EquivalentTo("OID")) Then dataItem.HiddenDimensions.Add(New Dimension("Oid"))
                dataItem.GetMeasures.ForEach(Sub(x) x.Name = If(classInfo.FindMember(x.DataMember)?.DisplayName, x.Name))
                If Not dataItem.GetMeasures.Any(Function(x) x.DataMember.EquivalentTo("OID")) Then dataItem.HiddenMeasures.Add(New Measure("Oid"))
            Next

            ' The source is bound only inside the load callback, and AddParameters runs again
            ' there.
            view.LoadAsync(Sub()
                               ds.Data = view
                               AddParameters()
                           End Sub)
        End Sub

        ''' <summary>
        ''' Returns Nothing when the current Dashboard has no source with that component name, so
        ''' callers check the result before use.
        ''' </summary>
        Private Function GetDataSourceByComponentName(name As String) As IDashboardDataSource
            Return Me.Dashboard.DataSources.FirstOrDefault(Function(x) x.ComponentName = name)
        End Function

#End Region

    End Class

End Namespace
