' Holds one postal address both as separate fields and as a combined multi-line Address text, with
' change notification through the DataObject base. SetAddressFields parses free text into street,
' postal code, city and country. SetAddress and CheckAddressPostalCodeCity rebuild the combined
' text from those fields, and GetLocation and ToString read values back out. SetAddress,
' SetMailingAddress and Clear call BeginEdit before assigning.
Imports System.ComponentModel.DataAnnotations

Namespace Properties
Public Class ContactAddress
    Inherits Thinktecture.DataObjectModel.DataObject

    ''' <summary>
    ''' Values start at 1, so a field left at its default of 0, as with the parameterless
    ''' constructor, matches no member.
    ''' </summary>
    Public Enum AddressTypeSelection
        Home = 1
        Business = 2
        Other = 3
        Mailing = 4
    End Enum

    Private _Address As String
    Private _AddressCity As String
    Private _AddressCountry As String
    Private _AddressPostalCode As String
    Private _AddressPostOfficeBox As String
    Private _AddressState As String
    Private _AddressStreet As String
    Private _AddressType As AddressTypeSelection

    Sub New()

    End Sub

    Sub New(ByVal selection As AddressTypeSelection)
        Me.AddressType = selection
    End Sub

    Public Property Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning "" to an unset
            ' field raises no events. The check uses the untrimmed value, so assigning " X" over a
            ' stored "X" raises events again while the stored text stays the same. VB Trim removes
            ' spaces only. Every string setter below follows this pattern.
            If value <> _Address Then
                OnPropertyChanging("Address")
                _Address = Trim(value)
                OnPropertyChanged("Address")
            End If
        End Set
    End Property

    Public Property AddressCity() As String
        Get
            Return _AddressCity
        End Get
        Set(ByVal value As String)
            If value <> _AddressCity Then
                OnPropertyChanging("AddressCity")
                _AddressCity = Trim(value)
                OnPropertyChanged("AddressCity")
            End If
        End Set
    End Property

    Public Property AddressCountry() As String
        Get
            Return _AddressCountry
        End Get
        Set(ByVal value As String)
            If value <> _AddressCountry Then
                OnPropertyChanging("AddressCountry")
                _AddressCountry = Trim(value)
                OnPropertyChanged("AddressCountry")
            End If
        End Set
    End Property

    Public Property AddressPostalCode() As String
        Get
            Return _AddressPostalCode
        End Get
        Set(ByVal value As String)
            If value <> _AddressPostalCode Then
                OnPropertyChanging("AddressPostalCode")
                _AddressPostalCode = Trim(value)
                OnPropertyChanged("AddressPostalCode")
            End If
        End Set
    End Property

    Public Property AddressPostOfficeBox() As String
        Get
            Return _AddressPostOfficeBox
        End Get
        Set(ByVal value As String)
            If value <> _AddressPostOfficeBox Then
                OnPropertyChanging("AddressPostOfficeBox")
                _AddressPostOfficeBox = Trim(value)
                OnPropertyChanged("AddressPostOfficeBox")
            End If
        End Set
    End Property

    Public Property AddressState() As String
        Get
            Return _AddressState
        End Get
        Set(ByVal value As String)
            If value <> _AddressState Then
                OnPropertyChanging("AddressState")
                _AddressState = Trim(value)
                OnPropertyChanged("AddressState")
            End If
        End Set
    End Property

    Public Property AddressStreet() As String
        Get
            Return _AddressStreet
        End Get
        Set(ByVal value As String)
            If value <> _AddressStreet Then
                OnPropertyChanging("AddressStreet")
                _AddressStreet = Trim(value)
                OnPropertyChanged("AddressStreet")
            End If
        End Set
    End Property

    Public Property AddressType() As AddressTypeSelection
        Get
            Return _AddressType
        End Get
        Set(ByVal value As AddressTypeSelection)
            If value <> _AddressType Then
                OnPropertyChanging("AddressType")
                ' CStr of the enum gives its number as text, so CInt restores the same value.
                _AddressType = CInt(Trim(CStr(value)))
                OnPropertyChanged("AddressType")
            End If
        End Set
    End Property

    Public Sub SetAddressFields(ByVal address As String)
        If Not String.IsNullOrWhiteSpace(address) Then
            ' Expects one to three street lines, a newline, an optional country prefix ending in a
            ' letter, a 3- to 5-digit postal code, then the city on the rest of its line, with an
            ' optional country on a later line. For "Main St 1\n12345 Town" this yields street
            ' "Main St 1", postal code "12345" and city "Town". Only \n separates lines, so with
            ' CRLF input the captures keep \r until the final trim.
            Dim regexObj As New System.Text.RegularExpressions.Regex("(?'Strasse'([^\n]+\n*){1,3})\n(\n*(?'Land'[^\d\n-]*[A-z])[\s -]+){0,1}\s*(?'PLZ'[\d]{3,5})\s+(?'Ort'[^\n]+)(\n+(?'Land'[^\n\d]+)){0,1}")
            Dim match As System.Text.RegularExpressions.Match = regexObj.Match(address)
            If match.Success Then
                ' An empty group leaves the current field as it is, and AddressState and
                ' AddressPostOfficeBox are never set here.
                If Not String.IsNullOrWhiteSpace(match.Groups.Item("Strasse").Value) Then AddressStreet = match.Groups.Item("Strasse").Value
                If Not String.IsNullOrWhiteSpace(match.Groups.Item("Land").Value) Then AddressCountry = match.Groups.Item("Land").Value
                If Not String.IsNullOrWhiteSpace(match.Groups.Item("PLZ").Value) Then AddressPostalCode = match.Groups.Item("PLZ").Value
                If Not String.IsNullOrWhiteSpace(match.Groups.Item("Ort").Value) Then AddressCity = match.Groups.Item("Ort").Value
            Else
                Dim checkedString As String


                ' Fallback step: current field values are removed from the text. If anything else
                ' is left, that remainder is appended to AddressStreet on a new line.
                checkedString = address
                Try
                    If Not String.IsNullOrWhiteSpace(Me.AddressCity) Then
                        checkedString = checkedString.Replace(Me.AddressCity, "")
                    End If
                    If Not String.IsNullOrWhiteSpace(Me.AddressStreet) Then
                        checkedString = checkedString.Replace(Me.AddressStreet, "")
                    End If
                    If Not String.IsNullOrWhiteSpace(Me.AddressState) Then
                        checkedString = checkedString.Replace(Me.AddressState, "")
                    End If
                    If Not String.IsNullOrWhiteSpace(Me.AddressPostOfficeBox) Then
                        checkedString = checkedString.Replace(Me.AddressPostOfficeBox, "")
                    End If
                    If Not String.IsNullOrWhiteSpace(Me.AddressPostalCode) Then
                        checkedString = checkedString.Replace(Me.AddressPostalCode, "")
                    End If
                    If Not String.IsNullOrWhiteSpace(Me.AddressPostOfficeBox) Then
                        checkedString = checkedString.Replace(Me.AddressPostOfficeBox, "")
                    End If
                    If Not String.IsNullOrWhiteSpace(Me.AddressCountry) Then
                        checkedString = checkedString.Replace(Me.AddressCountry, "")
                    End If
                Catch ex As Exception

                End Try

                ' If AddressStreet was Nothing, the result starts with a CRLF, which the final
                ' String.Trim below removes.
                If Not String.IsNullOrWhiteSpace(checkedString) Then
                    AddressStreet += vbCrLf & checkedString.Trim
                End If
            End If
        Else
            ' Blank input clears only these four fields, while Address, state, post office box and
            ' type keep their values.
            AddressStreet = ""
            AddressCountry = ""
            AddressPostalCode = ""
            AddressCity = ""
        End If

        '''' Immer noch zu viel Whitespaces?
        Try
            ' String.Trim also removes CR and LF left in the regex captures, which the setters'
            ' Trim keeps. A field that is Nothing is treated as empty.
            AddressStreet = If(AddressStreet, "").Trim
            AddressCountry = If(AddressCountry, "").Trim
            AddressPostalCode = If(AddressPostalCode, "").Trim
            AddressCity = If(AddressCity, "").Trim
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetAddress()
        ' Runs only when one of the four fields has text and the negated EqualsNone check on the
        ' country passes for its list of blank and country names and codes. Each line is trimmed
        ' and dropped when empty. Street "Main St 1", postal code "12345", city "Town" and no
        ' country give "Main St 1" CRLF "12345 Town". A blank postal code and city turn the middle
        ' line into one space, which is then dropped.
        If Not String.Format("{0}{1}{2}{3}", AddressCity, AddressStreet, AddressCountry, AddressPostalCode).IsEmptyOrWhiteSpace AndAlso Not AddressCountry.IfEmpty("").EqualsNone("", "DE", "Deutschland", "Österreich", "AUT", "AT", "Schweiz", "CH") Then
            Me.BeginEdit()
            Address = {AddressStreet, String.Format("{0} {1}", AddressPostalCode, AddressCity), AddressCountry}.Select(Function(x) Trim(x).IfEmpty(Nothing)).IgnoreNulls.ConcatWith(vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Copies every text field but leaves the target's AddressType alone, so a target created as
    ''' Mailing stays Mailing.
    ''' </summary>
    Public Sub SetMailingAddress(mailingAddress As ContactAddress)
        mailingAddress.BeginEdit()
        With mailingAddress
            .Address = Me.Address
            .AddressCity = Me.AddressCity
            .AddressCountry = Me.AddressCountry
            .AddressPostalCode = Me.AddressPostalCode
            .AddressPostOfficeBox = Me.AddressPostOfficeBox
            .AddressState = Me.AddressState
            .AddressStreet = Me.AddressStreet
        End With
    End Sub

    Public Function GetLocation() As String
        Dim tmp As String = ""
        ' Any exception inside leaves the result as "".
        Try
            ' Only the last street line is used: street "c/o Office" CRLF "Main St 1", postal code
            ' "12345" and city "Town" give "12345 Town, Main St 1", with leftover line breaks
            ' stripped.
            Dim tmpLines() As String = Me.AddressStreet.IfEmpty("").Split(vbCrLf)
            Dim tmpSTr As String = ""
            Try
                If tmpLines.Length() > 1 Then
                    tmpSTr = tmpLines(tmpLines.GetLength(0) - 1)
                Else
                    tmpSTr = If(Me.AddressStreet, "")
                End If
            Catch ex As Exception
                tmpSTr = Me.AddressStreet
            End Try
            tmpSTr = tmpSTr.Replace(Chr(10), "")
            tmp = String.Format("{0} {1}, {2}", Me.AddressPostalCode, Me.AddressCity, tmpSTr).ReplaceAll(New String() {vbCr, vbLf, vbCrLf}, "")
        Catch ex As Exception
        End Try
        Return tmp
    End Function

    ''' <summary>
    ''' Resets every text field and keeps AddressType.
    ''' </summary>
    Public Sub Clear()
        BeginEdit()
        Me.Address = ""
        Me.AddressCity = ""
        Me.AddressCountry = ""
        Me.AddressPostalCode = ""
        Me.AddressPostOfficeBox = ""
        Me.AddressState = ""
        Me.AddressStreet = ""
    End Sub

    ''' <summary>
    ''' Returns the combined text, which stays Nothing until something assigns it.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Address
    End Function

    Public Sub CheckAddressPostalCodeCity()
        ' Uses the same country check as SetAddress and also needs a postal code and city with
        ' text. Address is rebuilt when it is empty or when no trimmed line starts with the postal
        ' code. With Address "Main St 1" CRLF "12345 Town", postal code 12345 leaves it unchanged,
        ' while 54321 calls SetAddress.
        If (Not AddressCountry.IfEmpty("").EqualsNone("", "DE", "Deutschland", "Österreich", "AUT", "AT", "Schweiz", "CH") AndAlso Not AddressPostalCode.IsEmptyOrWhiteSpace) AndAlso Not Me.AddressCity.IsEmptyOrWhiteSpace Then
            Dim tmpModified As Boolean
            If Not Me.Address.IsEmpty Then
                Dim tmp As String() = Me.Address.Split(vbCrLf)
                tmpModified = Not tmp.Select(Function(x) x.IfEmpty("").Trim()).Any(Function(x) x.StartsWith(AddressPostalCode))
            Else
                tmpModified = True
            End If
            If tmpModified Then
                Me.SetAddress()
            End If
        End If
    End Sub

End Class
End Namespace
