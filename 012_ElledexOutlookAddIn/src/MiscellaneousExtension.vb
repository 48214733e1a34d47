Imports PGK
Imports PGK.Extensions
Imports Elledex.OutlookAddIn.Configuration.Config.OutlookConfig
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports PostSharp.Patterns.Diagnostics

''' <summary>
''' Objekt für das Loggging der Anwendung
''' </summary>
''' <remarks></remarks>
Public Module MiscellaneousExtension

    ''' <summary>
    ''' Extension helpers used across the add-in: exception reporting through Common.ShowError,
    ''' null-coalescing and chaining helpers, reflection lookups, string normalization,
    ''' sender-domain filtering and sequence-number generation. There are two logging paths.
    ''' WriteLogEntry appends one line through the shared My.Application.Log default file writer
    ''' under Common.GetLocalPath("log"). WriteLogEntryInLogFolder appends a framed block to a
    ''' per-day text file beside a mail folder's documents, and falls back to WriteLogEntry when
    ''' that fails. Apart from that shared writer, which every WriteLogEntry call reconfigures, the
    ''' helpers keep no state.
    ''' </summary>
    <Extension> Public Sub Show(obj As Exception, Optional txt As String = "")
        Common.ShowError(obj, True, txt, "")
    End Sub

    ''' <summary>
    ''' Es wird ein MessageBox ausgegeben, wenn Debugmodus eingeschaltet ist
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <param name="txt"></param>
    ''' <remarks></remarks>
    <Extension> Public Sub SaveIfDebugmodus(obj As Exception, Optional txt As String = "")
        ' The exception is passed on only when Common.DebugModus is set; otherwise it is dropped
        ' silently.
        If Common.DebugModus Then
            Common.ShowError(obj, False, txt, "")
        End If

    End Sub

    ''' <summary>
    ''' speichern: Objekt in Logdatei speichern bei Anwendung z.B.
    ''' Me.machinst_ID = mitarb.speichern(m)
    ''' Wenn die Funktion kein Boolean zurück gibt, so erfolgt keine Meldung beim Aruafen der Objektmethode
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks></remarks>
    <Extension> Public Sub Save(obj As Exception, Optional txt As String = "")
        Common.ShowError(obj, False, txt, "")
    End Sub

    ''' <summary>
    ''' Dates outside the years 1900 to 2200 count as missing, so DateTime.MinValue (year 1) becomes
    ''' Nothing while a value in year 1950 is returned unchanged.
    ''' </summary>
    <Extension> Public Function ToValidatedNullable(datum As DateTime) As Nullable(Of DateTime)
        If datum.Year < 1900 Or datum.Year > 2200 Then
            Return Nothing
        End If
        Return datum
    End Function

    ''' <summary>
    ''' Builds one line per frame with method name, file and line number; file and line come from
    ''' debug symbols and are empty or zero without them.
    ''' </summary>
    <Extension> Public Function ToStringDump(obj As StackTrace, Optional maxFrame As Integer = 3) As String
        Dim result As String = ""
        For i As Integer = 0 To obj.FrameCount() - 1

            Dim sf As StackFrame = obj.GetFrame(i)
            result &= " bei {0} in {1}:Zeile {2}{3}".FormatWith(sf.GetMethod().Name, sf.GetFileName(), sf.GetFileLineNumber(), vbNewLine)

            ' The check runs after the append, so maxFrame = 3 yields frames 0 through 3, four
            ' lines; a negative maxFrame never matches and every frame is dumped.
            If i = maxFrame Then
                Exit For
            End If

        Next
        Return result
    End Function

    <Extension> Public Function GetDocPath(obj As OLFolderConfig) As String

        ' A missing config yields an empty path instead of an exception.
        If obj.IsNull Then Return ""

        ' Only one trailing backslash is removed, e.g. "C:\Docs\" becomes "C:\Docs".
        If obj.DocPath.EndsWith("\") Then
            Return obj.DocPath.RemoveRight(1)
        End If

        Return obj.DocPath

    End Function

    <Extension>
    <Log(AttributeExclude:=True)>
    Public Sub WriteLogEntry(Of T)(obj As T, Optional txt As String = "", Optional customBaseFileName As String = "elledex", <CallerMemberName()> Optional memberName As String = Nothing, <CallerFilePath()> Optional sourcefilePath As String = Nothing, <CallerLineNumber()> Optional sourceLineNumber As Integer = 0)
        ' Any failure while writing goes to Save instead of propagating to the caller.
        Try
            If obj.IsNotNull Then
                ' The object's ToString is prepended to the text; for a Nothing obj only txt is
                ' logged.
                txt = "{0} {1}".FormatWith(obj.ToString(), txt).Trim()
            End If
            ' The shared default writer is reconfigured on every call, so its location and base
            ' file name are whatever the latest caller passed.
            With My.Application.Log.DefaultFileLogWriter
                .Location = Microsoft.VisualBasic.Logging.LogFileLocation.Custom
                .CustomLocation = Common.GetLocalPath("log")
                .BaseFileName = customBaseFileName
                .AutoFlush = True ' Immer Schreiben auch im Produktivbetrieb
                .Append = True
                ' Line breaks are removed so each entry stays on one line; member name, file path
                ' and line number are filled in at the call site by the caller-info attributes
                ' when omitted.
                .WriteLine($"{Now.ToShortDateString()} {Now.ToString("HH:mm:ss.ffff")};{memberName};{txt.Replace(vbNewLine, "")}{sourcefilePath}{sourceLineNumber}")
                .Close()

            End With
        Catch ex As Exception
            Save(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the executable registered for appName under the machine-wide App Paths key, e.g.
    ''' "tool.exe", and returns that file's associated icon as a bitmap.
    ''' </summary>
    <Extension> Public Function GetApplicationIconByRegAppPaths(image As Image, appName As String) As Image

        Try
            Using regKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\{0}".FormatWith(appName), False)

                If regKey.IsNotNull Then

                    ' GetValue with an empty name reads the key's default value; the "" fallback
                    ' covers a key without one.
                    Dim dfltValue As String = regKey.GetValue("", "")
                    If dfltValue.IsNotEmpty AndAlso IO.File.Exists(dfltValue) Then

                        Using appIcon As Icon = Icon.ExtractAssociatedIcon(dfltValue)
                            If appIcon.IsNotNull Then
                                ' ToBitmap creates a separate Bitmap, so the returned image
                                ' outlives the icon disposed by the Using.
                                Return appIcon.ToBitmap
                            End If
                        End Using
                    End If

                End If

            End Using

        Catch ex As Exception
            'nichts
        End Try

        ' A missing key, missing file or any exception falls back to the image passed in, so the
        ' extension target acts as the default.
        Return image
    End Function

    ''' <summary>
    ''' The factory runs only when obj is Nothing, unlike the overload that takes a ready default
    ''' value.
    ''' </summary>
    <Extension> Function IfNull(Of T)(obj As T, action As Func(Of T)) As T
        If obj.IsNull Then
            Return action()
        Else
            Return obj
        End If
    End Function

    <Extension> Function IfNotNull(Of T)(obj As T, action As Action(Of T)) As T
        If obj.IsNotNull Then
            action(obj)
        End If
        Return obj
    End Function

    ''' <summary>
    ''' The function gets no argument; its result replaces a non-null obj, and a null obj is
    ''' returned as is.
    ''' </summary>
    <Extension> Function IfNotNull(Of T)(obj As T, action As Func(Of T)) As T
        If obj.IsNotNull Then
            Return action()
        Else
            Return obj
        End If
    End Function

    ''' <summary>
    ''' Die Funktion führt action aus wenn obj <> nothing, wi z.B kunde.IfNotNull(Function(k) anzahl.count)
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="obj"></param>
    ''' <param name="action"></param>
    ''' <returns></returns>
    <Extension> Function IfNotNull(Of T)(obj As T, action As Func(Of T, T)) As T
        If obj.IsNotNull Then
            Return action(obj)
        Else
            Return obj
        End If
    End Function

    ''' <summary>
    ''' Rückgabe von defaultValue, wenn obj = nothing, sonst obj
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="obj"></param>
    ''' <param name="defaultValue"></param>
    ''' <returns></returns>
    <Extension> Function IfNull(Of T)(obj As T, defaultValue As T) As T
        If obj.IsNull Then
            Return defaultValue
        Else
            Return obj
        End If
    End Function

    ''' <summary>
    ''' No null check: action receives obj even when it is Nothing.
    ''' </summary>
    <Extension> Function [Then](Of T, R)(obj As T, action As Func(Of T, R)) As R
        Return action(obj)
    End Function

    ''' <summary>
    ''' obj is ignored; the chain simply continues with the function's result.
    ''' </summary>
    <Extension> Function [Then](Of T, R)(obj As T, action As Func(Of R)) As R
        Return action()
    End Function

    <Extension> Function GetPropertyValueAsString(Of T)(obj As T, propName As String) As String
        ' TryCast gives Nothing for a non-string value instead of converting it, so an Integer
        ' property yields Nothing, not "5".
        Return TryCast(obj.GetPropertyValue(propName), String)
    End Function

    <Extension> Function GetValueAsString(pi As PropertyInfo, obj As Object) As String
        Return TryCast(pi.GetValue(obj), String)
    End Function

    <Extension> Function GetDisplayName(pi As PropertyInfo) As String
        ' Returns the DisplayName attribute text when present and non-empty, otherwise the
        ' property's own name, which is also the fallback when no such attribute exists.
        Return pi.GetCustomAttributes().Where(Function(x) x.IsOfType(Of ComponentModel.DisplayNameAttribute)()).Select(Function(x) DirectCast(x, ComponentModel.DisplayNameAttribute).DisplayName.IfEmpty(pi.Name), True).FirstOrDefault(pi.Name)
    End Function

    <Extension> Function DefaultIfNull(Of T)(obj As T, defaultValue As T) As T
        If obj.IsNull Then
            Return defaultValue
        Else
            Return obj
        End If
    End Function

    <Extension> Function WriteLogEntryInLogFolder(txt As String, olFolderPath As String) As String
        Try
            ' Any failure in finding the folder or creating the subfolder is handled by the catch
            ' below.
            Dim logPath As String = IO.Path.Combine(Common.OIConfig.Outlook.GetFolderByFolderPath(olFolderPath, False).DocPath, ".ElledexLog")
            If Not IO.Directory.Exists(logPath) Then
                IO.Directory.CreateDirectory(logPath)
            End If
            ' One file per day, named by year-month-day.
            logPath = IO.Path.Combine(logPath, "{0}.txt".FormatWith(Now.ToString("yyyy-MM-dd")))
            ' Appends the text between two lines of 60 hyphens, with blank lines around each part.
            My.Computer.FileSystem.WriteAllText(logPath, "{0}{0}{1}{0}{0}{2}{0}{0}{1}{0}{0}".FormatWith(vbNewLine, "-".Repeat(60), txt), True)
            Return logPath
        Catch ex As Exception
            ' The text still reaches the general log, and the empty return tells the caller no
            ' folder log was written.
            Save(ex)
            WriteLogEntry(txt)
        End Try
        Return ""
    End Function

    <Extension> Function GetNormalizedUPName(upName As String) As String
        ' Removes spaces, hyphens, percent and ampersand signs, then converts umlauts, e.g. "Büro
        ' & Co-KG" becomes "BueroCoKG".
        Return ConvertUmlaute(upName.IfEmpty("").Replace(" ", "").Replace("-", "").Replace("%", "").Replace("&", ""))
    End Function

    <Extension> Function ConvertUmlaute(input As String) As String
        ' Each umlaut and ß becomes its two-letter spelling, e.g. "Größe" becomes "Groesse".
        Return input.IfEmpty("").Replace("ä", "ae").Replace("Ä", "Ae").Replace("ö", "oe").Replace("Ö", "Oe").Replace("ü", "ue").Replace("Ü", "Ue").Replace("ß", "ss")
    End Function

    <Extension> Function ReplaceForUnboundExpressionTXT(obj As String) As String
        ' The null-conditional short-circuits the whole chain, so Nothing returns Nothing; "A&B's"
        ' becomes "A+B`s".
        Return obj?.Replace("&", "+").Replace("'", "`")
    End Function

    <Extension> Function ContainsIgnoredDomain(mdb As MasterData, mailAddress As String, Optional checkAlsoMDBDomains As Boolean = False) As Boolean
        ' Case-insensitive substring match anywhere in the address against a built-in list of
        ' public mail providers.
        Dim result As Boolean = mailAddress.ContainsAny(StringComparison.CurrentCultureIgnoreCase, New String() {"web.de", "freenet.de", "hotmail", "yahoo", "gmx", "online.de", "mail.de", "gmail", "googlemail", "arcor.de", "aol", "emailn.de", "live.de", "onmicrosoft.com", "t-online.de", "outlook", "aon.at", "unitybox.de", "ish.de", "bluewin.ch"})
        If Not result Then
            Try
                ' The configured comma-separated list adds further domains; a failure reading it
                ' is ignored and leaves result False.
                result = mailAddress.ContainsAny(StringComparison.CurrentCultureIgnoreCase, StringExtensions.Split(Common.OIConfig.IgnoredEMailDomains, ","))
            Catch ex As Exception
            End Try
        End If

        If checkAlsoMDBDomains AndAlso Not result AndAlso mdb.IsNotNull Then
            For Each user As MasterData.User In mdb.Users
                Try
                    ' The group takes everything after the first @; a user whose address throws or
                    ' does not match is skipped.
                    Dim domainMatch As Match = Regex.Match(user.EMail, "@(?'domain'.+)")
                    If domainMatch.Success AndAlso mailAddress.Contains(domainMatch.Groups("domain").Value, StringComparison.CurrentCultureIgnoreCase) Then
                        Return True
                    End If
                Catch ex As Exception
                End Try
            Next
        End If

        Return result
    End Function

    <Extension> Function ConcatSingle(Of T)(e As IEnumerable(Of T), elem As T) As IEnumerable(Of T)
        Dim [single] As T() = {elem}
        Return e.Concat([single])
    End Function

    Function GetOpenForms() As IEnumerable(Of Form)
        Return System.Windows.Forms.Application.OpenForms.Cast(Of Object)().Select(Function(f) CType(f, Form)).Select(Function(f) f)
    End Function

    <Extension> Sub ElapsedMillisecondsDebugWritline(obj As Stopwatch)
    End Sub

    <Extension> Function GetNextNumber(obj As List(Of Object), templateTxt As String, Optional ignoreEmptyTemplateTxt As Boolean = False) As String
        ' getNumber returns a name's trailing digit run, e.g. "Akte-007" gives "007", or "" when
        ' there is none; Int32.Parse makes runs too large for an Integer count as no number.
        Dim getNumber = Function(nrTxtInt As String)
                            If nrTxtInt.IsEmptyOrWhiteSpace() Then
                                Return nrTxtInt
                            End If
                            Try
                                Dim numberMatch As Match = Regex.Match(nrTxtInt, "(?'zahl'\d*)\Z")
                                If numberMatch.IsNull OrElse Not numberMatch.Success OrElse numberMatch.Groups("zahl").Value.IsEmptyOrWhiteSpace() Then
                                    Return ""
                                End If
                                Int32.Parse(numberMatch.Groups("zahl").Value)
                                Return numberMatch.Groups("zahl").Value
                            Catch ex As Exception
                            End Try
                            Return ""
                        End Function

        ' A null list, or an empty list without a template, gives an empty result.
        If obj.IsNull OrElse (obj.Count = 0 AndAlso templateTxt.IsEmptyOrWhiteSpace()) Then
            Return ""
        End If

        ' Items are read late-bound through .Name; among names ending in digits the highest
        ' numeric value wins, e.g. "A-2", "A-10", "B-3" gives "A-10".
        Dim lastName As String = CStr(obj.Where(Function(item) CStr(item.Name).IsNotEmpty()) _
            .Select(Function(item) New With {item, .value = getNumber(CStr(item.name))}) _
            .Where(Function(e) e.value.IsNotEmptyOrWhiteSpace()) _
            .Select(Function(e) New With {e, .int = Integer.Parse(e.value)}) _
            .OrderByDescending(Function(e) e.int) _
            .Select(Function(e) e.e.item.Name) _
            .FirstOrDefault())

        ' With no numbered item the template becomes the starting point, unless it is blank and
        ' blanks are not allowed.
        If lastName.IsEmptyOrWhiteSpace() Then
            If templateTxt.IsEmptyOrWhiteSpace() AndAlso Not ignoreEmptyTemplateTxt Then
                Return lastName
            End If
            lastName = templateTxt
        End If

        Dim numberTxt As String = getNumber(lastName)
        If numberTxt.IsEmptyOrWhiteSpace() Then
            ' A start value without trailing digits gets "-1" on the template, e.g. "Akte" gives
            ' "Akte-1".
            Return templateTxt & "-1"
        End If

        ' The prefix keeps everything before the digits, so only the numeric tail changes.
        Dim prefix As String = lastName.Substring(0, lastName.Length - numberTxt.Length)
        Dim number As Integer = Integer.Parse(numberTxt)
        number += 1
        Dim newNumberTxt As String = number.ToString()
        ' Zeros are padded back to the old width, e.g. "007" gives "008"; when the digit count
        ' grows, "99" gives "100" and the loop does not run.
        For i As Integer = 1 To numberTxt.Length - newNumberTxt.Length
            newNumberTxt = "0" & newNumberTxt
        Next
        Return prefix & newNumberTxt
    End Function

End Module
