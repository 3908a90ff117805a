Imports System.IO
Imports FenriRaKrediet.PMfuncties
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml
Imports System.Xml.Schema
Imports FenriRaKrediet.PMGlobalisation
Imports System.Windows
Imports FenriRaKrediet.PMConstanten
Imports FenriRaKrediet.F_Kredietrapportage

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    Private Sub MaakXmlRow(ByRef doc As XmlDocument, ByRef group As XmlElement, dt As DataTable, drow As DataRow, iStartIndex As Integer, iEindIndex As Integer, Optional sID As String = "")
        Dim outerChild As XmlElement = Nothing
        Dim innerChild As XmlElement = Nothing
        ' Columns are taken by position, from iStartIndex through iEindIndex inclusive, so the
        ' table's column order decides what gets exported.
        For index As Integer = iStartIndex To iEindIndex
            Dim waarde As String = drow(index).ToString
            ' Empty cells produce no row, except for the
            ' DirectorsSupervisoryDirectorsSpecification group, where every column in the range is
            ' written even when empty so that each row keeps all its fields.
            If waarde = "" And sID <> "DirectorsSupervisoryDirectorsSpecification" Then Continue For
            Dim Key As String = dt.Columns(index).ColumnName
            'als de totalenkolommen voor de rechtsvormvelden aangevinkt zijn, mogen die niet in de Xbrl opgenomen worden
            If CheckRechtsvormEnConsolidatieEnCommFiscCode(Key) Then

                'toelichtingen afhankelijk van Rubrieken-checkbox
                If dt.TableName = virtualPMdtAlgemeen.TableName Then
                    ' On the general table a column is written only if it passes both the address
                    ' check and the period check.
                    If CheckAdresCode(Key) Then
                    Else
                        Continue For
                    End If
                    If CheckVastgesteldEnAfwijkendePeriodeCode(Key) Then
                    Else
                        Continue For
                    End If

                ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                    'if toelichtingcode on balanscode pagina, then verwerken, anders "Continue for" voor de volgende kolom
                    If CheckToelichtingBalansMeervoudigCode(Key) Then
                    Else
                        Continue For
                    End If

                ElseIf dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Then
                    'if toelichtingscode on overige toelichtingenpagina, then verwerken, anders "Continue for" voor de volgende kolom
                    If CheckOverigeToelichtingenMeervoudigCode(Key) Then

                    Else
                        Continue For
                    End If
                    'anders: gewone Then, niet naar de volgende kolom gaan
                End If

                If sID <> "" Then
                    ' Grouped rows get the group id in front of the column name, e.g. sID "X" and
                    ' column "Name" give the code "X,Name".
                    Key = sID & "," & Key
                End If
                'oescale(LEI): INF
                'decimal: 2
                'decimals="2" unitRef="EUR" to each monetary value in the compact format only, so here that does not apply.

                Dim sRoundingMethod As String = ""
                ' The rounding is taken from the column's default value: "0" gives INF and "0,00"
                ' gives 2 decimals. Any other default writes no RoundingMethod element.
                Dim sDefaultValue As String = String.Format("{0}", dt.Columns(index).DefaultValue)
                If sDefaultValue = "0" Then
                    sRoundingMethod = "INF"
                ElseIf sDefaultValue = "0,00" Then
                    sRoundingMethod = "2"
                    ' The comma is turned into a dot only for two-decimal columns, e.g. "1234,56"
                    ' becomes "1234.56".
                    waarde = waarde.Replace(",", ".")
                End If
                ' Only the exact strings "True" and "False" are lowered; other casings pass
                ' through unchanged.
                If waarde = "True" Or waarde = "False" Then
                    waarde = waarde.ToLower     'must be lowercase to be read by the validated XSD file
                End If
                waarde = waarde.Replace("€", "EUR")
                'Replace '’' (alt146) with "'"
                waarde = waarde.Replace(Chr(146), "'"c)

                'Dates must either be in yyyyMMdd (DIGI: cann no longer be mapped in the Charts!!), yyyy-MM-dd - COMMON format or yyyy/MM/dd - FINNST format
                'Some date fields should not be a date picker, forcing the user to input a specific date).
                'e.g. for the fields with "if applicable" and a date OR blank.
                Dim dtDateValue As DateTime
                ' The separator check stops plain numbers and yyyyMMdd strings from being parsed
                ' as dates. TryParse uses the current culture, so the day and month order of the
                ' input follows that culture.
                If (waarde.IndexOf("-") <> -1 Or waarde.IndexOf("/") <> -1) And System.DateTime.TryParse(waarde, dtDateValue) Then
                    waarde = Format(dtDateValue, sXbrlDatum)
                End If

                'generate xml
                outerChild = doc.CreateElement(sDatarow, sDatabridgeURL)
                group.AppendChild(outerChild)
                innerChild = doc.CreateElement(sAccountcode, sDatabridgeURL)
                innerChild.InnerText = Key
                outerChild.AppendChild(innerChild)
                innerChild = doc.CreateElement(sAccountname, sDatabridgeURL)
                innerChild.InnerText = Key
                outerChild.AppendChild(innerChild)
                innerChild = doc.CreateElement(sAccountvalue, sDatabridgeURL)
                innerChild.InnerText = waarde
                outerChild.AppendChild(innerChild)
                If sRoundingMethod <> "" Then
                    'nieuw standaard compact format
                    Dim innerInnerChild As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                    outerChild.AppendChild(innerInnerChild)
                    innerChild = doc.CreateElement("common:Decimals", sCommonURL)
                    innerChild.InnerText = sRoundingMethod
                    innerInnerChild.AppendChild(innerChild)
                End If
            End If  'enddif van checkrechtsvormenconsolidaties etc    
        Next
        If sID <> "" Then
            ' outerChild is reassigned for every row written, so Finalize goes only on the last
            ' row of the group. If no row was written, nothing is added.
            If Not outerChild Is Nothing Then
                innerChild = doc.CreateElement(sFinalize, sDatabridgeURL)
                outerChild.AppendChild(innerChild)
            End If
        End If

    End Sub

    Private Sub MaakXmlRowIndividueelElement(doc As XmlDocument, group As XmlElement, sCode As String, sWaarde As String, Optional sDefaultValue As String = "")
        ' A missing code or value writes nothing. Unlike MaakXmlRow, this applies none of the
        ' table or column checks and does not replace Chr(146).
        If sCode = "" Or sWaarde = "" Then Exit Sub
        Dim outerChild As XmlElement = Nothing
        Dim innerChild As XmlElement = Nothing
        Dim sRoundingMethod As String = ""
        If sDefaultValue = "0" Then
            sRoundingMethod = "INF"
        ElseIf sDefaultValue = "0,00" Then
            sRoundingMethod = "2"
            sWaarde = sWaarde.Replace(",", ".")
        End If
        If sWaarde = "True" Or sWaarde = "False" Then
            sWaarde = sWaarde.ToLower     'must be lowercase to be read by the validated XSD file
        End If
        sWaarde = sWaarde.Replace("€", "EUR")
        'Dates must either be in yyyyMMdd (DIGI: cann no longer be mapped in the Charts!!), yyyy-MM-dd - COMMON format or yyyy/MM/dd - FINNST format
        'Some date fields should not be a date picker, forcing the user to input a specific date).
        'e.g. for the fields with "if applicable" and a date OR blank.
        Dim dtDateValue As DateTime
        If (sWaarde.IndexOf("-") <> -1 Or sWaarde.IndexOf("/") <> -1) And System.DateTime.TryParse(sWaarde, dtDateValue) Then
            sWaarde = Format(dtDateValue, sXbrlDatum)
        End If

        'generate xml
        outerChild = doc.CreateElement(sDatarow, sDatabridgeURL)
        group.AppendChild(outerChild)
        innerChild = doc.CreateElement(sAccountcode, sDatabridgeURL)
        innerChild.InnerText = sCode
        outerChild.AppendChild(innerChild)
        innerChild = doc.CreateElement(sAccountname, sDatabridgeURL)
        innerChild.InnerText = sCode
        outerChild.AppendChild(innerChild)
        innerChild = doc.CreateElement(sAccountvalue, sDatabridgeURL)
        innerChild.InnerText = sWaarde
        outerChild.AppendChild(innerChild)
        If sRoundingMethod <> "" Then
            'nieuw standaard compact format
            Dim innerInnerChild As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
            outerChild.AppendChild(innerInnerChild)
            innerChild = doc.CreateElement("common:Decimals", sCommonURL)
            innerChild.InnerText = sRoundingMethod
            innerInnerChild.AppendChild(innerChild)
        End If

    End Sub

    ''' <summary>
    ''' Must run before anything else is appended to doc, because the declaration has to be the
    ''' document's first node.
    ''' </summary>
    Private Function MaakXmlDeclaration(ByRef doc As XmlDocument) As XmlDeclaration
        Dim declaration As XmlDeclaration
        declaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        doc.AppendChild(declaration)
        Return declaration
    End Function

    Private Function MaakXmlRoot(ByRef doc As XmlDocument) As XmlElement
        Dim attribute As XmlAttribute = Nothing
        'comment met aangemaakt datum
        Dim comment As XmlComment
        ' This comment is appended to the document before the root, so it appears outside the root
        ' element.
        comment = doc.CreateComment(" Northwind Solutions -  Datafile generated by BRANODEX-XBRL, version " & PMfuncties.HaalAssemblyVersie())
        doc.AppendChild(comment)
        'root
        Dim root As XmlElement
        root = doc.CreateElement(sDatabridge, sDatabridgeURL)
        doc.AppendChild(root)
        'attribuut xmlns:xsi
        attribute = doc.CreateAttribute("xmlns:xsi")
        attribute.Value = sXsiURL
        root.Attributes.Append(attribute)
        'attribuut xmlns:common
        attribute = doc.CreateAttribute("xmlns:common")
        attribute.Value = sCommonURL
        root.Attributes.Append(attribute)
        'attribuut xmlns:databridge
        attribute = doc.CreateAttribute("xmlns:" & sPrefixDatabridge)
        attribute.Value = sDatabridgeURL
        root.Attributes.Append(attribute)
        'attribuut xsi:schemaLocation
        attribute = doc.CreateAttribute("xsi:schemaLocation")
        attribute.Value = sSchemeURL
        root.Attributes.Append(attribute)

        Return root
    End Function

    Private Function MaakXmlHeader(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement
        'comment header
        Dim comment As XmlComment
        comment = doc.CreateComment("  Header  ")
        root.AppendChild(comment)
        Dim header As XmlElement
        header = doc.CreateElement("common:Header", sCommonURL)
        root.AppendChild(header)
        Dim child As XmlElement
        'naam
        child = doc.CreateElement("common:Name", sCommonURL)
        header.AppendChild(child)
        child.InnerText = txtNamebusiness.Text
        'omschrijving
        child = doc.CreateElement("common:Description", sCommonURL)
        header.AppendChild(child)
        child.InnerText = "?"
        'creation date
        child = doc.CreateElement("common:CreationDate", sCommonURL)
        header.AppendChild(child)
        ' In a Format pattern "/" is the culture's date separator, so the output follows the
        ' current culture. Creation and modification date are both always today.
        child.InnerText = Format(Today, "yyyy/MM/dd") '"2010-01-01"
        'modification date
        child = doc.CreateElement("common:ModificationDate", sCommonURL)
        header.AppendChild(child)
        child.InnerText = Format(Today, "yyyy/MM/dd") '"2010-01-01"

        Return header
    End Function

    Private Function MaakXmlDatasource(ByRef doc As System.Xml.XmlDocument, ByRef root As System.Xml.XmlElement) As System.Xml.XmlElement
        'comment datasource
        Dim comment As XmlComment
        comment = doc.CreateComment("  Datasource  ")
        root.AppendChild(comment)
        Dim datasource As XmlElement
        datasource = doc.CreateElement(sDatasource, sDatabridgeURL)
        root.AppendChild(datasource)

        Return datasource       'MaakXMLRow vullt de datasource verder op
    End Function

    Private Function MaakXmlDataGroup(ByRef doc As System.Xml.XmlDocument, ByRef source As System.Xml.XmlElement, Optional bDataGroupVorigePeriode As Boolean = False) As System.Xml.XmlElement
        'datagroup
        Dim datagroup As XmlElement
        Dim sSQLstart As Date = txtStartDateForFinancialPeriod.SelectedDate
        Dim sSQLeind As Date = txtEndDateForFinancialPeriod.SelectedDate
        ' The previous-period flag swaps both the start and the end date, and the comment then
        ' shows iRapportageJaar - 1.
        If bDataGroupVorigePeriode = True Then
            sSQLstart = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate
            sSQLeind = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate
        End If
        Dim start As String = Format(sSQLstart, sXbrlDatum).ToString
        Dim einde As String = Format(sSQLeind, sXbrlDatum).ToString
        Dim entitycode As String = HaalKvknummer()
        Dim dataGroupComment As XmlComment = doc.CreateComment("  Datagroup for " & IIf(bDataGroupVorigePeriode, (iRapportageJaar - 1).ToString, iRapportageJaar.ToString) & "  ")
        source.AppendChild(dataGroupComment)
        datagroup = doc.CreateElement(sDatagroup, sDatabridgeURL)
        source.AppendChild(datagroup)
        Dim child As XmlElement
        'periodestart
        child = doc.CreateElement("common:PeriodStart", sCommonURL)
        child.InnerText = start '"2010-01-01"
        datagroup.AppendChild(child)
        'periodeeinde
        child = doc.CreateElement("common:PeriodEnd", sCommonURL)
        child.InnerText = einde '"2010-01-01"
        datagroup.AppendChild(child)
        'periodeeindeperiode
        child = doc.CreateElement("common:PeriodInstant", sCommonURL)
        ' The instant date is always the same as the period end.
        child.InnerText = einde '"2010-01-01"
        datagroup.AppendChild(child)
        'entitycode
        child = doc.CreateElement("common:EntityCode", sCommonURL)
        child.InnerText = entitycode
        datagroup.AppendChild(child)
        'entityscheme
        child = doc.CreateElement("common:EntityScheme", sCommonURL)
        child.InnerText = sEntitySchemeURL
        datagroup.AppendChild(child)
        'currencycode
        child = doc.CreateElement("common:CurrencyCode", sCommonURL)
        child.InnerText = sCurrency
        datagroup.AppendChild(child)

        'scenariovenster
        Dim scenarioVenster As XmlElement
        'scenario grondslag
        scenarioVenster = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        ' The four scenario elements are written in a fixed order: basis, balance dimension,
        ' statement type, and financial data dimension.
        datagroup.AppendChild(scenarioVenster)
        child = doc.CreateElement("common:ElementName", sCommonURL)
        child.InnerText = sScenarioElementName
        scenarioVenster.AppendChild(child)
        Dim sScenarioElementValue As String = sScenarioElementValueGrondslagCommercieel
        ' Only the exact text "Fiscaal" selects the fiscal basis; anything else, including empty,
        ' counts as commercial.
        If sActieveGrondslagType = "Fiscaal" Then
            sScenarioElementValue = sScenarioElementValueGrondslagFiscaal
        End If
        child = doc.CreateElement("common:ElementValue", sCommonURL)
        child.InnerText = sScenarioElementValue
        scenarioVenster.AppendChild(child)
        'scenario balans
        scenarioVenster = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(scenarioVenster)
        child = doc.CreateElement("common:ElementName", sCommonURL)
        child.InnerText = sDimensionElementName
        scenarioVenster.AppendChild(child)
        child = doc.CreateElement("common:ElementValue", sCommonURL)
        child.InnerText = sDimensionElementValueGrondslag
        scenarioVenster.AppendChild(child)
        'scenario jaarrekening type
        scenarioVenster = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(scenarioVenster)
        child = doc.CreateElement("common:ElementName", sCommonURL)
        ' The "~" prefix keeps this element's name different from the first scenario element,
        ' which uses the same sScenarioElementName.
        child.InnerText = "~" & sScenarioElementName
        scenarioVenster.AppendChild(child)
        Dim sScenarioElementValueType As String = sScenarioElementValueTypeVennootschappelijk
        ' Any statement type other than exactly "Vennootschappelijk", including empty, is exported
        ' as consolidated.
        If sActieveJaarrekeningType <> "Vennootschappelijk" Then
            sScenarioElementValueType = sScenarioElementValueTypeGeconsolideerd
        End If
        child = doc.CreateElement("common:ElementValue", sCommonURL)
        child.InnerText = sScenarioElementValueType
        scenarioVenster.AppendChild(child)
        'scenario financiele data
        scenarioVenster = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        datagroup.AppendChild(scenarioVenster)
        child = doc.CreateElement("common:ElementName", sCommonURL)
        child.InnerText = sDimensionElementName
        scenarioVenster.AppendChild(child)
        child = doc.CreateElement("common:ElementValue", sCommonURL)
        child.InnerText = sDimensionElementValueType
        scenarioVenster.AppendChild(child)

        Return datagroup
    End Function

    Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As RoutedEventArgs)

        Dim sResultaat As String = txtResultForTheYear.Text
        If sResultaat <> "" Then
            Dim txtTextBox As System.Windows.Controls.TextBox = Nothing
            ' Only a BV or NV adds the result to retained earnings; every other legal form adds it
            ' to the equity of natural persons.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtTextBox = txtEquityBusinessNaturalPersons
            Else
                txtTextBox = txtRetainedEarnings
            End If
            Try
                ' The implicit String to Double conversion uses the current culture and throws on
                ' empty or non-numeric text. The catch then replaces a non-numeric target with the
                ' result alone, e.g. target "" and result "5000" give "5000", while target "1000" and
                ' result "250" give "1250".
                Dim dBalanstotaal As Double = txtTextBox.Text
                Dim dResultaat As Double = sResultaat
                txtTextBox.Text = (dBalanstotaal + dResultaat).ToString
                ' The result field is cleared in both paths, so a second click cannot add the same
                ' result twice.
                txtResultForTheYear.Text = ""
            Catch ex As Exception
                If Not IsNumeric(txtTextBox.Text) Then
                    txtTextBox.Text = sResultaat
                End If
                txtResultForTheYear.Text = ""
            End Try
        End If
    End Sub

    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        'na resultaatverdeling wordt alleen geconfronteerd met een resultaat tijdens het afsluiten van het boekjaar. Tijdens het boekjaar willen we dit type resultaat niet invoeren
        Dim eCmdBalansVerwerkenResultaatVisibility As Visibility = Visibility.Hidden
        ' Any error while reading the selection leaves the button hidden. It becomes visible only
        ' when the selected item's content is exactly "Na".
        Try
            Dim cmbBoxItem As System.Windows.Controls.ComboBoxItem = CType(cmbBalanceSheetBeforeAfterAppropriationResults.SelectedItem, System.Windows.Controls.ComboBoxItem)
            If Not cmbBoxItem Is Nothing AndAlso cmbBoxItem.Content.ToString = "Na" Then
                eCmdBalansVerwerkenResultaatVisibility = Visibility.Visible
            End If
        Catch ex As Exception
        End Try

        cmdBalansVerwerkenResultaat.Visibility = eCmdBalansVerwerkenResultaatVisibility
    End Sub

End Class
End Namespace
