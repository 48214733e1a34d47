' Extension helpers linking appointments to a responsible user, whose Name serves as the resource
' ID. GetResourceID derives that name from a TerminRow's folder path and falls back to the row's
' VorgangZustaendig value. SaveAndMoveToNewFolderByResourceID works the other way round: it finds
' the configured appointment folder for a user, asks for confirmation, stamps the item, saves it
' and moves it, returning the item's EntryID. Both use the same case-insensitive matching: paths
' containing "public" or "öffentlich" are skipped, and a path matches a user by a full name
' containing a space, by both first and last name, or by e-mail.
Imports Elledex.Core
Imports Elledex.Core.AppointmentController
Imports Elledex.Core.Configuration
Imports Elledex.Core.Items
Imports Elledex.Core.MiscellaneousExtension
Imports Elledex.Core.OutlookExtension
Imports Elledex.Core.RDOExtension
Imports Redemption

Namespace Elledex.Forms
Module AppointmentExtensions

    ''' <summary>
    ''' Prüfen ob es sich um einen Internen oder Externen Terminen handelt, ausgehend vom Oberodner des Items
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function GetResourceID(obj As Core.dsTermin.TerminRow) As String

        Try

            ' Shared folders are never attributed to a person, so they go straight to the
            ' fallback.
            If obj.FolderPathName.IsNotEmptyOrWhiteSpace AndAlso (Not obj.FolderPathName.ToLower.ContainsAny({"public", "öffentlich"})) Then

                ' For example, the path "\\Mailbox - Jane Doe\Calendar" matches the Name "Jane
                ' Doe". A one-word Name never matches on its own and needs first plus last name or
                ' the e-mail address. The first match in Users order wins.
                Dim foundUser As MasterData.User = Common.MDB.Users.Where(Function(user As MasterData.User) _
                                                                          (user.Name.IsNotEmptyOrWhiteSpace _
                                                                           AndAlso obj.FolderPathName.ToLower.Contains(user.Name.ToLower) _
                                                                           AndAlso user.Name.Contains(" ")) _
                                                                          OrElse _
                                                                          (user.FirstName.IsNotEmptyOrWhiteSpace _
                                                                           AndAlso user.LastName.IsNotEmptyOrWhiteSpace _
                                                                           AndAlso obj.FolderPathName.ToLower.Contains(user.FirstName.ToLower) _
                                                                           AndAlso obj.FolderPathName.ToLower.Contains(user.LastName.ToLower)) _
                                                                          OrElse (user.EMail.IsNotEmpty AndAlso obj.FolderPathName.ToLower.Contains(user.EMail.ToLower)) _
                                                                          ) _
                                                                      .FirstOrDefault

                ' Name is returned because the save method below looks users up by exact Name.
                If foundUser.IsNotNull Then : Return foundUser.Name : End If

            End If

        Catch ex As Exception : ex.Save()
        End Try

        ' Also reached when no user matches or the lookup throws.
        Return obj.VorgangZustaendig

    End Function

    ''' <summary>
    ''' Returns an empty string, without saving, when the item is null or the ID is blank.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function SaveAndMoveToNewFolderByResourceID(obj As RDOAppointmentItem, resourceID As String) As String

        If obj.IsNull OrElse resourceID.IsEmptyOrWhiteSpace Then : Return String.Empty : End If

        Dim toFolder As IRDOFolder

        Try

            ' Exact, case-sensitive Name match; users flagged IsNotInMDB are excluded below.
            Dim user As MasterData.User = Common.MDB.Users.Where(Function(f) f.Name = resourceID).FirstOrDefault

            If user.IsNotNull AndAlso user.IsNotInMDB = False Then

                ' Same path matching as GetResourceID, applied to the configured appointment
                ' folders; the first hit is taken.
                Dim item As Core.Configuration.Config.OutlookConfig.OLFolderConfig = Common.OIConfig.Outlook.GetAppointmentFolders.Where(Function(x) (x.FolderPath.IsNotEmpty AndAlso (x.FolderPath.ToLower.ContainsAny("public", "öffentlich") = False)) AndAlso
                                                                       ((user.Name.IsNotEmptyOrWhiteSpace AndAlso x.FolderPath.ToLower.Contains(user.Name.ToLower) AndAlso user.Name.Contains(" ")) OrElse
                                                                        (user.FirstName.IsNotEmptyOrWhiteSpace AndAlso user.LastName.IsNotEmptyOrWhiteSpace AndAlso x.FolderPath.ToLower.Contains(user.FirstName.ToLower) AndAlso x.FolderPath.ToLower.Contains(user.LastName.ToLower)) _
                                                                         OrElse (user.EMail.IsNotEmpty AndAlso x.FolderPath.ToLower.Contains(user.EMail.ToLower))
                                                                        )
                                                                       ).FirstOrDefault


                ' A move happens only if the target differs from the current parent by EntryID or
                ' StoreID and the user answers Yes. Otherwise execution falls through to saving in
                ' place.
                If item.IsNotNull AndAlso (item.EntryID <> obj.Parent.EntryID OrElse item.StoreID <> obj.Parent.StoreID) AndAlso ShowMsgBox(String.Format("Folgender Ordner korrekt?{0}{1}", vbNewLine.Repeat(2), item.FolderPath), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

                    ' The subject and VorgangZustaendig are set before saving, so the moved item
                    ' carries them.
                    Call UpdateSubjectShortSign(obj, resourceID)

                    Call obj.SetOutlookUserProperty("VorgangZustaendig", resourceID, rdoUserPropertyType.olText)

                    toFolder = obj.Session.GetFolderFromID(item.EntryID, item.StoreID)

                    obj.Save()

                    ' Move returns a new item object, and its EntryID is returned because it can
                    ' differ from the original's.
                    obj = CType(obj.Move(toFolder), RDOAppointmentItem)

                    Return obj.EntryID

                End If

            End If

            ' Reached when there is no user, no matching folder, the folder is unchanged or the
            ' answer is No; the item is still stamped and saved where it is.
            Call UpdateSubjectShortSign(obj, resourceID)

            Call obj.SetOutlookUserProperty("VorgangZustaendig", resourceID, rdoUserPropertyType.olText)

            obj.Save()

            Return obj.EntryID

        Catch ex As Exception : Throw ex
        Finally

            ' Releases the folder reference on every exit path, including a rethrown exception.
            Call ReleaseCom(toFolder)

        End Try

    End Function

End Module
End Namespace
