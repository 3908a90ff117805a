' Builds an XML data transport document in memory. MaakAcceptDoc creates the document with its
' declaration, a root carrying namespace declarations and a schema location, a header and an empty
' data link, and keeps these nodes in properties. Callers then add data groups to the data link
' with MaakAcceptCommonDataGroup, each holding entity, period and currency unit. They fill these
' groups with facts from MaakAcceptDataElement or with containers from MaakAcceptTupleElement.
' MaakAcceptDoc must run first, because every other method writes through AcceptDoc, AcceptRoot or
' AcceptDataLink, and Omzetbelastingnummer must be set before a group is made because its entity
' text is read then.
Imports System
Imports System.Xml

Public Class AcceptDataTransport
    ''' <summary>
    ''' The qualified names below all share the dbarc prefix, which MaakAcceptRoot binds to the data
    ''' transport namespace, so elements created with these names and that namespace serialize under
    ''' that prefix.
    ''' </summary>
    Private Const prefixDataTransport As String = "dbarc"
    Private Const dataTransport As String = prefixDataTransport & ":dataTransport"
    Private Const dataLink As String = prefixDataTransport & ":dataLink"
    Private Const dataGroup As String = prefixDataTransport & ":dataGroup"
    Private Const dataScenario As String = prefixDataTransport & ":dataScenario"
    Private Const explicitMember As String = prefixDataTransport & ":explicitMember"
    Private Const dataElement As String = prefixDataTransport & ":dataElement"
    Private Const elementId As String = prefixDataTransport & ":elementId"
    Private Const elementValue As String = prefixDataTransport & ":elementValue"

    Private Const commonURL As String = "http://www.acc-sbr.nl/sbr/common/v1.0/2015-06-01"
    Private Const dataTransportURL As String = "http://www.acc-sbr.nl/sbr/dataTransport/v1.0/2015-06-01"
    Private Const xsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private Const schemeURL As String = "http://www.acc-sbr.nl/sbr/dataTransport/v1.0/2015-06-01 http://www.acc.nl/sbr/xsd/2015/accept-datatranport-2015-06-01.xsd"
    Private Const belastingdienstEntitySchemeURL As String = "www.belastingdienst.nl/omzetbelastingnummer"

    Private Const currency As String = "EUR"
    ''' <summary>
    ''' Pattern used for every date written to the document, e.g. 31 March 2015 becomes 2015-03-31.
    ''' </summary>
    Private Const formatXbrlDatum As String = "yyyy-MM-dd"
    ''' <summary>
    ''' Set once by the constructor; MaakAcceptCommonDataGroup reads it to choose the dimension
    ''' names for ICP groups.
    ''' </summary>
    Private taxonomieJaar As Integer

    Private _acceptDoc As XmlDocument
    Private _acceptRoot As XmlElement
    Private _acceptHeader As XmlElement
    Private _acceptDataLink As XmlElement

    ''' <summary>
    ''' The document nodes are read-only to callers; only the Maak methods assign them, and they
    ''' stay Nothing until MaakAcceptDoc has run.
    ''' </summary>
    Public Property AcceptDoc() As XmlDocument
        Get
            Return _acceptDoc
        End Get
        Private Set(value As XmlDocument)
            _acceptDoc = value
        End Set
    End Property

    Public Property AcceptRoot() As XmlElement
        Get
            Return _acceptRoot
        End Get
        Private Set(value As XmlElement)
            _acceptRoot = value
        End Set
    End Property

    Public Property AcceptHeader() As XmlElement
        Get
            Return _acceptHeader
        End Get
        Private Set(value As XmlElement)
            _acceptHeader = value
        End Set
    End Property

    Public Property AcceptDataLink() As XmlElement
        Get
            Return _acceptDataLink
        End Get
        Private Set(value As XmlElement)
            _acceptDataLink = value
        End Set
    End Property

    Public Property KvkNummer() As String
    Public Property Omzetbelastingnummer() As String


    Public Sub New(taxonomieJaar As Integer)
        Me.taxonomieJaar = taxonomieJaar
    End Sub

    ''' <summary>
    ''' Each call replaces the whole document. The steps run in this order because each later step
    ''' appends to a node that an earlier one created.
    ''' </summary>
    Public Sub MaakAcceptDoc()
        AcceptDoc = New XmlDocument
        MaakAcceptDeclaration()
        MaakAcceptRoot()
        MaakAcceptHeader()
        MaakAcceptDataLink()
    End Sub

    Private Sub MaakAcceptDeclaration()
        Dim declaration As XmlDeclaration

        declaration = AcceptDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        AcceptDoc.AppendChild(declaration)
    End Sub

    Private Sub MaakAcceptRoot()
        Dim xmlAttribute As XmlAttribute = Nothing

        ' The root is appended directly to the document after the declaration, and the header and
        ' data link are later appended to it.
        AcceptRoot = AcceptDoc.CreateElement(dataTransport, dataTransportURL)
        AcceptDoc.AppendChild(AcceptRoot)

        xmlAttribute = AcceptDoc.CreateAttribute("xmlns:xsi")
        xmlAttribute.Value = xsiURL
        AcceptRoot.Attributes.Append(xmlAttribute)

        xmlAttribute = AcceptDoc.CreateAttribute("xmlns:common")
        xmlAttribute.Value = commonURL
        AcceptRoot.Attributes.Append(xmlAttribute)

        xmlAttribute = AcceptDoc.CreateAttribute("xmlns:dbarc")
        xmlAttribute.Value = dataTransportURL
        AcceptRoot.Attributes.Append(xmlAttribute)

        ' Created with the schema instance namespace rather than a literal prefix, so on output it
        ' is written with the xsi prefix declared on the root just above.
        xmlAttribute = AcceptDoc.CreateAttribute("schemaLocation", xsiURL)
        xmlAttribute.Value = schemeURL
        AcceptRoot.Attributes.Append(xmlAttribute)
    End Sub

    Private Sub MaakAcceptHeader()
        Dim elNaam As XmlElement
        Dim elBeschrijving As XmlElement

        ' The header holds a name and a description, both set to the fixed text "?".
        AcceptHeader = AcceptDoc.CreateElement("common:header", commonURL)
        AcceptRoot.AppendChild(AcceptHeader)

        elNaam = AcceptDoc.CreateElement("common:name", commonURL)
        AcceptHeader.AppendChild(elNaam)
        elNaam.InnerText = "?"
        elBeschrijving = AcceptDoc.CreateElement("common:description", commonURL)
        AcceptHeader.AppendChild(elBeschrijving)
        elBeschrijving.InnerText = "?"
    End Sub

    Private Sub MaakAcceptDataLink()
        AcceptDataLink = AcceptDoc.CreateElement(dataLink, dataTransportURL)
        AcceptRoot.AppendChild(AcceptDataLink)
    End Sub

    ''' <summary>
    ''' Returns the new group so callers can append data elements to it. For example, 1 January 2015
    ''' to 31 March 2015 gives startDate 2015-01-01 and endDate 2015-03-31; with hasInstant the end
    ''' date is repeated as common:instant.
    ''' </summary>
    Public Function MaakAcceptCommonDataGroup(begindatum As Date, einddatum As Date, isICP As Boolean, Optional hasInstant As Boolean = False) As XmlElement
        Dim strBeginDatum As String = Format(begindatum, formatXbrlDatum).ToString
        Dim strEindDatum As String = Format(einddatum, formatXbrlDatum).ToString
        Dim xmlElement As XmlElement = AcceptDoc.CreateElement(dataGroup, dataTransportURL)
        AcceptDataLink.AppendChild(xmlElement)
        Dim xmlElementChild As XmlElement

        xmlElementChild = AcceptDoc.CreateElement("common:entity", commonURL)
        xmlElementChild.InnerText = Omzetbelastingnummer
        xmlElement.AppendChild(xmlElementChild)
        ' The empty namespace keeps scheme an unqualified attribute on the entity element.
        Dim xmlAttribute = AcceptDoc.CreateAttribute("scheme", "")
        xmlAttribute.Value = belastingdienstEntitySchemeURL
        xmlElementChild.Attributes.Append(xmlAttribute)

        Dim xmlElementPeriod As XmlElement = AcceptDoc.CreateElement("common:period", commonURL)
        xmlElement.AppendChild(xmlElementPeriod)

        xmlElementChild = AcceptDoc.CreateElement("common:startDate", commonURL)
        xmlElementChild.InnerText = strBeginDatum
        xmlElementPeriod.AppendChild(xmlElementChild)
        xmlElementChild = AcceptDoc.CreateElement("common:endDate", commonURL)
        xmlElementChild.InnerText = strEindDatum
        xmlElementPeriod.AppendChild(xmlElementChild)

        If hasInstant Then
            xmlElementChild = AcceptDoc.CreateElement("common:instant", commonURL)
            xmlElementChild.InnerText = strEindDatum
            xmlElementPeriod.AppendChild(xmlElementChild)
        End If

        Dim xmlElementUnit As XmlElement = AcceptDoc.CreateElement("common:unit", commonURL)
        xmlElement.AppendChild(xmlElementUnit)

        xmlElementChild = AcceptDoc.CreateElement("common:currency", commonURL)
        xmlElementChild.InnerText = currency
        xmlElementUnit.AppendChild(xmlElementChild)

        ' Non-ICP groups end after the unit. ICP groups get a scenario with a time and a party
        ' dimension only for taxonomy years 2012 and 2013. 2013 uses the dim/dom names set first,
        ' and 2012 overwrites them with its tax-return variants. Any other year returns the group
        ' without a scenario.
        If Not isICP Then
            Return xmlElement
        Else
            If taxonomieJaar = 2012 Or taxonomieJaar = 2013 Then
                Dim timeDimension As String = "bd-dim-dim:TimeDimension"
                Dim referentieCurr As String = "bd-dim-dom:Current"
                Dim partyDimension As String = "bd-dim-dim:PartyDimension"
                Dim declarant As String = "bd-dim-dom:Declarant"
                If taxonomieJaar = 2012 Then
                    timeDimension = "bd-dim-tr:TimeTaxReturnDimension"
                    referentieCurr = "bd-dom-tr:Current"
                    partyDimension = "bd-dim-tr:PartyTaxReturnDimension"
                    declarant = "bd-dom-tr:Declarant"
                End If
                Dim xmlElementDataScenario As XmlElement = AcceptDoc.CreateElement(dataScenario, dataTransportURL)
                xmlElement.AppendChild(xmlElementDataScenario)

                Dim xmlElemExplicitMember As XmlElement = CreateExplicitMember(timeDimension, referentieCurr)
                xmlElementDataScenario.AppendChild(xmlElemExplicitMember)

                xmlElemExplicitMember = CreateExplicitMember(partyDimension, declarant)
                xmlElementDataScenario.AppendChild(xmlElemExplicitMember)
            End If
            Return xmlElement
        End If
    End Function

    ''' <summary>
    ''' Builds an unattached explicitMember with an unqualified dimension attribute and the member
    ''' as its text; the caller must append it, as the scenario code above does.
    ''' </summary>
    Public Function CreateExplicitMember(dimensionValue As String, memberValue As String) As XmlElement
        Dim explMember As XmlElement = AcceptDoc.CreateElement(explicitMember, dataTransportURL)
        Dim xmlAttribute = AcceptDoc.CreateAttribute("dimension", "")
        xmlAttribute.Value = dimensionValue
        explMember.Attributes.Append(xmlAttribute)
        explMember.InnerText = memberValue
        Return explMember
    End Function

    Public Sub MaakAcceptDataElement(parent As XmlElement, sElement As String, sWaarde As String, sDefaultValue As String)
        ''Naar Kapitaal als voorbeeld
        'bd-dim-dom:Total	            Totaal  xsd:decimal Geen
        'bd-dim-dom:NegativeAmount	    Negative bedrag xsd:decimal Geen
        'bd-dim-dom:PositiveAmount	    Positive bedrag xsd:decimal Geen
        'xbrli:monetaryItemType     Monetary    iso4217:EUR Geheel €
        'xbrli:decimalsXiso4217:EUR Geheel €    xbrli:decimalsXiso4217:EUR	Decimalen   iso4217:EUR Decimaal 

        If sElement = "" Or sWaarde = "" Then Exit Sub

        ' Decimals default to INF, so any non-empty sDefaultValue other than "0" or "0,00" also
        ' yields INF.
        Dim el As XmlElement
        Dim elChild As XmlElement
        Dim sDecimal As String = "INF"

        ' moet worden ingevuld met decimalen; "", "INF", of getal
        If sDefaultValue = "" Then
            'dimensioned, set decimals to nothing
            sDecimal = ""
        ElseIf sDefaultValue = "0" Then
            'currency monetary: geen decimalen toegestaan
            sDecimal = "INF"
        ElseIf sDefaultValue = "0,00" Then
            'currency decimal: decimalen toegestaan
            'Accept XBRL komt van xbrl instance waar decimalen 2 zijn en eindigend met punt in plaats van komma  
            sDecimal = "2"
            ' Example: sWaarde "1234,56" with default "0,00" becomes "1234.56" with decimals 2.
            sWaarde = sWaarde.Replace(",", ".")
        End If

        ' boolean lowercase
        If sWaarde = "True" Or sWaarde = "False" Then
            ' Only the exact strings True and False, as produced by Boolean.ToString, are lowered;
            ' other casings pass through unchanged.
            sWaarde = sWaarde.ToLower
        End If
        'datum naar xbrl datum
        Dim datum As Date
        ' A value is rewritten only if it has a hyphen or slash and also parses as a date under
        ' the current culture. Values with a hyphen that fail to parse are left as they were. For
        ' example, "31/03/2015" under a day-first culture becomes 2015-03-31.
        If (sWaarde.IndexOf("-") <> -1 Or sWaarde.IndexOf("/") <> -1) And Date.TryParse(sWaarde, datum) Then
            sWaarde = Format(datum, formatXbrlDatum)
        End If

        ' dataElement aanmaken
        el = AcceptDoc.CreateElement(dataElement, dataTransportURL)
        ' The element is attached before it is filled; its children follow in a fixed order:
        ' elementId, elementValue, then the optional facts block.
        parent.AppendChild(el)

        'ElementId
        elChild = AcceptDoc.CreateElement(elementId, dataTransportURL)
        elChild.InnerText = sElement
        el.AppendChild(elChild)

        'elementValue
        elChild = AcceptDoc.CreateElement(elementValue, dataTransportURL)
        elChild.InnerText = sWaarde
        el.AppendChild(elChild)

        ' Only an empty sDefaultValue skips the facts block, leaving a dimensioned value without
        ' decimals.
        If sDecimal <> "" Then
            Dim xmlElementFact As XmlElement = AcceptDoc.CreateElement("common:facts", commonURL)
            el.AppendChild(xmlElementFact)
            elChild = AcceptDoc.CreateElement("common:decimals", commonURL)
            elChild.InnerText = sDecimal
            xmlElementFact.AppendChild(elChild)
        End If

    End Sub

    ''' <summary>
    ''' Makes a dataElement with only an elementId and no value or decimals, and returns it so
    ''' nested data elements can be appended beneath it through MaakAcceptDataElement.
    ''' </summary>
    Public Function MaakAcceptTupleElement(ByRef parent As XmlElement, sElement As String) As XmlElement
        Dim el As XmlElement
        Dim elChild As XmlElement

        el = AcceptDoc.CreateElement(dataElement, dataTransportURL)
        parent.AppendChild(el)
        elChild = AcceptDoc.CreateElement(elementId, dataTransportURL)
        elChild.InnerText = sElement
        el.AppendChild(elChild)

        Return el
    End Function

End Class
