' Bridges the add-in to Outlook and Redemption: it reads custom properties by name, gathers the
' category list, writes it to a file, and builds MasterData.User records from address entries or
' contacts. Every path gets its own RDO session from GetRDOSession, which reuses the running
' Outlook session's MAPI object, and releases its COM objects in Finally blocks. The categories
' read and the file write share the _categoriesReadFailed flag, so the read must run before the
' write.
Imports DevExpress.Utils.Html.Internal
Imports Microsoft.Office.Interop.Outlook
Imports Redemption

Friend NotInheritable Class OutlookController

	Private Const STR_ElledexCategoriesXml As String = "Elledex Categories.xml"

	''' <summary>
	''' Set by GetOlCategoriesMasterList and read right after it by ReadCategoriesAndWriteToFile,
	''' because the list is returned (maybe partial or empty) even when the read fails.
	''' </summary>
	Private Shared _categoriesReadFailed As Boolean

#Region "Custom properties"

	''' <summary>
	''' Duration and Integer both map to Int32, Keywords is stored as text, and any type not listed
	''' falls back to Unicode.
	''' </summary>
	Public Shared Function GetTagTypeFromOlUserPropertyType(olUPType As OlUserPropertyType) As TagTypes
		Select Case olUPType
			Case OlUserPropertyType.olCurrency : Return TagTypes.TypeCurrency
			Case OlUserPropertyType.olDateTime : Return TagTypes.TypeSysTime
			Case OlUserPropertyType.olDuration : Return TagTypes.TypeInt32
			Case OlUserPropertyType.olInteger : Return TagTypes.TypeInt32
			Case OlUserPropertyType.olText : Return TagTypes.TypeUnicode
			Case OlUserPropertyType.olKeywords : Return TagTypes.TypeUnicode
			Case OlUserPropertyType.olNumber : Return TagTypes.TypeDouble
			Case OlUserPropertyType.olPercent : Return TagTypes.TypeDouble
			Case OlUserPropertyType.olYesNo : Return TagTypes.TypeBoolean
			Case Else : Return TagTypes.TypeUnicode
		End Select
	End Function

	Public Shared Function GetTagTypeFromSystemTypeString(type As String) As TagTypes
		' Stripping the prefix lets "System.Int32" and "Int32" match the same case; any unknown
		' name reaches the Unicode default.
		type = type.Replace("System.", "")
		Select Case type
			Case "Byte" : Return TagTypes.TypeBinary
			Case "Decimal" : Return TagTypes.TypeCurrency
			Case "Date", "DateTime" : Return TagTypes.TypeSysTime
			Case "Int16" : Return TagTypes.TypeInt16
			Case "Int32" : Return TagTypes.TypeInt32
			Case "Int64" : Return TagTypes.TypeInt64
			Case "String" : Return TagTypes.TypeUnicode
			Case "Double" : Return TagTypes.TypeDouble
			Case "Boolean" : Return TagTypes.TypeBoolean

			Case "TimeSpan" : Return TagTypes.TypeInt32
		End Select

		Return TagTypes.TypeUnicode
	End Function

	Public Shared Function GetTagTypeFromSystemType(type As Type) As TagTypes
		' Type.Name has no namespace, so a generic such as Nullable(Of Integer) gives "Nullable`1"
		' and maps to Unicode.
		Return GetTagTypeFromSystemTypeString(type.Name)
	End Function

	''' <param name="item">ContactItem or Items</param>
	Public Shared Function GetOlPropertyValue(item As Object, upName As String, type As String, Optional utils As MAPIUtils = Nothing) As Object
		' Each overload only turns its type argument into TagTypes and forwards to the TagTypes
		' overload, which does the lookup.
		Return GetOlPropertyValue(item, upName, GetTagTypeFromSystemTypeString(type), utils)
	End Function

	''' <param name="item">ContactItem or Items</param>
	Public Shared Function GetOlPropertyValue(item As Object, upName As String, type As Type, Optional utils As MAPIUtils = Nothing) As Object
		Return GetOlPropertyValue(item, upName, GetTagTypeFromSystemType(type), utils)
	End Function

	''' <param name="item">ContactItem or Items</param>
	Public Shared Function GetOlPropertyValue(item As Object, upName As String, olUPType As OlUserPropertyType, utils As MAPIUtils) As Object
		Return GetOlPropertyValue(item, upName, GetTagTypeFromOlUserPropertyType(olUPType), utils)
	End Function

	''' <param name="item">ContactItem or Items</param>
	Public Shared Function GetOlPropertyValue(item As Object, upName As String, olUPType As OlUserPropertyType) As Object
		Return GetOlPropertyValue(item, upName, GetTagTypeFromOlUserPropertyType(olUPType), Nothing)
	End Function

	''' <param name="item">ContactItem or Items</param>
	''' <remarks>
	''' Gets the value of a custom property.
	''' </remarks>
	Public Shared Function GetOlPropertyValue(item As Object, upName As String, tagType As TagTypes, Optional utils As MAPIUtils = Nothing) As Object
		' Only a MAPIUtils created here is cleaned up; one passed in by the caller stays the
		' caller's to release.
		Dim doCleanupUtils As Boolean
		Try
			If utils.IsNull Then
				utils = RDOLoader.CreateMAPIUtils()
				doCleanupUtils = True
			End If

			' The last argument asks for the named property's id to be created when it does not
			' exist yet, so an unknown name still returns an id.
			Dim lID As Integer = utils.GetIDsFromNames(item, "{00020329-0000-0000-C000-000000000046}", upName, True)
			' The id carries no type bits, so adding the type code forms the full property tag
			' that HrGetOneProp needs.
			Dim lTag As Integer = CInt(lID + tagType)

			' Finally still runs after this Return, so a locally created MAPIUtils is released
			' only after the value has been read.
			Return utils.HrGetOneProp(item, lTag)

		Catch ex As Exception
		Finally
			If doCleanupUtils Then
				utils.Cleanup()
				OutlookExtension.ReleaseComObject(utils)
			End If
		End Try
		' Reached only when an exception was swallowed, so any failure returns Nothing.
		Return Nothing
	End Function

#End Region

#Region "Categories"

	Public Shared Function GetRDOSession(Optional olSession As [NameSpace] = Nothing) As RDOSession
		If olSession.IsNull Then
			olSession = OutlookInstance.Session
		End If

		Dim rdoSession = RDOLoader.CreateRDOSession()

		' Sharing the Outlook session's MAPI object makes the RDO session use the same logon. The
		' caller must release the returned session.
		rdoSession.MAPIOBJECT = olSession.MAPIOBJECT

		Return rdoSession
	End Function

	Public Shared Function GetOlCategoriesMasterList() As List(Of MasterData.Category)
		Dim items As New List(Of MasterData.Category)
		_categoriesReadFailed = False

		Try
			Dim firstFailure As Boolean = True

			' Newer Outlook reads categories through the object model with their colour. Older
			' versions go through Redemption, and ColorID stays unset there.
			If OutlookVersion > OfficeVersion.Office2003 Then
				Dim olCategories As Categories = OutlookInstance.Session.Categories

				For Each olCategory As Category In olCategories
					Try
						items.Add(New MasterData.Category With {.Name = olCategory.Name, .ColorID = CInt(olCategory.Color)})
					Catch ex As Exception
						' Only the first failing category is reported. Later failures are skipped
						' without notice, and the failing items are left out of the list.
						If firstFailure Then
							ShowError(ex, False)
							firstFailure = False
						End If
					Finally
						olCategory.ReleaseComObject
					End Try
				Next

				olCategories.ReleaseComObject()

			Else
				Dim rdoSession = GetRDOSession()
				Dim olCategories As RDOCategories = rdoSession.Categories

				For Each olCategory As RDOCategory In olCategories
					Try
						items.Add(New MasterData.Category With {.Name = olCategory.Name})
					Catch ex As Exception
						If firstFailure Then
							ShowError(ex, False)
							firstFailure = False
						End If
					Finally
						olCategory.ReleaseComObject
					End Try
				Next

				olCategories.ReleaseComObject

				rdoSession.ReleaseComObject()
			End If
		Catch ex As Exception
			_categoriesReadFailed = True
			ShowError(ex)
		End Try

		Try
			' Removes entries with duplicate names. If that fails, the list is returned without
			' removing duplicates.
			Return items.Distinct(Function(x) x.Name).ToList()
		Catch ex As Exception
			Return items
		End Try
	End Function

	Public Shared Sub WriteCategories()
		Dim rdoSession As RDOSession = Nothing
		Try
			rdoSession = GetRDOSession()

			OutlookExtension.WriteOICategories(rdoSession)
		Catch ex As InvalidOperationException
			'Nothing done, because connection to the exchange server cannot be established.
		Catch ex As Exception
			ex.Save
		Finally
			rdoSession.ReleaseCom()
		End Try
	End Sub

	Public Shared Function GetCategoriesPath() As String
		Try
			' Places the categories file in the folder of the master data file. If MasterDataPath
			' is Nothing, Combine throws and "" is returned.
			Return IO.Path.Combine(IO.Path.GetDirectoryName(OIConfig.MasterDataPath), STR_ElledexCategoriesXml)
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Public Shared Sub ReadCategoriesAndWriteToFile()
		Try
			Try
				Dim categories = GetOlCategoriesMasterList()
				' Stops before saving, so a failed read never overwrites the central file with a
				' partial or empty list.
				If _categoriesReadFailed Then Return
				Serialization(Of List(Of MasterData.Category)).SaveToFile(GetCategoriesPath(), categories)
				MsgBoxOI("Die Kategorien wurden erfolgreich zentralisiert!", MessageBoxIcon.Information)
			Catch ex As Exception
				ShowError(ex)
			End Try

		Catch ex As Exception
			ShowError(ex)
		End Try
	End Sub

#End Region


#Region "Elledex user"

	Public Shared Function GetUserFromRDOAddressEntry(item As RDOAddressEntry) As MasterData.User
		Try
			Dim retItem As New MasterData.User
			With item

				retItem.CompanyName = .CompanyName
				retItem.Department = .Department

				retItem.EMail = .SMTPAddress

				retItem.Mobil = .MobileTelephoneNumber

				retItem.Name = .Name

				' Trim removes the stray space when one part is empty; for example, postal code ""
				' and city "Berlin" give "Berlin".
				retItem.PLZCity = "{0} {1}".FormatWith(.PostalCode, .City).Trim

				retItem.ShortSign = .Alias

				retItem.Street = .StreetAddress
				retItem.Telephone = .BusinessTelephoneNumber
			End With
			Return retItem
		Catch ex As Exception
			ex.Save
		End Try
		Return Nothing
	End Function

	Public Shared Function GetUserFromRDOContactItem(item As Redemption.RDOContactItem) As MasterData.User
		Try
			Dim retItem As New MasterData.User
			With item

				retItem.CompanyName = .CompanyName
				retItem.Department = .Department

				retItem.EMail = .Email1Address

				retItem.Mobil = .MobileTelephoneNumber
				retItem.Fax = .BusinessFaxNumber

				retItem.Name = "{0} {1}".FormatWith(.FirstName, .LastName).Trim

				retItem.PLZCity = "{0} {1}".FormatWith(.BusinessAddressPostalCode, .BusinessAddressCity).Trim

				' Initials "A.B." become "ab". Empty initials leave ShortSign at its default.
				If Not .Initials.IsEmpty Then retItem.ShortSign = .Initials.Replace(".", "").ToLower

				retItem.Street = .BusinessAddressStreet
				retItem.Telephone = .BusinessTelephoneNumber
			End With
			Return retItem
		Catch ex As Exception
			' Unlike the address-entry mapping, which only saves the error, this one shows it to
			' the user.
			ShowError(ex)
		End Try
		Return Nothing
	End Function

	Public Shared Function GetUserFromCurrentUser() As MasterData.User
		Dim rdoSession As RDOSession = Nothing
		Try
			Dim retItem As MasterData.User
			rdoSession = GetRDOSession()

			retItem = GetUserFromRDOAddressEntry(rdoSession.CurrentUser)

			Return retItem
		Catch ex As Exception
			ex.Save
		Finally
			' Runs after retItem has been built, so the session is released only once the address
			' entry has been read.
			rdoSession.ReleaseComObject()
		End Try
		Return Nothing
	End Function

	Public Shared Function GetUsersFromAddressBook() As MasterData.User()

		Dim rdoSession = GetRDOSession()
		Dim rdoAddressBook As RDOAddressBook = rdoSession.AddressBook

		Dim recips As RDORecipients = Nothing
		Try
			' Opens the address book dialog with a German title and button caption and returns the
			' recipients the user picked.
			recips = rdoAddressBook.ShowAddressBook(Type.Missing, "Auswahl Benutzer", Type.Missing, Type.Missing, 1, "Hinzufügen", Type.Missing, Type.Missing, Type.Missing)
			For Each rdoRecip As RDORecipient In recips
				Try
					If Not rdoRecip.AddressEntry.IsNull Then
						' The contact is fetched and released right away. Each recipient is
						' released in Finally even when its lookup fails.
						Dim rdoContact As RDOContactItem = rdoRecip.AddressEntry.GetContact
						rdoContact.ReleaseComObject()
					End If
				Catch ex As Exception
					ShowError(ex, False)
				Finally
					rdoRecip.ReleaseComObject()
				End Try
			Next
		Finally
			' Releases the recipients, the address book and the session in reverse order of
			' acquisition.
			recips.ReleaseComObject()
			rdoAddressBook.ReleaseComObject()
			rdoSession.ReleaseComObject()
		End Try
		Return Nothing
	End Function

#End Region

End Class
