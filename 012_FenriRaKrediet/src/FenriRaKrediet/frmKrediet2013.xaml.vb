' Builds a databridge XML file for a credit report from the window's fields and data tables, and
' posts the year's result into equity. MaakXmlDeclaration, MaakXmlRoot, MaakXmlHeader,
' MaakXmlDatasource and MaakXmlDataGroup create the document skeleton, and each returns the
' element the next level attaches to: the declaration and root go on the document, the header and
' datasource go under the root, and data groups go under the datasource. MaakXmlRow and
' MaakXmlRowIndividueelElement then append data-row elements under a data group, each holding an
' account code, an account name, a value and an optional rounding block. Element names, namespace
' URLs, the date format and the column filter checks come from members shared across the partial
' class. The two event handlers post the result into an equity field and show the posting button
' only when "Na" is selected in the combo box.
Imports System.Windows.Controls

Imports BRANODEX.Services
Imports BRANODEX.Domain.Configuration
Imports BRANODEX.Domain.DTO.Config
Imports BRANODEX.Windows.Controls
Imports BRANODEX.Localization
Imports System.Linq
Imports System.ComponentModel
Imports BRANODEX.Windows.Utilities

Imports BRANODEX.Domain.WPFValidatieRegel


Imports BRANODEX.CompositeControls.Domain.Builder
Imports BRANODEX.CompositeControls.Domain
Imports System.Windows

Imports FenriRaKrediet

Namespace FenriRaKrediet
    Partial Public Class CreditReportWindow3
        Inherits System.Windows.Window

        '''<summary>
        '''frmKrediet2013 Control.
        '''</summary>
        Friend WithEvents frmKrediet2013 As Global.FenriRaKrediet.CreditReportWindow3

        '''<summary>
        '''LayoutRoot Control.
        '''</summary>
        Friend WithEvents LayoutRoot As Global.System.Windows.Controls.Grid

        '''<summary>
        '''pmWindowHeader Control.
        '''</summary>
        Friend WithEvents pmWindowHeader As Global.BRANODEX.WindowHeader

        '''<summary>
        '''mnuOpslaan Control.
        '''</summary>
        Friend WithEvents mnuOpslaan As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuRapportageVerwijderen Control.
        '''</summary>
        Friend WithEvents mnuRapportageVerwijderen As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuRapportageTordeLix Control.
        '''</summary>
        Friend WithEvents mnuRapportageTordeLix As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuTordeLixPeriode Control.
        '''</summary>
        Friend WithEvents mnuTordeLixPeriode As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuAndereKlant Control.
        '''</summary>
        Friend WithEvents mnuAndereKlant As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuOorspronkelijkeKlant Control.
        '''</summary>
        Friend WithEvents mnuOorspronkelijkeKlant As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2017 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2017 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2016 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2016 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2015 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2015 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2014 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2014 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2012 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2012 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2011 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2011 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2010 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2010 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuKredietrapportage2009 Control.
        '''</summary>
        Friend WithEvents mnuKredietrapportage2009 As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuTordeLix Control.
        '''</summary>
        Friend WithEvents mnuTordeLix As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''mnuSBRManager Control.
        '''</summary>
        Friend WithEvents mnuSBRManager As Global.System.Windows.Controls.MenuItem

        '''<summary>
        '''imgGeblokkeerd Control.
        '''</summary>
        Friend WithEvents imgGeblokkeerd As Global.System.Windows.Controls.Image

        '''<summary>
        '''imgVrij Control.
        '''</summary>
        Friend WithEvents imgVrij As Global.System.Windows.Controls.Image

        '''<summary>
        '''cmdControleren Control.
        '''</summary>
        Friend WithEvents cmdControleren As Global.System.Windows.Controls.Button

        '''<summary>
        '''cmdVerzenden Control.
        '''</summary>
        Friend WithEvents cmdVerzenden As Global.System.Windows.Controls.Button

        '''<summary>
        '''tbCtrl Control.
        '''</summary>
        Friend WithEvents tbCtrl As Global.System.Windows.Controls.TabControl

        '''<summary>
        '''tabAlgemeen Control.
        '''</summary>
        Friend WithEvents tabAlgemeen As Global.System.Windows.Controls.TabItem

        '''<summary>
        '''scrAlgemeen Control.
        '''</summary>
        Friend WithEvents scrAlgemeen As Global.System.Windows.Controls.ScrollViewer

        '''<summary>
        '''grdAlgemeen Control.
        '''</summary>
        Friend WithEvents grdAlgemeen As Global.System.Windows.Controls.Grid

        '''<summary>
        '''txtNameBusiness Control.
        '''</summary>
        Friend WithEvents txtNameBusiness As Global.System.Windows.Controls.TextBox

        '''<summary>
        '''txtStatutoryNameEntity Control.
        '''</summary>
        Friend WithEvents txtStatutoryNameEntity As Global.System.Windows.Controls.TextBox

#Region "10. Genereren bestand"
        ''' <summary>
        ''' Walks the columns of drow from iStartIndex through iEindIndex, both inclusive, and
        ''' writes one data row under group for each column that survives the filters. The filters
        ''' are: an empty value, a disallowed code in the multi-line explanation table, a failed
        ''' legal-form check, and a failed check for the table. When sID is given, the code is
        ''' prefixed with it, and after the loop a finalize element closes the last row written. doc
        ''' and group are passed ByRef but are never reassigned here.
        ''' </summary>
        Private Sub MaakXmlRow(ByRef doc As Xml.XmlDocument, ByRef group As Xml.XmlElement, ByVal dt As DataTable, ByVal drow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, Optional ByVal sID As String = "", Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
            ' Algemene methode voor het aanmaken van een aantal datarows indien er meerdere lijnen zijn ingevuld
            ' sID is het specifieke veld; iStartIndex tot iEindIndex zijn de velden voor het record; drow is de datarow; dt is de datatable
            ' sID  is opgebouwd als ID-nummer, volgnummer(welke rij het is), betreft vorige periode of niet)
            Dim rowBusiness As Xml.XmlElement = Nothing
            Dim newChildNode As Xml.XmlElement = Nothing
            For j As Integer = iStartIndex To iEindIndex
                ' A DBNull cell gives an empty string here, so a null is handled the same as a
                ' blank field.
                Dim sValue As String = drow(j).ToString
                ' With the one excepted sID, an empty value still passes through, and if the later
                ' checks also pass it produces a row whose account value is empty.
                If sValue = "" And Not sID = "ManagingSupervisoryDirectorsSpecification" Then Continue For                   ' Niet opnemen attributen met lege velden; er is één uitzondering deze wordt ook opgenomen
                Dim sColumnName As String = dt.Columns(j).ColumnName
                ' Meervoudige lijnen > eerst controleren op toegestane elementen
                If dt.TableName = virtualPMdtToelichtingWenvMeervoudig.TableName AndAlso Not CheckToelichtingWenvMeervoudigCode(sColumnName, bBetreftVorigePeriodeMaarInHuidige) Then
                    Continue For
                End If
                ' For example, a column named "XVorigePeriode" is written with code "X", the same
                ' code as its current-period counterpart.
                sColumnName = sColumnName.Replace("VorigePeriode", "")
                ' Every later step sits inside this check, so a column that fails it produces no
                ' row at all.
                If CheckRechtsvormEnConsolidatieEnCommFiscCode(sColumnName) Then
                    ' checken op optioneel afwijkende periode
                    If dt.TableName = virtualPMdtAlgemeen.TableName Then
                        ' For the general table, a column must pass both the address check and the
                        ' period check to be written.
                        If Not CheckAdresCode(sColumnName) Then Continue For
                        If Not CheckVastgesteldEnAfwijkendePeriodeCode(sColumnName) Then
                            Continue For
                        End If
                    ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                        If Not CheckToelichtingBalansMeervoudigCode(sColumnName) Then
                            Continue For
                        End If
                    ElseIf dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Then
                        If Not CheckOverigeToelichtingenMeervoudigCode(sColumnName) Then
                            Continue For
                        End If
                    End If
                    ' Elementen voor balansposten en toelichting waar meer lijnen uit bestaan
                    If sID <> "" Then
                        ' hierbij moet het element + volgnummer van de lijn plus huidig periode of vorige periode als prefixen worden toegevoegd 
                        '   bvb. element VerteKwartaal + volgnummer + HuidigePeriode 
                        ' meetellen dat de velden die aangevuld moeten worden niet in de recordset staan
                        ' bvb. balanoverzichtmeervoudigbetreftvorigeperiode + EC200000000
                        sColumnName = sID & "," & sColumnName
                    End If
                    ' The column's DefaultValue acts as a marker for the number format. "0" means
                    ' Decimals INF, "0,00" means Decimals 2, and any other default means no
                    ' rounding block is written.
                    Dim DefaultValue As String = ""
                    ' String.Format turns the default into text; a column with no default gives an
                    ' empty string and therefore no rounding block.
                    Dim sDecimalen As String = String.Format("{0}", dt.Columns.Item(j).DefaultValue)
                    If sDecimalen = "0" Then
                        DefaultValue = "INF"
                    ElseIf sDecimalen = "0,00" Then
                        ' Worked example: default "0,00" with value "1234,5" writes "1234.5" with
                        ' Decimals 2. The replace affects every comma, not only the decimal one.
                        DefaultValue = "2"
                        sValue = sValue.Replace(",", ".")
                    End If
                    ' Boolean cells come through as "True" or "False" and are written as "true" or
                    ' "false"; any other casing is left as is.
                    If sValue = "True" Or sValue = "False" Then
                        sValue = sValue.ToLower
                    End If
                    ' The euro sign is replaced with the text "EUR" wherever it occurs in the
                    ' value.
                    sValue = sValue.Replace("€", "EUR")
                    ' Character code 146 is replaced by a plain apostrophe;
                    ' MaakXmlRowIndividueelElement does not do this replacement.
                    sValue = sValue.Replace(Chr(146), "'"c)
                    Dim dt2 As Date = Nothing
                    ' Only values containing "-" or "/" are tried as dates, so plain numbers are
                    ' never reformatted. TryParse uses the current culture, and a value that
                    ' parses is rewritten in sXbrlDatum format.
                    If ((Not sValue.IndexOf("-") = -1) Or (Not sValue.IndexOf("/") = -1)) And Date.TryParse(sValue, dt2) Then
                        sValue = Format(dt2, sXbrlDatum)
                    End If
                    ' Each column that is kept gets its own data-row element, appended to group
                    ' before its children are filled in. newChildNode keeps pointing at the latest
                    ' one so the finalize step can find it.
                    newChildNode = doc.CreateElement(sDatarow, sDatabridgeURL)
                    group.AppendChild(newChildNode)
                    rowBusiness = doc.CreateElement(sAccountcode, sDatabridgeURL)
                    ' The account code and the account name both receive the same text, including
                    ' any sID prefix.
                    rowBusiness.InnerText = sColumnName
                    newChildNode.AppendChild(rowBusiness)
                    rowBusiness = doc.CreateElement(sAccountname, sDatabridgeURL)
                    rowBusiness.InnerText = sColumnName
                    newChildNode.AppendChild(rowBusiness)
                    rowBusiness = doc.CreateElement(sAccountvalue, sDatabridgeURL)
                    rowBusiness.InnerText = sValue
                    newChildNode.AppendChild(rowBusiness)
                    ' The rounding block is written only for the two recognised defaults. It goes
                    ' after the value, as a Decimals child inside RoundingMethod in the common
                    ' namespace.
                    If Not DefaultValue = "" Then
                        Dim xmlRoundingMethod As Xml.XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                        newChildNode.AppendChild(xmlRoundingMethod)
                        rowBusiness = doc.CreateElement("common:Decimals", sCommonURL)
                        rowBusiness.InnerText = DefaultValue
                        xmlRoundingMethod.AppendChild(rowBusiness)
                    End If
                End If
            Next
            ' The finalize element is added only to the last row written for this call. If sID is
            ' empty, or every column was skipped, no finalize element is written.
            If Not sID = "" Then
                ' sluit het aanmaken af voor een bepaald item. allen als er meerdere lijnen weggeschreven worden.
                If Not newChildNode Is Nothing Then
                    rowBusiness = doc.CreateElement(sFinalize, sDatabridgeURL)
                    newChildNode.AppendChild(rowBusiness)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes a single data row from a code and value supplied by the caller, with the rounding
        ''' marker passed in rather than read from a column default. There is no filtering, no
        ''' prefix and no finalize element. If either the code or the value is empty, nothing is
        ''' written.
        ''' </summary>
        Private Sub MaakXmlRowIndividueelElement(ByVal doc As Xml.XmlDocument, ByVal group As Xml.XmlElement, ByVal sCode As String, ByVal sWaarde As String, Optional ByVal sDefaultValue As String = "")
            ' Maak xml record aan van balans en resulatenrekening aan
            ' helper functie toevoegen Dataelement met ddataRijNamen
            If sCode = "" Or sWaarde = "" Then Exit Sub
            Dim DefaultValue As String = ""
            Dim rowBusiness As Xml.XmlElement = Nothing
            Dim newChildNode As Xml.XmlElement = Nothing
            ' Same rule as in MaakXmlRow. For example, sDefaultValue "0" with value "500" writes
            ' "500" with Decimals INF.
            If sDefaultValue = "0" Then
                DefaultValue = "INF"
            ElseIf sDefaultValue = "0,00" Then
                DefaultValue = "2"
                sWaarde = sWaarde.Replace(",", ".")
            End If
            If sWaarde = "True" Or sWaarde = "False" Then
                sWaarde = sWaarde.ToLower
            End If
            sWaarde = sWaarde.Replace("€", "EUR")
            Dim dt As Date = Nothing
            ' The date rule is the same as in MaakXmlRow: the text must contain "-" or "/" and
            ' must parse under the current culture.
            If ((Not sWaarde.IndexOf("-") = -1) Or (Not sWaarde.IndexOf("/") = -1)) And Date.TryParse(sWaarde, dt) Then
                sWaarde = Format(dt, sXbrlDatum)
            End If
            ' The child elements are built in the same order as in MaakXmlRow: code, name, value,
            ' then the optional rounding block.
            newChildNode = doc.CreateElement(sDatarow, sDatabridgeURL)
            group.AppendChild(newChildNode)
            rowBusiness = doc.CreateElement(sAccountcode, sDatabridgeURL)
            rowBusiness.InnerText = sCode
            newChildNode.AppendChild(rowBusiness)
            rowBusiness = doc.CreateElement(sAccountname, sDatabridgeURL)
            rowBusiness.InnerText = sCode
            newChildNode.AppendChild(rowBusiness)
            rowBusiness = doc.CreateElement(sAccountvalue, sDatabridgeURL)
            rowBusiness.InnerText = sWaarde
            newChildNode.AppendChild(rowBusiness)
            If Not DefaultValue = "" Then
                Dim xmlRoundingMethod As Xml.XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                newChildNode.AppendChild(xmlRoundingMethod)
                rowBusiness = doc.CreateElement("common:Decimals", sCommonURL)
                rowBusiness.InnerText = DefaultValue
                xmlRoundingMethod.AppendChild(rowBusiness)
            End If
        End Sub

        ''' <summary>
        ''' Writes version 1.0 and UTF-8 with no standalone attribute. It has to be appended before
        ''' the comment and the root, because XmlDocument accepts a declaration only as its first
        ''' node.
        ''' </summary>
        Private Function MaakXmlDeclaration(ByRef doc As Xml.XmlDocument) As Xml.XmlDeclaration
            Dim xmlDeclaration As Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            doc.AppendChild(xmlDeclaration)
            Return xmlDeclaration
        End Function

        Private Function MaakXmlRoot(ByRef doc As Xml.XmlDocument) As Xml.XmlElement
            Dim newAttribute As Xml.XmlAttribute = Nothing
            ' Commentaar
            Dim xmlComment As Xml.XmlComment = doc.CreateComment(" Northwind Software -  Datafile generated by BRANODEX-XBRL, version " & PMfuncties.HaalAssemblyVersie)
            doc.AppendChild(xmlComment)
            ' The root is created in the databridge namespace. The other namespace declarations
            ' are then added by hand as xmlns attributes, so the prefixes used further down are
            ' declared on the root.
            Dim xmlRoot As Xml.XmlElement = doc.CreateElement(sDatabridge, sDatabridgeURL)
            doc.AppendChild(xmlRoot)
            newAttribute = doc.CreateAttribute("xmlns:xsi")
            newAttribute.Value = sXsiURL
            xmlRoot.Attributes.Append(newAttribute)
            newAttribute = doc.CreateAttribute("xmlns:common")
            newAttribute.Value = sCommonURL
            xmlRoot.Attributes.Append(newAttribute)
            ' The databridge prefix itself comes from sPrefixDatabridge, so the declaration
            ' follows whatever prefix that member holds.
            newAttribute = doc.CreateAttribute("xmlns:" & sPrefixDatabridge)
            newAttribute.Value = sDatabridgeURL
            xmlRoot.Attributes.Append(newAttribute)
            ' schemaLocation is added after the xsi declaration, so its xsi prefix is declared on
            ' the same element in the output.
            newAttribute = doc.CreateAttribute("xsi:schemaLocation")
            newAttribute.Value = sSchemeURL
            xmlRoot.Attributes.Append(newAttribute)
            Return xmlRoot
        End Function

        ''' <summary>
        ''' Appends a "Header" comment and then the common Header element to the root. The Name
        ''' element takes the business name text box, and the Description element is filled with
        ''' "?".
        ''' </summary>
        Private Function MaakXmlHeader(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement) As Xml.XmlElement
            Dim xmlComment As Xml.XmlComment = doc.CreateComment("  Header  ")
            root.AppendChild(xmlComment)
            Dim xmlHeader As Xml.XmlElement = doc.CreateElement("common:Header", sCommonURL)
            root.AppendChild(xmlHeader)
            Dim newChildNode As Xml.XmlElement = doc.CreateElement("common:Name", sCommonURL)
            xmlHeader.AppendChild(newChildNode)
            newChildNode.InnerText = txtNameBusiness.Text
            newChildNode = doc.CreateElement("common:Description", sCommonURL)
            xmlHeader.AppendChild(newChildNode)
            newChildNode.InnerText = "?"
            newChildNode = doc.CreateElement("common:CreationDate", sCommonURL)
            xmlHeader.AppendChild(newChildNode)
            ' In a .NET custom format the "/" stands for the current culture's date separator, so
            ' the output joins year, month and day with that separator. The creation and
            ' modification dates always match.
            newChildNode.InnerText = Format(Today, "yyyy/MM/dd")
            newChildNode = doc.CreateElement("common:ModificationDate", sCommonURL)
            xmlHeader.AppendChild(newChildNode)
            newChildNode.InnerText = Format(Today, "yyyy/MM/dd")
            Return xmlHeader
        End Function

        ''' <summary>
        ''' Appends a "Datasource" comment and an empty datasource element to the root. The returned
        ''' element is the parent that MaakXmlDataGroup attaches groups to.
        ''' </summary>
        Private Function MaakXmlDatasource(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement) As Xml.XmlElement
            Dim xmlComment As Xml.XmlComment = doc.CreateComment("  Datasource  ")
            root.AppendChild(xmlComment)
            Dim xmlSource As Xml.XmlElement = doc.CreateElement(sDatasource, sDatabridgeURL)
            root.AppendChild(xmlSource)
            Return xmlSource
        End Function

        ''' <summary>
        ''' Builds one data group under source: the period, the entity, the currency and four
        ''' scenario entries. bDataGroupVorigePeriode switches to the previous-period date pickers.
        ''' The pickers used must have a selected date, because reading .Value on an empty Nullable
        ''' throws.
        ''' </summary>
        Private Function MaakXmlDataGroup(ByRef doc As Xml.XmlDocument, ByRef source As Xml.XmlElement, Optional ByVal bDataGroupVorigePeriode As Boolean = False) As Xml.XmlElement
            Dim dtmBegin As Date = txtStartDateForFinancialPeriod.SelectedDate.Value
            Dim dtmEnd As Date = txtEndDateForFinancialPeriod.SelectedDate.Value
            If bDataGroupVorigePeriode Then
                dtmBegin = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate.Value
                dtmEnd = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate.Value
            End If
            ' Both period ends are formatted with sXbrlDatum, the same format the row methods use
            ' for date values.
            Dim sBegin As String = Format(dtmBegin, sXbrlDatum).ToString
            Dim sEnd As String = Format(dtmEnd, sXbrlDatum).ToString
            ' The entity code comes from HaalKvknummer and is written as EntityCode together with
            ' sEntitySchemeURL as the scheme.
            Dim sEntity As String = HaalKvknummer()
            ' The comment label is iRapportageJaar for the current group and iRapportageJaar minus
            ' one for the previous-period group. IIf evaluates both branches, which is harmless
            ' here.
            Dim xmlNewComment As Xml.XmlComment = doc.CreateComment("  Datagroup for " & IIf(bDataGroupVorigePeriode, (iRapportageJaar - 1).ToString, iRapportageJaar.ToString) & "  ")
            source.AppendChild(xmlNewComment)
            Dim xmlDataGroup As Xml.XmlElement = doc.CreateElement(sDatagroup, sDatabridgeURL)
            source.AppendChild(xmlDataGroup)
            Dim xmlValueGroup As Xml.XmlElement = doc.CreateElement("common:PeriodStart", sCommonURL)
            xmlValueGroup.InnerText = sBegin
            xmlDataGroup.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:PeriodEnd", sCommonURL)
            xmlValueGroup.InnerText = sEnd
            xmlDataGroup.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:PeriodInstant", sCommonURL)
            ' PeriodInstant takes the period end date, so instant values in this group refer to
            ' the last day of the period.
            xmlValueGroup.InnerText = sEnd
            xmlDataGroup.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:EntityCode", sCommonURL)
            xmlValueGroup.InnerText = sEntity
            xmlDataGroup.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:EntityScheme", sCommonURL)
            xmlValueGroup.InnerText = sEntitySchemeURL
            xmlDataGroup.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:CurrencyCode", sCommonURL)
            xmlValueGroup.InnerText = sCurrency
            xmlDataGroup.AppendChild(xmlValueGroup)
            ' Four scenario entries follow in a fixed order: scenario name with the basis value,
            ' dimension name with the basis dimension value, "~" plus the scenario name with the
            ' statement-type value, and dimension name with the type dimension value.
            Dim xmlScenarioTable As Xml.XmlElement = doc.CreateElement(sScenarioElement, sDatabridgeURL)
            xmlDataGroup.AppendChild(xmlScenarioTable)
            xmlValueGroup = doc.CreateElement("common:ElementName", sCommonURL)
            xmlValueGroup.InnerText = sScenarioElementName
            xmlScenarioTable.AppendChild(xmlValueGroup)
            Dim sWaarde As String = sScenarioElementValueGrondslagCommercieel
            ' Only the exact text "Fiscaal" selects the fiscal value; any other
            ' sActieveGrondslagType, including empty, gives the commercial value.
            If sActieveGrondslagType = "Fiscaal" Then
                sWaarde = sScenarioElementValueGrondslagFiscaal
            End If
            xmlValueGroup = doc.CreateElement("common:ElementValue", sCommonURL)
            xmlValueGroup.InnerText = sWaarde
            xmlScenarioTable.AppendChild(xmlValueGroup)
            ' Dimensie Grondslag
            xmlScenarioTable = doc.CreateElement(sScenarioElement, sDatabridgeURL)
            xmlDataGroup.AppendChild(xmlScenarioTable)
            xmlValueGroup = doc.CreateElement("common:ElementName", sCommonURL)
            xmlValueGroup.InnerText = sDimensionElementName
            xmlScenarioTable.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:ElementValue", sCommonURL)
            xmlValueGroup.InnerText = sDimensionElementValueGrondslag
            xmlScenarioTable.AppendChild(xmlValueGroup)
            ' Elementtype Vennootschappelijk
            xmlScenarioTable = doc.CreateElement(sScenarioElement, sDatabridgeURL)
            xmlDataGroup.AppendChild(xmlScenarioTable)
            xmlValueGroup = doc.CreateElement("common:ElementName", sCommonURL)
            ' This name differs from the first scenario entry only by the leading "~".
            xmlValueGroup.InnerText = "~" & sScenarioElementName
            xmlScenarioTable.AppendChild(xmlValueGroup)
            sWaarde = sScenarioElementValueTypeVennootschappelijk
            ' Any sActieveJaarrekeningType other than exactly "Vennootschappelijk", including
            ' empty, gives the consolidated value.
            If Not sActieveJaarrekeningType = "Vennootschappelijk" Then
                sWaarde = sScenarioElementValueTypeGeconsolideerd
            End If
            xmlValueGroup = doc.CreateElement("common:ElementValue", sCommonURL)
            xmlValueGroup.InnerText = sWaarde
            xmlScenarioTable.AppendChild(xmlValueGroup)
            ' Dimensie Elementtype
            xmlScenarioTable = doc.CreateElement(sScenarioElement, sDatabridgeURL)
            xmlDataGroup.AppendChild(xmlScenarioTable)
            xmlValueGroup = doc.CreateElement("common:ElementName", sCommonURL)
            xmlValueGroup.InnerText = sDimensionElementName
            xmlScenarioTable.AppendChild(xmlValueGroup)
            xmlValueGroup = doc.CreateElement("common:ElementValue", sCommonURL)
            xmlValueGroup.InnerText = sDimensionElementValueType
            xmlScenarioTable.AppendChild(xmlValueGroup)
            Return xmlDataGroup
        End Function
#End Region

#Region "11a. Wenv meervoudig (boekjaar en: vorige periode)"
        ''' <summary>
        ''' Moves the year's result into equity. For a BV or NV it goes into retained earnings; for
        ''' every other legal form it goes into equity of natural persons. E.g. balance "1000" and
        ''' result "250" give "1250". The result field is cleared once it is posted, so a second click
        ''' adds nothing.
        ''' </summary>
        Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As Windows.RoutedEventArgs)
            Dim sResultaat As String = txtResultForTheYear.Text
            If Not sResultaat = "" Then
                Dim balansVeld As TextBox = Nothing
                ' The legal-form test is an exact text match, so any other spelling falls to the
                ' natural-persons equity field.
                If Not (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
                    balansVeld = txtEquityBusinessNaturalPersons
                Else
                    balansVeld = txtRetainedEarnings
                End If
                Try
                    ' CType from String uses the current culture and throws on text that isn't a
                    ' number, including empty text, which sends control to the Catch. If the
                    ' result text is not numeric but the balance is, both fields stay unchanged.
                    Dim dBalans As Double = CType(balansVeld.Text, Double)
                    Dim dResultaat As Double = CType(sResultaat, Double)
                    ' The sum is written back with the default Double formatting of the current
                    ' culture, for example "1250" for the inputs in the summary.
                    balansVeld.Text = ((dBalans + dResultaat)).ToString
                    txtResultForTheYear.Text = ""
                Catch ex As Exception
                    ' If the balance text fails to convert, e.g. an empty balance field, the balance
                    ' field simply takes the result text; a valid balance is kept.
                    If Not IsNumeric(balansVeld.Text) Then
                        balansVeld.Text = sResultaat
                        txtResultForTheYear.Text = ""
                    End If
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The visibility starts as Hidden and becomes Visible only when the selected item is a
        ''' ComboBoxItem whose content text is "Na". No selection, or an item that is not a
        ''' ComboBoxItem, which makes DirectCast throw and is caught, leaves the button Hidden.
        ''' </summary>
        Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As Object, e As Windows.Controls.SelectionChangedEventArgs)
            Dim bVisuals As Windows.Visibility = Windows.Visibility.Hidden
            Try
                Dim lbi As ComboBoxItem = DirectCast(cmbBalanceSheetBeforeAfterAppropriationResults.SelectedItem, ComboBoxItem)
                If Not lbi Is Nothing Then
                    If lbi.Content.ToString = "Na" Then
                        bVisuals = Windows.Visibility.Visible
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Hidden, unlike Collapsed, keeps the button's layout space, so the surrounding layout
            ' does not shift when it toggles.
            cmdBalansVerwerkenResultaat.Visibility = bVisuals
        End Sub
#End Region
    End Class
End Namespace
