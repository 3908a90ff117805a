' Fills the credit report's balance, profit-and-loss and note grids with account balances, and
' moves report data between the form, the PMdsXbrl data set and the tblXbrlRapportage table.
' ImportTordeLixBalansWenV takes an element ID from each TextBox name. HaalSaldoUitTordeLixElement
' then gets the element's subcodes and settings from PMfuncties.PMdtElementen and the relation,
' year and period from HaalTordeLixArgs, and sums PMacc.GetSaldo results. To save, form values are
' first copied into the data tables by OpslaanDataVanFormulierInDataTables, and only then is
' PMdsXbrl written as XML by OpslaanDataXML. Loading runs the other way, through InlezenDataXML
' and then InlezenDataOpFormulierUitDataTables.
Imports System.Windows
Imports System.Windows.Input
Imports System.IO
Imports System.Windows.Controls
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Reflection


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window

#Region " Variables "

    'Public modules variables

    'Private variables

#End Region

#Region " Controls "

#End Region

#Region " Module specifieke procedures "

    ''' <summary>
    ''' Overwrites every TextBox that is a direct child of the fifteen grids, including any value
    ''' typed by hand. A field whose element yields no balance is set to "", so importing can clear
    ''' existing input. TextBoxes nested inside another panel within a grid are not reached, because
    ''' only the grid's own Children are walked.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()

        Dim la_grdParent As Grid = Nothing

        ' The counter only chooses a grid. If the upper bound is raised without adding a matching
        ' Case, la_grdParent keeps the previous grid and that grid is filled a second time.
        For iForm As Integer = 1 To 15

            Select Case iForm
                Case 1 : la_grdParent = grdBalans
                Case 2 : la_grdParent = grdWenv
                Case 3 : la_grdParent = grdPopupToelichtingBalansVasteBedrijfsmiddelen
                Case 4 : la_grdParent = grdPopupToelichtingBalansOverigeEffecten
                Case 5 : la_grdParent = grdPopupToelichtingBalansHandelsvorderingen
                Case 6 : la_grdParent = grdPopupToelichtingBalansAandelenkapitaal
                Case 7 : la_grdParent = grdPopupToelichtingBalansOverigeVoorzieningen
                Case 8 : la_grdParent = grdPopupToelichtingBalansHandelscrediteuren
                Case 9 : la_grdParent = grdPopupToelichtingBalansKortlopendeSchulden
                Case 10 : la_grdParent = grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
                Case 11 : la_grdParent = grdPopupToelichtingWenVKostenUitbesteedWerk
                Case 12 : la_grdParent = grdPopupToelichtingWenVPersoneelskosten
                Case 13 : la_grdParent = grdPopupToelichtingWenVAfschrijvingenIvaMva
                Case 14 : la_grdParent = grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
                Case 15 : la_grdParent = grdPopupToelichtingWenVOverigeBedrijfskosten
            End Select

            For Each oControl As Object In la_grdParent.Children
                If TypeOf oControl Is TextBox Then
                    With DirectCast(oControl, TextBox)
                        ' Drops the first three characters of the control name to get the element
                        ' ID, so a box named "txtABC" is looked up as element "ABC". A name
                        ' shorter than three characters makes Substring throw, and nothing here
                        ' catches it.
                        .Text = HaalSaldoUitTordeLixElement(.Name.Substring(3))
                    End With
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Returns the balance of one element as a whole-number string. It returns "" when the element
    ''' has no subcodes, the relation, year or period is missing, or no balance can be fetched, so
    ''' the field shows blank rather than 0.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String) As String

        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        ' An unknown element and an element with an empty Subcodes column both end here, before
        ' any period or settings lookup.
        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0
        Dim iJaar As Integer = 0
        Dim iPeriode As Integer = 0
        ' True makes element balances come from the previous year and period when bVorigePeriode
        ' is set. HaalSaldoUitTordeLixSubcodes uses the default False and always reads the
        ' current period.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) = False Then Return ""

        Dim strSaldo As String = ""
        Dim dblSaldo As Double = 0
        Dim sSubcodesAf As String = ""
        Dim iOmrekenfactor As Integer = 1
        Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = 0
        Dim sOmschrijving As String = ""

        ' If no element row exists, the ByRef values keep the defaults above: nothing excluded,
        ' factor 1, counting type 0 and an empty description.
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)
        ' Runs before any balance query, so the tooltip and description are set even when every
        ' GetSaldo call below fails.
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)

        ' A list "100;200" becomes two subcodes. Empty entries from a trailing or doubled ";" are
        ' kept and passed on as subcodes too.
        Dim arSubcodes() As String = Split(sSubcodes, ";")

        ' Left as Nothing when SubcodesNegeren is empty, and passed to GetSaldo in that state.
        Dim arSubcodesAf() As String = Nothing
        If sSubcodesAf <> "" Then
            arSubcodesAf = Split(sSubcodesAf, ";")
        End If

        ' A counting type set on the element switches from one combined query to one query per
        ' subcode, with the results summed here.
        If iSoortTelling <> 0 Then

            ' Disposes and clears the shared PMacc.dtDetails before the per-subcode calls. Only
            ' this branch does so; the single-call branch below leaves it as it is.
            If PMacc.dtDetails IsNot Nothing Then
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If

            dblSaldo = 0

            Dim iCount As Integer = 0

            For Each sSubcode As String In arSubcodes
                ' Only these listed subcodes receive the element's counting type. Every other
                ' subcode in the same element is queried with counting type 0.
                Select Case sSubcode
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
                        'Individuele posten accepteren alleen als mandatoir element
                        Try
                            ' A failing subcode is skipped without stopping the loop, so the sum
                            ' holds only the subcodes that returned a value and iCount counts just
                            ' those.
                            dblSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sSubcode}, arSubcodesAf, BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, iSoortTelling, True)
                            iCount += 1
                        Catch ex As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                        End Try
                    Case Else
                        Try
                            dblSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sSubcode}, arSubcodesAf, BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, 0, True)
                            iCount += 1
                        Catch ex As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                        End Try
                End Select
            Next

            ' Keeps "no data at all" apart from a real zero. For example, with subcodes A;B, A
            ' returning 1500.4, B throwing and factor -1, iCount is 1 and the result is "-1500".
            If iCount = 0 Then
                strSaldo = ""
            Else
                ' The factor is applied once to the total, and the "0" format rounds to a whole
                ' number with no separators.
                strSaldo = Format(dblSaldo * iOmrekenfactor, "0")
            End If

        Else

            ' Every subcode goes into a single call with the last argument False, unlike the True
            ' passed per subcode above. Any exception gives "" for the whole element.
            Try
                dblSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arSubcodes, arSubcodesAf, BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, 0, False)
                strSaldo = Format(dblSaldo * iOmrekenfactor, "0")
            Catch ex As BRANODEX.Accountancy.NoDataException
                strSaldo = ""
            Catch ex As Exception
                strSaldo = ""
            End Try

        End If

        Return strSaldo

    End Function

    ''' <summary>
    ''' Gets a balance for a raw ";"-separated subcode list, not an element. It always uses the
    ''' current period and the shorter GetSaldo overload, so no excluded codes, conversion factor or
    ''' counting type are applied.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String

        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0
        Dim iJaar As Integer = 0
        Dim iPeriode As Integer = 0
        ' Without the optional argument, bVorigePeriode is ignored here and the current year and
        ' period are used.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then Return ""

        Dim strSaldo As String = ""
        Dim arSubcodes() As String = Split(sSubcodes, ";")

        Try
            ' Any failure, not only NoDataException, yields "".
            strSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch ex As BRANODEX.Accountancy.NoDataException
            strSaldo = ""
        Catch ex As Exception
            strSaldo = ""
        End Try

        Return strSaldo

    End Function

    ''' <summary>
    ''' Fills the three ByRef values from form-level fields. The previous year and period replace
    ''' the current ones only when the caller passes True and bVorigePeriode is also set. Callers
    ''' treat False as "no balance" and return "".
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean

        iRelatieID = pub_iRelatieID
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode

        If bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If

        ' A zero in any of the three values fails the check. For example, relation 12, year 0 and
        ' period 4 returns False, and no GetSaldo call is made.
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Looks up the element row by ID and returns its Subcodes text. If several rows share the ID,
    ''' the first returned by Select is used; if none match, "" comes back.
    ''' </summary>
    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String

        Dim arrRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")

        If arrRows.Count = 0 Then
            Return ""
        Else
            Return arrRows(0).Item("Subcodes").ToString
        End If

    End Function

    ''' <summary>
    ''' Writes the ByRef values only when a matching row exists; otherwise every argument keeps the
    ''' value the caller gave it.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByRef sOmschrijving As String)
        'Alleen het eerste record in de tabel met elementen wordt gehaald!!
        Dim arrRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")

        If arrRows.Count <> 0 Then
            Dim RowData As DataRow = arrRows(0)
            sSubcodesAf = RowData.Item("SubcodesNegeren").ToString
            sOmschrijving = RowData.Item("Omschrijving").ToString
            ' An empty or non-numeric Omrekenfactor makes CInt throw. The error is swallowed, so
            ' the caller's factor, 1 in HaalSaldoUitTordeLixElement, stays in place.
            Try
                iOmrekenfactor = CInt(RowData.Item("Omrekenfactor").ToString)
            Catch ex As Exception
            End Try
            Try
                Dim sTelling As String = RowData.Item("SoortTelling").ToString
                ' Text that matches none of the four names leaves iSoortTelling at 0, which
                ' selects the single-call branch in HaalSaldoUitTordeLixElement.
                If sTelling <> "" Then

                    ' Matching is exact and case-sensitive, so "positiefgroep" leaves the counting
                    ' type unchanged.
                    If sTelling = "PositiefIndividueel" Then
                        iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel
                    ElseIf sTelling = "PositiefGroep" Then
                        iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep
                    ElseIf sTelling = "NegatiefIndividueel" Then
                        iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel
                    ElseIf sTelling = "NegatiefGroep" Then
                        iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep
                    End If
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' True means the caller may go on: after saving on Yes, or without saving on No. False means
    ''' the user chose Cancel. With no active report (0), it returns True without asking.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean

        If iActieveRapportage = 0 Then Return True

        Dim strMsg As String = "Wilt u de huidige rapportage opslaan?" & Environment.NewLine & _
                               Environment.NewLine & _
                               "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."

        Dim MsgButtons As MessageBoxButton = MessageBoxButton.YesNoCancel

        Dim MsgBtn As MessageBoxResult = PMmisc.Question(strMsg, MsgButtons, Me)

        Select Case MsgBtn
            Case MessageBoxResult.Yes
                ' Must run before OpslaanDataXML, because the XML is built from PMdsXbrl, which
                ' holds the form's values only after this copy.
                OpslaanDataVanFormulierInDataTables()
                OpslaanDataXML(iActieveRapportage)
            Case MessageBoxResult.No
            Case MessageBoxResult.Cancel
                Return False
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Loads the stored XML for a report into PMdsXbrl and returns False if no XML is stored.
    ''' OpschonenDataSet runs before that check, so an empty record still leaves the data set
    ''' cleared.
    ''' </summary>
    Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean

        Dim bResult As Boolean = True

        Dim XMLdoc As String = _pmDatabase.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, "")

        Mouse.OverrideCursor = Cursors.Wait
        OpschonenDataSet()

        If XMLdoc <> "" Then
            'dataset laden vanuit xml string
            Dim reader As New StringReader(XMLdoc)
            ' With IgnoreSchema, only data for tables and columns already defined in PMdsXbrl is
            ' loaded; anything else in the XML is dropped.
            PMdsXbrl.ReadXml(reader, XmlReadMode.IgnoreSchema)
        Else
            bResult = False
        End If

        ' Lets the UI process pending work before the wait cursor is removed.
        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing

        Return bResult

    End Function

    ''' <summary>
    ''' Writes PMdsXbrl to the Data column of the report's row, together with the
    ''' VorigePeriodeOpnemen and Gecontroleerd flags. It works on a copy, so removing the "______"
    ''' column does not change the data set the form uses.
    ''' </summary>
    Private Sub OpslaanDataXML(ByVal iRapportID As Integer)

        Mouse.OverrideCursor = Cursors.Wait

        Dim dsTemp As DataSet = PMdsXbrl.Copy
        Try
            For Each tbl As DataTable In dsTemp.Tables
                ' The column is removed from each table in the copy that has it. Any error here is
                ' swallowed and the save continues with whatever columns remain.
                If tbl.Columns.Contains("______") Then tbl.Columns.Remove("______")
            Next
        Catch ex As Exception

        End Try

        'dataset laden naar xml string, let op, schema niet lezen want eenmaal inladen blijft
        ' de schema behouden. Dit heeft tot gevolg dat het 2 keer (of n keer) dupliceren van
        ' categorieen optreedt. Je kunt de schema dan ook maar een keer inlezen000

        Dim StrWriter As New StringWriter

        ' Writes data only, to match the IgnoreSchema read in InlezenDataXML.
        dsTemp.WriteXml(StrWriter, XmlWriteMode.IgnoreSchema)
        Dim XMLdoc As String = StrWriter.ToString

        If (Not dsTemp Is Nothing) Then
            dsTemp.Dispose()
        End If

        Dim htRecord As New Hashtable
        Dim htKeys As New Hashtable

        ' htKeys picks the row by RapportID, and htRecord holds the columns to overwrite in that
        ' row.
        htKeys.Add("RapportID", iRapportID)

        htRecord.Add("Data", XMLdoc)
        htRecord.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        htRecord.Add("Gecontroleerd", bGecontroleerd)

        _pmDatabase.UpdateRecords("tblXbrlRapportage", htRecord, htKeys)

        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Pushes the data tables into the form controls, section by section. The first argument,
    ''' False, sets the read direction; OpslaanDataVanFormulierInDataTables passes True for the
    ''' reverse. A progress window with DoEvents calls lets the status text repaint during the long
    ''' run.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()

        Mouse.OverrideCursor = Cursors.Wait

        Dim msgWindow As New frmMsgBox
        msgWindow.txtMsg.Text = "Ophalen van data..."
        msgWindow.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        msgWindow.Show()
        PMmisc.DoEvents()

        'data hoofdwaarden ophalen
        DataAfhandelingKrediet(False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' One table feeds both the main general grid and its popup grid, so both are filled from
        ' it in turn.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        'balans
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        'W&V
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' Each note section is filled in two steps: the expander stack first, then every popup
        ' grid that belongs to it, all from the same table.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        'Toelichting op de balansposten
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        'Toelichting op de winst-en-verliesrekeningposten
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        'Overige toelichtingen
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False, False)

        PMmisc.DoEvents()
        msgWindow.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        'Overige gegevens
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False, False)

        PMmisc.DoEvents()

        msgWindow.Close()
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Copies every form control back into the data tables, in the same section order as loading.
    ''' The fourth argument is bVorigePeriode only for the balance, profit-and-loss and note popup
    ''' grids; the general, accounting principles and other sections always get False.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()

        Mouse.OverrideCursor = Cursors.Wait

        Dim msgWindow As New frmMsgBox
        msgWindow.txtMsg.Text = "Opslaan van data..."
        msgWindow.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        msgWindow.Show()
        PMmisc.DoEvents()

        'data hoofdwaarden opslaan
        DataAfhandelingKrediet(True)

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend, False, False, False)

        'balans
        If bVorigePeriode Then
            ' This If/Else passes True exactly when bVorigePeriode is set, the same as passing
            ' bVorigePeriode directly, as the note popups below do.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, True, False, False)
            'W&V
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, True, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, False, False, False)
            'W&V
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, False, False, False)
        End If
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal, False, False, False)
        'Toelichting op de balansposten
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        ' Each balance note popup gets the previous-period flag, while the expander stack above it
        ' has no such argument.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bVorigePeriode, False, False)
        'Toelichting op de winst-en-verliesrekeningposten
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bVorigePeriode, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bVorigePeriode, False, False)
        'Overige toelichtingen
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False, False)
        'Overige gegevens
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False, False)

        ' The status text is never updated during saving, so the window shows its first message
        ' until it is closed here.
        PMmisc.DoEvents()
        msgWindow.Close()
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

End Class
End Namespace
