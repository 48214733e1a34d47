' Fills template markers in an Outlook mail being composed with data about the sending user, and
' turns special markers into attachments, recipients and subject text. An entry point takes the
' active inspector's mail or a given one and strips certain lines. It then runs a square-bracket
' pass, the attachment, recipient and subject markers, and a curly-brace pass. These run on the
' plain body, on the HTML string, or through the inspector's Word document. Sender values come
' from a dictionary rebuilt on each pass, and the mail item itself carries every change, so no
' state is kept between calls.
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Web
Imports Microsoft.Office.Interop
Imports PGK.Extensions
Imports PostSharp.Patterns.Diagnostics

''' <summary>
''' All members are Shared and keep no fields; Outlook, the configuration and the default sender are
''' reached through Common.
''' </summary>
Class MailItemController
    'https://msdn.microsoft.com/en-us/library/cc765353(v=office.14).aspx
    'http://www.vboffice.net/de/developers/properties-of-outlook-items/

    ''' <remarks>
    ''' Gültig (im HTML-Text) für einfache Variablen:
    '''    {Var}
    '''    [Var]
    ''' 
    ''' Gültig (im TXT-Text) für gewisse Variablen:
    '''    [Var]
    '''    
    ''' Datei als Attachment anhängen:
    '''    {FILE:\\Link}
    '''    
    ''' Alle Absender-Properties:
    '''    {Abs{0}Name}, {Abs{0}Funk}, ...
    '''    {Abs{0}Picture}
    '''    {Abs{0}Signature}
    '''    
    ''' Und noch weitere spezielle {Abs{0}Name} = {AbsName}
    '''    Optional statt {0} in obigen Varianten auch Benutzer möglich:
    '''    AbsBenutzer, {Abs{Benutzer}Name} = {AbsBenutzerName}
    ''' 
    ''' Email Empfänger für variable E-Mail Adresse:
    '''    {CC: name@mail.example}
    ''' </remarks>

    Public Enum ReplaceBraceTyp
        ''' <summary>
        ''' Selects markers written as {Name}; also the default whenever a method is given no usable
        ''' type.
        ''' </summary>
        Geschweift
        ''' <summary>
        ''' Selects markers written as [Name]; this pass always runs before the curly-brace pass.
        ''' </summary>
        Eckig
    End Enum

    ''' <summary>
    ''' Returns every marker name in the text, in order and with duplicates, without the braces or
    ''' surrounding spaces, so "{ AbsTel }" yields "AbsTel". Names containing whitespace are not
    ''' matched.
    ''' </summary>
    Public Shared Function GetMailTemplateProps(input As String, replaceTyp As ReplaceBraceTyp) As String()
        Dim list As New List(Of String)
        Dim matches As MatchCollection
        ' The name group stops at whitespace or the closing brace, and spaces next to the braces
        ' are tolerated.
        Dim strRegex As String = "{\s*(?'var'[^}\s]+)\s*}"

        If replaceTyp.IsNull Then replaceTyp = ReplaceBraceTyp.Geschweift

        If replaceTyp = ReplaceBraceTyp.Eckig Then
            strRegex = "\[\s*(?'var'[^\]\s]+)\s*\]"
        End If

        Dim objRegex As Regex = New System.Text.RegularExpressions.Regex(strRegex)

        matches = objRegex.Matches(input)

        For Each objMatch As Match In matches
            Try
                ' A marker named "ignore" in any letter case switches off replacement for the
                ' whole text: the result is empty even if other names were already collected.
                If objMatch.Groups("var").Value.ToLower = "ignore" Then Return New String() {}
                list.Add(objMatch.Groups("var").Value)
            Catch ex As Exception
            End Try
        Next
        Return list.ToArray
    End Function

    ''' <summary>
    ''' Acts only when the active inspector shows a mail item; other items, or no inspector, leave
    ''' everything untouched.
    ''' </summary>
    Public Shared Sub SetMailTempleteProperties()
        Try
            If Common.OutlookInstance.IsNull Then Exit Sub

            If Common.OutlookInstance.ActiveInspector.IsNotNull Then
                Dim objItem As Object = Common.OutlookInstance.ActiveInspector.CurrentItem
                If TypeOf objItem Is Outlook.MailItem Then
                    SetMailTempleteProperties(DirectCast(objItem, Outlook.MailItem))
                End If
            End If

        Catch ex As Exception
            Common.ShowError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' The order of steps matters. Lines are stripped first, then bracket markers are filled, then
    ''' the attachment, recipient and subject markers are taken out, and only then curly markers are
    ''' filled. In the Word path every unknown curly name is blanked, so a marker such as "{CC:a@x}"
    ''' would be lost if the second pass ran first.
    ''' </summary>
    Public Shared Sub SetMailTempleteProperties(mail As Outlook.MailItem)
        Try
            If mail.IsNull Then Exit Sub
            ' A mail with an empty body is left as it is, including its subject.
            If mail.Body.IsEmpty Then Exit Sub

            ReplaceTXTMailBodyIXRIVEL(mail)

            ' The subject is HTML-decoded and cleared of Word's spacerun span, so "A&amp;B"
            ' becomes "A&B".
            mail.Subject = HttpUtility.HtmlDecode(mail.Subject.IfEmpty(""))
            mail.Subject = mail.Subject.IfEmpty("").Replace("<span style='mso-spacerun:yes'> </span>", "").Trim()

            ' Processing goes on if any one of the four brace characters appears in the body; only
            ' a body with none of them stops here.
            If Not mail.Body.Contains("{") AndAlso Not mail.Body.Contains("}") AndAlso Not mail.Body.Contains("[") AndAlso Not mail.Body.Contains("]") Then 'ODER: DATEI LINK für attachments
                Exit Sub
            End If

            ' The format is saved because writing Body or HTMLBody can change it; it is put back
            ' at the end.
            Dim bodyFormat As Outlook.OlBodyFormat = mail.BodyFormat

            Dim wdDoc As Object
            Try
                ' When the Word editor cannot be reached, wdDoc stays Nothing and the HTML string
                ' path is taken.
                wdDoc = mail.GetInspector.WordEditor
            Catch ex As Exception
            End Try

            ' Plain-text mails are edited as a string even when a Word editor exists.
            If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then
                mail.Body = SetMailTemplateProperties(mail.Body, ReplaceBraceTyp.Eckig)
                SetMailTemplateMailOtherByRef(mail)
                mail.Body = SetMailTemplateProperties(mail.Body, ReplaceBraceTyp.Geschweift)
            ElseIf wdDoc Is Nothing Then
                mail.HTMLBody = SetMailTemplateProperties(mail.HTMLBody, ReplaceBraceTyp.Eckig)
                SetMailTemplateMailOtherByRef(mail)
                mail.HTMLBody = SetMailTemplateProperties(mail.HTMLBody, ReplaceBraceTyp.Geschweift)
            Else
                ' If the Word route fails before changing anything, for example with no document
                ' content, the HTML string route runs instead.
                If Not SetMailTemplatePropertiesViaWordObject(wdDoc, mail) Then
                    mail.HTMLBody = SetMailTemplateProperties(mail.HTMLBody, ReplaceBraceTyp.Eckig)
                    SetMailTemplateMailOtherByRef(mail)
                    mail.HTMLBody = SetMailTemplateProperties(mail.HTMLBody, ReplaceBraceTyp.Geschweift)
                End If
            End If

            If Not mail.BodyFormat = bodyFormat Then mail.BodyFormat = bodyFormat

        Catch ex As Exception
            Common.ShowError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the bracket pass, then the non-sender markers on the mail, then the curly pass. It
    ''' returns False without touching the mail when the first pass fails, and otherwise returns the
    ''' result of the curly pass.
    ''' </summary>
    Public Shared Function SetMailTemplatePropertiesViaWordObject(doc As Word.Document, Optional ByRef mail As Outlook.MailItem = Nothing) As Boolean
        Dim replaceTyp As ReplaceBraceTyp = ReplaceBraceTyp.Eckig
        If Not SetMailTemplatePropertiesWordMail(doc, replaceTyp) Then Return False

        Try
            If Common.OutlookInstance.IsNotNull AndAlso Common.OutlookInstance.ActiveInspector.IsNotNull Then
                ' The mail object is used when one is given; the recipient and attachment step
                ' runs only for a mail item.
                Dim objItem As Object = If(mail.IsNotNull, mail, Common.OutlookInstance.ActiveInspector.CurrentItem)
                If TypeOf mail Is Outlook.MailItem Then
                    SetMailTemplateMailOtherByRef(mail)
                End If
            End If
        Catch ex As Exception
            ex.Save()
        End Try

        replaceTyp = ReplaceBraceTyp.Geschweift
        Return SetMailTemplatePropertiesWordMail(doc, replaceTyp)
    End Function

    ''' <summary>
    ''' HTML-Status geht verloren ???
    ''' </summary>
    Public Shared Function SetMailTemplatePropertiesWordMail(doc As Word.Document, replaceTyp As ReplaceBraceTyp) As Boolean
        '{Marker}, braket in wort ist nicht erlaubt
        If replaceTyp.IsNull Then replaceTyp = ReplaceBraceTyp.Geschweift
        Dim objSearch As Object

        Try
            If doc.IsNull Then Return False
            Dim content As Object

            Try
                content = doc.Content
                If content Is Nothing Then
                    Return False
                End If
                objSearch = content.Find
                If objSearch Is Nothing Then
                    Return False
                End If
                ' A probe assignment: if the late-bound Find object rejects it, the method returns
                ' False before any change to the document.
                objSearch.Text = "1"
            Catch ex As Exception
                Return False
            End Try

            Try
                ' Screen updates are switched off during the many Find operations; the Finally
                ' block always switches them back on and refreshes.
                doc.Application.ScreenUpdating = False
            Catch ex As Exception
            End Try

            ' Spaced markers such as "{ AbsTel }" are first rewritten without the spaces, so the
            ' trimmed names below find them.
            Dim spacedRegex As String = If(replaceTyp = ReplaceBraceTyp.Eckig, "\[\s+[^\]\s]+\s*\]|\[[^\]\s]+\s+\]", "\{\s+[^}\s]+\s*}|\{[^}\s]+\s+}")
            ' Example: "{ AbsTel }" is replaced through Word by "{AbsTel}", so the exact-text
            ' searches below can find it.
            For Each spaced As Match In Regex.Matches(content.Text, spacedRegex)
                Try
                    objSearch.ClearFormatting()
                    objSearch.Text = spaced.Value
                    objSearch.Replacement.ClearFormatting()
                    objSearch.Replacement.Text = Regex.Replace(spaced.Value, "\s", "")
                    objSearch.Execute2007(Replace:=Microsoft.Office.Interop.Word.WdReplace.wdReplaceAll, Forward:=True)
                Catch
                End Try
            Next

            ' Marker names are collected once from the whole text, before any value is filled in.
            Dim fileNames = GetMailTemplateProps(content.Text, replaceTyp)
            ' Used for values that the Find replacement cannot take. It works on the content
            ' range, which a successful Execute shrinks to the found marker.
            Dim ReplaceInBodyWord = Sub(oldValue As String, newValue As String)
                                        Try
                                            objSearch.Text = If(replaceTyp = ReplaceBraceTyp.Eckig, "[{0}]".FormatWith(oldValue), "{{{0}}}".FormatWith(oldValue))
                                            objSearch.ClearFormatting()
                                            Dim startPos As Integer
                                            ' Find locates each marker; the range it found gives
                                            ' the position, which is replaced through the
                                            ' selection. Each pass removes the next occurrence,
                                            ' so the loop ends when
                                            ' none is left.
                                            While objSearch.Execute2007(Forward:=True)
                                                ' After a successful Find the content range spans
                                                ' exactly the marker, so its start and end bound the
                                                ' text to overwrite.
                                                startPos = content.Start

                                                doc.Application.Selection.Start = startPos
                                                doc.Application.Selection.End = content.End
                                                doc.Application.Selection.Text = newValue
                                            End While
                                        Catch
                                        End Try

                                    End Sub
            ' For picture and signature keys the value is a file path. The marker is swapped for
            ' the image from that file, not for the path text.
            Dim CheckAttachmentLinh = Sub(oldValue As String, newValue As String)
                                          Try
                                              If newValue.IsEmptyOrWhiteSpace OrElse Not File.Exists(newValue) Then Exit Sub

                                              ' Pictures are inserted at once, in turn with the
                                              ' other markers. Each marker is replaced by an
                                              ' inline picture, then the user's selection is put
                                              ' back. If the file is missing, the marker stays in
                                              ' the text.
                                              Call New Action(Sub()
                                                                                                objSearch.Text = If(replaceTyp = ReplaceBraceTyp.Eckig, "[{0}]".FormatWith(oldValue), "{{{0}}}".FormatWith(oldValue))
                                                                                                objSearch.ClearFormatting()
                                                                                                Dim startPos As Integer
                                                                                                While objSearch.Execute2007(Forward:=True)
                                                                                                    startPos = content.Start

                                                                                                    ' The selection is saved here and restored after the
                                                                                                    ' picture is inserted.
                                                                                                    Dim start = doc.Application.Selection.Start
                                                                                                    Dim [end] = doc.Application.Selection.End
                                                                                                    doc.Application.Selection.Start = startPos
                                                                                                    doc.Application.Selection.End = content.End
                                                                                                    doc.Application.Selection.Text = ""
                                                                                                    doc.Application.Selection.InlineShapes.AddPicture(newValue)

                                                                                                    doc.Application.Selection.Start = start
                                                                                                    doc.Application.Selection.End = [end]
                                                                                                End While

                                                                                            End Sub).Invoke()
                                          Catch ex As Exception
                                          End Try
                                      End Sub

            ' Chooses between Find's replace-all and the selection route. Example: a 20-character
            ' one-line street name goes through replace-all. A 300-character comment, or any value
            ' holding CR+LF, goes through ReplaceInBodyWord. An error in replace-all also falls
            ' back to the selection route.
            Dim ReplaceInBodyWordAndClear = Sub(oldValue As String, newValue As String)
                                                Try
                                                    ' An empty value always takes replace-all, which
                                                    ' removes the marker.
                                                    If newValue.IsNotEmpty AndAlso (newValue.Length > 254 OrElse newValue.Contains(ControlChars.CrLf)) Then
                                                        ReplaceInBodyWord.Invoke(oldValue, newValue)
                                                    Else
                                                        'Side wenn Outlook kommt abstürzen:
                                                        objSearch.Text = If(replaceTyp = ReplaceBraceTyp.Eckig, "[{0}]".FormatWith(oldValue), "{{{0}}}".FormatWith(oldValue))
                                                        objSearch.ClearFormatting()
                                                        objSearch.Replacement.Text = newValue
                                                        objSearch.Replacement.ClearFormatting()
                                                        objSearch.Execute2007(Replace:=Microsoft.Office.Interop.Word.WdReplace.wdReplaceAll, Forward:=True)
                                                    End If

                                                Catch ex As Exception
                                                    ReplaceInBodyWord.Invoke(oldValue, newValue)
                                                End Try
                                            End Sub
            Try
                ' Names are looked up in the sender dictionary; each distinct occurrence is
                ' handled in the order collected.
                Dim props = CreatePropsAbsender()
                For Each fil As String In fileNames
                    If props.ContainsKey(fil) Then
                        ' All four picture and signature names are listed because "AbsPicture" is
                        ' not a substring of "AbsBenutzerPicture".
                        If fil.ContainsAny("AbsPicture", "AbsBenutzerPicture", "AbsSignature", "AbsBenutzerSignature") Then
                            CheckAttachmentLinh.Invoke(fil, props(fil))
                        Else
                            ReplaceInBodyWordAndClear.Invoke(fil, props(fil))
                        End If
                    Else
                        ' Names without a sender value are replaced by an empty string. In the
                        ' Word path, unlike the string path, unknown markers therefore vanish from
                        ' the text.
                        ReplaceInBodyWordAndClear.Invoke(fil, "")
                    End If
                Next
            Catch
            End Try

            ' Failures inside the loop are swallowed above, so reaching here counts as success.
            Return True
        Catch ex As Exception
            Common.ShowError(ex)
        Finally
            Try
                If doc.IsNotNull Then
                    doc.Application.ScreenUpdating = True
                    doc.Application.ScreenRefresh()
                End If
            Catch
            End Try
        End Try
        ' Reached only after an error escaped the main block.
        Return False
    End Function

    ''' <summary>
    ''' String counterpart of the Word pass. It fills only names that appear both in the text and in
    ''' the sender dictionary, so unknown markers stay in the text. On an error the text built so
    ''' far is returned.
    ''' </summary>
    Private Shared Function SetMailTemplateProperties(txt As String, replaceTyp As ReplaceBraceTyp) As String
        Try
            If txt = "" Then Return ""
            Dim fileNames = GetMailTemplateProps(txt, replaceTyp)

            Try
                For Each fil As KeyValuePair(Of String, Object) In CreatePropsAbsender()
                    If fileNames.Contains(fil.Key) Then txt = ReplaceHtmlDocProperties(txt, fil.Key, fil.Value, replaceTyp)
                Next
            Catch
            End Try

        Catch ex As Exception
            Common.ShowError(ex)
        End Try
        Return txt
    End Function

    ''' <summary>
    ''' Builds the marker-to-value map. With no user, the default sender from Common, or else the
    ''' current Outlook user, supplies keys with the "Benutzer" infix, such as AbsBenutzerTel. A
    ''' recursive call with that same user then adds the plain keys, such as AbsTel. With a given
    ''' user, the default sender's "Benutzer" keys are added first, and the given user fills the
    ''' plain keys.
    ''' </summary>
    Public Shared Function CreatePropsAbsender(Optional user As MasterData.User = Nothing, Optional addadditionalProps As Boolean = True) As Dictionary(Of String, Object)

        Dim list As New Dictionary(Of String, Object) 'Von Word benötigt!
        Try

            Dim prefix = ""
            If user.IsNull Then
                If Common.BenutzerAbs.IsNull Then
                    user = OutlookController.GetUserFromCurrentUser
                Else
                    user = Common.BenutzerAbs
                End If
                prefix = "Benutzer"
                If addadditionalProps Then list.AddRangeUnique(CreatePropsAbsender(user, False))
            ElseIf addadditionalProps Then
                list.AddRangeUnique(CreatePropsAbsender(Nothing, False))
            End If

            ' Expands "{0}" in the key with the prefix; the first value stored under a key wins
            ' and later ones are skipped.
            Dim AddEntry = Sub(key As String, value As String)
                               key = key.FormatWith(prefix)
                               If Not list.ContainsKey(key) Then
                                   list.Add(key, value)
                               End If
                           End Sub

            AddEntry("Abs{0}Firma", user.CompanyName)
            AddEntry("Abs{0}Abteilung", user.Department)
            AddEntry("Abs{0}Email", user.EMail)
            AddEntry("Abs{0}Fax", user.Fax)
            AddEntry("Abs{0}Funk", user.Mobil)
            AddEntry("Abs{0}Ort", user.PLZCity)
            AddEntry("Abs{0}Kurzzeichen", user.ShortSign)
            AddEntry("Abs{0}Strasse", user.Street)
            AddEntry("Abs{0}Tel", user.Telephone)
            AddEntry("Abs{0}Kommentar", user.Comment)
            AddEntry("Abs{0}Anrede", user.Title)
            AddEntry("Abs{0}Position", user.Position)
            AddEntry("Abs{0}Standort", user.Location)

            Try
                ' Names are split two ways. "Müller, Anna" gives first name "Anna" and last name
                ' "Müller". "Anna Maria Müller" splits at the last space into "Anna Maria" and
                ' "Müller". A single word becomes the last name.
                Dim name As String = Trim(user.Name)
                Dim vorname As String = ""
                Dim nachname As String = ""

                If Not String.IsNullOrEmpty(name) Then
                    Dim split = name.Split(",")

                    If split.Length = 2 Then
                        vorname = Trim(split(1))
                        nachname = Trim(split(0))
                    ElseIf name.Contains(" ") Then
                        vorname = Trim(name.Substring(0, name.LastIndexOf(" ")))
                        nachname = Trim(name.Substring(name.LastIndexOf(" ")))
                    Else
                        nachname = name
                    End If

                    ' The flag ends up set only by the last-name check. So the full name uses the
                    ' stored FirstName and LastName only when LastName is filled, and otherwise it
                    ' uses the parsed parts.
                    Dim abwichend = False
                    If user.FirstName.IsEmptyOrWhiteSpace Then
                        AddEntry("Abs{0}VorName", vorname)
                        abwichend = False
                    Else
                        AddEntry("Abs{0}VorName", user.FirstName)
                        abwichend = True
                    End If
                    If user.LastName.IsEmptyOrWhiteSpace Then
                        AddEntry("Abs{0}NachName", nachname)
                        abwichend = False
                    Else
                        AddEntry("Abs{0}NachName", user.LastName)
                        abwichend = True
                    End If
                    If abwichend Then
                        AddEntry("Abs{0}Name", Trim("{0} {1}".FormatWith(user.FirstName, user.LastName)))
                    Else
                        AddEntry("Abs{0}Name", Trim("{0} {1}".FormatWith(vorname, nachname)))
                    End If

                    ' "AbsBenutzer" alone equals the full "AbsBenutzerName" value and exists only
                    ' for the default sender.
                    If prefix.IsNotEmpty Then AddEntry("AbsBenutzer", list("AbsBenutzerName"))

                    ' Picture and signature keys are added only when the file exists in the local
                    ' Users\Signatures folder; their value is the full path.
                    If user.Picture.IsNotEmptyOrWhiteSpace AndAlso File.Exists(Path.Combine(Common.GetLocalPath("Users\Signatures"), user.Picture)) Then AddEntry("Abs{0}Picture", Path.Combine(Common.GetLocalPath("Users\Signatures"), user.Picture))
                    If user.Signature.IsNotEmptyOrWhiteSpace AndAlso File.Exists(Path.Combine(Common.GetLocalPath("Users\Signatures"), user.Signature)) Then AddEntry("Abs{0}Signature", Path.Combine(Common.GetLocalPath("Users\Signatures"), user.Signature))

                End If
            Catch
            End Try

        Catch
        End Try

        Return list
    End Function

    ''' <summary>
    ''' Replaces one marker name with its value in a string. It accepts exact markers, markers with
    ''' spaces inside the braces, and markers whose name is wrapped in a SpellE span in lower- or
    ''' upper-case tags. A Nothing value is treated as empty.
    ''' </summary>
    Public Shared Function ReplaceHtmlDocProperties(txt As String, upName As String, upValue As String, replaceTyp As ReplaceBraceTyp) As String
        Dim openBrace As String = "{"
        Dim closeBrace As String = "}"
        If replaceTyp.IsNotNull AndAlso replaceTyp = ReplaceBraceTyp.Eckig Then
            openBrace = "["
            closeBrace = "]"
        End If

        If upValue Is Nothing Then upValue = ""
        ' For this one key, CR+LF line breaks become HTML breaks so that a multi-line value keeps
        ' its lines.
        If upName = "AdrCompanyNameTotal" Then upValue = upValue.Replace(vbCrLf, "<br>")

        txt = txt.Replace(openBrace & upName & closeBrace, upValue)

        txt = txt.Replace(openBrace & upName & closeBrace, upValue)
        txt = txt.Replace(openBrace & upName & closeBrace, upValue)
        txt = txt.Replace(openBrace & upName & closeBrace, upValue)
        ' A MatchEvaluator is used so that characters such as "$" in the value are inserted
        ' literally, not read as substitution patterns.
        txt = Regex.Replace(txt, Regex.Escape(openBrace) & "\s*" & Regex.Escape(upName) & "\s*" & Regex.Escape(closeBrace), Function(m As Match) upValue)

        Dim spellEPlaceholder = openBrace & String.Format("<span class=SpellE>{0}</span>", upName) & closeBrace
        txt = txt.Replace(spellEPlaceholder, upValue)
        spellEPlaceholder = openBrace & String.Format("<SPAN class=SpellE>{0}</SPAN>", upName) & closeBrace
        txt = txt.Replace(spellEPlaceholder, upValue)
        Return txt

    End Function

    ''' <summary>
    ''' Runs only for one configured licence name and before any marker is filled. It removes, from
    ''' either the plain or the HTML body, each text that starts with "Sachbearbeiter:" or
    ''' "sachbearbeiter:" at the start of the text, after a line break or after a "&gt;". Example:
    ''' "&lt;p&gt;Sachbearbeiter: {AbsBenutzerVorName}&lt;/p&gt;" becomes "&lt;p&gt;&lt;/p&gt;".
    ''' </summary>
    Private Shared Sub ReplaceTXTMailBodyIXRIVEL(ByRef mail As Outlook.MailItem)
        'Nur Anzeige
        'Entfernt Zeilen der Form "Sachbearbeiter: {AbsBenutzerVorName} {AbsBenutzerNachName}"

        Try
            If Common.OIConfig.IsNotNull AndAlso Common.OIConfig.LizenzName = "Beispielbehörde Nord - Servicestelle" Then 'Name von MasterDaten ersetzten!!!
                Dim txt As String = mail.HTMLBody
                If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then txt = mail.Body

                For Each mats As Match In Regex.Matches(txt, "(?<=\A|\n|\>)(S|s)achbearbeiter\:[^\n\<]*(\n|(?=\<)|\Z)")
                    If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then
                        mail.Body = mail.Body.Replace(mats.Value, "")
                    Else
                        mail.HTMLBody = mail.HTMLBody.Replace(mats.Value, "")
                    End If

                Next

            End If

        Catch ex As Exception
            ex.Save()
        End Try

    End Sub

    ''' <summary>
    ''' Every step reads the body again, so each one sees the markers that earlier steps have
    ''' already removed.
    ''' </summary>
    Private Shared Sub SetMailTemplateMailOtherByRef(ByRef mail As Outlook.MailItem)
        SetMailTemplateAttachmentsByRef(mail)
        SetMailTemplateMailToByRef(mail)
        SetMailTemplateMailCCBCCByRef(mail)
        SetMailTemplateMailSubjectByRef(mail)

    End Sub

    ''' <summary>
    ''' Every {FILE:\\…} marker, in any letter case, is removed from the body first. Each collected
    ''' path that exists is then attached; a missing file is skipped without a message.
    ''' </summary>
    Private Shared Sub SetMailTemplateAttachmentsByRef(ByRef mail As Outlook.MailItem)
        '{FILE:\\Link}
        Try
            Dim txt As String = mail.HTMLBody
            If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then txt = mail.Body
            Dim links As New List(Of String)

            For Each mats As Match In Regex.Matches(txt, "\{(F|f)(I|i)(L|l)(E|e):\\\\\s*(?'link'[^\}]+)\}")
                links.Add(mats.Groups("link").Value.Trim)
                If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then
                    mail.Body = mail.Body.Replace(mats.Value, "")
                Else
                    mail.HTMLBody = mail.HTMLBody.Replace(mats.Value, "")
                End If
            Next

            For Each link As String In links
                If File.Exists(link) Then
                    mail.Attachments.Add(link, Type.Missing, Type.Missing, Type.Missing)
                End If
            Next
        Catch ex As Exception
            ex.Save()
        End Try
    End Sub

    ''' <summary>
    ''' Any An: or To: marker first removes all existing recipients. Index 1 is removed Count times
    ''' because the collection shifts down after each removal. Each marker's address is then added
    ''' and the marker deleted, and all recipients are resolved once.
    ''' </summary>
    Private Shared Sub SetMailTemplateMailToByRef(ByRef mail As Outlook.MailItem)
        'Var "An:" für externen EMpfänger
        Try
            Dim txt As String = mail.HTMLBody
            If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then txt = mail.Body

            Try
                If Regex.Match(txt, "\{(A|a|T|t)(N|n|O|o):(?'to'[^\}]+)}").Success Then
                    Dim c As Integer = mail.Recipients.Count
                    For i As Integer = 1 To c
                        mail.Recipients.Remove(1)
                    Next
                End If
            Catch ex As Exception
                ' A failure here is shown to the user, but the new addresses are still added.
                ex.Show("Die ursprünglichen Empfänger konnten nicht entfernt werden.")
            End Try

            For Each mats In Regex.Matches(txt, "\{(A|a|T|t)(N|n|O|o):(?'to'[^\}]+)}")
                mail.Recipients.Add(mats.Groups("to").Value.Trim)
                If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then
                    mail.Body = mail.Body.Replace(mats.Value, "")
                Else
                    mail.HTMLBody = mail.HTMLBody.Replace(mats.Value, "")
                End If
            Next

            mail.Recipients.ResolveAll()

        Catch ex As Exception
            ex.Save()
        End Try
    End Sub

    ''' <summary>
    ''' The CC pattern needs "{" directly before "CC", so "{BCC:x}" is not taken as a CC marker. The
    ''' existing CC and BCC values are kept when no marker is found.
    ''' </summary>
    Private Shared Sub SetMailTemplateMailCCBCCByRef(ByRef mail As Outlook.MailItem)
        'ADR: für externen EMpfänger
        Dim str As String = GetMailTemplateMailAndReplaceInBodyByRef(mail, "\{(C|c)(C|c):(?'to'[^\}]+)}")
        Dim strBcc As String = GetMailTemplateMailAndReplaceInBodyByRef(mail, "\{(B|b)(C|c)(C|c):(?'to'[^\}]+)}")
        If str.IsNotEmptyOrWhiteSpace Then mail.CC = str
        If strBcc.IsNotEmptyOrWhiteSpace Then mail.BCC = strBcc
    End Sub

    ''' <summary>
    ''' Joins the addresses of all matches with ";" and deletes each marker from the body. Example:
    ''' "{CC:a@x}{CC:b@x}" gives "a@x;b@x". When nothing matches, no value is assigned and the
    ''' caller keeps the field unchanged.
    ''' </summary>
    Private Shared Function GetMailTemplateMailAndReplaceInBodyByRef(ByRef mail As Outlook.MailItem, expression As String) As String
        Dim str As String
        Try
            Dim txt As String = mail.HTMLBody
            If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then txt = mail.Body

            For Each mats In Regex.Matches(txt, expression)
                If str.IsEmptyOrWhiteSpace Then
                    str = mats.Groups("to").Value.Trim
                Else
                    str += ";" + mats.Groups("to").Value.Trim
                End If
                If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then
                    mail.Body = mail.Body.Replace(mats.Value, "")
                Else
                    mail.HTMLBody = mail.HTMLBody.Replace(mats.Value, "")
                End If
            Next
        Catch ex As Exception
            ex.Save()
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Markers take the form {Betreff&lt;option&gt;:&lt;text&gt;}. Underscores become spaces and
    ''' SpellE span tags are removed. With subject "Antrag", option H in "{BetreffH:_Entwurf}" gives
    ''' "Antrag Entwurf". Option V in "{BetreffV:Kopie_}" gives "Kopie Antrag". Any other option, as
    ''' in "{Betreff:Neu}", replaces the subject with "Neu". Several markers apply in body order.
    ''' </summary>
    Private Shared Sub SetMailTemplateMailSubjectByRef(ByRef mail As Outlook.MailItem)
        'BETREFF:SPRECHZETTEL
        'Word funktioniert nicht wegen Verbot der {Template: BETREFF} Übergabe...
        'Demnach: {<span class=SpellE>BETREFF</span>}
        Try
            Dim txt As String = mail.HTMLBody
            If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then txt = mail.Body

            Dim mc As MatchCollection = Regex.Matches(txt, "\{(<span class=SpellE>){0,1}(B|b)(E|e)(T|t)(R|r)(E|e)(F|f)(F|f)(?'option'[^:]*):(?'subject'[^\}]+)\}")
            For Each ma In mc
                If ma.Success Then
                    Dim [option] = ma.Groups("option").Value
                    If [option] = "H" OrElse [option] = "h" Then
                        mail.Subject += ma.Groups("subject").Value.ToString.Replace("_", " ").ReplaceAll(New String() {"<span class=SpellE>", "</span>"}, "")
                    ElseIf [option] = "V" OrElse [option] = "v" Then
                        mail.Subject = ma.Groups("subject").Value.ToString.Replace("_", " ").ReplaceAll(New String() {"<span class=SpellE>", "</span>"}, "") + mail.Subject
                    Else
                        mail.Subject = ma.Groups("subject").Value.ToString.Replace("_", " ").ReplaceAll(New String() {"<span class=SpellE>", "</span>"}, "")
                    End If

                    If mail.BodyFormat = Outlook.OlBodyFormat.olFormatPlain Then
                        mail.Body = mail.Body.Replace(ma.Value, "")
                    Else
                        mail.HTMLBody = mail.HTMLBody.Replace(ma.Value, "")
                    End If
                End If
            Next

        Catch ex As Exception
            ex.Save()
        End Try
    End Sub
End Class
