' Builds an XML data file from the window's report tables and form fields and saves it to the
' user's temp folder. MaakExportXml drives the order: declaration, root with namespace attributes,
' header, datasource, then a datagroup for the reporting year filled from single-row tables
' (MaakXmlEnkelvoudig) and multi-row tables (MaakXmlMeervoudig). Both of those emit entries
' through MaakXmlRow. When bVorigePeriodeOpnemen is set, a second datagroup for the previous year
' adds single form values through MaakXmlRowIndividueelElement and filtered tables.
' sActieveRechtsvorm and the form-level element names and namespace fields steer every step, and
' the saved path ends up in sVolledigPadSemansysExportXML.
Imports BRANODEX.DataAccessLayer.BLManager
Imports BRANODEX.DataAccessLayer
Imports System.Data.SqlClient
Imports FenriRaKrediet.PMmisc
Imports System.Windows.Controls.Primitives
Imports BRANODEX.ModelsDTO
Imports BRANODEX.Scheduler
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Linq
Imports System.Xml

Imports System.ComponentModel

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Declared WithEvents with this window's own type, so a method with a Handles clause on this
    ''' field receives that instance's events.
    ''' </summary>
    Friend WithEvents frmKrediet2010 As FenriRaKrediet.AnnualReportWindow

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

#Region "Import / Export"




    ''' <summary>
    ''' Returns True only after the document is saved; any exception in building or saving returns
    ''' False instead, and both paths close the wait dialog and reset the cursor.
    ''' </summary>
    Private Function MaakExportXml() As Boolean
        'xml zie ook:
        'http://sharepoint.microsoft.com/blogs/vbtips/Lists/Posts/Post.aspx?ID=21
        'http://www.ondernemersplein.nl/boekhoudpakket/xbrl-instellingen-boekhoudsoftware/
        Mouse.OverrideCursor = Cursors.Wait
        ' The dialog is shown and DoEvents runs before the build, which happens on the UI thread,
        ' so the message is painted while the export is blocking.
        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Genereren van xml databestanden..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        frmMsgBox.Show()
        PMmisc.DoEvents()
        Try
            '------------------------------------------------------------------------------------
            Dim doc As New XmlDocument()
            ' XmlDocument accepts a declaration only as its first node, so this call has to come
            ' before MaakXmlRoot appends its comment and the root element.
            MaakXmlDeclaration(doc)
            '------------------------------------------------------------------------------------
            Dim root As XmlElement = MaakXmlRoot(doc)
            '------------------------------------------------------------------------------------
            MaakXmlHeader(doc, root)
            '------------------------------------------------------------------------------------
            Dim dataTableSource As XmlElement = MaakXmlDatasource(doc, root)
            '------------------------------------------------------------------------------------

            Dim loanDataGroup As XmlElement = MaakXmlDataGroup(doc, dataTableSource)
            '---
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtAlgemeen, sAlgemeen)
            ' Sections land in the group in call order. A single-row table with a section name
            ' first gets a comment, and an empty table adds neither comment nor rows. The
            ' multi-row calls here pass no comment.
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtGrondslagen, sGrondslagen)
            ' For a multi-row table every distinct ID is written with codes prefixed by that ID,
            ' so a repeated item keeps its rows apart.
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtGrondslagenMeervoudig)
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtToelichtingBalans, sToelichtingBalans)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(doc, loanDataGroup, virtualPMdtOverigeGegevens, sOverigeGegevens)
            MaakXmlMeervoudig(doc, loanDataGroup, virtualPMdtOverigeGegevensMeervoudig)
            '---Vorige periode
            If bVorigePeriodeOpnemen Then
                ' Passing True makes the group read the previous-period dates and label its
                ' comment with iRapportageJaar minus one.
                Dim loanDataGroupVorigePeriode As XmlElement = MaakXmlDataGroup(doc, dataTableSource, True)
                '---
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "LegalForm", sActieveRechtsvorm)
                ' The form values are written one by one. Any empty text is dropped by
                ' MaakXmlRowIndividueelElement, so a blank field leaves no entry.
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "FinancialStatementType", cmbFinancialStatementType.Text)
                ' Called with the same arguments MaakXmlDataGroup uses for the previous period, so
                ' these entries match that group's PeriodStart and PeriodEnd.
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "StartDateForFinancialPeriod", PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, True))
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "EndDateForFinancialPeriod", PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, True))
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text)
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "Namebusiness", txtNamebusiness.Text)
                ' With no date picked, the nullable SelectedDate gives empty text and the entry is
                ' skipped. Otherwise the culture-formatted text is re-parsed and rewritten with
                ' sXbrlDatum.
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "DocumentCreationDate", CType(txtDocumentCreationDate, DatePicker).SelectedDate.ToString)
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "StatutoryNameEntity", txtStatutoryNameEntity.Text)
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "AccountNumberBank", txtAccountNumberBank.Text)
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "PostalCodeNL_Stat", txtPostalCodeNL_Stat.Text)
                MaakXmlRowIndividueelElement(doc, loanDataGroupVorigePeriode, "SBICode", txtSBICode.Text)
                '---
                MaakXmlMeervoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, "ID='OperationSpecification'")
                ' A DataTable.Select filter that limits the other-notes table to one ID for the
                ' previous period: the partners block for any legal form other than the two
                ' company forms, and the managing directors block for those two.
                Dim sZeerOptioneleIdFilter As String = ""
                ' Both inequalities must hold, so only a form that is neither company form takes
                ' the partners branch.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    sZeerOptioneleIdFilter = "ID='PartnersSpecification'"
                Else
                    sZeerOptioneleIdFilter = "ID='ManagingDirectorsSpecification'"
                End If
                ' The section name is passed as the comment, so this block and the current-period
                ' one carry the same label.
                MaakXmlMeervoudig(doc, loanDataGroupVorigePeriode, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sZeerOptioneleIdFilter)
                ' The previous-period tables reuse the current-period section names as their
                ' comments.
                MaakXmlEnkelvoudig(doc, loanDataGroupVorigePeriode, virtualPMdtBalansVorigePeriode, sBalans)
                MaakXmlEnkelvoudig(doc, loanDataGroupVorigePeriode, virtualPMdtWenvVorigePeriode, sWenv)
                MaakXmlEnkelvoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingBalansVorigePeriode, sToelichtingBalans)
                MaakXmlMeervoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingBalansMeervoudigVorigePeriode)
                MaakXmlMeervoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode)
                MaakXmlMeervoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode)
                MaakXmlMeervoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode)
                MaakXmlEnkelvoudig(doc, loanDataGroupVorigePeriode, virtualPMdtToelichtingWenvVorigePeriode, sToelichtingWenv)
            End If
            '---
            Dim directory As String = System.IO.Path.GetTempPath()
            ' Only hours and minutes set the name, so two exports in the same minute write to the
            ' same file. An export at 14:07 goes to BRANODEX-Krediet_1407.xml.
            Dim timeStamp As String = "_" & Format(Now, "HHmm")
            ' Only hours and minutes form the name, so the file from an earlier export in the same
            ' minute is replaced when Save writes to the same path.
            Dim filename As String = "BRANODEX-Krediet" & timeStamp & ".xml"
            ' The directory comes from GetTempPath and "\" is added before the file name.
            Dim bestandsnaam As String = directory & "\" & filename
            '---
            sVolledigPadSemansysExportXML = bestandsnaam
            ' XmlDocument.Save writes with the encoding named in the declaration and replaces an
            ' existing file at that path.
            doc.Save(sVolledigPadSemansysExportXML)
            '------------------------------------------------------------------------------------
        Catch ex As Exception
            ' The exception is not shown or logged; the caller learns only that the export failed.
            frmMsgBox.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try
        frmMsgBox.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Uses only row 0 across every column, from index 0 to Count-1. Any later rows are ignored,
    ''' and an empty table returns before its comment is written.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable, Optional ByVal sComment As String = "")
        'Enkelvoudig: alleen de eerste regel uit het datatable wordt gebruikt
        If dt.Rows.Count = 0 Then Exit Sub
        If sComment <> "" Then
            Dim commentGeneral As XmlComment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(commentGeneral)
        End If
        ' Row 0 is read without a filter, so whatever row sits first in the table becomes the
        ' section's values.
        Dim dataRow As DataRow = dt.Rows(0)
        Dim startindex As Integer = 0
        Dim eindindex As Integer = dt.Columns.Count - 1
        MaakXmlRow(doc, group, dt, dataRow, startindex, eindindex)
    End Sub
    ''' <summary>
    ''' sZeerOptioneleIdFilter is a DataTable.Select expression, and an empty string selects every
    ''' row. The filter only limits which IDs are found in step 1, since step 2 selects rows by ID
    ''' alone.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable, Optional ByVal sComment As String = "", Optional ByVal sZeerOptioneleIdFilter As String = "")
        'Meervoudig: alle regels uit het datatable worden gebruikt
        '2 stappen voor meervoudig
        'stap 1: de unieke ID's in een tabel zoeken
        'stap 2: de records bij de unieke ID's aan XML toevoegen
        '------------------------------------------------------------
        If dt.Rows.Count = 0 Then Exit Sub
        'Beklemtoon het blok met Comment
        Dim commentGeneral As XmlComment
        If sComment <> "" Then
            commentGeneral = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(commentGeneral)
        End If
        'Stap 1: zoek de unieke ID's, maar alleen op basis van de tijdens runtime ingevoerde records
        'het niet blanco gemaakte ID wordt lokaal in dtMerge opgeslagen
        Dim dtMerge As New DataTable
        ' The local table collects each distinct ID once, in first-seen order. For rows with IDs
        ' A, B, A it holds A then B, so step 2 writes both A rows before the B row and regroups
        ' the output by ID.
        dtMerge.Columns.Add("ID")
        'Get Distinct Rows by ID
        Dim rowXml() As DataRow = dt.Select(sZeerOptioneleIdFilter)
        For Each drXml As DataRow In rowXml
            Dim sID As String = drXml("ID").ToString
            ' The ID is looked up in the collected table itself, so a repeated ID is added only
            ' once.
            If dtMerge.Select("ID='" & sID & "'").Length = 0 Then
                'Add it if it doesn't exist
                Dim drMerge As DataRow = dtMerge.NewRow
                drMerge("ID") = sID
                dtMerge.Rows.Add(drMerge)
            End If
        Next
        'Stap 2: Maak de XML aan op basis van de unieke ID's
        Dim drIDs() As DataRow = dtMerge.Select("")
        For Each drID As DataRow In drIDs
            'zoek de start- en eindindex op binnen de te selecteren records
            'sIDImportRecord bevat het te zoeken ID, waarvan de start- en eindindex worden gevraagd
            Dim sID As String = drID.Item("ID").ToString
            Dim iStartIndex As Integer = 0
            Dim iEindIndex As Integer = 0
            ' The helper fills in by reference which column range belongs to this ID. When it
            ' returns False, no row with this ID is written.
            If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) Then
                'Select all the rows with this ID
                Dim dataRows() As DataRow = dt.Select("ID='" & sID & "'")
                For Each XmlRow As DataRow In dataRows
                    ' Passing the ID makes MaakXmlRow prefix every code with it and close the
                    ' row's output with a finalize element.
                    MaakXmlRow(doc, group, dt, XmlRow, iStartIndex, iEindIndex, sID)
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every column in the inclusive range with a non-empty value that passes the legal-form check
    ''' gives its own datarow element. That element holds the code, the same text again as name, the
    ''' converted value and, for numeric columns, a rounding block. The general, principles and
    ''' other-data tables get an extra per-code filter on top.
    ''' </summary>
    Private Sub MaakXmlRow(ByRef doc As XmlDocument, ByRef group As XmlElement, ByVal dt As DataTable, ByVal drow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, Optional ByVal sID As String = "")
        Dim datarow As XmlElement = Nothing
        Dim element As XmlElement = Nothing
        ' Both bounds are inclusive. MaakXmlEnkelvoudig passes 0 to Count-1 to cover the whole
        ' row.
        For drIndex As Integer = iStartIndex To iEindIndex
            ' A DBNull cell turns into empty text through ToString, so null cells are skipped like
            ' blank ones.
            Dim sWaarde As String = drow(drIndex).ToString
            If sWaarde <> "" Then
                Dim sCode As String = dt.Columns(drIndex).ColumnName
                'Alleen rij opnemen behorend bij de gekozen rechtsvorm
                If CheckRechtsvormCode(sCode) = True Then
                    ' Tables are recognised by TableName, so only a table named like one of these
                    ' three gets the extra check.
                    If dt.TableName = virtualPMdtAlgemeen.TableName Then
                        If CheckAdresCode(sCode) = False Then
                            Continue For
                        End If
                    ElseIf dt.TableName = virtualPMdtGrondslagen.TableName Then
                        If CheckGrondslagenCode(sCode) = False Then
                            Continue For
                        End If
                    ElseIf dt.TableName = virtualPMdtOverigeGegevens.TableName Then
                        If CheckVerklaringCode(sCode) = False Then
                            Continue For
                        End If
                    End If
                    'Controleer of record dubbel is opgenomen
                    If sID <> "" Then
                        ' With ID "X" and column "Amount" the code becomes "X,Amount". This keeps
                        ' entries from different IDs of the same table distinct.
                        sCode = sID & "," & sCode
                    End If
                    'Haal de digits over
                    'Alle velden in de 2010-krediet-applicatie zijn Double
                    Dim sDecimals As String = ""
                    ' The column's DefaultValue marks its number type. "0" gives decimals INF, and
                    ' "0,00" gives 2 and swaps comma for dot, so "1234,56" is written as
                    ' "1234.56". Any other default leaves the decimals empty and the value is
                    ' treated as text.
                    Dim sDodecimals As String = String.Format("{0}", dt.Columns(drIndex).DefaultValue) '"0" = Integer; "0,00" = Double (Monetair)
                    If sDodecimals = "0" Then
                        sDecimals = "INF"
                    ElseIf sDodecimals = "0,00" Then
                        sDecimals = "2"
                        'xbrl heeft . als decimalscheider
                        sWaarde = sWaarde.Replace(",", ".")
                    End If
                    'False en True vastgelegd als Lowercase in XBRL
                    If sWaarde = "True" Or sWaarde = "False" Then sWaarde = sWaarde.ToLower
                    'Valuta gewijzigd naar EUR
                    'De mogelijke valuta staan vast genormeerd: ISO 3166-1 alpha-3 code > EUR = Euro
                    sWaarde = sWaarde.Replace("€", "EUR")
                    'Typografisch aanhalingsteken vervangen door een apostrof
                    sWaarde = sWaarde.Replace(Chr(146), "'"c)
                    'Als het waarde een datum bevat, dan verplicht, en alleen, de volgende xbrl datumformaat opnemen...
                    Dim dt2 As Date
                    ' Text of a column without a number type that holds a "-" or "/" and that the
                    ' current culture parses as a date is rewritten with sXbrlDatum.
                    If sDecimals = "" AndAlso (sWaarde.IndexOf("-") <> -1 Or sWaarde.IndexOf("/") <> -1) AndAlso Date.TryParse(sWaarde, dt2) = True Then
                        ' The date check is reached only by columns without a number type, so an
                        ' amount such as "12-5" in a monetary column is never turned into a date.
                        sWaarde = Format(dt2, sXbrlDatum)
                    End If
                    '---
                    'De volgende body opnemen:
                    '<datarow>
                    '  <common:AccountCode></common:AccountCode>
                    '  <common:AccountName>..</common:AccountName>
                    '  <common:AccountValue>...</common:AccountValue>
                    '<datarow>
                    '---
                    datarow = doc.CreateElement(sDatarow, sDatabridgeURL)
                    ' Each column that survives the filters gets its own datarow, appended
                    ' straight to the group in column order.
                    group.AppendChild(datarow)
                    '---
                    element = doc.CreateElement(sAccountcode, sDatabridgeURL)
                    element.InnerText = sCode
                    datarow.AppendChild(element)
                    '---
                    element = doc.CreateElement(sAccountname, sDatabridgeURL)
                    ' The name element repeats the code, because no separate label is available
                    ' here.
                    element.InnerText = sCode
                    datarow.AppendChild(element)
                    '---
                    element = doc.CreateElement(sAccountvalue, sDatabridgeURL)
                    ' InnerText escapes characters such as "<" and "&", so the converted value is
                    ' stored as plain text.
                    element.InnerText = sWaarde
                    datarow.AppendChild(element)
                    ' Only numeric columns get the rounding block, holding INF for integers or 2
                    ' for money.
                    If sDecimals <> "" Then
                        Dim round As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                        datarow.AppendChild(round)
                        element = doc.CreateElement("common:Decimals", sCommonURL)
                        element.InnerText = sDecimals
                        round.AppendChild(element)
                    End If
                End If 'Rechtsvormcodecode
            End If 'sWaarde <> ""
        Next
        ' After the loop, datarow points to the last element written. The finalize element
        ' therefore goes into the last datarow of this record, and is left out when no column
        ' produced output. A record with three written columns gets three datarows, and only the
        ' third holds the finalize element.
        If sID <> "" And Not datarow Is Nothing Then
            element = doc.CreateElement(sFinalize, sDatabridgeURL)
            datarow.AppendChild(element)
        End If
    End Sub
    ''' <summary>
    ''' Writes one given code and value with the same datarow layout as MaakXmlRow. The number type
    ''' comes from sDefaultValue instead of a column default. There is no legal-form check, no
    ''' apostrophe replacement and no check for "-" or "/" before the date test. The calls shown
    ''' pass no default, so every value is treated as text.
    ''' </summary>
    Private Sub MaakXmlRowIndividueelElement(ByVal doc As XmlDocument, ByVal group As XmlElement, ByVal sCode As String, ByVal sWaarde As String, Optional ByVal sDefaultValue As String = "")
        ' An empty code or value writes nothing. This is how blank form fields drop out of the
        ' previous-period group.
        If sCode = "" Or sWaarde = "" Then Exit Sub
        '-
        Dim sDecimals As String = ""
        '-
        Dim element As XmlElement = Nothing
        Dim datarow As XmlElement = Nothing
        ' The same default markers as in MaakXmlRow: "0" gives INF, and "0,00" gives 2 with a dot
        ' as separator.
        If sDefaultValue = "0" Then
            sDecimals = "INF"
        ElseIf sDefaultValue = "0,00" Then
            sDecimals = "2"
            'xbrl heeft . als decimalscheider
            sWaarde = sWaarde.Replace(",", ".")
        End If
        'False en True vastgelegd als Lowercase in XBRL
        If sWaarde = "True" Or sWaarde = "False" Then sWaarde = sWaarde.ToLower
        'Valuta gewijzigd naar EUR
        'De mogelijke valuta staan vast genormeerd: ISO 3166-1 alpha-3 code > EUR = Euro
        sWaarde = sWaarde.Replace("€", "EUR")
        'Als het waarde een datum bevat, dan verplicht, en alleen, de volgende xbrl datumformaat opnemen...
        Dim dt As Date
        ' Without the separator check, any text the current culture parses as a date is rewritten
        ' with sXbrlDatum.
        If sDecimals = "" AndAlso Date.TryParse(sWaarde, dt) = True Then
            sWaarde = Format(dt, sXbrlDatum)
        End If
        '---
        'De volgende body opnemen:
        '<datarow>
        '  <common:AccountCode></common:AccountCode>
        '  <common:AccountName>..</common:AccountName>
        '  <common:AccountValue>...</common:AccountValue>
        '<datarow>
        '---
        datarow = doc.CreateElement(sDatarow, sDatabridgeURL)
        ' The datarow is attached to the group before its children are added. XmlElement allows
        ' either order.
        group.AppendChild(datarow)
        '---
        element = doc.CreateElement(sAccountcode, sDatabridgeURL)
        element.InnerText = sCode
        datarow.AppendChild(element)
        '---
        element = doc.CreateElement(sAccountname, sDatabridgeURL)
        element.InnerText = sCode
        datarow.AppendChild(element)
        '---
        element = doc.CreateElement(sAccountvalue, sDatabridgeURL)
        element.InnerText = sWaarde
        datarow.AppendChild(element)
        ' The rounding block is added only when a default marker was passed.
        If sDecimals <> "" Then
            Dim round As XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
            datarow.AppendChild(round)
            element = doc.CreateElement("common:Decimals", sCommonURL)
            element.InnerText = sDecimals
            round.AppendChild(element)
        End If
    End Sub
    ''' <summary>
    ''' Returns the declaration for the caller, which MaakExportXml does not use. Its only lasting
    ''' effect is the node placed first in the document.
    ''' </summary>
    Private Function MaakXmlDeclaration(ByRef doc As XmlDocument) As XmlDeclaration
        Dim xmldecl As XmlDeclaration
        ' Version 1.0 and UTF-8 with no standalone attribute. Save uses this encoding when it
        ' writes the file.
        xmldecl = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        doc.AppendChild(xmldecl)
        Return xmldecl
    End Function
    ''' <summary>
    ''' Adds a comment holding the assembly version and then the single document element, which is
    ''' the root. The namespace declarations for xsi, common and the databridge prefix are written
    ''' as plain attributes, and the schema location follows them.
    ''' </summary>
    Private Function MaakXmlRoot(ByRef doc As XmlDocument) As XmlElement
        Dim att As XmlAttribute = Nothing
        Dim comment As XmlComment = doc.CreateComment(" Fabrikam Solutions -  Datafile generated by BRANODEX-XBRL, version " & PMfuncties.HaalAssemblyVersie())
        doc.AppendChild(comment)
        '------------------------------------------------------------------------------------
        '<tns:xbrli ---
        '------------------------------------------------------------------------------------
        Dim root As XmlElement = doc.CreateElement(sDatabridge, sDatabridgeURL)
        doc.AppendChild(root)
        '------------------------------------------------------------------------------------
        att = doc.CreateAttribute("xmlns:xsi")
        att.Value = sXsiURL
        root.Attributes.Append(att)
        '------------------------------------------------------------------------------------
        att = doc.CreateAttribute("xmlns:common")
        att.Value = sCommonURL
        root.Attributes.Append(att)
        '------------------------------------------------------------------------------------
        att = doc.CreateAttribute("xmlns:" & sPrefixDatabridge)
        att.Value = sDatabridgeURL
        root.Attributes.Append(att)
        '------------------------------------------------------------------------------------
        att = doc.CreateAttribute("xsi:schemaLocation")
        att.Value = sSchemeURL
        root.Attributes.Append(att)
        '------------------------------------------------------------------------------------
        Return root
        '------------------------------------------------------------------------------------
    End Function
    ''' <summary>
    ''' Builds the header under the root. The name comes from the business-name box, the description
    ''' is fixed at "?", and the creation and modification dates are both today.
    ''' </summary>
    Private Function MaakXmlHeader(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement
        Dim comment As XmlComment = doc.CreateComment("  Header  ")
        root.AppendChild(comment)
        '------------------------------------------------------------------------------------
        '<tns:Header>  

        '   <common:Description>Description of the data</common:Description> 
        '   <common:CreationDate>2008/12/31</common:CreationDate>
        '   <common:ModificationDate>2008/12/31</common:ModificationDate>
        '</tns:Header>
        Dim header As XmlElement = doc.CreateElement("common:Header", sCommonURL)
        root.AppendChild(header)
        '---
        Dim element As XmlElement = doc.CreateElement("common:Name", sCommonURL)
        header.AppendChild(element)
        ' An empty business-name box gives an empty Name element. Unlike the datarow helpers, the
        ' header does not skip blank values.
        element.InnerText = txtNamebusiness.Text  'My Business
        '---
        element = doc.CreateElement("common:Description", sCommonURL)
        header.AppendChild(element)
        element.InnerText = "?"
        '---
        element = doc.CreateElement("common:CreationDate", sCommonURL)
        header.AppendChild(element)
        ' In a format pattern "/" is the current culture's date separator, so under a culture that
        ' uses a dash the date is written with dashes between the parts.
        element.InnerText = Format(Today, "yyyy/MM/dd")
        '---
        element = doc.CreateElement("common:ModificationDate", sCommonURL)
        header.AppendChild(element)
        element.InnerText = Format(Today, "yyyy/MM/dd")
        '------------------------------------------------------------------------------------
        '---
        Return header
        '------------------------------------------------------------------------------------
    End Function
    ''' <summary>
    ''' Adds a label comment and the empty datasource container. MaakExportXml appends one datagroup
    ''' to it, or two when the previous period is included.
    ''' </summary>
    Private Function MaakXmlDatasource(ByRef doc As XmlDocument, ByRef root As XmlElement) As XmlElement
        Dim comment As XmlComment = doc.CreateComment("  Datasource  ")
        root.AppendChild(comment)
        '---
        Dim dataTableSource As XmlElement = doc.CreateElement(sDatasource, sDatabridgeURL)
        root.AppendChild(dataTableSource)
        '------------------------------------------------------------------------------------
        '---
        Return dataTableSource
        '------------------------------------------------------------------------------------
    End Function
    ''' <summary>
    ''' Builds one period's datagroup. PeriodStart and PeriodEnd are read from the general table,
    ''' with the flag selecting current or previous dates, and PeriodInstant repeats the end date.
    ''' It also writes the registration number, entity scheme, currency and a scenario element
    ''' marking whether the statements were adopted.
    ''' </summary>
    Private Function MaakXmlDataGroup(ByRef doc As XmlDocument, ByRef source As XmlElement, Optional ByVal bDataGroupVorigePeriode As Boolean = False) As XmlElement
        Dim sStartDateForFinancialPeriod As String = PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, bDataGroupVorigePeriode)
        Dim sEndDateForFinancialPeriod As String = PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, bDataGroupVorigePeriode)
        Dim sKvkNummer As String = HaalKvknummer()
        '---
        Dim element As XmlElement

        ' The label holds iRapportageJaar for the current group and one year less for the previous
        ' group, so for a reporting year N the second group reads N-1.
        Dim comment As XmlComment = doc.CreateComment("  Datagroup for " & IIf(bDataGroupVorigePeriode, (iRapportageJaar - 1).ToString, iRapportageJaar.ToString) & "  ")
        source.AppendChild(comment)
        '---
        Dim dataGroup As XmlElement = doc.CreateElement(sDatagroup, sDatabridgeURL)
        source.AppendChild(dataGroup)
        '---
        element = doc.CreateElement("common:PeriodStart", sCommonURL)
        element.InnerText = sStartDateForFinancialPeriod
        dataGroup.AppendChild(element)
        '---
        element = doc.CreateElement("common:PeriodEnd", sCommonURL)
        element.InnerText = sEndDateForFinancialPeriod
        dataGroup.AppendChild(element)
        '---
        element = doc.CreateElement("common:PeriodInstant", sCommonURL)
        ' PeriodInstant takes the end date, so balance-type values are dated at the close of the
        ' period.
        element.InnerText = sEndDateForFinancialPeriod
        dataGroup.AppendChild(element)
        '---
        element = doc.CreateElement("common:EntityCode", sCommonURL)
        element.InnerText = sKvkNummer
        dataGroup.AppendChild(element)
        '---
        element = doc.CreateElement("common:EntityScheme", sCommonURL)
        element.InnerText = sEntitySchemeURL
        dataGroup.AppendChild(element)
        '---
        element = doc.CreateElement("common:CurrencyCode", sCommonURL)
        element.InnerText = sCurrency
        dataGroup.AppendChild(element)
        '---
        Dim datarowScenario As XmlElement = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        dataGroup.AppendChild(datarowScenario)
        '---
        element = doc.CreateElement("common:ElementName", sCommonURL)
        element.InnerText = sScenarioElementName
        datarowScenario.AppendChild(element)
        '---
        Dim sValue As String = sScenarioElementValueVastgesteld
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            Try
                ' An empty adoption date means not adopted. When the table has no row or no such
                ' column, the exception is ignored and the value stays adopted.
                Dim sStatus As String = virtualPMdtOverigeToelichtingen.Rows(0).Item("DateOfAdoptionForIssueOfFinancialStatements").ToString
                If sStatus = "" Then
                    'Jaar vaststelling niet ingevuld, geen autorisatie.
                    sValue = sScenarioElementValueNietVastgesteld
                End If
            Catch ex As Exception
            End Try
        End If
        element = doc.CreateElement("common:ElementValue", sCommonURL)
        element.InnerText = sValue
        datarowScenario.AppendChild(element)
        '---
        Return dataGroup
    End Function

#End Region

    ' Event Handlers
    Private Sub cmdBalansVerwerkenResultaat_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Adds the year's result to the equity box that fits the legal form and clears the result
        ' box afterwards.
        Dim s2Resultaat As String = txtResultForTheYear.Text
        If s2Resultaat = "" Then Exit Sub
        '---
        Dim txtBox As TextBox = Nothing
        'Het resultaat mag maar één keer worden opgeteld bij het eigen vermogen.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            ' Any legal form other than the two company forms keeps its equity in the
            ' natural-persons box.
            txtBox = txtEquityBusinessNaturalPersons
        Else
            ' The two company forms add the result to other reserves.
            txtBox = txtOtherReserves
        End If
        Try
            ' CType to Double follows the current culture. An empty or non-numeric value in either
            ' box throws, and the catch then puts the result text into an equity box that holds no
            ' number: equity "" with result "2500" gives "2500"; a numeric equity box and the result
            ' box are left as they are. In the normal case "10000" and "2500" give "12500".
            Dim d2EigenVermogen As Double = CType(txtBox.Text, Double)
            Dim d2Resultaat As Double = CType(s2Resultaat, Double)
            txtBox.Text = (d2EigenVermogen + d2Resultaat).ToString
            ' Clearing the result box means a second click exits at the empty check, so the result
            ' is added only once.
            txtResultForTheYear.Text = ""
        Catch ex As Exception
            If Not IsNumeric(txtBox.Text) Then
                txtBox.Text = s2Resultaat
                '---
                txtResultForTheYear.Text = ""
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Shows the button that posts the result only when the selected item's content is "Na", and
    ''' hides it for every other choice.
    ''' </summary>
    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim showbutton As System.Windows.Visibility = System.Windows.Visibility.Hidden
        Try
            ' An item that is not a ComboBoxItem makes the cast throw. The catch then leaves the
            ' button hidden.
            Dim cb As ComboBoxItem = CType(cmbBalanceSheetBeforeAfterAppropriationResults.SelectedItem, ComboBoxItem)
            ' With no selection the item is Nothing and the button stays hidden.
            If Not cb Is Nothing Then
                If cb.Content.ToString = "Na" Then
                    showbutton = System.Windows.Visibility.Visible
                End If
            End If
        Catch ex As Exception
        End Try
        cmdBalansVerwerkenResultaat.Visibility = showbutton
    End Sub
    ''' <summary>
    ''' Hands the picker and the current list view to the shared helper, which writes the picked
    ''' date into the matching data table.
    ''' </summary>
    Private Sub dpDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_SelectedDateChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        PMfuncties.ZetDatumUitDatePickerInDataTable(sender, currentListView)
    End Sub

End Class
End Namespace
