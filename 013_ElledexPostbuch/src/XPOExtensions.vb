' Extension methods on XPO units of work that find or create persisted items such as contacts,
' users, file contents and activity entry types, and run the lookups behind them. Contact details
' are copied from a contact table that is loaded once and then kept in a module field for later
' calls. File text is extracted by extension, normalized and cached per lower-cased path together
' with the file's write time. Activity entry types are matched by file extension or by enum name,
' with the Document type as the fallback.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Elledex.Postbuch.Items
Imports PGK.Extensions
Imports PGK.Extensions.CommonExtensions
Imports System.IO
Imports System.Text.RegularExpressions
Imports Elledex.Postbuch.OI

Module XPOExtensions
	''' <summary>
	''' Filled on the first call that has a non-blank contact ID and kept for the rest of the
	''' module's life, shared by all later calls and never reloaded; it stays Nothing, and loading
	''' is tried again, while the loader returns Nothing.
	''' </summary>
	Private contacts As Data.DataTable

	<Runtime.CompilerServices.Extension>
	Public Function GetOrCreateObjectByPropertyValue(Of T As XPCustomObject)(obj As UnitOfWork, propertyName As String, value As Object) As T
		Dim item As T = Nothing
		If value IsNot Nothing Then
			If Not CType(value, String).IsEmptyOrWhiteSpace Then item = obj.FindObject(Of T)(New BinaryOperator(propertyName, value))
		End If
		If item.IsNull Then
			item = CType(obj.GetClassInfo(Of T).CreateObject(obj), T)
			' A new ContactInfo is left without its OIContactID; only the other property names get
			' the value written.
			If propertyName <> "OIContactID" Then item.SetMemberValue(propertyName, value)
		End If
		Return item
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetOrCreateFileContent(obj As UnitOfWork, filePath As String) As FileContent
		If filePath.IsEmptyOrWhiteSpace Then
			Return Nothing
		Else
			' The path is lower-cased before the lookup, so "C:\Docs\A.MSG" and "c:\docs\a.msg"
			' share one entry.
			filePath = filePath.ToLower
			Dim fileContent As FileContent = obj.Query(Of FileContent).FirstOrDefault(Function(x) x.FilePath = filePath)

			Dim fi As New FileInfo(filePath)
			' A cached entry is reused only while the file's write time is unchanged; otherwise the
			' entry of that path is read again, and a new FileContent is made only when there is none.
			If fileContent.IsNotNull AndAlso fi.LastWriteTime = fileContent.LastWriteTime Then
				Return fileContent
			Else
				Dim contentString As String = Nothing
				If fi.Exists Then
					' Extension ".XLSX" becomes "xlsx"; extensions in none of the cases leave
					' contentString as Nothing.
					Select Case fi.Extension.ToLower.Replace(".", "")
						Case "msg"
							contentString = OutlookController.GetTXTFromMSG(filePath)
						Case "xls", "xlsx", "xltx", "xlsm", "xltm" : contentString = Documents.GetTXTFromExcelDokument(filePath, False)
						Case "htm", "html", "mht", "txt", "rtf", "docx", "doc", "pdf" : contentString = Documents.GetTXTFromWordDokument(filePath, False)
					End Select
					If contentString.IsNotEmptyOrWhiteSpace Then
						' CR and LF are replaced one at a time, so a CRLF becomes two spaces,
						' which the next step merges into one.
						contentString = contentString.ReplaceAll(New String() {vbTab, vbCr, vbLf, vbCrLf}, " ")
						' Runs of spaces, parentheses and double quotes shrink to a single space,
						' so "a  (b)" becomes "a b".
						contentString = Regex.Replace(contentString, "[ \(\)""]+", " ")
						contentString = Regex.Replace(contentString, "<VorgangID:T[^>]+>", "")

						' A new FileContent is made only when text was extracted; with no text, a
						' missing entry stays Nothing and an outdated entry comes back unchanged.
						If fileContent.IsNull Then fileContent = CType(obj.GetClassInfo(Of FileContent).CreateObject(obj), FileContent)
						fileContent.ContentTXT = contentString.Trim

						fileContent.LastWriteTime = fi.LastWriteTime
						' FullName of the lower-cased path is stored, which keeps later lookups on
						' that lower-cased form.
						fileContent.FilePath = fi.FullName
					End If
				End If
				' This 100 ms pause runs on every path that did not return the cached entry,
				' including a missing file.
				Threading.Thread.Sleep(100)
				Return fileContent
			End If
		End If
	End Function


	<Runtime.CompilerServices.Extension>
	Public Function GetOrCreateContactInfo(obj As UnitOfWork, contactID As String) As ContactInfo
		Dim contactInfo As ContactInfo = Nothing
		Try
			contactInfo = obj.GetOrCreateObjectByPropertyValue(Of ContactInfo)("OIContactID", contactID)

			If contactID.IsNotEmptyOrWhiteSpace Then
				If contacts.IsNull Then contacts = OI.Config.Load.GetAllOIContacts
				' If the contact table cannot be loaded, the found or new ContactInfo is returned
				' without copied details.
				If contacts.IsNull Then Return contactInfo

				' Single quotes are doubled for the filter expression, so O'Neil becomes
				' 'O''Neil'.
				Dim rows = contacts.Select(String.Format("OIContactID = '{0}'", contactID.Replace("'", "''")))

				' When no row matches, rows is empty, so each read of rows(0) fails inside its own
				' Try and leaves that field as it was.
				If rows.IsNotNull Then
					Try : contactInfo.LastName = CStr(rows(0)("LastName")) : Catch ex As Exception : End Try
					Try : contactInfo.FirstName = CStr(rows(0)("FirstName")) : Catch ex As Exception : End Try
					Try : contactInfo.CompanyName = CStr(rows(0)("CompanyName")) : Catch ex As Exception : End Try
					Try : contactInfo.CompanyName = CStr(rows(0)("CompanyName")) : Catch ex As Exception : End Try
					Try : contactInfo.FileAs = CStr(rows(0)("FileAs")) : Catch ex As Exception : End Try
					Try : contactInfo.AdrZustaendig = CStr(rows(0)("VorgangZustaendig")) : Catch ex As Exception : End Try
					Try : contactInfo.CustomerID = CStr(rows(0)("CustomerID")) : Catch ex As Exception : End Try
					Try : contactInfo.City = CStr(rows(0)("MailingAddressCity")) : Catch ex As Exception : End Try
					Try : contactInfo.Street = CStr(rows(0)("MailingAddressStreet")) : Catch ex As Exception : End Try
					Try : contactInfo.PostalCode = CStr(rows(0)("MailingAddressPostalCode")) : Catch ex As Exception : End Try
					Try : contactInfo.Email1Address = CStr(rows(0)("Email1Address")) : Catch ex As Exception : End Try

					Try : contactInfo.Title = CStr(rows(0)("Title")) : Catch ex As Exception : End Try

					Try : contactInfo.UPTitle = CStr(rows(0)("UPTitle")) : Catch ex As Exception : End Try
					Try : contactInfo.UPFirstName = CStr(rows(0)("UPFirstName")) : Catch ex As Exception : End Try
					Try : contactInfo.UPLastName = CStr(rows(0)("UPLastName")) : Catch ex As Exception : End Try
					Try : contactInfo.UPABSOpend = CDate(rows(0)("UPABSOpened")) : Catch ex As Exception : End Try
				End If
			End If
		Catch ex As Exception
			' Any other failure is passed to Save and whatever ContactInfo was obtained so far is
			' returned.
			ex.Save("")
		End Try

		Return contactInfo
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetXPCollection(Of T)(obj As UnitOfWork) As XPCollection(Of T)
		' The collection is bound to this unit of work, so its objects are loaded and changed
		' through it.
		Return New XPCollection(Of T)(obj)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetOrCreateUser(obj As UnitOfWork, userName As String) As User
		Return obj.GetOrCreateObjectByPropertyValue(Of User)("Name", userName)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetConfiguration(obj As UnitOfWork) As Items.Configuration
		' Returns the first Configuration row, or Nothing when none exists.
		Return obj.Query(Of Items.Configuration).FirstOrDefault
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetFileExtensionList(obj As UnitOfWork) As ICollection(Of String)
		' Each type's FileExtension holds a comma-separated list, for example "doc,docx" adds
		' "doc" and "docx"; duplicates across types are kept.
		Dim query = (From item In obj.Query(Of ActivityEntryType) Select item.FileExtension.ToLower)
		Dim list As New List(Of String)
		For Each item As String In query
			list.AddRange(StringExtensions.Split(item, ","))
		Next
		Return list
	End Function


	<Runtime.CompilerServices.Extension>
	Public Function GetActiveTypes(obj As UnitOfWork) As String()
		Dim list As New List(Of String)
		Dim query = obj.Query(Of ActivityEntryType)
		For Each item In query
			If Not item.Disabled Then
				list.Add(item.Name)
			End If
		Next
		Return list.ToArray
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetActivityEntryTypeByFileExtension(obj As UnitOfWork, extension As String) As ActivityEntryType
		If extension.IsEmptyOrWhiteSpace Then
			Return Nothing
		Else
			' Contains is a substring test, so "doc" also matches a type whose list is only
			' "docx"; the first matching type wins, and Document is the fallback when none
			' matches.
			Dim activityEntryType = obj.Query(Of ActivityEntryType).FirstOrDefault(Function(x) x.FileExtension.Contains(extension))
			If activityEntryType.IsNull Then
				Return GetActivityEntryTypeDocument(obj)
			Else
				Return activityEntryType
			End If
		End If
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetActivityEntryTypeFROMOIItem(obj As UnitOfWork, entry As OI.ActivityEntry) As ActivityEntryType
		' The extension decides only if it is non-blank, not "*", and the entry is not History;
		' otherwise the entry's Type is matched by name.
		If entry.FileExtension.IsNotEmptyOrWhiteSpace AndAlso entry.FileExtension.EqualsNone("*") AndAlso entry.Type <> OI.ActivityEntry.ActivityEntryType.History Then
			Return obj.GetActivityEntryTypeByFileExtension(entry.FileExtension)
		Else
			Return obj.GetActivityEntryType(entry.Type)
		End If
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetActivityEntryTypePost(obj As UnitOfWork) As ActivityEntryType
		Return obj.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Post)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetActivityEntryTypeDocument(obj As UnitOfWork) As ActivityEntryType
		Return obj.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.Document)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetActivityEntryTypeHistory(obj As UnitOfWork) As ActivityEntryType
		Return obj.GetActivityEntryType(OI.ActivityEntry.ActivityEntryType.History)
	End Function

	''' <summary>
	''' ToList fetches every ActivityEntryType row first, so the name comparison runs in memory on
	''' each call.
	''' </summary>
	<Runtime.CompilerServices.Extension>
	Public Function GetActivityEntryType(obj As UnitOfWork, entryType As OI.ActivityEntry.ActivityEntryType) As ActivityEntryType
		' The match is on the enum member's name, for example Post gives "Post". The result is
		' Nothing if no such row exists.
		' Case and a hyphen aside: Email is the row "E-Mail", Pdf the row "PDF".
		Return obj.Query(Of ActivityEntryType).ToList.FirstOrDefault(Function(x) String.Equals(x.Name?.Replace("-", ""), entryType.ToString, StringComparison.OrdinalIgnoreCase))
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetMailingType(obj As UnitOfWork, mailingType As String) As MailingType
		Return obj.Query(Of MailingType).FirstOrDefault(Function(x) x.Name = mailingType)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GeSpecialFeature(obj As UnitOfWork, feature As String) As SpecialFeature
		Return obj.Query(Of SpecialFeature).FirstOrDefault(Function(x) x.Feature = feature)
	End Function

	''' <summary>
	''' Blank task IDs return Nothing without querying; otherwise the first entry with that OITaskID
	''' is returned, or Nothing.
	''' </summary>
	<Runtime.CompilerServices.Extension>
	Public Function GetActivityByTaskID(obj As Session, taskID As String) As Items.ActivityEntry
		If taskID.IsEmpty Then Return Nothing
		Return obj.Query(Of Items.ActivityEntry).FirstOrDefault(Function(x) x.OITaskID = taskID)
	End Function

End Module
