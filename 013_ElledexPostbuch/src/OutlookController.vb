' Wraps Outlook and Redemption access in shared helpers: it attaches to or starts Outlook and
' records its major version, reads the text or HTML body of .msg files, finds a message by entry
' ID across stores, and resolves a FolderInfo to an RDO folder. Folder resolution uses a shared
' dictionary, filled on first need from the cached public folder store, that maps public-folder
' favorites to the public folders they point to. The readers and lookups catch their own errors,
' either logging them with Save or dropping them, and return Nothing or an empty string instead of
' throwing.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Redemption
Imports Elledex.Postbuch.Items
Public Class OutlookController
    Public Shared OIContacts As DataTable
    Public Shared OIConfig As OI.Config
    ''' <summary>
    ''' Zero is not an OLVersion member, because the members equal release years, so it marks a
    ''' version that has not been detected yet.
    ''' </summary>
    Private Shared _olVersion As OLVersion = CType(0, OLVersion)

#Region " Properties "

    Public Shared ReadOnly Property OutlookVersion As OLVersion
        Get
            ' If detection left the value at zero, for example because the version string began
            ' with an unlisted prefix, every read attaches to Outlook again.
            If _olVersion = CType(0, OLVersion) Then GetOrCreateOutlookInstance()
            Return _olVersion
        End Get
    End Property

#End Region

#Region " Zusatzfunktionen von Outlook "

    Public Shared Function GetOrCreateOutlookInstance() As Outlook.Application

        Dim o As Object
        Try
            ' Attach to an Outlook that is already running, and start a new instance only if none
            ' is found (by its ProgID, as CreateObject does; Mono has no Type.GetTypeFromProgID).
            o = Runtime.InteropServices.Marshal.GetActiveObject("Outlook.Application")
        Catch ex As Exception
            o = Interaction.CreateObject("Outlook.Application")
        End Try

        Try
            ' Version is read late-bound. Any failure here, including a too-short string thrown by
            ' Substring in SetOlVersion, leaves the cached version unchanged.
            SetOlVersion(o.Version)
        Catch ex As Exception
        End Try

        Return o

    End Function

    ''' <summary>
    ''' Only the first two characters pick the version: a string starting with "16" gives OL2016,
    ''' while a prefix with no Case leaves the previous value untouched. An empty string defaults to
    ''' OL2007, and a one-character string makes Substring throw.
    ''' </summary>
    Public Shared Sub SetOlVersion(olVersionString As String)
        If olVersionString.IsEmpty Then
            _olVersion = OLVersion.OL2007
            Exit Sub
        End If

        Select Case olVersionString.Substring(0, 2)
            Case "10"
                _olVersion = OLVersion.OL2002
            Case "11"
                _olVersion = OLVersion.OL2003
            Case "12"
                _olVersion = OLVersion.OL2007
            Case "14"
                _olVersion = OLVersion.OL2010
            Case "15"
                _olVersion = OLVersion.OL2013
            Case "16"
                _olVersion = OLVersion.OL2016
        End Select
    End Sub


    ''' <summary>
    ''' Gibt den HTML-Text (oder den Text) aus dem MSG zurück
    ''' </summary>
    Public Shared Function GetHtmlFromMSG(filePath As String) As String
        Dim rdoMail As Redemption.RDOMail
        Dim rs As Redemption.RDOSession
        Try
            ' The file is marked read-only before Redemption opens it.
            SetMSGFileReadOnly(filePath)

            rs = CreateRDOSession()
            rdoMail = rs.GetMessageFromMsgFile(filePath)
            Try
                ' Falls die Mail verschlüsselt ist, diese erst entschlüsseln
                Dim rEnc = TryCast(rdoMail, RDOEncryptedMessage)
                If rEnc.IsNotNull Then
                    ' If decryption throws, the error is logged and the still-encrypted message is
                    ' used.
                    rdoMail = rEnc.GetDecryptedMessage
                End If
            Catch ex As Exception
                ex.Save()
            End Try

            Dim html = rdoMail.HTMLBody
            ' An empty HTML body falls back to the plain text body, so the caller may receive
            ' either HTML or text.
            If html.IsEmpty Then
                Return rdoMail.Body
            Else
                Return html
            End If

        Catch ex As COMException
        Catch ex As Exception
            ex.Save()
        Finally
            ' Runs on every path, also after a Return, and releases the message and the session
            ' created for this call.
            OutlookExtension.ReleaseComObject(rdoMail)
            OutlookExtension.ReleaseComObject(rs)
        End Try
        ' Reached only after an exception. COM errors are dropped without logging, and all others
        ' are logged.
        Return ""
    End Function


    ''' <summary>
    ''' Gibt den Text aus dem MSG zurück
    ''' </summary>
    Public Shared Function GetTXTFromMSG(filePath As String) As String
        Dim rdoMail As Redemption.RDOMail
        Try
            SetMSGFileReadOnly(filePath)

            Try
                ' A failed open is retried exactly once after a five-second pause. A second
                ' failure goes to the outer handlers and yields an empty string.
                rdoMail = RDOSession.GetMessageFromMsgFile(filePath)
            Catch ex As Exception ' Bei einem Fehler beim Abruf (z.B. ropGetMessageStatus) kurz warten und erneut versuchen
                System.Threading.Thread.Sleep(5000)
                rdoMail = RDOSession.GetMessageFromMsgFile(filePath)
            End Try

            Try
                ' Falls die Mail verschlüsselt ist, diese erst entschlüsseln
                Dim rEnc = TryCast(rdoMail, RDOEncryptedMessage)
                If rEnc.IsNotNull Then
                    rdoMail = rEnc.GetDecryptedMessage
                End If
            Catch ex As Exception
                ex.Save()
            End Try
            ' Only the plain body is returned, even for HTML mails.
            Return rdoMail.Body

        Catch ex As COMException
        Catch ex As Exception
            ex.Save()
        Finally
            ' Clears the read-only flag on every path, so the file stays protected only while it
            ' is being read.
            SetMSGFileReadOnly(filePath, False)
            OutlookExtension.ReleaseComObject(rdoMail)
        End Try
        Return ""
    End Function

    Public Shared Sub SetMSGFileReadOnly(filePath As String, Optional setReadOnly As Boolean = True)
        Try
            If filePath.IsEmpty Then Exit Sub

            Dim file As New IO.FileInfo(filePath)
            ' The extension test ignores case. Other files and missing paths are left as they are,
            ' and any IO error is ignored.
            If file.Exists AndAlso file.Extension.ToLower = ".msg" Then
                file.IsReadOnly = setReadOnly
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gibt das Mailobjekt zur OlItem.entryID zurück
    ''' </summary>
    Public Shared Function GetRDOItem(entryID As String) As Redemption.RDOMail
        Dim rMail As Redemption.RDOMail
        Try
            If entryID.IsEmpty Then Return Nothing
            ' Each store is tried in turn with its store ID. The first non-null hit wins, and
            ' errors from single stores are ignored.
            For Each rs As Redemption.RDOStore In RDOSession.Stores
                Try
                    rMail = RDOSession.GetMessageFromID(entryID, rs.EntryID)
                    If rMail.IsNotNull Then Return rMail
                Catch ex As Exception
                End Try
            Next
            Return rMail
        Catch ex As Exception
            ex.Save()
        End Try
        Return Nothing
    End Function

#Region "Lesen von REDEMPTION.RDO.Folder"

    Public Shared Function GetOlFolder(ByVal fi As Items.FolderInfo) As Redemption.RDOFolder2
        Dim rFolder As Redemption.RDOFolder2 = Nothing
        Try

            ' Lookup order is the entry ID first, then three path-based lookups, each tried only
            ' while no folder has been found. Only the last lookup has its own Try, so an
            ' exception from an earlier one jumps to the outer handler, which returns whatever
            ' rFolder holds.
            rFolder = RDOSession.GetFolderFromIDEx(fi.EntryID)
            If rFolder.IsNull Then
                rFolder = RDOSession.GetFolderFromPathEx(fi.FolderPath)
            End If

            If rFolder.IsNull Then rFolder = RDOSession.GetFolderFromPathRecursive(fi.FolderPath)

            If rFolder.IsNull Then
                Try
                    rFolder = RDOSession.GetFolderFromPath(fi.FolderPath)
                Catch ex As Exception
                End Try
            End If

            Dim sID As String = Nothing
            Try
                ' With no folder found this throws. The two listed error codes are expected and
                ' not logged, and sID stays Nothing.
                sID = rFolder.StoreID
            Catch ex As Exception
                If Not ex.ToString.ContainsAny("0x8004010F", "0x8004011D") Then
                    ex.Save(fi.FolderPath)
                End If
            End Try

            ' Paths containing "\Fav" skip the favorites mapping.
            If Not fi.FolderPath.Contains("\Fav") Then
                Dim shStore As Redemption.RDOExchangePublicFoldersStore
                If rFolder.IsNull Then
                    Try
                        If sID.IsNotEmpty Then shStore = TryCast(RDOSession.GetStoreFromID(sID), RDOExchangePublicFoldersStore)
                    Catch ex As Exception
                    End Try
                Else
                    shStore = TryCast(rFolder.Store, RDOExchangePublicFoldersStore)
                End If

                Try
                    If shStore.IsNotNull AndAlso shStore.StoreKind = TxStoreKind.skPublicFolders AndAlso shStore.IsCached Then
                        ' The shared map is filled once, on first need. If that pass adds nothing,
                        ' it is tried again on the next call.
                        If olFavoritsFolders.Count = 0 Then
                            SetFavoritesFoldersIDs(shStore.GetDefaultFolder(Redemption.rdoDefaultFolders.olPublicFoldersFavorites))
                        End If

                        ' A favorites entry ID is swapped for the public folder it refers to,
                        ' opened with the mapped entry and store IDs.
                        If olFavoritsFolders.ContainsKey(fi.EntryID) Then
                            Dim fav = olFavoritsFolders.GetOrDefault(fi.EntryID)
                            Return RDOSession.GetFolderFromID(fav.EntryID, fav.StoreID)
                        End If
                    End If
                Catch ex As Exception
                    ex.Save("Prüfung Favoriten")
                Finally
                    ' Runs also after the Return above.
                    shStore.ReleaseCom
                End Try
            End If


        Catch ex As Exception
            ex.Save("Ordnerpfad: " & fi.FolderPath)
        End Try
        Return rFolder
    End Function

    ''' <summary>
    ''' Keyed by each favorites folder's own entry ID. The values hold the target public folder's
    ''' entry ID and store ID.
    ''' </summary>
    Private Shared olFavoritsFolders As New Dictionary(Of String, Folder)
    Private Shared Sub SetFavoritesFoldersIDs(ByVal folder As Redemption.RDOFolder)
        Dim rFolders As Redemption.RDOFolders
        Try
            rFolders = folder.Folders
            Dim iC As Integer = rFolders.Count
            ' RDO collections are one-based, hence 1 to Count.
            For i = 1 To iC
                Dim rFolder As Redemption.RDOFolder2
                Try
                    rFolder = rFolders(i)
                    Dim myFolder As Folder
                    ' Folder is a value type, so assigning Nothing resets all four fields before
                    ' they are filled.
                    myFolder = Nothing
                    myFolder.StoreID = rFolder.StoreID
                    ' The target public folder's entry ID comes from a binary MAPI property and is
                    ' stored as a string.
                    myFolder.EntryID = rFolder.BinaryFieldToString(MAPITags.PR_PUBLIC_FOLDER_ENTRYID)
                    Try
                        myFolder.FolderPath = rFolder.FolderPath
                    Catch ex As Exception
                    End Try
                    ' Add throws on a duplicate key. That error is logged, and the subtree below
                    ' that folder is not visited.
                    olFavoritsFolders.Add(rFolder.EntryID, myFolder)
                    ' Recurses depth-first so nested favorites are mapped too. The child is
                    ' released only after its subtree is done.
                    SetFavoritesFoldersIDs(rFolder)
                Catch ex As Exception
                    ex.Save
                Finally
                    rFolder.ReleaseCom
                End Try
            Next

        Catch ex As Exception
            ex.Save()
        Finally
            rFolders.ReleaseCom
        End Try
    End Sub

    Private Structure Folder
        Public Property StoreID As String
        Public Property EntryID As String
        Public Property EntryIDFav As String
        Public Property FolderPath As String
    End Structure

#End Region

#End Region

#Region " Klasse: Types "

    Public Enum OLVersion
        OL2002 = 2002
        OL2003 = 2003
        OL2007 = 2007
        OL2010 = 2010
        OL2013 = 2013
        OL2016 = 2016
    End Enum

#End Region

End Class
