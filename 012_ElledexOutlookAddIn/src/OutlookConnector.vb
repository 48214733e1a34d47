' Forwards IOutlookConnector requests to the main application. Each request becomes a command-line
' style switch string that is passed to AppConnector.Start, with entry IDs and item types embedded
' through FormatWith.
Imports Elledex.Contracts

''' <summary>
''' Ankopplung vom AddIn an Elledex
''' </summary>
Friend NotInheritable Class OutlookConnector
    Implements IOutlookConnector

    Public Sub SendAllStatusMails() Implements IOutlookConnector.SendAllStatusMails

    End Sub

    Public Property IsOlItemShowActivated As Boolean Implements IOutlookConnector.IsOlItemShowActivated

    Public Sub SetMailTempleteProperties() Implements IOutlookConnector.SetMailTempleteProperties
        AppConnector.Start("/setmtp")
    End Sub

    Public Sub StartIndexer(checkDeletedItems As Boolean) Implements IOutlookConnector.StartIndexer
        ' The flag only picks the switch: "/sic" also checks deleted items, "/si" does not.
        If checkDeletedItems Then AppConnector.Start("/sic") Else AppConnector.Start("/si")
    End Sub

    Public Sub StartAutoImportAsync(entryIDCollection As String) Implements IOutlookConnector.StartAutoImportAsync

    End Sub

    Public Sub AddItemToRefresh(entryID As String, olItemType As Integer) Implements IOutlookConnector.AddItemToRefresh
        ' For entry "ABC" and type 1, this sends "/additemtorefresh /eid:ABC /itemtype:1".
        AppConnector.Start("/additemtorefresh /eid:{0} /itemtype:{1}".FormatWith(entryID, olItemType))
    End Sub

    Public Sub DeleteItem(entryID As String) Implements IOutlookConnector.DeleteItem
        AppConnector.Start("/deleteitem /eid:{0}".FormatWith(entryID))
    End Sub
End Class
