' Builds the credit-report XML export from a set of in-memory data tables and saves it as a
' timestamped file in the user's temp folder. The build runs from the top down: declaration, a
' version comment and root element, a header, one datasource, and a data group for the current
' period. A second data group for the previous period is added only when bVorigePeriodeOpnemen is
' set. Each table goes through the single-row or multi-row writer, and both end in MaakXmlRow,
' which turns every non-empty field into its own datarow element. The file also has three small
' window handlers: one adds the year's result to an equity box, one shows or hides the button for
' that, and one passes a date picker change into the current list view.
Imports BRANODEX.DatabaseFuncties
Imports BRANODEX.PMMsgBox
Imports BRANODEX.ContunuiteitFuncties
Imports System.Data.OleDb
Imports System.Windows.Markup
Imports System
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Automation
Imports System.Windows.Controls
Imports System.Windows.Ink
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Windows.Shapes
Imports System.Xml

Imports System.IO


Imports BRANODEX
Imports BRANODEX.KvkGegevens


Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls


Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents frmKrediet2009 As FenriRaKrediet.BalanceSheetNotesWindow4

    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid

    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader

    Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem

    Friend WithEvents mnuTordeLixPeriode As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2017 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2016 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2015 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2014 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2013 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2012 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2011 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuKredietrapportage2010 As System.Windows.Controls.MenuItem

    Friend WithEvents mnuTordeLix As System.Windows.Controls.MenuItem

    Friend WithEvents mnuSBRManager As System.Windows.Controls.MenuItem

    Friend WithEvents txtInfoBedrijf As System.Windows.Controls.TextBlock

    Friend WithEvents chkVorigePeriodeOpnemen As System.Windows.Controls.CheckBox

    Friend WithEvents txtInfoVorigePeriodeOpnemen As System.Windows.Controls.TextBlock

#Region "Maak xml-export van de Balans"

    Private Function MaakExportXml() As Boolean
        ' The wait cursor and message box are reset on both the success path and the failure path,
        ' so the window is never left showing the busy state.
        Mouse.OverrideCursor = Cursors.Wait

        Dim boodschap As New frmMsgBox
        boodschap.txtMsg.Text = "Genereren van xml databestanden..."
        boodschap.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        boodschap.Show()

        ' Lets the message box render before the long synchronous build blocks the UI thread.
        PMmisc.DoEvents()

        ' Any exception during building or saving makes the function return False without a
        ' message. No partial document is saved, because Save is the last step.
        Try

            ' The helpers below append to this document in call order, so the order of the calls
            ' is the order of the elements in the saved file.
            Dim doc As New XmlDocument

            ' Declaration
            Dim xmlDec As XmlDeclaration = MaakXmlDeclaration(doc)

            ' create root element <databrdige> and attributes
            Dim root As XmlElement = MaakXmlRoot(doc)

            'Header element
            Dim ElmHeader As XmlElement = MaakXmlHeader(doc, root)

            'datasource
            Dim elmDataSource As XmlElement = MaakXmlDatasource(doc, root)

            'datagroup element
            Dim elmDataGroup As XmlElement = MaakXmlDataGroup(doc, elmDataSource, False)
            ' Each call appends to the same current-period group. An empty table adds nothing, not
            ' even its comment, so a missing section leaves no trace in the output.
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtAlgemeen, sAlgemeen)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtGrondslagen, sGrondslagen)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtGrondslagenMeervoudig)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtToelichtingBalans, sToelichtingBalans)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(doc, elmDataGroup, virtualPMdtOverigeGegevens, sOverigeGegevens)
            MaakXmlMeervoudig(doc, elmDataGroup, virtualPMdtOverigeGegevensMeervoudig)

            ' The previous-period group holds only the balance, the profit and loss data and the
            ' three bancair specification tables, and it is a sibling of the current group under
            ' the same datasource.
            If bVorigePeriodeOpnemen Then
                'datagroup element
                Dim elmDataGroupVorigePeriode As XmlElement = MaakXmlDataGroup(doc, elmDataSource, True)
                MaakXmlEnkelvoudig(doc, elmDataGroupVorigePeriode, virtualPMdtBalansVorigePeriode, sBalans)
                MaakXmlEnkelvoudig(doc, elmDataGroupVorigePeriode, virtualPMdtWenvVorigePeriode, sWenv)
                MaakXmlMeervoudig(doc, elmDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode, sToelichtingBalans)
                MaakXmlMeervoudig(doc, elmDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode, sToelichtingBalans)
                MaakXmlMeervoudig(doc, elmDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode, sToelichtingBalans)
            End If

            Dim Pad As String = System.IO.Path.GetTempPath() 'Temp pad
            ' The suffix is the hour and minute of the export, for example _1405 at 14:05. An
            ' export in the same minute overwrites the earlier file.
            Dim sVersieOmschrijving As String = "_" & Format(Now, "HHmm")
            Dim sExportXML As String = "BRANODEX-Krediet" & sVersieOmschrijving & ".xml"
            ' The full path is kept in a class-level field so that later steps can find the saved
            ' file.
            sVolledigPadSemansysExportXML = Pad & "\" & sExportXML
            doc.Save(sVolledigPadSemansysExportXML)

        Catch ex As Exception
            boodschap.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try
        boodschap.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Writes only the first row of the table, across every column from index 0 to the last. Any
    ''' further rows are ignored.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable, Optional sComment As String = "")
        If dt.Rows.Count = 0 Then Return
        If sComment <> "" Then
            Dim commentaar As XmlComment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(commentaar)
        End If
        Dim dr1 As DataRow = dt.Rows(0)
        Dim iStart As Integer = 0 'Beginnen bij eerste veld dat de id bewaart.
        Dim iEind As Integer = dt.Columns.Count - 1
        MaakXmlRow(doc, group, dt, dr1, iStart, iEind)
    End Sub

    ''' <summary>
    ''' Writes every row of a multi-row table, grouped by the value of its ID column. Each row's
    ''' fields are prefixed with that ID so the rows stay apart in the output.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable, Optional sComment As String = "")
        If dt.Rows.Count = 0 Then Return
        If sComment <> "" Then
            Dim commentaar As XmlComment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(commentaar)
        End If
        ' The helper table collects each distinct ID once, in the order it first appears. Rows
        ' with IDs A, B, A give the list A, B, so both A rows are written before the B row.
        Dim dt1 As New DataTable
        dt1.Columns.Add("ID")
        Dim drwArray() As DataRow
        drwArray = dt.Select()
        For i As Integer = 0 To drwArray.Length - 1
            Dim sID As String = drwArray(i).Item("ID").ToString
            ' Apostrophes are doubled because the ID is placed inside a quoted DataTable filter
            ' expression. Without this, an ID containing an apostrophe would break the filter.
            If dt1.Select("ID='" & sID.Replace("'", "''") & "'").Length = 0 Then
                Dim drow As DataRow = dt1.NewRow
                drow("ID") = sID
                dt1.Rows.Add(drow)
            End If
        Next
        drwArray = dt1.Select()
        For i As Integer = 0 To drwArray.Length - 1 'xml aanmaken voor elk verschillend ID
            Dim sID As String = drwArray(i).Item("ID").ToString
            Dim StartIndex As Integer = 0
            Dim EindIndex As Integer = 0
            ' The helper sets the column range for this ID through its ByRef arguments. When it
            ' returns False, no rows with this ID are written.
            If HaalAfwijkendeStartEnEindIndex(sID, StartIndex, EindIndex) Then
                Dim drwArray2() As DataRow
                drwArray2 = dt.Select("ID='" & sID.Replace("'", "''") & "'")
                For Each drow1 As DataRow In drwArray2
                    MaakXmlRow(doc, group, dt, drow1, StartIndex, EindIndex, sID)
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' Turns one data row into one datarow element per field, over the given column range. Empty
    ''' values, values CheckRechtsvormCode rejects and address fields of the wrong kind are skipped.
    ''' </summary>
    Private Sub MaakXmlRow(ByRef doc As XmlDocument, ByRef group As XmlElement, dt As DataTable, drow As DataRow, iStartIndex As Integer, iEindIndex As Integer, Optional sID As String = "")
        Dim bBuitenlandAdres As Boolean = False
        If dt.TableName = virtualPMdtAlgemeen.TableName Then
            ' Reads the foreign-address flag from the first row of the credit table. This is done
            ' only for the general table, because only that table holds address fields.
            bBuitenlandAdres = CType(virtualPMdtKrediet.Rows(0).Item("AlgemeenBuitenlandsAdres"), Boolean)
        End If
        Dim elmDataRow As XmlElement = Nothing
        Dim elmChild As XmlElement = Nothing
        For i As Integer = iStartIndex To iEindIndex
            Dim sVeldWaarde As String = drow(i).ToString
            ' A value that converts to an empty string, such as DBNull, writes nothing for that
            ' column.
            If sVeldWaarde <> "" Then
                Dim sVeldnaam As String = dt.Columns.Item(i).ColumnName

                Dim bRecord As Boolean = CheckRechtsvormCode(sVeldnaam)
                If bRecord Then
                    If dt.TableName = virtualPMdtAlgemeen.TableName Then
                        If bBuitenlandAdres = True Then
                            ' With a foreign address, the Dutch address fields are left out.
                            ' Otherwise the foreign address fields and country codes are left out,
                            ' so only one address set is exported.
                            If sVeldnaam = "DescriptionLocationNL" Or sVeldnaam = "HouseNumberAddition" Or sVeldnaam = "HouseNumberNL" Or sVeldnaam = "PlaceOfResidenceNL" Or sVeldnaam = "PostalCodeNL" Or sVeldnaam = "StreetNameNL" Then
                                Continue For
                            End If
                        Else
                            If sVeldnaam = "DescriptionLocationAbroad" Or sVeldnaam = "HouseNumberAbroad" Or sVeldnaam = "NameRegion" Or sVeldnaam = "PlaceOfResidenceAbroad" Or sVeldnaam = "POBoxNumber" Or sVeldnaam = "PostalCodeAbroad" Or sVeldnaam = "StreetNameAbroad" Or sVeldnaam = "CountryNameISO" Or sVeldnaam = "CountryCodeISO" Then
                                Continue For
                            End If
                        End If
                    ElseIf dt.TableName = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode.TableName Then
                        ' In the liabilities specification tables, the Party field is exported
                        ' only for the private-loans specification ID.
                        If sVeldnaam = "Party" And sID <> "LongTermPayablesPrivateLoansSpecification" Then
                            Continue For
                        End If
                    End If
                    ' A multi-row field gets the code "ID,Field". For example, ID X and field
                    ' Amount give the code X,Amount.
                    If sID <> "" Then sVeldnaam = sID & "," & sVeldnaam
                    Dim sDecimals As String = ""
                    ' The column's default value, formatted with the current culture, decides the
                    ' number type. A default of 0 marks a whole number with Decimals INF, and 0,00
                    ' marks an amount with Decimals 2.
                    Dim vDefaultValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)
                    If vDefaultValue = "0" Then
                        sDecimals = "INF"
                    ElseIf vDefaultValue = "0,00" Then
                        sDecimals = "2"
                        ' Amounts switch to a decimal point, so 1234,56 is written as 1234.56.
                        sVeldWaarde = sVeldWaarde.Replace(",", ".")
                    End If
                    ' Boolean text becomes lowercase, so True becomes true.
                    If sVeldWaarde = "True" Or sVeldWaarde = "False" Then
                        sVeldWaarde = sVeldWaarde.ToLower
                    End If
                    sVeldWaarde = sVeldWaarde.Replace("€", "EUR")
                    sVeldWaarde = sVeldWaarde.Replace(Chr(146), "'"c)

                    Dim dDate As DateTime
                    ' A value of a column without a number type that holds a "-" or "/" and parses as
                    ' a date under the current culture is rewritten with sXbrlDatum.
                    If sDecimals = "" AndAlso (sVeldWaarde.IndexOf("-") <> -1 Or sVeldWaarde.IndexOf("/") <> -1) AndAlso DateTime.TryParse(sVeldWaarde, dDate) Then
                        sVeldWaarde = Format(dDate, sXbrlDatum)
                    End If

                    ' Each field becomes its own datarow, with the field code used as both account
                    ' code and account name, and the value as account value.
                    elmDataRow = doc.CreateElement(sDatarow, sDatabridgeURL)
                    group.AppendChild(elmDataRow)

                    elmChild = doc.CreateElement(sAccountcode, sDatabridgeURL)
                    elmChild.InnerText = sVeldnaam
                    elmDataRow.AppendChild(elmChild)

                    elmChild = doc.CreateElement(sAccountname, sDatabridgeURL)
                    elmChild.InnerText = sVeldnaam
                    elmDataRow.AppendChild(elmChild)

                    elmChild = doc.CreateElement(sAccountvalue, sDatabridgeURL)
                    elmChild.InnerText = sVeldWaarde
                    elmDataRow.AppendChild(elmChild)
                    ' Only numeric fields get a RoundingMethod element that holds their Decimals
                    ' value.
                    If sDecimals <> "" Then
                        Dim elmRoundingMethod As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                        elmDataRow.AppendChild(elmRoundingMethod)
                        elmChild = doc.CreateElement("common:Decimals", sCommonURL)
                        elmChild.InnerText = sDecimals
                        elmRoundingMethod.AppendChild(elmChild)
                    End If
                End If
            End If
        Next
        ' For a multi-row record, a finalize element closes the last datarow written. If every
        ' field was skipped, elmDataRow is still Nothing and no finalize is added.
        If sID <> "" Then
            If elmDataRow IsNot Nothing Then
                elmChild = doc.CreateElement(sFinalize, sDatabridgeURL)
                elmDataRow.AppendChild(elmChild)
            End If
        End If
    End Sub


    Private Function MaakXmlDeclaration(ByRef doc As XmlDocument) As XmlDeclaration
        ' The declaration names UTF-8 and has no standalone attribute. It is appended first, so it
        ' becomes the document's first node.
        Dim xmlDec As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        doc.AppendChild(xmlDec)
        Return xmlDec
    End Function

    Private Function MaakXmlRoot(ByRef doc As XmlDocument) As XmlElement

        Dim attrStandard As XmlAttribute = Nothing
        ' The version comment is added before the root element, so it comes right after the
        ' declaration.
        Dim commentaar As XmlComment = doc.CreateComment(" Contoso Software -  Datafile generated by BRANODEX-XBRL, version " & PMfuncties.HaalAssemblyVersie())
        doc.AppendChild(commentaar)

        Dim root As XmlElement = doc.CreateElement(sDatabridge, sDatabridgeURL)
        doc.AppendChild(root)
        ' The namespace prefixes are declared as plain attributes on the root so that elements
        ' created later with these prefixes are written under them.
        attrStandard = doc.CreateAttribute("xmlns:xsi")
        attrStandard.Value = sXsiURL
        root.Attributes.Append(attrStandard)
        attrStandard = doc.CreateAttribute("xmlns:common")
        attrStandard.Value = sCommonURL
        root.Attributes.Append(attrStandard)
        attrStandard = doc.CreateAttribute("xmlns:" & sPrefixDatabridge)
        attrStandard.Value = sDatabridgeURL
        root.Attributes.Append(attrStandard)
        attrStandard = doc.CreateAttribute("xsi:schemaLocation")
        attrStandard.Value = sSchemeURL
        root.Attributes.Append(attrStandard)
        Return root
    End Function

    Private Function MaakXmlHeader(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement

        'Header data
        Dim elmChild As XmlElement
        Dim commentaar As XmlComment = doc.CreateComment("  Header  ")
        root.AppendChild(commentaar)

        ' The header sits directly under the root, before the datasource element.
        Dim elmHeader As XmlElement = doc.CreateElement("common:Header", sCommonURL)
        root.AppendChild(elmHeader)

        elmChild = doc.CreateElement("common:Name", sCommonURL)
        elmHeader.AppendChild(elmChild)

        elmChild.InnerText = txtNamebusiness.Text

        elmChild = doc.CreateElement("common:Description", sCommonURL)
        elmHeader.AppendChild(elmChild)

        elmChild.InnerText = "?"

        elmChild = doc.CreateElement("common:CreationDate", sCommonURL)
        elmHeader.AppendChild(elmChild)

        ' In this custom format, "/" stands for the current culture's date separator, so the
        ' written separator follows the culture. The creation date and modification date are both
        ' the current day.
        elmChild.InnerText = Format(Today, "yyyy/MM/dd")

        elmChild = doc.CreateElement("common:ModificationDate", sCommonURL)
        elmHeader.AppendChild(elmChild)

        elmChild.InnerText = Format(Today, "yyyy/MM/dd")

        Return elmHeader
    End Function

    Private Function MaakXmlDatasource(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement

        Dim commentaar As XmlComment = doc.CreateComment("  Datasource  ")
        root.AppendChild(commentaar)

        ' The returned element is the parent of every data group, current and previous period.
        Dim elmDatasource As XmlElement = doc.CreateElement(sDatasource, sDatabridgeURL)
        root.AppendChild(elmDatasource)
        Return elmDatasource
    End Function

    Private Function MaakXmlDataGroup(ByRef doc As XmlDocument, ByRef source As XmlElement, Optional bDataGroupVorigePeriode As Boolean = False) As XmlElement

        ' The flag makes the helper return the previous period's start and end dates instead of
        ' the current ones, in the XBRL date format.
        Dim sStart As String = PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, bDataGroupVorigePeriode)
        Dim sEnd As String = PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, bDataGroupVorigePeriode)
        Dim sEntityCode As String = HaalKvknummer()

        ' The comment names the reporting year, or the reporting year minus one for the
        ' previous-period group.
        Dim commentaar As XmlComment = doc.CreateComment("  Datagroup for " & IIf(bDataGroupVorigePeriode, (iRapportageJaar - 1).ToString, iRapportageJaar.ToString) & "  ")
        source.AppendChild(commentaar)

        Dim elmDataGroup As XmlElement = doc.CreateElement(sDatagroup, sDatabridgeURL)
        source.AppendChild(elmDataGroup)

        Dim elmChild As XmlElement
        elmChild = doc.CreateElement("common:PeriodStart", sCommonURL)
        elmChild.InnerText = sStart
        elmDataGroup.AppendChild(elmChild)

        elmChild = doc.CreateElement("common:PeriodEnd", sCommonURL)
        elmChild.InnerText = sEnd
        elmDataGroup.AppendChild(elmChild)

        ' The instant is the period's end date, the same value as PeriodEnd.
        elmChild = doc.CreateElement("common:PeriodInstant", sCommonURL)
        elmChild.InnerText = sEnd
        elmDataGroup.AppendChild(elmChild)

        elmChild = doc.CreateElement("common:EntityCode", sCommonURL)
        elmChild.InnerText = sEntityCode
        elmDataGroup.AppendChild(elmChild)

        elmChild = doc.CreateElement("common:EntityScheme", sCommonURL)
        elmChild.InnerText = sEntitySchemeURL
        elmDataGroup.AppendChild(elmChild)

        elmChild = doc.CreateElement("common:CurrencyCode", sCommonURL)
        elmChild.InnerText = sCurrency
        elmDataGroup.AppendChild(elmChild)

        Dim elmScenario As XmlElement = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        elmDataGroup.AppendChild(elmScenario)

        elmChild = doc.CreateElement("common:ElementName", sCommonURL)
        elmChild.InnerText = sScenarioElementName
        elmScenario.AppendChild(elmChild)
        ' The scenario value starts as the adopted constant. For the two legal forms tested below,
        ' it becomes the not-adopted constant when the adoption date is empty.
        Dim sElementValue As String = sScenarioElementValueVastgesteld
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' If the table has no first row or lacks the column, the exception is swallowed and
            ' the adopted value is kept.
            Try
                If virtualPMdtOverigeToelichtingen.Rows(0).Item("DateOfAdoptionForIssueOfFinancialStatements").ToString = "" Then
                    sElementValue = sScenarioElementValueNietVastgesteld
                End If
            Catch ex As Exception
            End Try
        End If
        elmChild = doc.CreateElement("common:ElementValue", sCommonURL)
        elmChild.InnerText = sElementValue
        elmScenario.AppendChild(elmChild)

        Return elmDataGroup
    End Function

    ''' <summary>
    ''' Adds the year's result to the equity box that fits the legal form and then clears the result
    ''' box. For example, equity 1000 plus result 250 gives 1250.
    ''' </summary>
    Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As RoutedEventArgs)
        Dim sResult As String = txtResultForTheYear.Text
        If sResult <> "" Then
            Dim txtbox As TextBox = Nothing
            ' Every legal form other than the two named companies uses the natural-persons equity
            ' box. Those two use other reserves.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtbox = txtEquityBusinessNaturalPersons
            Else
                txtbox = txtOtherReserves
            End If
            Try
                ' CType from String to Double follows the current culture, so comma decimals
                ' convert as the user typed them.
                Dim dBalansWaarde As Double = CType(txtbox.Text, Double)
                Dim dResult As Double = CType(sResult, Double)
                txtbox.Text = (dBalansWaarde + dResult).ToString
                txtResultForTheYear.Text = ""
            Catch ex As Exception
                ' If either value does not convert, for example because the equity box is empty,
                ' the result replaces an equity value that is not a number; a valid one is kept.
                If Not IsNumeric(txtbox.Text) Then
                    txtbox.Text = sResult
                    txtResultForTheYear.Text = ""
                End If
            End Try
        End If
    End Sub

    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The button is hidden unless the selected item reads Na, so it stays hidden with no
        ' selection or on any error. Hidden keeps the button's layout space, unlike Collapsed.
        Dim zichtbaarheid As Visibility = System.Windows.Visibility.Hidden
        Try
            Dim cbi As ComboBoxItem = CType(cmbBalanceSheetBeforeAfterAppropriationResults.SelectedItem, ComboBoxItem)
            If cbi IsNot Nothing Then
                If cbi.Content.ToString = "Na" Then
                    zichtbaarheid = System.Windows.Visibility.Visible
                End If
            End If
        Catch ex As Exception
        End Try
        cmdBalansVerwerkenResultaat.Visibility = zichtbaarheid
    End Sub

    Private Sub dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The picker and the current list view are passed on, and the helper stores the chosen
        ' date in the table behind that view.
        PMfuncties.ZetDatumUitDatePickerInDataTable(sender, currentListView)
    End Sub


#End Region 'Maak xml-export van de Balans

End Class
End Namespace
