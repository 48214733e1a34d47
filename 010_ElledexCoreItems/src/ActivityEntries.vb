' Keeps a bindable list of activity entries (history notes, phone calls, mails, documents and
' links), tracks whether it has changed since the last reset, and creates entries through AddNew
' so each one has this list as its parent. MergeEntries and RemoveDuplicates both find matches
' with WhereNotHistoryAndEquals, so history entries are never merged or deduplicated.
Imports System.ComponentModel
Imports FluentDateTime


<Serializable>
Public Class ActivityEntries
    Inherits BindingList(Of ActivityEntry)

    Sub New()
    End Sub

    Sub New(list As IList(Of ActivityEntry))
        MyBase.New(list)
    End Sub

    ''' <summary>
    ''' A Reset clears the flag, and any other change sets it, so the list reads as unchanged only
    ''' until the next edit.
    ''' </summary>
    Private Sub ActivityEntries_ListChanged(sender As Object, e As ListChangedEventArgs) Handles Me.ListChanged
        If e.ListChangedType = ListChangedType.Reset Then
            ListHasChanged = False
        Else
            ListHasChanged = True

        End If
    End Sub

    Public Sub MergeEntries(itemsToMerge As ActivityEntries)
        Try
            If itemsToMerge.IsNull Then Return
            ' History entries from the other list are dropped. Each other entry is folded into the
            ' first equal non-history entry here, or it is appended through the shadowed Add so
            ' that its parent is set.
            For Each item As ActivityEntry In itemsToMerge.Where(Function(x) x.Type <> ActivityEntry.ActivityEntryType.History)
                Dim foundItems = WhereNotHistoryAndEquals(item)
                If foundItems.Any Then
                    foundItems.FirstOrDefault.MergeEntry(item)
                Else
                    Add(item)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub RemoveDuplicates()
        Try
            Dim count = Me.Count
            For Each item As ActivityEntry In Me.Where(Function(x) x.Type <> ActivityEntry.ActivityEntryType.History)
                ' The query is lazy and is evaluated again on each Count and Last. SkipWhile drops
                ' only the leading run that is this item itself and keeps the later equal entries.
                Dim foundItems = WhereNotHistoryAndEquals(item).SkipWhile(Function(x) x Is item)

                ' Each pass removes the last remaining match, and the query is evaluated again
                ' until no duplicates are left.
                While foundItems.Count > 0
                    Me.Remove(foundItems.Last)

                End While

                ' Once an entry has been removed, the running enumeration over Me can no longer
                ' continue. The method therefore restarts from the beginning and leaves this loop,
                ' and it recurses until a pass removes nothing.
                If Me.Count <> count Then
                    RemoveDuplicates()
                    Exit For
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Base-class Add calls do not reach this shadowing method and leave the parent unset.
    ''' </summary>
    Public Shadows Sub Add(item As ActivityEntry)
        MyBase.Add(item)
        item.SetParent(Me)
    End Sub

    Public Function AddNewHistory(userName As String, text As String) As ActivityEntry
        ' Empty text returns a new entry that is never added to the list.
        If String.IsNullOrEmpty(text) Then Return New ActivityEntry
        Dim newItem = AddNew()
        With newItem
            .Type = ActivityEntry.ActivityEntryType.History
            .User = userName
            .CreationTime = DateAndTime.Now
            .Text = text
        End With
        Return newItem
    End Function
    Public Function AddNewHistoryItemCreate(userName As String) As ActivityEntry
        Dim newItem = AddNew()
        With newItem
            .Type = ActivityEntry.ActivityEntryType.History
            .User = userName
            .CreationTime = DateAndTime.Now
            .Text = "Vorgang erstellt"
        End With
        Return newItem
    End Function
    Public Function AddNewPhoneCall(direction As ActivityEntry.ActivityEntryDirectionType) As ActivityEntry
        Dim newItem = AddNew()

        With newItem
            .Direction = direction
            .Type = ActivityEntry.ActivityEntryType.PhoneCall
        End With
        Return newItem
    End Function
    Public Function AddNewMailItem(direction As ActivityEntry.ActivityEntryDirectionType, mail As MailItem, userName As String) As ActivityEntry
        Dim newItemMail = AddNew()
        With newItemMail

            ' Each attachment becomes its own document entry, added before the mail entry, with
            ' the mail's user and subject. HasAttachment is set only if there is at least one
            ' attachment.
            For Each attachmentFile In mail.Attachments
                Dim attachment = AddNewDocument(direction, attachmentFile)
                attachment.User = userName
                attachment.Subject = mail.Subject

                .HasAttachment = True
            Next
            .FilePath = mail.Path
            .Type = ActivityEntry.ActivityEntryType.Email
            .Mail = mail
            .User = userName
            .Direction = direction
        End With

        Return newItemMail
    End Function
    Public Function AddNewDocument(direction As ActivityEntry.ActivityEntryDirectionType, path As String) As ActivityEntry
        Dim newItem = AddNew()
        With newItem
            .Direction = direction
            .FilePath = path
            .SetTypeFromPath()

        End With

        Return newItem
    End Function
    Public Function AddNewLink(path As String) As ActivityEntry
        Dim newItem = AddNew()
        With newItem
            .Direction = ActivityEntry.ActivityEntryDirectionType.Incoming
            .FilePath = path
            .Subject = IO.Path.GetFileName(path)
            .Type = ActivityEntry.ActivityEntryType.Link
            .EntryDate = IO.File.GetLastWriteTime(path)
        End With
        Return newItem
    End Function

    Shadows Function AddNew() As ActivityEntry
        ' SetParent returns the entry itself, so the new item is added and given its parent in one
        ' expression.
        Return MyBase.AddNew.SetParent(Me)
    End Function

    Property ListHasChanged As Boolean
    Property ExportPathHtml As String
    Property ExportPathRtf As String

End Class
