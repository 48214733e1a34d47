' 012, the Outlook add-in, run in the stand-in host bin/outlook.exe (stubs/OutlookHost). The add-in only starts inside a
' process named "outlook": each test copies the build's bin/ (the repository's, not the test project's, whose older
' System.Reflection.Metadata would stop System.Resources.Extensions from reading AddinModule.resx) into a folder of its
' own, so that a stand-in Elledex.Application.exe (a recorder of its arguments, compiled by the test) sits beside it.
' HOME (Mono's HKCU and the local working folder) and MAILSTORE_PATH point into the same folder.
Imports System.IO
Imports Microsoft.Office.Interop.Outlook
Imports Xunit

<Collection("XpoDefault")>
Public Class OutlookAddInTests
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "elledex-addin-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Dim root = New DirectoryInfo(Path.GetDirectoryName(GetType(OutlookAddInTests).Assembly.Location))
        While Not File.Exists(Path.Combine(root.FullName, "Elledex.sln"))
            root = root.Parent
        End While
        Dim bin = Path.Combine(root.FullName, "bin")
        Directory.CreateDirectory(Path.Combine(dir, "bin"))
        For Each f In Directory.GetFiles(bin).Where(Function(x) x.EndsWith(".dll") OrElse x.EndsWith(".exe") OrElse x.EndsWith(".config"))
            File.Copy(f, Path.Combine(dir, "bin", Path.GetFileName(f)), True)
        Next
        ' 008 stands in as a recorder: the add-in's command-line path starts it with a switch.
        Dim recorder = "class P { static void Main(string[] a) { System.IO.File.AppendAllText(@""" & Path.Combine(dir, "args.txt") & """, string.Join("" "", a) + ""\n""); } }"
        Using cs As New Microsoft.CSharp.CSharpCodeProvider()
            Dim r = cs.CompileAssemblyFromSource(New CodeDom.Compiler.CompilerParameters() With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(dir, "bin", "Elledex.Application.exe")}, recorder)
            Assert.Empty(r.Errors)
        End Using
        Dim reg = Path.Combine(dir, "home", ".mono", "registry", "CurrentUser", "software", "outlook elledex")
        Directory.CreateDirectory(reg)
        Dim local = Path.Combine(dir, "home", ".local", "share", "Outlook Elledex")
        Directory.CreateDirectory(local)
        File.WriteAllText(Path.Combine(local, "Outlook Elledex Config.xml"), "<Config><LizenzName>Muster GmbH</LizenzName></Config>")
        File.WriteAllText(Path.Combine(reg, "values.xml"), "<values><value name=""OIConfigPath"" type=""string"">" & Path.Combine(local, "Outlook Elledex Config.xml") & "</value></values>")
        Environment.SetEnvironmentVariable("MAILSTORE_PATH", Path.Combine(dir, "store"))
    End Sub

    ''' <summary>Runs the add-in in the host with the commands; answers what the host printed.</summary>
    Private Function Host(ParamArray commands As String()) As String
        ' The add-in counts the processes named Elledex.Application and waits while more than three run: the host runs
        ' in a process namespace of its own, where those of other runs on this machine stay out of sight.
        Dim psi As New ProcessStartInfo("unshare", "--pid --fork --mount-proc mono """ & Path.Combine(dir, "bin", "outlook.exe") & """ Elledex.OutlookAddIn.AddinModule") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("HOME") = Path.Combine(dir, "home")
        psi.EnvironmentVariables("MAILSTORE_PATH") = Path.Combine(dir, "store")
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        ' Mono's IPC sockets live in the temp folder: a 008 of another run on this machine stays out of reach.
        psi.EnvironmentVariables("TMPDIR") = dir
        Using p = Process.Start(psi)
            For Each c In commands.Concat({"quit"})
                p.StandardInput.WriteLine(c)
            Next
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            Assert.True(p.WaitForExit(120000))
            Return output
        End Using
    End Function

    Private Function Recorded() As String
        Dim f = Path.Combine(dir, "args.txt")
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    <Fact>
    Public Sub RibbonClicks_ReachFormConnector_ThroughTheCommandLine()
        Dim output = Host("click Vorgänge", "wait 2", "click Neuer Kontakt", "wait 2")
        Assert.Contains("started Elledex.OutlookAddIn.AddinModule", output)
        ' (Quit may add "/q" when it still finds an Elledex.Application process.)
        Assert.Equal({"/sasf", "/scf"}, Recorded().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Take(2))
    End Sub

    <Fact>
    Public Sub ItemSend_FillsTheSubjectMarker()
        Dim app As New Microsoft.Office.Interop.Outlook.Application()
        Dim mail = CType(app.CreateItem(OlItemType.olMailItem), MailItem)
        mail.Subject = "X" : mail.To = "a@localhost" : mail.BodyFormat = OlBodyFormat.olFormatPlain : mail.Body = "Hallo {BetreffH:_2}"
        mail.Save()
        Dim inbox = CType(app.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox), Object).EntryID
        Dim output = Host("explorer " & inbox, "send " & mail.EntryID)
        Assert.Contains("sent " & mail.EntryID & ": X 2", output)
    End Sub

    ' Outlook starts before 008: the add-in connects once an explorer shows a folder named "Calendar"; from then on a
    ' status mail opens its activity in 008 instead of the mail.
    <Fact>
    Public Sub Without008_AnExplorerOnTheCalendar_ConnectsTheAddin()
        Dim app As New Microsoft.Office.Interop.Outlook.Application()
        Dim calendar = app.Session.GetDefaultFolder(OlDefaultFolders.olFolderCalendar).Folders.Add("Calendar")
        Dim mail = CType(app.CreateItem(OlItemType.olMailItem), MailItem)
        mail.Subject = "Elledex aktualisiert: Wartung" : mail.HTMLBody = "<p>VorgangID:T4711</p>"
        mail.Save()
        Dim output = Host("explorer " & CType(calendar, Object).EntryID, "wait 20", "open " & mail.EntryID, "wait 5")
        Assert.Contains("open of " & mail.EntryID & " cancelled", output)
    End Sub

    ' An explorer whose folder can't be read (its store gone) fails the add-in's wait for the calendar, not Outlook.
    <Fact>
    Public Sub Without008_AnExplorerOnAMissingFolder_LeavesOutlookRunning()
        Dim mail = CType(New Microsoft.Office.Interop.Outlook.Application().CreateItem(OlItemType.olMailItem), MailItem)
        mail.Save()
        Dim output = Host("explorer 0000", "wait 6", "save " & mail.EntryID)
        Assert.Contains("saved " & mail.EntryID, output)
    End Sub

    <Fact>
    Public Sub WithoutConfig_TheAddinStaysInactive_AndStarts008()
        File.Delete(Path.Combine(dir, "home", ".mono", "registry", "CurrentUser", "software", "outlook elledex", "values.xml"))
        Directory.Delete(Path.Combine(dir, "home", ".mono", "registry", "CurrentUser", "software", "outlook elledex"))
        Dim output = Host("wait 2")
        Assert.Contains("started", output)
        ' No registry key: the connector starts 008 with no switch (it runs its install wizard).
        Assert.True(File.Exists(Path.Combine(dir, "args.txt")))
        Assert.Equal("", Recorded().Trim())
    End Sub

    ''' <summary>The region "Terminabrechnung" on the appointment, as the forms manager shows it behind the module gate.</summary>
    Private Shared Function ShowTimeRegion(appt As AppointmentItem, calendar As MAPIFolder) As AddinExpress.OL.ADXOlForm
        Dim md As New Elledex.Core.Items.MasterData()
        md.Workings.Add(New Elledex.Core.Items.MasterData.Work With {.Name = "Beratung", .Cost = 90D})
        Elledex.Core.Common.MDB = md
        Dim manager As New AddinExpress.OL.ADXOlFormsManager()
        manager.SetOwner(New Elledex.OutlookAddIn.AddinModule())
        Dim region As New AddinExpress.OL.ADXOlFormsCollectionItem With {.FormClassName = "Elledex.OutlookAddIn.ADXOlFormModuleTime", .InspectorMessageClass = "IPM.Appointment"}
        region.FolderNames.Add(calendar.FolderPath)
        manager.Items.Add(region)
        Return manager.ShowForms(appt.GetInspector, calendar.FolderPath).Single()
    End Function

    ' Job: the form region "Terminabrechnung" writes what is entered into it to the appointment's user properties.
    ' Its module gate (info.dat's time flag, which 008 writes from a licence with the time module) can't be passed
    ' here: the test starts behind it, with the forms manager set up as InitializeModules sets it when the flag is on
    ' (the region for the appointment folders), in this process.
    <Fact>
    Public Sub FormRegion_WritesItsUserPropertiesToTheAppointment()
        Dim app As New Microsoft.Office.Interop.Outlook.Application()
        Dim calendar = app.Session.GetDefaultFolder(OlDefaultFolders.olFolderCalendar)
        Dim appt = CType(calendar.Items.Add(OlItemType.olAppointmentItem), AppointmentItem)
        appt.Subject = "Wartung" : appt.Save()
        Dim form = ShowTimeRegion(appt, calendar)
        Try
            CType(form.Controls.Find("SpesenTextKurzMemoEdit", True).Single(), DevExpress.XtraEditors.BaseEdit).EditValue = "Parkhaus"
            CType(form.Controls.Find("TerminKmTextEdit", True).Single(), DevExpress.XtraEditors.BaseEdit).EditValue = "42"
            ' Choosing the activity copies its rate from the master data.
            CType(form.Controls.Find("TerminTaetigkeitLookUpEdit", True).Single(), DevExpress.XtraEditors.BaseEdit).EditValue = "Beratung"
            appt.Save()
        Finally
            form.Close()
        End Try
        Dim stored = CType(New Microsoft.Office.Interop.Outlook.Application().Session.GetItemFromID(appt.EntryID), AppointmentItem)
        Assert.Equal("Parkhaus", stored.UserProperties.Find("SpesenTextKurz").Value)
        Assert.Equal(42.0, CDbl(stored.UserProperties.Find("TerminKm").Value))
        Assert.Equal("Beratung", stored.UserProperties.Find("TerminTaetigkeit").Value)
        Assert.Equal(90.0, CDbl(stored.UserProperties.Find("TerminKostensatz").Value))
    End Sub

    ''' <summary>008 as the add-in reaches it (IPC): notes the name of each call; its Forms is another such recorder.</summary>
    Private Class Recorder
        Inherits System.Runtime.Remoting.Proxies.RealProxy
        Private ReadOnly calls As List(Of String)

        Public Sub New(type As Type, calls As List(Of String))
            MyBase.New(type)
            Me.calls = calls
        End Sub

        Public Overrides Function Invoke(msg As System.Runtime.Remoting.Messaging.IMessage) As System.Runtime.Remoting.Messaging.IMessage
            Dim [call] = DirectCast(msg, System.Runtime.Remoting.Messaging.IMethodCallMessage)
            SyncLock calls
                calls.Add([call].MethodName)
            End SyncLock
            Dim result = If([call].MethodName = "get_Forms", New Recorder(GetType(Elledex.Contracts.IFormConnector), calls).GetTransparentProxy(), Nothing)
            Return New System.Runtime.Remoting.Messaging.ReturnMessage(result, Nothing, 0, [call].LogicalCallContext, [call])
        End Function
    End Class

    ' A change in the region saved on an appointment of an activity asks 008 for the activity's status mail; the
    ' appointment saved again without a change asks no more. 008 is the recorder, where AppConnector keeps its connection.
    <Fact>
    Public Sub FormRegion_AsksForTheStatusMailOncePerChange()
        Dim calls As New List(Of String)
        Dim connector = GetType(Elledex.OutlookAddIn.AppConnector)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        connector.GetField("_disableIPC", flags).SetValue(Nothing, True)
        connector.GetField("app", flags).SetValue(Nothing, New Recorder(GetType(Elledex.Contracts.IApplication), calls).GetTransparentProxy())
        Dim calendar = New Microsoft.Office.Interop.Outlook.Application().Session.GetDefaultFolder(OlDefaultFolders.olFolderCalendar)
        Dim appt = CType(calendar.Items.Add(OlItemType.olAppointmentItem), AppointmentItem)
        appt.Subject = "Wartung" : appt.UserProperties.Add("OITaskID", OlUserPropertyType.olText).Value = "T4711" : appt.Save()
        Dim form = ShowTimeRegion(appt, calendar)
        Try
            CType(form.Controls.Find("TerminKmTextEdit", True).Single(), DevExpress.XtraEditors.BaseEdit).EditValue = "12"
            appt.Save()
            appt.Save()
            Dim until = Date.Now.AddSeconds(10)
            While Not calls.Contains("SendAppointmentStatusMail") AndAlso Date.Now < until
                Threading.Thread.Sleep(100)
            End While
            Threading.Thread.Sleep(1000)
        Finally
            form.Close()
            connector.GetField("_disableIPC", flags).SetValue(Nothing, Nothing)
            connector.GetField("app", flags).SetValue(Nothing, Nothing)
        End Try
        Assert.Equal(1, calls.Where(Function(c) c = "SendAppointmentStatusMail").Count())
    End Sub
End Class
