''' <summary>
''' Declares five separate enumerations. None gives its members explicit values, so in each one the
''' first member is zero and each later member is one more than the one before it.
''' TerminAbrechnungsStatus, TerminType, KSType and enumDateTime are short sets of options. UPNames
''' is a long list of names. The types do not refer to each other, although UPNames has members
''' spelled the same as two of the other enums.
''' </summary>
Public Enum TerminAbrechnungsStatus
    Offen
    Freigegeben
    Storno
    Abgerechnet
    Bezahlt
    ''' <summary>
    ''' CODE_GRAU is last, so it gets 5 (Offen 0 through Bezahlt 4). A variable of this type that is
    ''' never assigned holds 0 and therefore reads as Offen.
    ''' </summary>
    CODE_GRAU
End Enum
''' <summary>
''' Zeitnachweis is 0 and TerminAbrechnung is 1. Zeitnachweis is the value of any TerminType
''' variable that is left unassigned.
''' </summary>
Public Enum TerminType
    Zeitnachweis
    TerminAbrechnung
End Enum
''' <summary>
''' The four members run 0 to 3 in the order listed, so reordering them changes the numbers behind
''' any value cast to or from Integer.
''' </summary>
Public Enum KSType
    ResultsKS
    ResultsKSIntern
    ResultsKSMA
    ResultsKSKm
End Enum
''' <summary>
''' All is 0 and TimeLong is 4. All is also the default value of an uninitialised variable of this
''' type.
''' </summary>
Public Enum enumDateTime
    All
    AllShort
    DateShort
    TimeShort
    TimeLong
End Enum

''' <summary>
''' AbsAbteilung is 0 and VorgangZustaendig is 233. Inserting or removing a member anywhere except
''' the end shifts the number of every member after it. ToString and Enum.Parse work on the names,
''' so the names themselves must stay unique.
''' </summary>
Public Enum UPNames
    AbsAbteilung
    AbsEmail
    AbsFax
    AbsFirma
    AbsFunk
    AbsKurzzeichen
    AbsNachName
    AbsName
    AbsOrt
    AbsStrasse
    AbsTel
    AbsVorName
    AdrAnniversary
    AdrAssistantName
    AdrAssistantTelephoneNumber
    AdrBirthday
    AdrBusiness2TelephoneNumber
    AdrBusinessAddressCity
    AdrBusinessAddressCountry
    AdrBusinessAddressPostalCode
    AdrBusinessAddressPostOfficeBox
    AdrBusinessAddressState
    AdrBusinessAddressStreet
    AdrBusinessFaxNumber
    AdrBusinessHomePage
    AdrBusinessTelephoneNumber
    AdrCallbackTelephoneNumber
    AdrCarTelephoneNumber
    AdrCompanies
    AdrCompanyMainTelephoneNumber
    AdrCompanyName
    AdrCompanyNameTotal
    AdrCompanyNameTotal2
    AdrCompanyNameTotal3
    AdrConversationTopic
    AdrCreationTime
    AdrDepartment
    AdrEmail1Address
    AdrEmail2Address
    AdrEmail3Address
    AdrEntryID
    AdrFeld
    AdrFeld1
    AdrFeld2
    AdrFeld3
    AdrFeld4
    AdrFeld5
    AdrFeld6
    AdrFeld7
    AdrFeld8
    AdrFeldBez
    AdrFeldBez1
    AdrFeldBez2
    AdrFeldBez3
    AdrFeldBez4
    AdrFeldBez5
    AdrFeldBez6
    AdrFeldBez7
    AdrFeldBez8
    AdrFirstName
    AdrFullName
    AdrHistorie
    AdrHome2TelephoneNumber
    AdrHomeAddressCity
    AdrHomeAddressCountry
    AdrHomeAddressPostalCode
    AdrHomeAddressPostOfficeBox
    AdrHomeAddressState
    AdrHomeAddressStreet
    AdrHomeFaxNumber
    AdrHomeTelephoneNumber
    AdrImportance
    AdrISDNNumber
    AdrJobTitle
    AdrLastModificationTime
    AdrLastName
    AdrLetterClose
    AdrLetterClose2
    AdrLetterClose3
    AdrLetterTitle
    AdrLetterTitle2
    AdrLetterTitle3
    AdrMailingAddressCity
    AdrMailingAddressCountry
    AdrMailingAddressPostalCode
    AdrMailingAddressPostOfficeBox
    AdrMailingAddressState
    AdrMailingAddressStreet
    AdrManagerName
    AdrMessageClass
    AdrMiddleName
    AdrMileage
    AdrMobileTelephoneNumber
    AdrNickName
    AdrOfficeLocation
    AdrOtherAddressCity
    AdrOtherAddressCountry
    AdrOtherAddressPostalCode
    AdrOtherAddressPostOfficeBox
    AdrOtherAddressState
    AdrOtherAddressStreet
    AdrOtherFaxNumber
    AdrOtherTelephoneNumber
    AdrPagerNumber
    AdrPersonalHomePage
    AdrPrimaryTelephoneNumber
    AdrProfession
    AdrRadioTelephoneNumber
    AdrSelectedMailingAddress
    AdrSelectedMailingAddressG
    AdrSelectedMailingAddressP
    AdrSelectedMailingAddressW
    AdrSensitivity
    AdrSuffix
    AdrTitle
    AdrTitleAdress
    AdrUser1
    AdrUser2
    AdrUser3
    AdrUser4
    AdrWebPage
    Aufnehmer
    Dokumentenvorlage
    Index
    Index1
    Index2
    Index3
    Index4
    Index5
    Index6
    IndexBez
    IndexBez1
    IndexBez2
    IndexBez3
    IndexBez4
    IndexBez5
    IndexBez6
    ListBoxAttachments
    OIReminder
    OIReminderDateTime
    SeminarBeginn
    SeminarBezahlt
    SeminarDatum
    SeminarDauer
    SeminarEnde
    SeminarGebuehr
    SeminarKurzBeschr
    SeminarName
    SeminarNotiz
    SeminarNr
    SeminarOrt
    SeminarRechnungBezahltAm
    SeminarRechnungFaellig
    SeminarRechnungsdatum
    SeminarStornoBis
    SeminarStornoGebuehr
    SeminarTeilgenommen
    SeminarTeilnehmerliste
    SeminarTrainer
    SeminarZugesagt
    SeminarZugesagtAm
    Spesen
    SpesenTextKurz
    SupportFormularinhalt
    SupportText
    ''' <summary>
    ''' This member is just a number inside UPNames (161). It is unrelated to the
    ''' TerminAbrechnungsStatus enum above, so code must qualify it as
    ''' UPNames.TerminAbrechnungsStatus to tell the two apart.
    ''' </summary>
    TerminAbrechnungsStatus
    TerminDifferenz
    TerminFahrzeit
    TerminID
    TerminIntern
    TerminKm
    TerminKostenh
    TerminKostenKm
    TerminKostensatz
    TerminKostensatzIntern
    TerminKostensatzMA
    TerminRabatt
    TerminTaetigkeit
    TerminText
    ''' <summary>
    ''' Likewise, UPNames.TerminType is the value 175 and has no link to the TerminType enum.
    ''' </summary>
    TerminType
    TimerID
    TmpAdrCompanyName
    TmpAdrFeld
    TmpAdrFeld1
    TmpAdrFeld2
    TmpAdrFeld3
    TmpAdrFeld4
    TmpAdrFeld5
    TmpAdrFeld6
    TmpAdrFeld7
    TmpAdrFeld8
    TmpAdrFeldBez
    TmpAdrFeldBez1
    TmpAdrFeldBez2
    TmpAdrFeldBez3
    TmpAdrFeldBez4
    TmpAdrFeldBez5
    TmpAdrFeldBez6
    TmpAdrFeldBez7
    TmpAdrFeldBez8
    TmpIndex
    TmpIndex1
    TmpIndex2
    TmpIndex3
    TmpIndex4
    TmpIndex5
    TmpIndex6
    TmpIndexBez
    TmpIndexBez1
    TmpIndexBez2
    TmpIndexBez3
    TmpIndexBez4
    TmpIndexBez5
    TmpIndexBez6
    TmpSubject
    TmpVorgangID
    TmpVorgangZustaendig
    VerteilerExternString
    VerteilerExternFeld
    VerteilerInternString
    VertriebAbschlussdatum
    VertriebAngebotssumme
    VertriebBemerkung
    VertriebQuota
    VorgangAbgerechnet
    VorgangAbrechnungText
    VorgangAttachments
    VorgangBetreff
    VorgangHistorie
    VorgangID
    VorgangTimer
    VorgangTimerHistorie
    VorgangTimerString
    VorgangZustaendig

    ''' <summary>
    ''' Following VorgangZustaendig (233), AdrTitleComplete takes 234. The comment line below
    ''' carries no value, so the Protocol members continue at 235.
    ''' </summary>
    AdrTitleComplete
    'Protokoll
    ProtocolTopic
    ProtocolID
    ''' <summary>
    ''' ProtocolXML is 237, the highest value in UPNames.
    ''' </summary>
    ProtocolXML

End Enum
