' Builds an XBRL export of the credit report and checks the form data before exporting. The export
' writes a user-chosen file: it fills an AcceptDataTransport document from the form's text boxes,
' passes it to AcceptService to turn it into XBRL, and saves the result. A second set of helpers
' builds a databridge XML tree by hand, and each returns the node it creates so the next can
' append to it. The declaration and root go into the document, header and datasource go under the
' root, datagroups go under the datasource, and datarows go under a datagroup. Validation copies
' the form into the data tables first, then gathers every problem into the shared sTekstCheckData
' text before deciding.
Option Explicit On
Option Infer On

Imports rvs = BRANODEX.CompositeControls.RekenVeldStijl
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Input
Imports System.Xml
Imports BRANODEX.Services

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2 : Inherits Window : Implements INotifyPropertyChanged

#Region "Symbid XBRL export"

    ''' <summary>
    ''' Writes datarows for a table that holds several rows per ID. It collects the distinct IDs for
    ''' the requested period and skips IDs that fail the legal-form/consolidation check in two
    ''' specific tables. It also skips IDs for which HaalAfwijkendeStartEnEindIndex returns False.
    ''' For the rest it sends each matching row to MaakXmlRow, limited to the column range that call
    ''' supplies.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable, Optional ByVal sComment As String = "", _
                                  Optional ByVal sZeerOptioneleIdFilter As String = "", _
                                  Optional ByVal bBetreftVorigePeriode As Boolean = False, _
                                  Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        'Vul de datarows met afwijkende periode

        If dt.Rows.Count = 0 Then Exit Sub

        Dim ndt As DataTable
        Dim cmt As XmlComment

        ' The comment is written only when text is given, padded with spaces inside the comment
        ' markers.
        If sComment <> "" Then
            cmt = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(cmt)
        End If

        ndt = New DataTable
        ndt.Columns.Add("ID")
        ' sZeerOptioneleIdFilter is appended with no separator, so a caller must start it with its
        ' own " AND ". For example, the previous period with " AND ID='7'" gives
        ' "IsVorigePeriode=1 AND ID='7'".
        Dim rFilter As DataRow() = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sZeerOptioneleIdFilter)
        Dim i As Integer
        Dim sID As String
        Dim ndr As DataRow
        For i = 0 To rFilter.Length - 1
            sID = rFilter(i)("ID").ToString
            ' ndt serves as a set of distinct IDs: an ID is added only the first time it appears,
            ' so an ID spread over several rows is processed once.
            If ndt.Select("ID='" & sID & "'").Length = 0 Then
                ndr = ndt.NewRow
                ndr("ID") = sID
                ndt.Rows.Add(ndr)
            End If
        Next

        Dim r As DataRow
        Dim s As String
        For Each r In ndt.Select("")
            s = r("ID").ToString

            ' For these two tables an ID that fails CheckRechtsvormEnConsolidatieTuple is skipped
            ' entirely; the GoTo jumps to the label at the end of the loop body and acts as a
            ' Continue For.
            If (dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName) AndAlso
                CheckRechtsvormEnConsolidatieTuple(s) = False Then GoTo VolgendeWaarde

            Dim iVanafKolom As Integer = 0
            Dim iTotMetKolom As Integer = 0

            ' The two column variables start at 0 and are handed to the call so it can set the
            ' column range; when it returns False the ID produces no XML at all.
            If HaalAfwijkendeStartEnEindIndex(s, iVanafKolom, iTotMetKolom) Then
                Dim arDt As DataRow()
                ' This re-query uses only the ID and the period flag; the optional extra filter
                ' from the first query is not applied again.
                arDt = dt.Select("ID='" & s & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))

                Dim nr As DataRow

                For Each nr In arDt
                    'Vraag de datarows op zodat ze gevuld kunnen worden
                    MaakXmlRow(doc, group, dt, nr, iVanafKolom, iTotMetKolom, s, bBetreftVorigePeriodeMaarInHuidige)
                Next
            End If

' Jump target for skipped IDs; it sits just before Next so the loop moves on to the following ID.
VolgendeWaarde:
        Next

    End Sub

    ''' <summary>
    ''' Emits one datarow per non-empty cell in columns iStartIndex to iEindIndex, inclusive. The
    ''' column name becomes the account code after the table-specific checks, and values are
    ''' normalised for XBRL: decimal point, lower-case booleans, EUR, and the sXbrlDatum date
    ''' format. When sID is given, codes are prefixed with it, and a finalize element closes the
    ''' last datarow written for that row.
    ''' </summary>
    Private Sub MaakXmlRow(ByRef doc As XmlDocument, ByRef group As XmlElement, dt As DataTable, drow As DataRow, iStartIndex As Integer, iEindIndex As Integer,
                           Optional ByVal sID As String = "", _
                           Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
        'Vul de datarow

        Dim xmlDatarow As XmlElement = Nothing
        Dim item As XmlElement = Nothing

        For i As Integer = iStartIndex To iEindIndex

            ' A DBNull cell converts to an empty string, so null and empty cells are both skipped
            ' without output.
            Dim value As String = drow(i).ToString
            If value = "" Then Continue For

            Dim field As String = dt.Columns(i).ColumnName

            ' This check gets the raw column name, before "VorigePeriode" is stripped, together
            ' with the flag for previous-period data reported in the current period.
            If dt.TableName = virtualPMdtToelichtingWenvMeervoudig.TableName AndAlso CheckToelichtingWenvMeervoudigCode(field, bBetreftVorigePeriodeMaarInHuidige) = False Then Continue For
            ' Previous-period columns map to the same code as current ones; for example,
            ' "EquityVorigePeriode" becomes "Equity".
            field = field.Replace("VorigePeriode", "")

            If CheckRechtsvormEnConsolidatieEnCommFiscCode(field) = False Then Continue For

            If dt.TableName = virtualPMdtAlgemeen.TableName Then
                If CheckAdresCode(field) = False Then Continue For

                If CheckVastgesteldEnAfwijkendePeriodeCode(field) = False Then Continue For
            ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                If CheckToelichtingBalansMeervoudigCode(field) = False Then Continue For
            End If

            ' For example, sID "3" and field "Amount" give the code "3,Amount", which ties the
            ' value to its tuple.
            If sID <> "" Then field = sID & "," & field

            Dim iccDec As String = ""
            ' The column's DefaultValue decides precision. A default of "0" marks whole amounts
            ' and gets Decimals INF with the value unchanged. A default of "0,00" gets Decimals 2
            ' and has its decimal comma swapped, so "1234,56" becomes "1234.56". Any other default
            ' gets no rounding element.
            Dim sValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)
            If sValue = "0" Then
                iccDec = "INF"
            ElseIf sValue = "0,00" Then
                iccDec = "2"
                value = value.Replace(",", ".")
            End If

            ' Converts .NET's "True"/"False" text to the lower-case form XML booleans use.
            If value = "True" Or value = "False" Then value = value.ToLower

            'Standaardisatie voor de ICC's
            value = value.Replace("€", "EUR")

            ' Replaces character code 146 with a plain apostrophe; MaakXmlRowIndividueelElement
            ' does not do this.
            value = value.Replace(Chr(146), "'"c)

            'Format datums
            Dim dtm As Date
            ' Only values containing a dash or slash are tried as dates, so plain numbers such as
            ' "1234.56" are not reformatted. TryParse uses the current culture.
            If (value.IndexOf("-") <> -1 Or value.IndexOf("/") <> -1) And DateTime.TryParse(value, dtm) Then
                value = Format(dtm, sXbrlDatum)
            End If


            ' Each cell gets its own datarow, so one DataRow can produce several datarows in the
            ' group.
            xmlDatarow = doc.CreateElement(sDatarow, sDatabridgeURL)
            group.AppendChild(xmlDatarow)

            item = doc.CreateElement(sAccountcode, sDatabridgeURL)
            item.InnerText = field
            xmlDatarow.AppendChild(item)

            ' The account name is filled with the same text as the account code.
            item = doc.CreateElement(sAccountname, sDatabridgeURL)
            item.InnerText = field
            xmlDatarow.AppendChild(item)

            item = doc.CreateElement(sAccountvalue, sDatabridgeURL)
            item.InnerText = value
            xmlDatarow.AppendChild(item)

            If iccDec <> "" Then
                Dim rm As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                xmlDatarow.AppendChild(rm)
                item = doc.CreateElement("common:Decimals", sCommonURL)
                item.InnerText = iccDec
                rm.AppendChild(item)
            End If
        Next

        ' Runs after the loop, so the finalize marker goes only on the last datarow created. If
        ' every cell was skipped, xmlDatarow is still Nothing and no marker is added.
        If sID <> "" AndAlso xmlDatarow IsNot Nothing Then
            item = doc.CreateElement(sFinalize, sDatabridgeURL)
            xmlDatarow.AppendChild(item)
        End If
    End Sub

    ''' <summary>
    ''' Writes a single datarow from a code and value given directly. It normalises the value like
    ''' MaakXmlRow, but applies no table checks and no ID prefix. It takes the precision from
    ''' sDefaultValue instead of a column default. An empty code or value writes nothing.
    ''' </summary>
    Private Sub MaakXmlRowIndividueelElement(doc As XmlDocument, group As XmlElement, sCode As String, sWaarde As String, Optional sDefaultValue As String = "")
        If sCode = "" Or sWaarde = "" Then Exit Sub

        Dim iccDec As String = ""
        Dim xmlDatarow As XmlElement = Nothing
        Dim item As XmlElement = Nothing

        ' Same mapping as in MaakXmlRow: "0" gives INF, and "0,00" gives 2 decimals with the comma
        ' turned into a point.
        If sDefaultValue = "0" Then
            iccDec = "INF"
        ElseIf sDefaultValue = "0,00" Then
            iccDec = "2"
            sWaarde = sWaarde.Replace(",", ".")
        End If

        If sWaarde = "True" Or sWaarde = "False" Then sWaarde = sWaarde.ToLower

        'Standaardisatie voor de ICC's
        sWaarde = sWaarde.Replace("€", "EUR")

        Dim dtm As Date
        ' Only dash- or slash-containing values are parsed as dates, keeping numeric values out of
        ' the date format.
        If (sWaarde.IndexOf("-") <> -1 Or sWaarde.IndexOf("/") <> -1) And DateTime.TryParse(sWaarde, dtm) Then
            sWaarde = Format(dtm, sXbrlDatum)
        End If


        xmlDatarow = doc.CreateElement(sDatarow, sDatabridgeURL)
        group.AppendChild(xmlDatarow)

        item = doc.CreateElement(sAccountcode, sDatabridgeURL)
        item.InnerText = sCode
        xmlDatarow.AppendChild(item)

        item = doc.CreateElement(sAccountname, sDatabridgeURL)
        item.InnerText = sCode
        xmlDatarow.AppendChild(item)

        item = doc.CreateElement(sAccountvalue, sDatabridgeURL)
        item.InnerText = sWaarde
        xmlDatarow.AppendChild(item)

        If iccDec <> "" Then
            Dim rm As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
            xmlDatarow.AppendChild(rm)
            item = doc.CreateElement("common:Decimals", sCommonURL)
            item.InnerText = iccDec
            rm.AppendChild(item)
        End If
    End Sub

    ''' <summary>
    ''' XmlDocument only accepts a declaration as the document's first node, so this must be called
    ''' before MaakXmlRoot appends anything.
    ''' </summary>
    Private Function MaakXmlDeclaration(ByRef doc As XmlDocument) As XmlDeclaration
        Dim xdc As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        doc.AppendChild(xdc)

        MaakXmlDeclaration = xdc
    End Function

    ''' <summary>
    ''' Appends a version comment and then the root element in the databridge namespace. It declares
    ''' the xsi, common and databridge prefixes as explicit attributes on the root and adds the
    ''' schema location. It returns the root so the header and datasource can be attached under it.
    ''' </summary>
    Private Function MaakXmlRoot(ByRef doc As XmlDocument) As XmlElement
        Dim attr As XmlAttribute = Nothing

        Dim cmt As XmlComment = doc.CreateComment(" WelraLor -  Datafile generated by BRANODEX-XBRL, version " & PMfuncties.HaalAssemblyVersie())
        doc.AppendChild(cmt)

        Dim root As XmlElement = doc.CreateElement(sDatabridge, sDatabridgeURL)
        doc.AppendChild(root)

        attr = doc.CreateAttribute("xmlns:xsi")
        attr.Value = sXsiURL
        root.Attributes.Append(attr)

        attr = doc.CreateAttribute("xmlns:common")
        attr.Value = sCommonURL
        root.Attributes.Append(attr)

        attr = doc.CreateAttribute("xmlns:" & sPrefixDatabridge)
        attr.Value = sDatabridgeURL
        root.Attributes.Append(attr)

        ' The xsi prefix on this attribute relies on the xmlns:xsi declaration added above it on
        ' the same element.
        attr = doc.CreateAttribute("xsi:schemaLocation")
        attr.Value = sSchemeURL
        root.Attributes.Append(attr)

        MaakXmlRoot = root
    End Function

    ''' <summary>
    ''' Adds the header under the root: the business name from the form, a fixed "?" description,
    ''' and today's date as both creation and modification date.
    ''' </summary>
    Private Function MaakXmlHeader(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement
        Dim cmt As XmlComment = doc.CreateComment("  Header  ")
        root.AppendChild(cmt)

        Dim header As XmlElement = doc.CreateElement("common:Header", sCommonURL)
        root.AppendChild(header)

        Dim item As XmlElement = doc.CreateElement("common:Name", sCommonURL)
        header.AppendChild(item)
        item.InnerText = txtNameBusiness.Text

        item = doc.CreateElement("common:Description", sCommonURL)
        header.AppendChild(item)
        item.InnerText = "?"

        item = doc.CreateElement("common:CreationDate", sCommonURL)
        header.AppendChild(item)
        ' In a .NET custom format, "/" is the culture's date separator, so the separator written
        ' depends on the current culture.
        item.InnerText = Format(Today, "yyyy/MM/dd")

        item = doc.CreateElement("common:ModificationDate", sCommonURL)
        header.AppendChild(item)
        item.InnerText = Format(Today, "yyyy/MM/dd")

        MaakXmlHeader = header
    End Function

    ''' <summary>
    ''' Creates the empty datasource container under the root; MaakXmlDataGroup appends its
    ''' datagroups to the element returned here.
    ''' </summary>
    Private Function MaakXmlDatasource(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement
        Dim cmt As XmlComment = doc.CreateComment("  Datasource  ")
        root.AppendChild(cmt)

        Dim dsource As XmlElement = doc.CreateElement(sDatasource, sDatabridgeURL)
        root.AppendChild(dsource)

        MaakXmlDatasource = dsource
    End Function

    ''' <summary>
    ''' Adds a datagroup for the current or previous period under the datasource. It holds the
    ''' period start and end, an instant equal to the end date, the entity code and scheme, and the
    ''' currency. Four scenario entries follow, in two name/dimension pairs: first the basis of
    ''' preparation, then the statement type. SelectedDate.Value throws when the chosen period's
    ''' date picker is empty.
    ''' </summary>
    Private Function MaakXmlDataGroup(ByRef doc As XmlDocument, ByRef source As XmlElement, Optional bDataGroupVorigePeriode As Boolean = False) As XmlElement
        Dim datestart As Date = txtStartDateForFinancialPeriod.SelectedDate.Value
        Dim dateend As Date = txtEndDateForFinancialPeriod.SelectedDate.Value
        If bDataGroupVorigePeriode Then
            datestart = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate.Value
            dateend = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate.Value
        End If

        Dim periodestart As String = Format(datestart, sXbrlDatum).ToString  '2013-01-01 , moet ingevuld worden met de eerste periode van de volgende strook onder
        Dim periodeend As String = Format(dateend, sXbrlDatum).ToString        '2013-12-31, moet ingevuld worden met de laatste periode van de onderstaande strook
        Dim EntityCode As String = HaalKvknummer()
        ' The comment labels the group with the report year, or one year earlier for the previous
        ' period.
        Dim cmt As XmlComment = doc.CreateComment("  Datagroup for " & IIf(bDataGroupVorigePeriode, (iRapportageJaar - 1).ToString, iRapportageJaar.ToString) & "  ")
        source.AppendChild(cmt)

        Dim datagroup As XmlElement = doc.CreateElement(sDatagroup, sDatabridgeURL)
        source.AppendChild(datagroup)

        Dim item As XmlElement

        item = doc.CreateElement("common:PeriodStart", sCommonURL)
        item.InnerText = periodestart
        datagroup.AppendChild(item)

        item = doc.CreateElement("common:PeriodEnd", sCommonURL)
        item.InnerText = periodeend
        datagroup.AppendChild(item)

        item = doc.CreateElement("common:PeriodInstant", sCommonURL)
        item.InnerText = periodeend
        datagroup.AppendChild(item)

        item = doc.CreateElement("common:EntityCode", sCommonURL)
        item.InnerText = EntityCode
        datagroup.AppendChild(item)

        item = doc.CreateElement("common:EntityScheme", sCommonURL)
        item.InnerText = sEntitySchemeURL
        datagroup.AppendChild(item)

        item = doc.CreateElement("common:CurrencyCode", sCommonURL)
        item.InnerText = sCurrency
        datagroup.AppendChild(item)

        'Symbid dimensies
        Dim eSC As XmlElement = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(eSC)

        item = doc.CreateElement("common:ElementName", sCommonURL)
        item.InnerText = sScenarioElementName
        eSC.AppendChild(item)

        'Default basis grondslag commercieel
        Dim sWaarde As String = sScenarioElementValueGrondslagCommercieel
        ' Only the exact text "Fiscaal" selects the fiscal value; any other basis stays
        ' commercial.
        If sActieveGrondslagType = "Fiscaal" Then
            sWaarde = sScenarioElementValueGrondslagFiscaal
        End If

        item = doc.CreateElement("common:ElementValue", sCommonURL)
        item.InnerText = sWaarde
        eSC.AppendChild(item)

        eSC = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(eSC)

        item = doc.CreateElement("common:ElementName", sCommonURL)
        item.InnerText = sDimensionElementName
        eSC.AppendChild(item)

        item = doc.CreateElement("common:ElementValue", sCommonURL)
        item.InnerText = sDimensionElementValueGrondslag
        eSC.AppendChild(item)

        eSC = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(eSC)

        item = doc.CreateElement("common:ElementName", sCommonURL)
        ' The second scenario pair repeats the scenario element name with a leading "~" and
        ' carries the statement type instead of the basis.
        item.InnerText = "~" & sScenarioElementName
        eSC.AppendChild(item)

        'Default basis type enkelvoudig
        sWaarde = sScenarioElementValueTypeEnkelvoudig
        ' Any value other than exactly "Enkelvoudig" selects the consolidated value.
        If sActieveJaarrekeningType <> "Enkelvoudig" Then
            sWaarde = sScenarioElementValueTypeGeconsolideerd
        End If

        item = doc.CreateElement("common:ElementValue", sCommonURL)
        item.InnerText = sWaarde
        eSC.AppendChild(item)

        eSC = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(eSC)

        item = doc.CreateElement("common:ElementName", sCommonURL)
        item.InnerText = sDimensionElementName
        eSC.AppendChild(item)

        item = doc.CreateElement("common:ElementValue", sCommonURL)
        item.InnerText = sDimensionElementValueType
        eSC.AppendChild(item)

        MaakXmlDataGroup = datagroup
    End Function

    ''' <summary>
    ''' Asks for a target folder, shows a wait cursor and a progress window, and builds the XBRL
    ''' from the form's text boxes through AcceptDataTransport and AcceptService. It writes the
    ''' result as a .xbrl file. It returns False on cancel or on any exception, and True otherwise,
    ''' including when the service returns an empty string and no file is written.
    ''' </summary>
    Private Function MaakExportXmlSymbid() As Boolean
        Dim fd As New Windows.Forms.FolderBrowserDialog
        fd.Description = "Selecteer de map waarin de instance moet worden opgeslagen..."
        ' Cancelling returns before the cursor or message window is touched, so there is nothing
        ' to restore.
        If fd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False

        Dim sDirectory As String = fd.SelectedPath

        'Schauw spinnen
        Mouse.OverrideCursor = Cursors.Wait

        Dim msg As New frmMsgBox
        msg.txtMsg.Text = "Genereren van xbrl instance..."
        msg.txtProcedureInfo.Text = "De applicatie maakt een instance bestand aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        msg.Show()

        ' Lets the message window paint before the export blocks the UI thread.
        PMmisc.DoEvents()

        Try
            Dim sTaxonomie As String

            Dim eRapportageJaar As Integer = iRapportageJaar

            ' Only year 2013 uses the older entry point; 2014 and every other year share the 2014
            ' entry point.
            If eRapportageJaar = 2013 Then
                sTaxonomie = "http://www.nltaxonomie.nl/8.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2013.xsd"
            ElseIf eRapportageJaar = 2014 Then
                sTaxonomie = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
            Else
                sTaxonomie = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
            End If


            Dim sBw2Prefix As String = "bw2-i_"

            ' Years after 2013 get the longer prefix; for example, 2014 produces element names
            ' such as "venj-bw2-i_Assets", while 2013 and earlier keep "bw2-i_Assets".
            If eRapportageJaar > 2013 Then
                sBw2Prefix = "venj-" & sBw2Prefix
            End If
            Dim sRjPrefix As String = "rj-i_" 'Dit wordt gebruikt voor specifieke rechtsvorm tags

            ' Consolidated is the default; only exactly "Enkelvoudig" switches to separate,
            ' matching the choice made in MaakXmlDataGroup.
            Dim eJaarrekeningType As AcceptDataTransport.FinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember
            If sActieveJaarrekeningType = "Enkelvoudig" Then
                eJaarrekeningType = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
            End If

            Dim eGrondslagType As AcceptDataTransport.BasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
            If sActieveGrondslagType = "Fiscaal" Then
                eGrondslagType = AcceptDataTransport.BasisOfPreparationMember.FiscalMember
            End If

            Dim ac As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.KvK, eRapportageJaar, eGrondslagType, eJaarrekeningType)
            ac.MaakAcceptDoc()
            ' The number set here is read back later to build the file name.
            ac.KvkNummer = HaalKvknummer()

            'Toevoegen common data
            Dim periodestart As Date = txtStartDateForFinancialPeriod.SelectedDate.Value
            Dim dateend As Date = txtEndDateForFinancialPeriod.SelectedDate.Value
            Dim nod As XmlElement = ac.MaakAcceptCommonDataGroup(periodestart, dateend, True)

            'Financiële gegevens
            Dim ndataGroupScenario As XmlElement = ac.MaakXmlDataGroupScenario(nod, False, True, AcceptDataTransport.EquityComponentsMember.EquityMember)
            ' The same default "0" is passed for every element below.
            Dim sDefaultValue As String = "0"

            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "Assets", txtAssets.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "TradeReceivables", txtTradeReceivables.Text, sDefaultValue)
            ' This element always receives the literal value "0" rather than form input.
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "TradeReceivablesMaturityExceedingOneYear", "0", sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "CashAndCashEquivalents", txtCashAndCashEquivalents.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "AssetsCurrent", txtAssetsCurrent.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "Equity", txtEquity.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "LiabilitiesCurrent", txtLiabilitiesCurrent.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "OperatingIncome", txtOperatingIncome.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "CostsRawMaterialsConsumables", txtCostsRawMaterialsConsumables.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "CostsOutsourcedWorkOtherExternalExpenses", txtCostsOutsourcedWorkOtherExternalExpenses.Text, sDefaultValue)
            ' This single element uses the rj prefix, which does not change with the reporting
            ' year.
            ac.MaakAcceptDataElement(ndataGroupScenario, sRjPrefix & "EmployeeBenefitsExpenses", txtEmployeeBenefitsExpenses.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "DepreciationTangibleAssetsAmortisationIntangibleAssets", txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "OperatingExpensesOther", txtOperatingExpensesOther.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "OperatingExpenses", txtOperatingExpenses.Text, sDefaultValue)
            ac.MaakAcceptDataElement(ndataGroupScenario, sBw2Prefix & "NetResultAfterTax", txtNetResultAfterTax.Text, sDefaultValue)

            'Schrijf naar file
            Dim bi As New AcceptService
            Dim sXbrl As String = bi.GenerateAcceptXbrl(ac.AcceptDoc.OuterXml, sTaxonomie, iRapportageJaar, LicentieService.Current.Licentiehouder.LicentieNummer)

            ' An empty result writes no file and shows no message; the function still returns
            ' True.
            If sXbrl <> "" Then
                ' The name combines a fixed prefix, the chamber number and the period end as
                ' two-digit month followed by four-digit year.
                Dim sFilenameBase As String = "Symbid_" & ac.KvkNummer & "_" & Format(dateend, "MMyyyy")
                Dim sFilenameXbrlNameFile As String = sDirectory & "\" & sFilenameBase & ".xbrl"

                ' WriteAllText creates the file or overwrites an existing one with the same name.
                System.IO.File.WriteAllText(sFilenameXbrlNameFile, sXbrl)

                PMmisc.Information("Instance '" & sFilenameBase & ".xbrl' opgeslagen in de map '" & sDirectory & "'.", Me)
            End If

        Catch ex As Exception
            ' Any failure closes the message window and resets the cursor, shows the reason to the
            ' user, then returns False.
            msg.Close()
            ' Resetting OverrideCursor to Nothing returns control of the cursor to the individual
            ' elements.
            Mouse.OverrideCursor = Nothing
            PMmisc.Information("Het aanmaken van de instance is mislukt: " & ex.Message, Me)
            Return False
        End Try

        msg.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function


    ''' <summary>
    ''' The form is saved into the data tables first, so the checks see the values currently on
    ''' screen rather than older table contents.
    ''' </summary>
    Private Function ControlerenSymbid() As Boolean
        OpslaanDataVanFormulierInDataTables()
        If CheckSymbidData() = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Clears the shared message text, then checks three sections in turn, resetting the counter
    ''' before each one. Messages from all sections accumulate in sTekstCheckData. Any message at
    ''' all makes the check fail and is shown to the user in a single dialog.
    ''' </summary>
    Private Function CheckSymbidData() As Boolean
        iTellerCheckData = 0
        sTekstCheckData = ""
        CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen, False)
        CheckDataConsistentieSymbid(sAlgemeen)
        iTellerCheckData = 0
        CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, False)
        CheckDataConsistentieSymbid(sBalans)
        iTellerCheckData = 0
        CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, False)
        CheckDataConsistentieSymbid(sWenv)

        If sTekstCheckData <> "" Then
            ' Wraps the collected messages with an introduction and an instruction to correct the
            ' values before exporting.
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u de export kunt afronden."
            PMmisc.Information(sTekstCheckData, Me)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Adds section-specific consistency messages through VulTekstCheckData. Both the general and
    ''' balance sections read Rows(0), so their tables must hold at least one row or an exception is
    ''' thrown. The income statement case has no checks, and an unknown section name adds nothing.
    ''' </summary>
    Private Sub CheckDataConsistentieSymbid(ByVal sOnderdeel As String)
        Dim sCheckDataFout As String = ""
        Dim sCheckOnderdeelVoorMessage As String = "Huidige periode - "

        Select Case sOnderdeel
            Case sAlgemeen
                Dim rAlgemeen As DataRow = virtualPMdtAlgemeen.Rows(0)

                If HaalKvknummer() = "" Then
                    sCheckDataFout = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sCheckDataFout, sAlgemeen)
                End If

                ' Each missing date gets its own message; the order check runs only when both
                ' dates are present.
                If rAlgemeen("StartDateForFinancialPeriod") Is DBNull.Value Or rAlgemeen("EndDateForFinancialPeriod") Is DBNull.Value Then
                    If rAlgemeen("StartDateForFinancialPeriod") Is DBNull.Value Then
                        sCheckDataFout = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckDataFout, sAlgemeen)
                    End If

                    If rAlgemeen("EndDateForFinancialPeriod") Is DBNull.Value Then
                        sCheckDataFout = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sCheckDataFout, sAlgemeen)
                    End If
                Else
                    Dim dBegin As Date = CDate(rAlgemeen("StartDateForFinancialPeriod"))
                    Dim dEind As Date = CDate(rAlgemeen("EndDateForFinancialPeriod"))

                    ' Equal begin and end dates pass; only a begin date after the end date is
                    ' reported.
                    If dBegin > dEind Then
                        sCheckDataFout = "De begindatum van de rapportage (" & Format(dBegin, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEind, "dd-MM-yyyy") & ") liggen."
                        VulTekstCheckData(sCheckDataFout, sAlgemeen)
                    End If
                End If

            Case sBalans
                'Check  tallano versus passiva
                Dim rBalans As DataRow = virtualPMdtBalans.Rows(0)
                Dim sTotaalTallano As String = rBalans("Assets").ToString
                Dim sTotaalPassiva As String = rBalans("EquityAndLiabilities").ToString

                ' The totals are compared as text, so "100" and "100,00" count as different. A
                ' filled total against an empty one is shown as, for example, "(500<>leeg)".
                If sTotaalTallano <> sTotaalPassiva Then
                    sTekstCheckGelijkheid = "(" + IIf(sTotaalTallano = "", "leeg", sTotaalTallano) + "<>" + IIf(sTotaalPassiva = "", "leeg", sTotaalPassiva) + ")"
                    sCheckDataFout = sCheckOnderdeelVoorMessage & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                    VulTekstCheckData(sCheckDataFout, sOnderdeel)
                End If

                ' When both totals are empty the texts are equal, so only this message appears.
                ' When just one is empty, both this message and the mismatch message are added.
                If sTotaalTallano = "" Or sTotaalPassiva = "" Then
                    sCheckDataFout = sCheckOnderdeelVoorMessage & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                    VulTekstCheckData(sCheckDataFout, sOnderdeel)
                End If

            Case sWenv
        End Select

    End Sub

#End Region

End Class
End Namespace
