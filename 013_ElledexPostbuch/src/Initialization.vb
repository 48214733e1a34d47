' Prepares the database at startup: Start connects with automatic creation of the database and
' schema, then CreateSchema updates the schema and seeds reference data in one unit of work.
' Seeding runs in a fixed order: activity entry types, mailing types, special features, then the
' configuration record. Each block looks up what is already stored before adding anything. An
' existing configuration only has blank captions or a missing or zero interval refilled. Any
' exception from connecting or seeding is passed to Save and becomes a False result.
Imports DevExpress.Xpo
Imports PGK.Extensions

Public Class Initialization

    ''' <summary>
    ''' Returns a boxed Boolean instead of throwing: True once connecting and seeding have both
    ''' finished, False after any failure, so callers must test the result. The flag is only
    ''' forwarded to Connect along with the creation option.
    ''' </summary>
    Public Function Start(Optional donotShowSplashScreen As Boolean = False) As Object

        Try

            ' Must come before CreateSchema, which opens its unit of work without passing any
            ' connection or data layer.
            ConnectionHelper.Connect(DevExpress.Xpo.DB.AutoCreateOption.DatabaseAndSchema, donotShowSplashScreen)
            CreateSchema()
            Return True

        Catch ex As Exception
            ' The exception goes to the Save extension and is not rethrown, so the caller learns
            ' only that the result is False.
            ex.Save("")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' All lookups and additions share the unit of work ss, and CommitChanges is called after each
    ''' seeding block instead of once at the end.
    ''' </summary>
    Private Sub CreateSchema()

        Using ss As UnitOfWork = New UnitOfWork()

            ' Runs before any query so that the tables read below match the persistent classes.
            ss.UpdateSchema()

            ' Thirteen activity entry types are checked one by one by their enum key, and only
            ' those the lookup does not find are created, so a partly seeded table is completed.
            Using actTypes As New XPCollection(Of Items.ActivityEntryType)(ss)
                actTypes.LoadingEnabled = True

                Dim typeWord = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Word)
                If typeWord.IsNull Then
                    ' A new Word type gets the Word template and document extensions as one
                    ' comma-separated string, and Excel below does the same for Excel.
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Word",
                        .FileExtension = "dotm,docm,dotx,docx,dot,doc",
                        .Icon = My.Resources.Type_Word
                    })

                ElseIf typeWord.FileExtension IsNot "dotm,docm,dotx,docx,dot,doc" Then
                    typeWord.FileExtension = "dotm,docm,dotx,docx,dot,doc"
                End If

                Dim typeExcel = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Excel)
                If typeExcel.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Excel",
                        .FileExtension = "xltx,xlsx,xltm,xlsm,xlt,xls",
                        .Icon = My.Resources.Type_Excel
                    })

                ElseIf typeExcel.FileExtension IsNot "xltx,xlsx,xltm,xlsm,xlt,xls" Then
                    typeExcel.FileExtension = "xltx,xlsx,xltm,xlsm,xlt,xls"
                End If

                Dim typeEMail = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Email)
                If typeEMail.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "E-Mail",
                        .FileExtension = "msg",
                        .Icon = My.Resources.Type_Mail
                    })
                End If

                Dim typePdf = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Pdf)
                If typePdf.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "PDF",
                        .FileExtension = "pdf",
                        .Icon = My.Resources.Type_Pdf
                    })
                End If

                Dim typePostFile = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Post)
                If typePostFile.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Post",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_Post
                    })
                End If

                Dim typeAppointment = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Appointment)
                If typeAppointment.IsNull Then
                    ' Appointment, PhoneCall, Link, Task, Text and History are created with
                    ' Disabled set and the other seven types are not; this code never changes
                    ' Disabled on an existing row.
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Appointment",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_Appointment,
                        .Disabled = True
                    })
                End If

                Dim typeCallFile = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.PhoneCall)
                If typeCallFile.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "PhoneCall",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_Call,
                        .Disabled = True
                    })
                End If

                Dim typeFirmLink = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Link)
                If typeFirmLink.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Link",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_Link,
                        .Disabled = True
                    })
                End If

                Dim typeTask = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Task)
                If typeTask.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Task",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_Task,
                        .Disabled = True
                    })
                End If

                Dim typeText = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Text)
                If typeText.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Text",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_Text,
                        .Disabled = True
                    })
                End If

                Dim typeDocument = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Document)
                If typeDocument.IsNull Then
                    ' Document is the only type whose extension value is a single asterisk instead
                    ' of a list of extensions.
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Document",
                        .FileExtension = "*",
                        .Icon = My.Resources.Type_Document
                    })
                End If

                Dim typeRecorder = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Recorder)
                If typeRecorder.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "Recorder",
                        .FileExtension = "wav,mp3,dss,ds2",
                        .Icon = My.Resources.Type_Recorder
                    })
                End If

                Dim typeHistory = ss.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.History)
                If typeHistory.IsNull Then
                    actTypes.Add(New Items.ActivityEntryType(ss) With {
                        .Name = "History",
                        .FileExtension = "",
                        .Icon = My.Resources.Type_History,
                        .Disabled = True
                    })
                End If

                ' One commit stores every activity type created above, together with any change
                ' made to the existing Word or Excel rows.
                ss.CommitChanges()
            End Using

            ' Mailing types are seeded only when the table is completely empty; if even one row
            ' exists, none of these names is added.
            Dim ccTypes = ({"Fax", "Brief groß", "Brief groß L", "Brief klein", "Brief klein L", "Paket"}).ToList

            Using versandArten As New XPCollection(Of Items.MailingType)(ss)
                versandArten.LoadingEnabled = True
                If versandArten.Count = 0 Then
                    For Each vart As String In ccTypes
                        ' On an empty table this creates one row per name, six in all, from Fax
                        ' through Paket.
                        If ss.Query(Of Items.MailingType)().FirstOrDefault(Function(x) x.Name = vart).IsNull Then versandArten.Add(New Items.MailingType(ss) With {.Name = vart})
                    Next

                    ss.CommitChanges()
                End If
            End Using

            ' Special features follow the same empty-table rule, which gives two rows on a first
            ' start.
            Dim ssSaveFeature = ({"per Nachnahme", "per Einschreiben"}).ToList

            Using spFeatures As New XPCollection(Of Items.SpecialFeature)(ss)
                spFeatures.LoadingEnabled = True
                If spFeatures.Count = 0 Then

                    For Each pbSF As String In ssSaveFeature
                        If ss.Query(Of Items.SpecialFeature).FirstOrDefault(Function(x) x.Feature = pbSF).IsNull Then spFeatures.Add(New Items.SpecialFeature(ss) With {.Feature = pbSF})
                    Next

                    ss.CommitChanges()
                End If
            End Using

            ' When no configuration is returned, a new one turns every IsSave flag on and sets the
            ' three captions and a refresh interval of 5.
            Dim Config = ss.GetConfiguration()

            If Config.IsNull Then
                Config = New Items.Configuration(ss)
                Config.IsSaveIncoming = True
                Config.IsSaveOutgoing = True
                Config.IsSaveIntern = True
                Config.IsSaveClarification = True
                Config.IsSaveNone = True

                Config.DataContentCaption = "Inhalt"
                Config.MailingTypeCaption = "Versandart"
                Config.SpecialFeatureCaption = "Besonderheit"

                Config.RefreshInterval = 5

                ss.CommitChanges()
            Else
                ' Each caption is checked and committed on its own. For example, a record with
                ' only MailingTypeCaption blank gets just "Versandart", and its other captions
                ' stay as they are.
                If Config.DataContentCaption.IsEmptyOrWhiteSpace Then
                    Config.DataContentCaption = "Inhalt"
                    ss.CommitChanges()
                End If

                If Config.MailingTypeCaption.IsEmptyOrWhiteSpace Then
                    Config.MailingTypeCaption = "Versandart"
                    ss.CommitChanges()
                End If

                If Config.SpecialFeatureCaption.IsEmptyOrWhiteSpace Then
                    Config.SpecialFeatureCaption = "Besonderheit"
                    ss.CommitChanges()
                End If

                ' A missing or zero interval falls back to 5, and any other stored value,
                ' including a negative one, is kept.
                If Config.RefreshInterval.IsNull OrElse Config.RefreshInterval = 0 Then
                    Config.RefreshInterval = 5
                    ss.CommitChanges()
                End If
            End If

        End Using

    End Sub

End Class
