' Turns indexer objects and Redemption Outlook mail items into XPO persistent items inside a
' caller-supplied UnitOfWork, and filters indexed activity entries before they are kept.
' AsNewActivityEntry builds an Items.ActivityEntry, reusing or creating the MailingType and
' SpecialFeature lookup records, resolving user and entry type, and handing mail metadata to
' AsNewMailInfo. CheckDirection and TypIsActive are yes/no gates, one against the configuration's
' save flags and one against the Disabled flag of each named entry type. GetOrCreateContactInfo
' copies Outlook user properties onto a contact keyed by OIContactID. No method here calls
' CommitChanges on the unit of work.
Imports System.Runtime.CompilerServices
Imports DevExpress.Xpo
Imports Elledex.Postbuch.Items
Imports Elledex.Postbuch.OI
Imports Redemption

Module IndexerExtension

    ''' <summary>
    ''' Retuns or Create new Contact for Outlook
    ''' </summary>
    <Extension>
    Public Function GetOrCreateContactInfo(item As RDOMail, uow As UnitOfWork) As Items.ContactInfo
        ' The OIContactID user property is the lookup key, and it is written back onto the result
        ' so a newly created contact also carries it.
        Dim oiContactID = item.GetUserPropertyValueString("OIContactID")
        Dim ret = uow.GetOrCreateContactInfo(oiContactID)
        ret.OIContactID = oiContactID
        ret.CompanyName = item.GetUserPropertyValueString("AdrCompanyName")
        ret.FileAs = item.GetUserPropertyValueString("AdrFileAs")
        ret.Title = item.GetUserPropertyValueString("AdrTitle")
        ret.FirstName = item.GetUserPropertyValueString("AdrFirstName")
        ret.LastName = item.GetUserPropertyValueString("AdrLastName")
        ret.AdrZustaendig = item.GetUserPropertyValueString("AdrZustaendig")
        ret.CustomerID = item.GetUserPropertyValueString("AdrCustomerID")
        ret.City = item.GetUserPropertyValueString("MailingAddressAddressCity")
        ret.Street = item.GetUserPropertyValueString("MailingAddressAddressStreet")
        ret.PostalCode = item.GetUserPropertyValueString("MailingAddressAddressPostalCode")
        ret.Email1Address = item.GetUserPropertyValueString("AdrEmail1Address")
        ' The UP fields are read in their own Try, so a failure keeps the Adr fields already
        ' copied; fields after the failing read keep their previous values, and the contact is
        ' still saved.
        Try
            ret.UPTitle = item.GetUserPropertyValueString("UPTitle")
            ret.UPFirstName = item.GetUserPropertyValueString("UPFirstName")
            ret.UPLastName = item.GetUserPropertyValueString("UPLastName")
        Catch ex As Exception
        End Try
        ' Kept apart from the name fields so a failing date read affects only UPABSOpend, which
        ' then keeps its prior value.
        Try
            ret.UPABSOpend = item.GetUserPropertyValue("UPABSOpend", TagTypes.TypeSysTime)
        Catch ex As Exception

        End Try
        ret.Save()
        Return ret
    End Function

    <Extension>
    Public Function CheckDirection(obj As OI.ActivityEntry, conf As Items.Configuration) As Boolean
        ' Returns True only when the entry's direction has its save flag switched on. For example,
        ' an Outgoing entry gives False when IsSaveOutgoing is off, even if every other flag is
        ' on.
        If conf.IsSaveIncoming AndAlso obj.Direction = OI.ActivityEntry.ActivityEntryDirectionType.Incoming Then Return True
        If conf.IsSaveIntern AndAlso obj.Direction = OI.ActivityEntry.ActivityEntryDirectionType.Intern Then Return True
        If conf.IsSaveClarification AndAlso obj.Direction = OI.ActivityEntry.ActivityEntryDirectionType.Clarification Then Return True
        If conf.IsSaveOutgoing AndAlso obj.Direction = OI.ActivityEntry.ActivityEntryDirectionType.Outgoing Then Return True
        If conf.IsSaveNone AndAlso obj.Direction = OI.ActivityEntry.ActivityEntryDirectionType.None Then Return True
        Return False
    End Function

    <Extension>
    Public Function TypIsActive(obj As OI.ActivityEntry, uow As UnitOfWork) As Boolean
        ' And does not short-circuit, so each line queries its named type and reads Disabled even
        ' when the entry is of another type. A Word entry queries E-Mail, Excel and Word; if Word
        ' is disabled it goes on to query every remaining name and returns False. Each named row
        ' reached this way is expected to exist, because reading Disabled on a missing one fails.
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "E-Mail").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Email Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Excel").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Excel Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Word").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Word Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "PDF").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Pdf Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Post").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Post Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Appointment").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Appointment Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "PhoneCall").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.PhoneCall Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Link").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Link Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Task").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Task Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Text").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Text Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Document").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Document Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "History").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.History Then Return True
        If Not uow.Query(Of Items.ActivityEntryType).FirstOrDefault(Function(ent) ent.Name = "Recorder").Disabled And obj.Type = OI.ActivityEntry.ActivityEntryType.Recorder Then Return True
        Return False
    End Function


    ''' <summary>
    ''' Create new ActivityEntry Object from IndexerObject
    ''' </summary>
    <Extension>
    Public Function AsNewActivityEntry(ByVal obj As OI.ActivityEntry, uow As UnitOfWork, Optional indexFileContent As Boolean = False) As Items.ActivityEntry
        ' The entry is created in the given unit of work but not saved here.
        Dim ret As Items.ActivityEntry = New Items.ActivityEntry(uow)
        With ret
            .CreateDate = obj.CreationTime
            .Direction = obj.Direction
            .EntryDate = obj.EntryDate
            .EntryText = obj.Text
            .FilePath = obj.FilePath
            ' A blank DataContent leaves the field at its default value.
            If obj.DataContent.IsNotEmptyOrWhiteSpace Then .DataContent = obj.DataContent
            If obj.MailingType.IsNotEmptyOrWhiteSpace Then
                Dim type = uow.GetMailingType(obj.MailingType)
                ' A name with no existing MailingType record gets a new one created and saved in
                ' the same unit of work.
                If type.IsNull Then
                    type = uow.GetClassInfo(Of Items.MailingType).CreateObject(uow)
                    type.Name = obj.MailingType
                    type.Save()
                End If
                If type.IsNotNull Then
                    .MailingType = type
                End If
            End If
            If obj.SpecialFeature.IsNotEmptyOrWhiteSpace Then
                ' Same lookup-or-create pattern as the mailing type, keyed on the feature text.
                Dim specialFeature = uow.GeSpecialFeature(obj.SpecialFeature)
                If specialFeature.IsNull Then
                    specialFeature = uow.GetClassInfo(Of Items.SpecialFeature).CreateObject(uow)
                    specialFeature.Feature = obj.SpecialFeature
                    specialFeature.Save()
                End If
                If specialFeature.IsNotNull Then
                    .SpecialFeature = specialFeature
                End If
            End If
            ' The entry type is derived from the whole indexer object, not from a single field.
            .EntryType = uow.GetActivityEntryTypeFROMOIItem(obj)
            ' The null-conditional call leaves MailInfo as Nothing when the indexer object has no
            ' mail.
            .MailInfo = obj.Mail?.AsNewMailInfo(uow)
            .Subject = obj.Subject
            .User = uow.GetOrCreateUser(obj.User)
            ' File content is loaded only on request, using the FilePath already copied above.
            If indexFileContent Then .FileContent = uow.GetOrCreateFileContent(.FilePath)
        End With
        Return ret
    End Function

    <Extension>
    Public Function AsNewMailInfo(obj As OI.MailItem, uow As UnitOfWork) As Items.MailInfo
        Dim ret As Items.MailInfo = New Items.MailInfo(uow)
        With ret
            .CCAddress = obj.CC
            ' Dates whose year lies outside 2000 to 2100, such as an unset DateTime with year 1,
            ' are not copied and leave ReceivedTime at its default.
            If obj.RecieveDate.Year.IsBetween(2000, 2100) Then .ReceivedTime = obj.RecieveDate
            .SenderAddress = obj.SenderEmailAddress
            .SenderName = obj.SenderName
            ' The same year window guards SentOn.
            If obj.SendDate.Year.IsBetween(2000, 2100) Then .SentOn = obj.SendDate
            .Subject = obj.Subject
            .ToAddress = obj.To
        End With
        Return ret
    End Function
End Module
