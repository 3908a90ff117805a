Imports System.Xml


Namespace FenriRaKrediet


''' <summary>
''' Deze class bevat alle functionaliteit voor het Accept ds XBRL document voor:
''' > Het (logische) gedeelte van de versturing van een jaarrekening ver ...
''' > Het (logische) gedeelte van het verzoek vooraf o.a. het MKB bonnetje van het w ...
''' </summary>
''' <remarks></remarks>
Public Class AcceptDataTransport
    Private _acceptDoc As XmlDocument
    Private _acceptRoot As XmlElement
    Private _acceptHeader As XmlElement
    Private _acceptDataLink As XmlElement
    Private _uitvragendePartij As UitvragendePartijen
    Private _kvkNummer As String
    Private _omzetbelastingnummer As String

    ' 27-02-2017: XmlNamespaces: Het verdient de voorkeur om onderstaande constructies zoveel mogelijk 
    ' wereldwijd uniek te maken. Natuurlijk werken ze zonder maar dat houdt hele andere beperkingen in. 
    ' Het moet namelijk 100% zeker zijn dat er geen enkele overlap kan zijn, nu niet, maar ook niet wanneer deze
    ' code extern gehost wordt.

    ' 27-02-2017: Accept DataTransport constructies
    Private Const prefixDataTransport As String = "dbarc"
    Private Const dataTransport As String = "dbarc:dataTransport"
    Private Const dataLink As String = "dbarc:dataLink"
    Private Const dataGroup As String = "dbarc:dataGroup"
    Private Const dataScenario As String = "dbarc:dataScenario"
    Private Const explicitMember As String = "dbarc:explicitMember"
    Private Const dataElement As String = "dbarc:dataElement"
    Private Const elementId As String = "dbarc:elementId"
    Private Const elementValue As String = "dbarc:elementValue"
    Private Const commonURL As String = "http://www.acc-sbr.nl/sbr/common/v1.0/2015-06-01"
    Private Const dataTransportURL As String = "http://www.acc-sbr.nl/sbr/dataTransport/v1.0/2015-06-01"
    Private Const xsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private Const schemeURL As String = "http://www.acc-sbr.nl/sbr/dataTransport/v1.0/2015-06-01 http://www.acc.nl/sbr/xsd/2015/accept-datatranport-2015-06-01.xsd"

    ' 02-03-2017: Entity constanten
    Private Const kvkEntitySchemeURL As String = "http://www.kvk.nl/kvk-id"
    Private Const belastingdienstEntitySchemeURL As String = "www.belastingdienst.nl/omzetbelastingnummer"
    Private Const bankenEntitySchemeURL As String = "http://www.bank.nl/bank-id"

    ' Currency constanten
    Private Const currency As String = "EUR"
    Private Const formatXbrlDatum As String = "yyyy-MM-dd"

#Region "Scenario elementen"
    Private grondslagMember As BasisOfPreparationMember
    Private jaarrekeningTypeMember As FinancialStatementsTypeMember
#End Region

    Private taxonomieJaar As Integer
    Private prefixDimension As String
    Private prefixDimensionMember As String

#Region "Enumeraties"
    Public Enum BasisOfPreparationMember As Integer
        CommercialMember = 0
        FiscalMember = 1
    End Enum

    Public Enum EquityComponentsMember As Integer
        EquityMember = 0
        EquityGroupMember = 1
    End Enum

    Public Enum FinancialStatementsTypeMember As Integer
        SeparateMember = 0
        ConsolidatedMember = 1
    End Enum

    Public Enum ScenarioMemberAxis As Integer
        EquityComponentsAxis = 0
        BasisOfPreparationAxis = 1
        FinancialStatementsTypeAxis = 2
    End Enum

    Public Enum UitvragendePartijen As Integer
        KvK = 0
        Belastingdienst = 1
        Banken = 2
    End Enum
#End Region

#Region "Properties"
    Public Property AcceptDoc() As XmlDocument
        Get
            Return _acceptDoc
        End Get
        Private Set(ByVal value As XmlDocument)
            _acceptDoc = value
        End Set
    End Property


    Public Property AcceptRoot() As XmlElement
        Get
            Return _acceptRoot
        End Get
        Private Set(ByVal value As XmlElement)
            _acceptRoot = value
        End Set
    End Property

    Public Property AcceptHeader() As XmlElement
        Get
            Return _acceptHeader
        End Get
        Private Set(ByVal value As XmlElement)
            _acceptHeader = value
        End Set
    End Property

    Public Property AcceptDataLink() As XmlElement
        Get
            Return _acceptDataLink
        End Get
        Private Set(ByVal value As XmlElement)
            _acceptDataLink = value
        End Set
    End Property

    Public Property UitvragendePartij() As UitvragendePartijen
        Get
            Return _uitvragendePartij
        End Get
        Set(ByVal value As UitvragendePartijen)
            _uitvragendePartij = value
        End Set
    End Property

    Public Property KvkNummer() As String
        Get
            Return _kvkNummer
        End Get
        Set(ByVal value As String)
            _kvkNummer = value
        End Set
    End Property

    Public Property Omzetbelastingnummer() As String
        Get
            Return _omzetbelastingnummer
        End Get
        Set(ByVal value As String)
            _omzetbelastingnummer = value
        End Set
    End Property


#End Region

#Region "Constructors"
    Public Sub New(uitvragendePartij As UitvragendePartijen, taxonomieJaar As Integer,
                   grondslagMember As BasisOfPreparationMember, jaarrekeningTypeMember As FinancialStatementsTypeMember)
        Me.UitvragendePartij = uitvragendePartij
        Me.grondslagMember = grondslagMember
        Me.jaarrekeningTypeMember = jaarrekeningTypeMember
        Me.taxonomieJaar = taxonomieJaar
        ' Banken uses the bank prefixes for every taxonomy year; the year only chooses between bw2
        ' and venj-bw2 for the other parties.
        If UitvragendePartij = UitvragendePartijen.Banken Then
            prefixDimension = "bank-kr-dim"
            prefixDimensionMember = "bank-dm"
        Else
            ' For a year before 2014 the older bw2 prefixes are used.
            If Me.taxonomieJaar < 2014 Then 'OK voorgaand jaar nog tot 2019
                prefixDimension = "bw2-dim"
                prefixDimensionMember = "bw2-dm"
            Else
                prefixDimension = "venj-bw2-dim"
                prefixDimensionMember = "venj-bw2-dm"
            End If
        End If
    End Sub 'New

    Public Sub New(uitvragendePartij As UitvragendePartijen, taxonomieJaar As Integer)
        Me.New(uitvragendePartij, taxonomieJaar, BasisOfPreparationMember.CommercialMember,
               FinancialStatementsTypeMember.SeparateMember)
    End Sub 'New
#End Region

#Region "Accept document en root en header"
    ''' <summary>
    ''' This must run before any other Maak method, because they all write into AcceptDoc and its
    ''' elements. A second call replaces the whole document. The declaration has to be the first
    ''' node, and the header comes before the dataLink.
    ''' </summary>
    Public Sub MaakAcceptDoc()
        AcceptDoc = New XmlDocument()
        MaakAcceptDeclaration()
        MaakAcceptRoot()
        MaakAcceptHeader()
        MaakAcceptDataLink()
    End Sub 'MaakAcceptDoc

    Private Sub MaakAcceptDeclaration()
        Dim declaration As XmlDeclaration
        'De declaratie bevat het versienummer van XML, encoding-informatie en eventuele informatie over de stand-alone status van het document: 
        'ja of nee. De twee openende vraagtekens moeten aan het begin van het document staan, er mag geen enkele spatie voor staan. Het zal duidelijk zijn dat
        'versie="1.0" wil zeggen dat we met XML 1.0 werken. De encoding geeft het tekenformaat aan. De meeste Westerse talen kunnen met UTF-8 worden weergegeven.
        ' Voorbeeld: XML-declaratie 
        '   <?xml version="1.0" encoding="UTF-8"?> 
        declaration = AcceptDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        AcceptDoc.AppendChild(declaration)
    End Sub 'MaakAcceptDeclaration

    Private Sub MaakAcceptRoot()
        Dim xmlAttribuut As XmlAttribute = Nothing
        ' The xmlns attributes below are added by hand so that the xsi, common and dbarc prefixes
        ' are all declared on the root. The dbarc URL is the same as dataTransportURL, so the
        ' root's own prefix stays valid.
        AcceptRoot = AcceptDoc.CreateElement(dataTransport, dataTransportURL)
        AcceptDoc.AppendChild(AcceptRoot)

        ' Complete de ACCEPT attributen van het Accept Dt document
        xmlAttribuut = AcceptDoc.CreateAttribute("xmlns:xsi")
        xmlAttribuut.Value = xsiURL
        AcceptRoot.Attributes.Append(xmlAttribuut)

        xmlAttribuut = AcceptDoc.CreateAttribute("xmlns:common")
        xmlAttribuut.Value = commonURL
        AcceptRoot.Attributes.Append(xmlAttribuut)

        xmlAttribuut = AcceptDoc.CreateAttribute("xmlns:dbarc")
        xmlAttribuut.Value = dataTransportURL
        AcceptRoot.Attributes.Append(xmlAttribuut)

        xmlAttribuut = AcceptDoc.CreateAttribute("xsi:schemaLocation", xsiURL)
        xmlAttribuut.Value = schemeURL
        AcceptRoot.Attributes.Append(xmlAttribuut)
    End Sub 'MaakAcceptRoot

    Private Sub MaakAcceptHeader()
        Dim xmlElement As XmlElement

        AcceptHeader = AcceptDoc.CreateElement("common:header", commonURL)
        AcceptRoot.AppendChild(AcceptHeader)

        xmlElement = AcceptDoc.CreateElement("common:name", commonURL)
        AcceptHeader.AppendChild(xmlElement)
        xmlElement.InnerText = "?"

        xmlElement = AcceptDoc.CreateElement("common:description", commonURL)
        AcceptHeader.AppendChild(xmlElement)
        xmlElement.InnerText = "?"
    End Sub 'MaakAcceptHeader

    Private Sub MaakAcceptDataLink()
        AcceptDataLink = AcceptDoc.CreateElement(dataLink, dataTransportURL)
        AcceptRoot.AppendChild(AcceptDataLink)
    End Sub
#End Region

#Region "CommonDataGroup"
    ' 28-2-2017
    ' =============
    ' Common data group
    Public Function MaakAcceptCommonDataGroup(begindatum As DateTime, einddatum As DateTime, Optional hasInstant As Boolean = True) As XmlElement
        Dim xmlElement As XmlElement
        Dim xmlAttribuut As XmlAttribute

        ' With the fixed pattern, 31 December 2020 is written as "2020-12-31" whatever the
        ' culture.
        Dim periodStartDate As String = Format(begindatum, formatXbrlDatum).ToString()
        Dim periodEndDate As String = Format(einddatum, formatXbrlDatum).ToString()

        Dim commonDataGroup As XmlElement
        Dim commonEntity As XmlElement
        Dim commonPeriod As XmlElement
        Dim commonUnit As XmlElement

        commonDataGroup = AcceptDoc.CreateElement(dataGroup, dataTransportURL)
        ' Every call appends a new group to the dataLink. AcceptDataLink is Nothing until
        ' MaakAcceptDoc has run, so this method must come after it.
        AcceptDataLink.AppendChild(commonDataGroup)

        commonEntity = AcceptDoc.CreateElement("common:entity", commonURL)
        ' 28-02-2017: Entity
        Dim strEntity As String = KvkNummer
        If UitvragendePartij = UitvragendePartijen.Belastingdienst Then
            strEntity = Omzetbelastingnummer
        End If
        commonEntity.InnerText = strEntity
        commonDataGroup.AppendChild(commonEntity)
        ' The scheme attribute has no namespace, so it is written without a prefix.
        xmlAttribuut = AcceptDoc.CreateAttribute("scheme", "")
        ' 28-02-2017: Scheme per uitvragende partij
        If UitvragendePartij = UitvragendePartijen.KvK Then
            xmlAttribuut.Value = kvkEntitySchemeURL
        ElseIf UitvragendePartij = UitvragendePartijen.Belastingdienst Then
            xmlAttribuut.Value = belastingdienstEntitySchemeURL
        ElseIf UitvragendePartij = UitvragendePartijen.Banken Then
            xmlAttribuut.Value = bankenEntitySchemeURL
        End If
        commonEntity.Attributes.Append(xmlAttribuut)

        ' Period start en einddatum
        commonPeriod = AcceptDoc.CreateElement("common:period", commonURL)
        commonDataGroup.AppendChild(commonPeriod)
        xmlElement = AcceptDoc.CreateElement("common:startDate", commonURL)
        xmlElement.InnerText = periodStartDate
        commonPeriod.AppendChild(xmlElement)
        xmlElement = AcceptDoc.CreateElement("common:endDate", commonURL)
        xmlElement.InnerText = periodEndDate
        commonPeriod.AppendChild(xmlElement)
        ' The instant repeats the end date, so balance values and period values share one data
        ' group.
        If hasInstant Then
            xmlElement = AcceptDoc.CreateElement("common:instant", commonURL)
            xmlElement.InnerText = periodEndDate
            commonPeriod.AppendChild(xmlElement)
        End If
        ' Unit 
        commonUnit = AcceptDoc.CreateElement("common:unit", commonURL)
        commonDataGroup.AppendChild(commonUnit)
        ' Currency
        xmlElement = AcceptDoc.CreateElement("common:currency", commonURL)
        xmlElement.InnerText = currency ' Alleen EUR toegestaan, zie ook andere constante
        commonUnit.AppendChild(xmlElement)

        Return commonDataGroup
    End Function 'MaakAcceptCommonDataGroup


#End Region

#Region "Data group met scenario member"
    ' Generieke methode om de dataGroups.dataScenario.dataScenarioMember elementn aan te maken
    Public Function MaakXmlDataGroupScenario(ByRef parent As XmlElement, isGrondslag As Boolean, isJaarrekeningType As Boolean, _
    Optional eigenVermogenMember As EquityComponentsMember = EquityComponentsMember.EquityMember) As XmlElement

        ' Appends a new dataGroup holding one dataScenario to parent and returns that group, so
        ' the facts for this scenario can be added to it. Members use the grondslag and
        ' jaarrekening type given to the constructor.
        Dim memberWaarde As String

        ' 06-03-2017 Ondersteuning juiste scenario waardes voor 2013
        Dim suffix1 As String = ""
        Dim suffix2 As String = ""
        Dim suffix3 As String = ""
        ' Banken always gets suffixed members and KvK only before 2014; Belastingdienst never
        ' does. For example, commercial basis gives "bank-dm-bop:CommercialMember" for Banken,
        ' "bw2-dm-bop:CommercialMember" for KvK 2013 and "venj-bw2-dm:CommercialMember" for KvK
        ' 2015.
        If UitvragendePartij = UitvragendePartijen.Banken Or (UitvragendePartij = UitvragendePartijen.KvK And taxonomieJaar < 2014) Then
            suffix1 = "-bop"
            suffix2 = "-fst"
            suffix3 = "-eqty"
        End If

        Dim scenarioElement As XmlElement = AcceptDoc.CreateElement(dataGroup, dataTransportURL)
        parent.AppendChild(scenarioElement)
        Dim scenario As XmlElement = AcceptDoc.CreateElement(dataScenario, dataTransportURL)
        scenarioElement.AppendChild(scenario)

        ' Grondslagen
        If isGrondslag Then
            ' 06-03-2017 Ondersteuning juiste scenario waardes voor 2013
            memberWaarde = prefixDimensionMember & suffix1 & ":" & System.Enum.GetName(GetType(BasisOfPreparationMember), grondslagMember)
            MaakXmlDataScenarioMember(scenario, ScenarioMemberAxis.BasisOfPreparationAxis, memberWaarde)
        End If

        ' EquityMember is the default and is never written; only EquityGroupMember adds an equity
        ' member. Members always appear in the order basis, equity, statement type.
        If eigenVermogenMember <> EquityComponentsMember.EquityMember Then
            memberWaarde = prefixDimensionMember & suffix3 & ":" & System.Enum.GetName(GetType(EquityComponentsMember), eigenVermogenMember)
            MaakXmlDataScenarioMember(scenario, ScenarioMemberAxis.EquityComponentsAxis, memberWaarde)
        End If

        ' Type jaarrekening
        If isJaarrekeningType Then
            ' 06-03-2017 Ondersteuning juiste scenario waardes voor 2013
            memberWaarde = prefixDimensionMember & suffix2 & ":" & System.Enum.GetName(GetType(FinancialStatementsTypeMember), jaarrekeningTypeMember)
            MaakXmlDataScenarioMember(scenario, ScenarioMemberAxis.FinancialStatementsTypeAxis, memberWaarde)
        End If
        Return scenarioElement
    End Function 'MaakXmlDataGroupScenario


    Private Sub MaakXmlDataScenarioMember(ByRef parent As XmlElement, memberAxis As ScenarioMemberAxis, innerText As String)
        Dim xmlElement As XmlElement = AcceptDoc.CreateElement(explicitMember, dataTransportURL)
        Dim xmlAttribuut As XmlAttribute = AcceptDoc.CreateAttribute("dimension", "")
        ' The axis name is the enum member name, for example
        ' "venj-bw2-dim:BasisOfPreparationAxis", so renaming an enum member changes the XML.
        xmlAttribuut.Value = prefixDimension & ":" & System.Enum.GetName(GetType(ScenarioMemberAxis), memberAxis)
        xmlElement.Attributes.Append(xmlAttribuut)
        xmlElement.InnerText = innerText
        parent.AppendChild(xmlElement)
    End Sub 'MaakXmlDataScenarioMember
#End Region

#Region "Data element"
    ''' <summary>
    ''' Genereert xbrl element met waarde
    ''' </summary> 
    Public Sub MaakAcceptDataElement(parent As XmlElement, sElement As String, sWaarde As String, sDefaultValue As String)
        ' An empty element name or value writes nothing at all. A value of Nothing also compares
        ' equal to "" here, so it is skipped as well.
        If sElement = "" Or sWaarde = "" Then Exit Sub

        Dim xmlFacts As XmlElement
        Dim xmlDataElement As XmlElement = Nothing
        Dim xmlElementValue As XmlElement = Nothing
        ' 02-02-2021: Decimalen toevoegen voor waarden die als standaard "0" hebben
        ' 02-02-2021: Decimalen toevoegen voor waarden die als standaard "0,00" hebben (renteUpsideEQ - SharePersonalBalanceScorecard)
        ' 11-03-2022: Decimalen toevoegen voor waarden die als standaard "0,00" hebben (renteUpsideEQ - SharePersonalBalanceScorecard)
        Dim sDecimaal As String = ""
        ' A default of "0" marks a whole number with decimals INF. A default of "0,00" marks two
        ' decimals and turns a decimal comma into a point, so "12,50" becomes "12.50". Any other
        ' default leaves the value and decimals untouched.
        If sDefaultValue = "0" Then
            sDecimaal = "INF"
        ElseIf sDefaultValue = "0,00" Then
            sDecimaal = "2"
            sWaarde = sWaarde.Replace(",", ".")
        End If
        ' Only the exact spellings "True" and "False" are lowered to the XML boolean form; other
        ' casings pass unchanged.
        If sWaarde = "True" Or sWaarde = "False" Then sWaarde = sWaarde.ToLower()
        ' 31-10-2018: Situaties kunnen voorkomen waarin de apostrof in dit niet is 
        '             toegestane formaat wordt ingevoerd.
        sWaarde = sWaarde.Replace(Chr(146), "'"c)

        ' 31-10-2018: Correct laden van datums
        Dim datum As DateTime
        ' The separator check stops plain amounts such as "1250" from being read as dates.
        ' TryParse uses the current culture, so under a Dutch culture "31-12-2020" is written as
        ' "2020-12-31".
        If (sWaarde.IndexOf("-") <> -1 Or sWaarde.IndexOf("/") <> -1) And DateTime.TryParse(sWaarde, datum) Then
            sWaarde = Format(datum, formatXbrlDatum)
        End If

        ' Accept DataElement
        xmlDataElement = AcceptDoc.CreateElement(dataElement, dataTransportURL)
        parent.AppendChild(xmlDataElement)

        xmlElementValue = AcceptDoc.CreateElement(elementId, dataTransportURL)
        xmlElementValue.InnerText = sElement
        xmlDataElement.AppendChild(xmlElementValue)

        xmlElementValue = AcceptDoc.CreateElement(elementValue, dataTransportURL)
        xmlElementValue.InnerText = sWaarde
        xmlDataElement.AppendChild(xmlElementValue)

        ' 02-02-2021:  Decimalen toevoegen voor waarden die als standaard "0" hebben
        If sDecimaal <> "" Then
            xmlFacts = AcceptDoc.CreateElement("common:facts", commonURL)
            xmlDataElement.AppendChild(xmlFacts)
            xmlElementValue = AcceptDoc.CreateElement("common:decimals", commonURL)
            xmlElementValue.InnerText = sDecimaal
            xmlFacts.AppendChild(xmlElementValue)
        End If
    End Sub 'MaakAcceptDataElement

    ''' <summary>
    ''' Genereert xbrl tuple met als een xbrl element
    ''' </summary> 
    Public Function MaakAcceptTupleDataElement(parent As XmlElement, sElement As String) As XmlElement
        ' Returns Nothing for an empty name, so callers must check before appending to the result.
        ' The element gets only an elementId and no value, and child data elements go inside the
        ' returned element.
        If sElement = "" Then Return Nothing

        Dim xmlDataElement As XmlElement = Nothing
        Dim xmlElementId As XmlElement = Nothing

        ' Accept DataElement (we gaan er vanuit dat er slechts 1 waarde is de xbrl element
        xmlDataElement = AcceptDoc.CreateElement(dataElement, dataTransportURL)
        parent.AppendChild(xmlDataElement)

        xmlElementId = AcceptDoc.CreateElement(elementId, dataTransportURL)
        xmlElementId.InnerText = sElement
        xmlDataElement.AppendChild(xmlElementId)

        Return xmlDataElement

    End Function 'MaakAcceptTupleDataElement
#End Region

End Class
End Namespace
