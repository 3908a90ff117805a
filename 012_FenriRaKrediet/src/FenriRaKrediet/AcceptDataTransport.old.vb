Imports System
Imports System.Xml

Namespace FenriRaKrediet
''' <summary>
''' Builds an XML data-transport document in memory. MaakAcceptDoc creates the skeleton, then
''' callers add data groups under AcceptDataLink and data elements under those groups. MaakAcceptDoc
''' must run first, because every other builder method uses AcceptDoc, and MaakAcceptCommonDataGroup
''' also uses AcceptDataLink.
''' </summary>
Public Class AcceptDataTransportOld
    ''' <summary>
    ''' Member names of these enums are written verbatim into the output through
    ''' System.Enum.GetName, so renaming a member changes the generated XML.
    ''' </summary>
    Public Enum EquityComponentsMember
        EquityMember
        EquityGroupMember
    End Enum

    Public Enum BasisOfPreparationMember
        CommercialMember
        FiscalMember
    End Enum

    ''' <summary>
    ''' Axis names feed the dimension attribute in MaakXmlDataScenarioMember. For example,
    ''' BasisOfPreparationAxis becomes prefixDimension &amp; ":BasisOfPreparationAxis".
    ''' </summary>
    Public Enum ScenarioMemberAxis
        EquityComponentsAxis
        BasisOfPreparationAxis
        FinancialStatementsTypeAxis
    End Enum

    Public Enum FinancialStatementsTypeMember
        SeparateMember
        ConsolidatedMember
    End Enum

    Private _acceptDoc As XmlDocument
    Private _acceptRoot As XmlElement
    Private _acceptHeader As XmlElement
    Private _acceptDataLink As XmlElement

    ''' <summary>
    ''' Read by MaakAcceptCommonDataGroup at call time, so it has to be set before that method runs.
    ''' </summary>
    Private _kvkNummer As String

    Public Property KvkNummer() As String
        Get
            Return _kvkNummer
        End Get
        Set(ByVal value As String)
            _kvkNummer = value
        End Set
    End Property

    ''' <summary>
    ''' The element properties have private setters and are filled only while MaakAcceptDoc runs;
    ''' each call replaces all four.
    ''' </summary>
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

    ''' <summary>
    ''' Element names carry the dbarc prefix, which MaakAcceptRoot binds to dataTransportURL through
    ''' an explicit xmlns:dbarc attribute.
    ''' </summary>
    Const prefixDataTransport As String = "dbarc"

    Const dataTransport As String = prefixDataTransport & ":dataTransport"
    Const dataLink As String = prefixDataTransport & ":dataLink"
    Const dataGroup As String = prefixDataTransport & ":dataGroup"
    Const dataScenario As String = prefixDataTransport & ":dataScenario"
    Const explicitMember As String = prefixDataTransport & ":explicitMember"
    Const dataElement As String = prefixDataTransport & ":dataElement"
    Const elementId As String = prefixDataTransport & ":elementId"
    Const elementValue As String = prefixDataTransport & ":elementValue"

    Const commonURL As String = "http://www.acc-sbr.nl/sbr/common/v1.0/2015-06-01"
    Const dataTransportURL As String = "http://www.acc-sbr.nl/sbr/dataTransport/v1.0/2015-06-01"
    Const xsiURL As String = "http://www.w3.org/2001/XMLSchema-instance"
    Const schemeURL As String = "http://www.acc-sbr.nl/sbr/dataTransport/v1.0/2015-06-01 http://www.acc.nl/sbr/xsd/2015/accept-datatranport-2015-06-01.xsd"
    Const entitySchemeURL As String = "http://www.kvk.nl/kvk-id"
    Const currency As String = "EUR"

    ''' <summary>
    ''' Date form used for the period dates and for values that parse as dates in
    ''' MaakAcceptDataElement.
    ''' </summary>
    Const formatXbrlDatum As String = "yyyy-MM-dd"

    Private grondslagMember As BasisOfPreparationMember
    Private jaarrekeningTypeMember As FinancialStatementsTypeMember
    Private taxonomieJaar As Integer
    Private prefixDimension As String
    Private prefixDimensionMember As String

    ''' <summary>
    ''' The taxonomy year picks the dimension prefixes: below the cutoff the short bw2 prefixes are
    ''' used, otherwise the venj-bw2 ones. Grondslag and jaarrekening type are fixed for the
    ''' instance and reused by every scenario built later.
    ''' </summary>
    Public Sub New(
                    ByVal grondslagMember As BasisOfPreparationMember,
                    ByVal jaarrekeningTypeMember As FinancialStatementsTypeMember,
                    ByVal taxonomieJaar As Integer
                  )
        Me.grondslagMember = grondslagMember
        Me.jaarrekeningTypeMember = jaarrekeningTypeMember
        ' Afwijking in prefix vanaf taxonomiejaar 2014
        Me.taxonomieJaar = taxonomieJaar
        If (Me.taxonomieJaar < 2014) Then
            Me.prefixDimension = "bw2-dim"
            Me.prefixDimensionMember = "bw2-dm"
        Else
            Me.prefixDimension = "venj-bw2-dim"
            Me.prefixDimensionMember = "venj-bw2-dm"
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the XML declaration must be the first node of an XmlDocument, and the header
    ''' and data link both attach to AcceptRoot. Calling it again starts a new document; elements
    ''' returned earlier stay tied to the old one.
    ''' </summary>
    Public Sub MaakAcceptDoc()
        AcceptDoc = New XmlDocument()
        MaakAcceptDeclaration()
        MaakAcceptRoot()
        MaakAcceptHeader()
        MaakAcceptDataLink()
    End Sub

    Private Sub MaakAcceptDeclaration()
        Dim acceptDeclaration As XmlDeclaration

        acceptDeclaration = AcceptDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        AcceptDoc.AppendChild(acceptDeclaration)
    End Sub

    Private Sub MaakAcceptRoot()
        Dim acceptAttribute As XmlAttribute = Nothing

        AcceptRoot = AcceptDoc.CreateElement(dataTransport, dataTransportURL)
        AcceptDoc.AppendChild(AcceptRoot)

        ' The prefixes are declared as plain attributes on the root, before schemaLocation, so the
        ' xsi prefix is already declared when that attribute is added.
        acceptAttribute = AcceptDoc.CreateAttribute("xmlns:xsi")
        acceptAttribute.Value = xsiURL
        AcceptRoot.Attributes.Append(acceptAttribute)

        acceptAttribute = AcceptDoc.CreateAttribute("xmlns:common")
        acceptAttribute.Value = commonURL
        AcceptRoot.Attributes.Append(acceptAttribute)

        acceptAttribute = AcceptDoc.CreateAttribute("xmlns:dbarc")
        acceptAttribute.Value = dataTransportURL
        AcceptRoot.Attributes.Append(acceptAttribute)

        acceptAttribute = AcceptDoc.CreateAttribute("xsi:schemaLocation")
        acceptAttribute.Value = schemeURL
        AcceptRoot.Attributes.Append(acceptAttribute)
    End Sub

    Private Sub MaakAcceptHeader()
        Dim acceptElement As XmlElement

        ' Name and description are written with "?" as their text.
        AcceptHeader = AcceptDoc.CreateElement("common:header", commonURL)
        AcceptRoot.AppendChild(AcceptHeader)

        acceptElement = AcceptDoc.CreateElement("common:name", commonURL)
        AcceptHeader.AppendChild(acceptElement)
        acceptElement.InnerText = "?"
        acceptElement = AcceptDoc.CreateElement("common:description", commonURL)
        AcceptHeader.AppendChild(acceptElement)
        acceptElement.InnerText = "?"
    End Sub

    Private Sub MaakAcceptDataLink()
        AcceptDataLink = AcceptDoc.CreateElement(dataLink, dataTransportURL)
        AcceptRoot.AppendChild(AcceptDataLink)
    End Sub

    ''' <summary>
    ''' Adds one group to AcceptDataLink holding the entity (KvkNummer with the entity scheme), the
    ''' period and the currency unit, and returns it so callers can attach data elements or scenario
    ''' groups. The instant repeats the end date, so the period holds startDate = begin, endDate =
    ''' end and instant = end, all as yyyy-MM-dd.
    ''' </summary>
    Public Function MaakAcceptCommonDataGroup(
                                               ByVal begindatum As Date,
                                               ByVal einddatum As Date
                                             ) As XmlElement
        Dim dataGroupNode As XmlElement
        Dim innerNode As XmlElement
        Dim node As XmlElement
        Dim attribute As XmlAttribute

        Dim xbrlBegindatum As String = Format(begindatum, formatXbrlDatum).ToString
        Dim xbrlEindatum As String = Format(einddatum, formatXbrlDatum).ToString

        ' Algemene Data Group
        dataGroupNode = AcceptDoc.CreateElement(dataGroup, dataTransportURL)
        AcceptDataLink.AppendChild(dataGroupNode)

        ' entity
        innerNode = AcceptDoc.CreateElement("common:entity", commonURL)
        innerNode.InnerText = KvkNummer
        dataGroupNode.AppendChild(innerNode)
        ' An empty namespace URI keeps the scheme attribute unprefixed.
        attribute = AcceptDoc.CreateAttribute("scheme", "")
        attribute.Value = entitySchemeURL
        innerNode.Attributes.Append(attribute)

        ' period
        innerNode = AcceptDoc.CreateElement("common:period", commonURL)
        dataGroupNode.AppendChild(innerNode)

        node = AcceptDoc.CreateElement("common:startDate", commonURL)
        node.InnerText = xbrlBegindatum
        innerNode.AppendChild(node)

        node = AcceptDoc.CreateElement("common:endDate", commonURL)
        node.InnerText = xbrlEindatum
        innerNode.AppendChild(node)

        node = AcceptDoc.CreateElement("common:instant", commonURL)
        node.InnerText = xbrlEindatum
        innerNode.AppendChild(node)

        ' Unit
        innerNode = AcceptDoc.CreateElement("common:unit", commonURL)
        dataGroupNode.AppendChild(innerNode)

        node = AcceptDoc.CreateElement("common:currency", commonURL)
        node.InnerText = currency
        innerNode.AppendChild(node)

        Return dataGroupNode
    End Function

    ''' <summary>
    ''' Appends a nested dataGroup containing one dataScenario under parent and returns that nested
    ''' group. Members are added in a fixed order: basis of preparation, equity component,
    ''' statements type. With both flags False and the default equity member, the scenario stays
    ''' empty.
    ''' </summary>
    Public Function MaakXmlDataGroupScenario(
                                             ByRef parent As XmlElement,
                                             ByVal isGrondslag As Boolean,
                                             ByVal isJaarrekeningType As Boolean,
                                             Optional ByVal eigenVermogenMember As EquityComponentsMember = EquityComponentsMember.EquityMember
                                            ) As XmlElement
        Dim node As XmlElement
        Dim innerNode As XmlElement
        Dim innerText As String

        node = AcceptDoc.CreateElement(dataGroup, dataTransportURL)
        parent.AppendChild(node)
        innerNode = AcceptDoc.CreateElement(dataScenario, dataTransportURL)
        node.AppendChild(innerNode)

        If isGrondslag Then
            ' For years before the cutoff, the member prefix gets an axis suffix: FiscalMember
            ' yields "bw2-dm-bop:FiscalMember". From the cutoff on, it yields
            ' "venj-bw2-dm:FiscalMember".
            innerText = prefixDimensionMember + IIf(Me.taxonomieJaar < 2014, "-bop", "") + ":" + System.Enum.GetName(GetType(BasisOfPreparationMember), grondslagMember)
            MaakXmlDataScenarioMember(innerNode, ScenarioMemberAxis.BasisOfPreparationAxis, innerText)
        End If

        ' EquityMember is the default and produces no equity axis; only EquityGroupMember adds
        ' one.
        If eigenVermogenMember <> EquityComponentsMember.EquityMember Then
            innerText = prefixDimensionMember + IIf(Me.taxonomieJaar < 2014, "-eqty", "") + ":" + System.Enum.GetName(GetType(EquityComponentsMember), eigenVermogenMember)
            MaakXmlDataScenarioMember(innerNode, ScenarioMemberAxis.EquityComponentsAxis, innerText)
        End If

        If isJaarrekeningType Then
            innerText = prefixDimensionMember + IIf(Me.taxonomieJaar < 2014, "-fst", "") + ":" + System.Enum.GetName(GetType(FinancialStatementsTypeMember), jaarrekeningTypeMember)
            MaakXmlDataScenarioMember(innerNode, ScenarioMemberAxis.FinancialStatementsTypeAxis, innerText)
        End If

        Return node
    End Function

    ''' <summary>
    ''' Writes one explicitMember whose dimension attribute is prefixDimension plus the axis name,
    ''' e.g. "venj-bw2-dim:FinancialStatementsTypeAxis". Its text is the member string passed in.
    ''' </summary>
    Private Sub MaakXmlDataScenarioMember(
                                           ByRef parent As XmlElement,
                                           ByVal memberAxis As ScenarioMemberAxis,
                                           ByVal innerText As String
                                         )
        Dim node As XmlElement
        Dim attribute As XmlAttribute

        node = AcceptDoc.CreateElement(explicitMember, dataTransportURL)
        attribute = AcceptDoc.CreateAttribute("dimension", "")
        attribute.Value = prefixDimension & ":" & System.Enum.GetName(GetType(ScenarioMemberAxis), memberAxis)
        node.Attributes.Append(attribute)
        node.InnerText = innerText

        parent.AppendChild(node)
    End Sub

    ''' <summary>
    ''' Adds a dataElement with elementId and elementValue under parent, normalising the value
    ''' first. sDefaultValue selects the decimals fact: "" writes none, "0,00" writes 2, and
    ''' anything else writes INF.
    ''' </summary>
    Public Sub MaakAcceptDataElement(ByVal parent As XmlElement, ByVal sCode As String, ByVal sWaarde As String, Optional ByVal sDefaultValue As String = "0")
        ' In VB, Nothing compares equal to "", so a missing code or value is skipped just like an
        ' empty one, and nothing is written.
        If sCode = "" Or sWaarde = "" Then
            Exit Sub
        End If

        Dim decimalsValue As String = "INF"
        Dim node As XmlElement = Nothing
        Dim innerNode As XmlElement = Nothing

        If sDefaultValue = "" Then
            decimalsValue = ""
        ElseIf sDefaultValue = "0,00" Then
            decimalsValue = "2"
            ' vervang door (.) 
            sWaarde = sWaarde.Replace(",", ".")
        End If

        ' Only the exact strings True and False are lowercased; other casings pass unchanged.
        If sWaarde = "True" Or sWaarde = "False" Then
            sWaarde = sWaarde.ToLower
        End If

        Dim sDateValue As Date
        ' Only values containing - or / are tried as dates, so plain numbers are never rewritten.
        ' Parsing follows the current culture, and a parsed value is rewritten as yyyy-MM-dd.
        If (sWaarde.IndexOf("-") <> -1 Or sWaarde.IndexOf("/") <> -1) And Date.TryParse(sWaarde, sDateValue) Then
            sWaarde = Format(sDateValue, formatXbrlDatum)
        End If

        node = AcceptDoc.CreateElement(dataElement, dataTransportURL)
        parent.AppendChild(node)

        innerNode = AcceptDoc.CreateElement(elementId, dataTransportURL)
        innerNode.InnerText = sCode
        node.AppendChild(innerNode)
        innerNode = AcceptDoc.CreateElement(elementValue, dataTransportURL)
        innerNode.InnerText = sWaarde
        node.AppendChild(innerNode)

        ' The facts/decimals child is present only when sDefaultValue was not empty.
        If decimalsValue <> "" Then

            Dim factsNode As XmlElement
            Dim decimalsNode As XmlElement

            factsNode = AcceptDoc.CreateElement("common:facts", commonURL)
            node.AppendChild(factsNode)
            decimalsNode = AcceptDoc.CreateElement("common:decimals", commonURL)
            decimalsNode.InnerText = decimalsValue
            factsNode.AppendChild(decimalsNode)
        End If

    End Sub

End Class
End Namespace
