' Synchronizes history records kept on Outlook mail items into the local XPO database of activity
' entries, one configured folder at a time. A single shared instance hands Work to the Worker base
' class. Work opens one unit of work and reads the folder list. For each enabled folder it reads,
' through a Redemption MAPI session, the mails modified since the folder's StartDate. For every
' mail it first re-types or deletes existing history entries, then creates, updates or deletes
' entries for each activity record, committing once per mail, while StartDate and StartDateFile on
' each FolderInfo carry progress between runs.
Imports Elledex.Postbuch.Items
Imports Elledex.Postbuch.OI
Imports RDO = Redemption
Imports DE.PGK.Extensions
Imports DevExpress.Xpo
Imports System.Threading.CancellationToken


''' <summary>
''' The private constructor leaves the instance in _indexer as the only one, so GetInstance always
''' returns the same worker.
''' </summary>
Public NotInheritable Class Indexer
  Inherits Worker

  Private Shared ReadOnly _indexer As New Indexer

  Private Sub New()
  End Sub

  Public Shared Function GetInstance() As Indexer
    Return _indexer
  End Function

  Public Overloads Sub Start(ByVal runningInBackground As Boolean)

    ' Work receives its cancellation token from the base class and checks it between folders,
    ' mails and single records.
    MyBase.Start(AddressOf Work, 0, runningInBackground)

  End Sub

  Private Sub Work(ByVal ct As System.Threading.CancellationToken)

    Try
      ' LockingOption.None turns off XPO's optimistic locking check. One unit of work spans the
      ' whole run, so each CommitChanges or DropChanges below affects everything pending in it,
      ' across mails.
      Using unitOfWork As New UnitOfWork With {.LockingOption = LockingOption.None}
        Dim config As Items.Configuration = unitOfWork.GetConfiguration()
        Dim exp As XPQuery(Of Items.ActivityEntry) = unitOfWork.Query(Of Items.ActivityEntry)()
        Dim folders As XPQuery(Of Items.FolderInfo) = unitOfWork.Query(Of Items.FolderInfo)()
        Dim fileExtensions = unitOfWork.GetFileExtensionList()
        ' Without a MAPI session nothing is indexed; the Else branch reports and throws.
        If OutlookExtension.InitializeMAPISession(0) Then
          For Each folderInfo In folders
            If folderInfo.Disabled Then Continue For
            If ct.IsCancellationRequested() Then
              Return
            End If
            ' A missing or implausible StartDate (year past 3000) is reset to the fixed early
            ' default, so nearly the whole folder is scanned.
            If (Not folderInfo.StartDate.HasValue) OrElse folderInfo.StartDate.Value.Year > 3000 Then
              folderInfo.StartDate = New Date(2000, 1, 1)
              unitOfWork.CommitChanges()
            End If
            ' StartDateFile holds the time the previous scan of this folder started; on a first
            ' run it simply takes StartDate.
            If (Not folderInfo.StartDateFile.HasValue) Then
              folderInfo.StartDateFile = folderInfo.StartDate
              unitOfWork.CommitChanges()
            Else
              ' StartDate is pulled back to StartDateFile only when it is ahead by less than 31
              ' days. Example: StartDate 19 days after StartDateFile gives 19 < 31, so StartDate
              ' becomes StartDateFile; 45 days ahead leaves it unchanged. A negative difference
              ' passes the 31-day test but fails the greater-than check.
              Dim difference = (CDate(folderInfo.StartDate) - folderInfo.StartDateFile).Value
              If difference.TotalDays < 31 Then
                If (folderInfo.StartDate > folderInfo.StartDateFile) Then
                  folderInfo.StartDate = folderInfo.StartDateFile
                  unitOfWork.CommitChanges()
                End If
              End If
            End If
            ' Captured before any mail is read and stored as StartDateFile only after the folder
            ' finishes, while startDateFile keeps the previous value for filtering records below.
            Dim _startDateFile = Now
            Dim startDateFile = folderInfo.StartDateFile
            Dim olFolder As RDO.RDOFolder2
            Try
              olFolder = OutlookController.GetOlFolder(folderInfo)

              If olFolder.IsNotNull Then

                ' The first report, with a total of 0, shows the folder name before the count
                ' query runs.
                OnStartWork(0, StringExtensions.FormatWith("Ordner: {0} wird indiziert", olFolder.Name))

                ' One hour is subtracted so mails modified just before the saved StartDate are
                ' read again. Subtract throws when the result would fall before Date.MinValue, and
                ' the empty Catch then keeps the unshifted date.
                Dim modifiedAfter = CDate(folderInfo.StartDate)
                Try
                  modifiedAfter = modifiedAfter.Subtract(New TimeSpan(0, 1, 0, 0))
                Catch ex As Exception
                End Try
                ' Ascending order matters because the Finally below stores each mail's
                ' LastModificationTime as StartDate, so StartDate advances to the newest mail
                ' handled so far.
                Dim filter As String = "Select LastModificationTime from Folder where LastModificationTime > '{0}' ORDER BY LastModificationTime".FormatWith(modifiedAfter.ToString("yyyy-MM-dd HH:mm:ss"))

                ' The second report carries the number of matching mails as the progress total;
                ' OnWorking in the Finally ticks once per mail.
                OnStartWork(olFolder.GetCount(filter), StringExtensions.FormatWith("Ordner: {0} wird indiziert", olFolder.Name))
                Dim itemsCounter = 0
                For Each olItem In olFolder.GetItems(Of RDO.RDOMail)(filter)
                  itemsCounter += 1
                  ' Returning leaves the Using block, so changes not yet committed are lost with
                  ' the disposed unit of work.
                  If ct.IsCancellationRequested() Then
                    OnCompleted("Indizierung abgebrochen !")

                    Return
                  End If
                  Try
                    Dim oiTaskId As String = olItem.GetOITaskID(unitOfWork)
                    Dim activityEntry As Items.ActivityEntry
                    Dim allOiEntries As ICollection(Of OI.ActivityEntry) = olItem.GetOIActivityEntries()
                    ' The first pass handles History records only.
                    Dim oiEntries As IEnumerable(Of OI.ActivityEntry) = allOiEntries _
                        .Where(Function(entry) entry.Type = OI.ActivityEntry.ActivityEntryType.History)

                    For Each oiEntry In oiEntries
                      activityEntry = Nothing
                      If ct.IsCancellationRequested() Then
                        OnCompleted("Indizierung abgebrochen !")

                        Return
                      End If
                      Try
                        Dim creationTime = oiEntry.CreationTime.ToNullable()
                        ' Task ID plus creation time act as the key of an entry; protected entries
                        ' are excluded, so this pass never re-types or deletes them.
                        activityEntry = (From ent As Items.ActivityEntry In exp
                                         Where ent.OITaskID = oiTaskId AndAlso
                                                         ent.CreateDate = creationTime AndAlso
                                                         Not ent.IsProtected).FirstOrDefault()
                        If activityEntry.IsNotNull() Then
                          ' A History record pointing to a different file is left alone, while a
                          ' blank path matches any stored path.
                          If (oiEntry.FilePath.IsNotEmptyOrWhiteSpace()) AndAlso
                                  (oiEntry.FilePath <> activityEntry.FilePath) Then
                            Continue For
                          End If
                          ' For an active type the stored entry becomes the History entry type;
                          ' for an inactive one it is removed.
                          If oiEntry.TypIsActive(unitOfWork) Then
                            activityEntry.EntryType = unitOfWork.GetActivityEntryTypeHistory()
                          Else
                            activityEntry.Delete()
                          End If
                        End If
                      Catch ex As Exception
                        ' DropChanges discards every uncommitted change in the unit of work,
                        ' including earlier records of this mail, not only the failing one.
                        ex.Show(False, "{0}{2}{1}".FormatWith(oiTaskId, activityEntry?.FilePath, vbNewLine))

                        unitOfWork.DropChanges()
                      End Try
                    Next

                    ' Scope of the second pass: all records when the full check is on, otherwise
                    ' only those created or dated on or after the previous scan start. A record
                    ' created and dated before the last scan start is then skipped.
                    If (config.ActivateFullActivityCheck) Then
                      oiEntries = allOiEntries
                    Else
                      oiEntries = allOiEntries _
                                  .Where(Function(entry) entry.CreationTime >= startDateFile OrElse
                                                         entry.EntryDate >= startDateFile)
                    End If

                    ' Continue For moves on to the next mail, and the Finally still advances
                    ' StartDate.
                    If Not oiEntries.Any() Then Continue For
                    ' The mail-level contact serves as the fallback when a record names no
                    ' contact.
                    Dim contactInfo = olItem.GetOrCreateContactInfo(unitOfWork)

                    For Each oiEntry In oiEntries
                      activityEntry = Nothing
                      If ct.IsCancellationRequested() Then
                        OnCompleted("Indizierung abgebrochen !")

                        Return
                      End If
                      Try
                        Dim creationTime = oiEntry.CreationTime.ToNullable()
                        ' Records without a creation time cannot be keyed, and those belonging to
                        ' a draft mail are ignored.
                        If Not creationTime.HasValue Or (oiEntry.Mail.IsNotNull() AndAlso oiEntry.Mail.IsDraft) Then
                          Continue For
                        End If

                        ' Unlike the first pass, this lookup also finds protected entries, so they
                        ' are skipped below instead of being created a second time.
                        activityEntry = (From ent As Items.ActivityEntry In exp
                                         Where ent.OITaskID = oiTaskId AndAlso
                                                        ent.CreateDate = creationTime).FirstOrDefault()
                        If activityEntry.IsNull Then
                          ' A new entry is made only when the direction passes CheckDirection and
                          ' the type is active; otherwise the record leaves no entry.
                          If CheckDirection(oiEntry, unitOfWork.GetConfiguration()) AndAlso
                               oiEntry.TypIsActive(unitOfWork) Then

                            activityEntry = oiEntry.AsNewActivityEntry(unitOfWork, config.IndexFileContent)
                            activityEntry.OITaskID = oiTaskId
                            activityEntry.SubjectTask = olItem.Subject
                            activityEntry.TaskPath = folderInfo.FolderPath
                            activityEntry.Index1 = OutlookExtension.GetOIIndex1(olItem)
                            activityEntry.Index2 = OutlookExtension.GetOIIndex2(olItem)
                            activityEntry.Index3 = OutlookExtension.GetOIIndex3(olItem)
                            activityEntry.Index4 = OutlookExtension.GetOIIndex4(olItem)
                            activityEntry.Index5 = OutlookExtension.GetOIIndex5(olItem)
                            activityEntry.Index6 = OutlookExtension.GetOIIndex6(olItem)
                            activityEntry.EntryID = olItem.EntryID

                            ' On creation the multi-contact IDs take precedence over the single
                            ' contact ID.
                            If oiEntry.OIContactIDs.IsNotNull() Then
                              activityEntry.ContactInfo = unitOfWork.GetOrCreateContactInfo(oiEntry.OIContactIDs)
                            ElseIf oiEntry.OIContactID.IsNotNull() Then
                              activityEntry.ContactInfo = unitOfWork.GetOrCreateContactInfo(oiEntry.OIContactID)
                            Else
                              activityEntry.ContactInfo = contactInfo
                            End If
                          End If
                        Else
                          If activityEntry.IsProtected Then
                            Continue For
                          End If
                          ' An existing entry that no longer passes the direction or type check is
                          ' deleted.
                          If (Not CheckDirection(oiEntry, unitOfWork.GetConfiguration())) OrElse
                             (Not oiEntry.TypIsActive(unitOfWork)) Then

                            activityEntry.Delete()
                          Else
                            ' Each field is assigned only when it differs, so an unchanged entry
                            ' is left unmodified.
                            If activityEntry.EntryDate <> oiEntry.EntryDate Then
                              activityEntry.EntryDate = oiEntry.EntryDate
                            End If
                            If activityEntry.EntryText <> oiEntry.Text Then
                              activityEntry.EntryText = oiEntry.Text
                            End If
                            If activityEntry.DataContent <> oiEntry.DataContent Then
                              activityEntry.DataContent = oiEntry.DataContent
                            End If
                            If activityEntry.FilePath <> oiEntry.FilePath Then
                              activityEntry.FilePath = oiEntry.FilePath
                            End If
                            If olItem.Subject <> activityEntry.SubjectTask Then
                              activityEntry.SubjectTask = olItem.Subject
                            End If
                            If folderInfo.FolderPath <> activityEntry.TaskPath Then
                              activityEntry.TaskPath = folderInfo.FolderPath
                            End If
                            If olItem.EntryID <> activityEntry.EntryID Then
                              activityEntry.EntryID = olItem.EntryID
                            End If
                            ' Direction is stored as an Integer, so the record's value is compared
                            ' and assigned through CInt.
                            If activityEntry.Direction <> CInt(oiEntry.Direction) Then
                              activityEntry.Direction = CInt(oiEntry.Direction)
                            End If
                            If oiEntry.MailingType.IsNotNull() Then
                              If activityEntry.MailingType.IsNull() OrElse
                                 activityEntry.MailingType.Name <> oiEntry.MailingType Then

                                ' Mailing types are looked up by name and, when none is found,
                                ' created and saved with that name.
                                Dim mailingType As Items.MailingType = unitOfWork.GetMailingType(oiEntry.MailingType)
                                If mailingType.IsNull() Then
                                  mailingType = CType(unitOfWork.GetClassInfo(Of Items.MailingType)().CreateObject(unitOfWork), Items.MailingType)
                                  mailingType.Name = oiEntry.MailingType
                                  mailingType.Save()
                                End If
                                If mailingType.IsNotNull() Then
                                  activityEntry.MailingType = mailingType
                                End If
                              End If
                            End If
                            If oiEntry.SpecialFeature.IsNotNull() Then
                              If activityEntry.SpecialFeature.IsNull() OrElse
                                activityEntry.SpecialFeature.Feature <> oiEntry.SpecialFeature Then

                                ' Same lookup-or-create pattern, keyed by the feature text.
                                Dim specialFeature As Items.SpecialFeature = unitOfWork.GeSpecialFeature(oiEntry.SpecialFeature)
                                If specialFeature.IsNull() Then
                                  specialFeature = CType(unitOfWork.GetClassInfo(Of Items.SpecialFeature)().CreateObject(unitOfWork), Items.SpecialFeature)
                                  specialFeature.Feature = oiEntry.SpecialFeature
                                  specialFeature.Save()
                                End If
                                If specialFeature.IsNotNull() Then
                                  activityEntry.SpecialFeature = specialFeature
                                End If
                              End If
                            End If
                            ' When both contact fields are set, the single-ID block runs second
                            ' and its contact replaces the multi-ID one, the reverse of the order
                            ' used on creation.
                            If oiEntry.OIContactIDs.IsNotNull() Then
                              If activityEntry.ContactInfo.IsNull() OrElse
                                 activityEntry.ContactInfo.OIContactID <> oiEntry.OIContactIDs Then
                                activityEntry.ContactInfo = unitOfWork.GetOrCreateContactInfo(oiEntry.OIContactIDs)
                              End If
                            End If
                            If oiEntry.OIContactID.IsNotNull() Then
                              If activityEntry.ContactInfo.IsNull() OrElse
                                 activityEntry.ContactInfo.OIContactID <> oiEntry.OIContactID Then
                                activityEntry.ContactInfo = unitOfWork.GetOrCreateContactInfo(oiEntry.OIContactID)
                              End If
                            End If
                            ' The mail's contact is used only if neither ID produced one.
                            If activityEntry.ContactInfo.IsNull Then
                              activityEntry.ContactInfo = contactInfo
                            End If
                            ' File content is attached only when content indexing is on and the
                            ' file exists; new entries receive the same flag through
                            ' AsNewActivityEntry.
                            If config.IndexFileContent AndAlso
                                   oiEntry.FilePath.IsNotEmptyOrWhiteSpace() AndAlso
                                   IO.File.Exists(oiEntry.FilePath) Then

                              activityEntry.FileContent = unitOfWork.GetOrCreateFileContent(oiEntry.FilePath)
                            End If
                          End If
                        End If
                      Catch ex As Exception
                        Dim info As String = ""
                        ' The nested Try is there because activityEntry may still be Nothing when
                        ' the failure came before or during the lookup.
                        Try
                          info = "{0}{2}{1}".FormatWith(oiTaskId, activityEntry.FilePath, vbNewLine)
                        Catch exx As Exception
                        End Try
                        ex.Save(info)

                        unitOfWork.DropChanges()
                      End Try
                    Next
                    itemsCounter = 0
                    ' One commit per mail saves its creations, updates and deletions together,
                    ' along with the StartDate left by the previous mail's Finally.
                    unitOfWork.CommitChanges()
                  Catch ex As Exception
                    Dim info As String = ""
                    Try
                      Dim InfoTitle As String = ""
                      Try
                        OutlookExtension.GetOITaskID(olItem)
                      Catch
                      End Try
                      info = "{0}{2}{1}".FormatWith(InfoTitle, olItem.EntryID.IfEmpty(""), vbNewLine)
                    Catch exx As Exception
                    End Try
                    ' Any failure for the mail is logged with its EntryID, and all pending changes
                    ' are dropped, so none of its records are kept.
                    ex.Save(info)

                    unitOfWork.DropChanges()
                  Finally
                    ' This runs even when the mail failed, so StartDate moves past it; the mail is
                    ' read again only if a later run's window reaches back to it.
                    folderInfo.StartDate = olItem.LastModificationTime
                    OnWorking("")
                  End Try
                Next
                ' The folder is stamped with the time captured before its loop, so mails changed
                ' during the scan still fall after the new StartDateFile.
                folderInfo.StartDateFile = CType(_startDateFile, Date?)
                unitOfWork.CommitChanges()
              Else
                ' An unreadable folder is recorded by Oid in the user configuration and logged,
                ' not raised as an exception.
                Configuration.UserConfig.OLFolderNotDisplay.Add(CStr(folderInfo.Oid))
                WriteErrorLog(Nothing, False, StringExtensions.FormatWith("Ordner {0} konnte nicht ausgelesen werden.", folderInfo.FolderPath))
              End If
            Catch ex As Exception
              ' A folder-level failure drops pending changes, and the loop continues with the next
              ' folder.
              ex.Show(Not RunningInBackground, "")
              unitOfWork.DropChanges()
            Finally
              ' Cleanup runs for every folder, also after the cancellation Returns inside it.
              olFolder.ReleaseCom()
              Documents.CloseApps()
            End Try
          Next
          OnCompleted("Indizierung abgeschlossen.")
        Else
          OnCompleted("Indizierung übersprungen, da kein Outlook verfügbar.")
          ' The throw is caught by the outer handler below, which shows the same message.
          Throw New Exception("Indizierung übersprungen, da kein Outlook verfügbar.")
        End If
      End Using
    Catch ex As Exception

      ' The Boolean passed is true only for runs not in the background.
      ex.Show(Not RunningInBackground, "")
    End Try
  End Sub

End Class
