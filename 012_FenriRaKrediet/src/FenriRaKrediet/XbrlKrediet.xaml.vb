' Fills the balance-sheet, profit-and-loss and note text boxes of the report window with ledger
' balances, and moves report data between the window's controls, the PMdsXbrl DataSet and the
' tblXbrlRapportage table. The import walks fourteen grids and turns each TextBox name into an
' element ID. It looks up that element's subcodes, ignored subcodes, conversion factor and count
' kind in PMfuncties.PMdtElementen, then asks PMacc.GetSaldo for the balance of the relation, year
' and period held in shared fields. Any missing setup or failed lookup yields an empty string,
' which blanks the box. Saving copies controls into DataTables and then writes the DataSet as XML
' to the database, loading runs the other way, and CheckOpslaan asks the user before saving.
Imports BRANODEX.Accountancy.Taxo
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input


Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Overwrites the Text of every TextBox that is a direct child of the fourteen grids, including
    ''' any value the user typed. The loop index selects the grid: the balance grid first, then the
    ''' profit-and-loss grid, then the twelve note popups. Other kinds of children are skipped, and
    ''' controls nested inside panels within a grid are not reached, because only grd.Children is
    ''' enumerated.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()

        ' Every index from 1 to 14 matches one branch, so grd is always assigned before its
        ' children are read.
        Dim grd As Grid = Nothing
        For i As Integer = 1 To 14
            If i = 1 Then
                grd = grdBalans
            ElseIf i = 2 Then
                grd = grdWenv
            ElseIf i = 3 Then
                grd = grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf i = 4 Then
                grd = grdPopupToelichtingBalansOverigeEffecten
            ElseIf i = 5 Then
                grd = grdPopupToelichtingBalansHandelsvorderingen
            ElseIf i = 6 Then
                grd = grdPopupToelichtingBalansAandelenkapitaal
            ElseIf i = 7 Then
                grd = grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf i = 8 Then
                grd = grdPopupToelichtingBalansHandelscrediteuren
            ElseIf i = 9 Then
                grd = grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf i = 10 Then
                grd = grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf i = 11 Then
                grd = grdPopupToelichtingWenVPersoneelskosten
            ElseIf i = 12 Then
                grd = grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf i = 13 Then
                grd = grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf i = 14 Then
                grd = grdPopupToelichtingWenVOverigeBedrijfskosten
            End If
            For Each el As Object In grd.Children()
                If TypeOf el Is TextBox Then
                    Dim txt As TextBox = DirectCast(el, TextBox)
                    ' The element ID is the control name without its first three characters, so
                    ' every TextBox in these grids needs a name of at least three characters. For
                    ' example, a box named "txtAbc" is looked up as element "Abc".
                    txt.Text = HaalSaldoUitTordeLixElement(txt.Name.Substring(3))
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the element's balance as a whole-number string, or an empty string when the element
    ''' has no subcodes, the relation, year or period is zero, or every GetSaldo call fails. The
    ''' empty string is what blanks the text box, so callers never see an exception from here.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(sElement As String) As String

        'haal de subcodes van het betreffende element op.
        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        ' An unknown element ID and an element whose Subcodes column is empty both end here,
        ' before any period or ledger work is done.
        If sSubcodes = "" Then
            HaalSaldoUitTordeLixElement = ""
            Exit Function
        End If

        'Haal de nodig parameters en check deze.
        Dim iRelatieID As Integer = 0
        Dim iJaar As Integer = 0
        Dim iPeriode As Integer = 0
        ' True lets the import read the previous year and period when bVorigePeriode is set.
        ' HaalSaldoUitTordeLixSubcodes passes False and always uses the current period.
        If Not HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) Then
            HaalSaldoUitTordeLixElement = ""
            Exit Function
        End If

        'Bepaal de waarde.
        Dim sSaldo As String = ""
        ' These defaults survive when the element row leaves a value unreadable: factor 1, no
        ' ignored subcodes and the zero count kind, which sends the code down the single-call
        ' branch.
        Dim dSaldo As Double = 0.0
        Dim sSubcodesAf As String = ""
        Dim iOmrekenfactor As Integer = 1
        Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = Nothing
        Dim sOmschrijving As String = ""
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)
        ' The tooltip and description are set before the balance is computed, so they are updated
        ' even when the balance later turns out blank.
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)

        ' The subcode lists are semicolon separated, so "1000;1010" becomes two entries. The
        ' ignored list is split only when it has text; otherwise GetSaldo receives Nothing instead
        ' of a split result.
        Dim arSubcodes() As String = Split(sSubcodes, ";")
        Dim arSubcodesAf() As String = Nothing
        If sSubcodesAf <> "" Then arSubcodesAf = Split(sSubcodesAf, ";")

        ' Comparing an enum with Nothing tests for its zero value. That zero value is what is left
        ' when the element row gave no recognised SoortTelling.
        If iSoortTelling = Nothing Then
            Try
                ' All subcodes go to GetSaldo in one call, with Nothing as the count kind, so one
                ' missing subcode can make the whole balance fail.
                dSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arSubcodes, arSubcodesAf, BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, Nothing, False)
                ' The factor is applied before formatting, and format "0" rounds to a whole number
                ' without separators. For example, a balance of 1234.56 with factor -1 gives
                ' "-1235".
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            Catch ex1 As BRANODEX.Accountancy.NoDataException
                HaalSaldoUitTordeLixElement = ""
                Exit Function
            Catch ex As Exception
                HaalSaldoUitTordeLixElement = ""
                Exit Function
            End Try
        Else

            'Aanmaken van de details inclusief telling/incl./excl. zodat er niet voor elke onderliggende subcode opnieuw van alles opgehaald wordt.
            If PMacc.dtDetails IsNot Nothing Then
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If
            dSaldo = 0.0
            Dim iCount As Integer = 0
            ' Each subcode is queried on its own, and a subcode whose call throws is silently left
            ' out of the sum. Only successful calls raise iCount.
            For Each sSubcode As String In arSubcodes
                Select Case sSubcode
                    ' Only the subcodes listed here receive the element's count kind; every other
                    ' subcode is queried with Nothing as the count kind. Both paths pass True as
                    ' the last argument, unlike the single-call branch.
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
                        'code voor balansmutaties
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sSubcode}, arSubcodesAf, BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, iSoortTelling, True)
                            iCount += 1
                        Catch ex1 As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                        End Try
                    Case Else
                        'code voor resultaatposten
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sSubcode}, arSubcodesAf, BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, Nothing, True)
                            iCount += 1
                        Catch ex1 As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                        End Try
                End Select
            Next
            ' A blank result is given only when every subcode failed. For example, with three
            ' subcodes where two throw and one returns 500, factor 1 gives "500".
            If iCount = 0 Then
                sSaldo = ""
            Else
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            End If

        End If

        HaalSaldoUitTordeLixElement = sSaldo
    End Function

    ''' <summary>
    ''' Computes a balance for a raw semicolon-separated subcode list instead of an element ID. It
    ''' uses the shorter GetSaldo overload, with no ignored subcodes, no conversion factor and no
    ''' count kind, and with the same empty-string result for blank input, zero arguments or any
    ''' exception.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(sSubcodes As String) As String

        If sSubcodes = "" Then
            HaalSaldoUitTordeLixSubcodes = ""
            Exit Function
        End If

        'Haal de nodig parameters en check deze.
        Dim iRelatieID As Integer = 0
        Dim iJaar As Integer = 0
        Dim iPeriode As Integer = 0
        If Not HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, False) Then
            HaalSaldoUitTordeLixSubcodes = ""
            Exit Function
        End If

        Dim sSaldo As String = ""
        Dim arSubcodes() As String = Split(sSubcodes, ";")

        Try
            ' No conversion factor is applied, so the sign and scale are exactly as GetSaldo
            ' returns them, rounded to a whole number.
            sSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch ex1 As BRANODEX.Accountancy.NoDataException
            sSaldo = ""
        Catch ex As Exception
            sSaldo = ""
        End Try

        HaalSaldoUitTordeLixSubcodes = sSaldo
    End Function

    ''' <summary>
    ''' Copies the relation, year and period from shared fields into the ByRef arguments. It returns
    ''' False when any of them is zero, and callers then treat the result as blank.
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, _
                                                  Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean

        'De relatie.
        iRelatieID = pub_iRelatieID
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode
        ' The previous year and period are used only when the caller asks for them and
        ' bVorigePeriode is True; otherwise the current values from the shared fields stay.
        If bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode = True Then
            'dit geldt voor de importfuncties met de vorige periode.
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If

        ' For an Integer, Nothing means zero, so a zero relation, year or period rejects the
        ' request. The check comes after the previous-period swap, so it validates the values
        ' actually returned.
        If iRelatieID = Nothing Or iJaar = Nothing Or iPeriode = Nothing Then
            HaalTordeLixArgs = False
            Exit Function
        Else
            HaalTordeLixArgs = True
        End If

    End Function

    ''' <summary>
    ''' Looks up the Subcodes column of the element row whose ID matches exactly. It returns an
    ''' empty string when no row matches, and when several rows match only the first is used.
    ''' </summary>
    Private Function HaalSubcodesVanElement(sElement As String) As String

        Dim arDataRow() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If arDataRow.Count = 0 Then
            HaalSubcodesVanElement = ""
        Else
            ' ToString on a database null gives an empty string, so a null Subcodes column is
            ' treated the same as an unknown element.
            HaalSubcodesVanElement = arDataRow.First()("Subcodes").ToString()
        End If

    End Function

    ''' <summary>
    ''' Fills the four ByRef outputs from the same element row that HaalSubcodesVanElement reads.
    ''' When no row matches, the outputs keep whatever values the caller passed in.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByRef sOmschrijving As String)

        Dim arDataRow() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If arDataRow.Count() <> 0 Then
            With arDataRow.First()

                sSubcodesAf = .Item("SubcodesNegeren").ToString()
                sOmschrijving = .Item("Omschrijving").ToString()

                'de omrekenfactor
                Try
                    ' The column text is converted implicitly to Integer. Text such as "1000"
                    ' gives 1000, while empty or non-numeric text throws inside the Try and leaves
                    ' the caller's factor, 1 in HaalSaldoUitTordeLixElement, unchanged.
                    iOmrekenfactor = .Item("Omrekenfactor").ToString()
                Catch ex As Exception
                End Try

                'het soort telling.
                Try
                    Dim sSoortTelling As String = .Item("SoortTelling").ToString()
                    If sSoortTelling <> "" Then
                        ' Only these four exact spellings set a count kind; any other text leaves
                        ' iSoortTelling as the caller passed it.
                        Select Case sSoortTelling
                            Case "PositiefIndividueel"
                                iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel
                            Case "PositiefGroep"
                                iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep
                            Case "NegatiefIndividueel"
                                iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel
                            Case "NegatiefGroep"
                                iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep
                        End Select
                    End If
                Catch ex As Exception
                End Try

            End With
        End If

    End Sub

    ''' <summary>
    ''' Returns False only when the user chooses Cancel. It returns True when no report is active,
    ''' after saving on Yes, and on No without saving.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean

        CheckOpslaan = True

        ' When the active report equals Nothing, its default value, there is nothing to save, so
        ' the user is not asked and the result stays True.
        If iActieveRapportage = Nothing Then
            Exit Function
        Else


            Dim sMsg As String = _
                "Wilt u de huidige rapportage opslaan?" & Environment.NewLine _
                & Environment.NewLine & _
                "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
            Dim btns As MessageBoxButton = MessageBoxButton.YesNoCancel
            Dim ans As MessageBoxResult = PMmisc.Question(sMsg, btns, Me)

            Select Case ans
                Case MessageBoxResult.Yes
                    ' The controls must be copied into the DataTables before the XML is written;
                    ' in the reverse order the database would receive the data as it was before
                    ' the user's edits.
                    OpslaanDataVanFormulierInDataTables()
                    OpslaanDataXML(iActieveRapportage)
                Case MessageBoxResult.No
                Case MessageBoxResult.Cancel
                    CheckOpslaan = False
            End Select

        End If

    End Function

    ''' <summary>
    ''' Replaces the contents of PMdsXbrl with the XML stored for the report. It returns False when
    ''' the stored value is empty, and the DataSet is then left as OpschonenDataSet made it.
    ''' </summary>
    Private Function InlezenDataXML(iRapportID As Integer) As Boolean

        InlezenDataXML = True

        Dim sXml As String = _dataBase.GetValue("Data", _
            "tblXbrlRapportage", _
            "RapportID=" & iRapportID, "")

        Mouse.OverrideCursor = Cursors.Wait

        OpschonenDataSet()

        If sXml <> "" Then

            Dim sr As New System.IO.StringReader(sXml)
            ' With IgnoreSchema, an inline schema in the XML is not used. Data is read into the
            ' DataSet's existing tables, and data that does not fit them is discarded.
            PMdsXbrl.ReadXml(sr, System.Data.XmlReadMode.IgnoreSchema)

        Else
            InlezenDataXML = False
        End If


        ' Pending UI messages are processed before the wait cursor set above is removed.
        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing

    End Function

    ''' <summary>
    ''' Serialises PMdsXbrl to XML and stores it, together with the two report flags, in the
    ''' tblXbrlRapportage row of the given report.
    ''' </summary>
    Private Sub OpslaanDataXML(iRapportID As Integer)

        Mouse.OverrideCursor = Cursors.Wait

        'Eerst de kolom ______ verwijderen aangezien deze error fout optreed bij exporteren.
        Dim dsCopy As System.Data.DataSet = PMdsXbrl.Copy()
        ' If removing the column fails, the error is ignored and the copy is written with whatever
        ' columns it still has.
        Try
            For Each dt As DataTable In dsCopy.Tables
                If dt.Columns.Contains("______") Then
                    dt.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception
        End Try


        Dim sw As New System.IO.StringWriter()
        ' Only data is written, with no schema. This matches the IgnoreSchema read in
        ' InlezenDataXML, which relies on the tables that already exist in PMdsXbrl.
        dsCopy.WriteXml(sw, System.Data.XmlWriteMode.IgnoreSchema)
        Dim sXml As String = sw.ToString()

        If dsCopy IsNot Nothing Then
            dsCopy.Dispose()
        End If

        Dim ht As New Hashtable
        Dim htWhere As New Hashtable
        htWhere.Add("RapportID", iRapportID)
        ht.Add("Data", sXml)
        ht.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        ht.Add("Gecontroleerd", bGecontroleerd)
        ' Only the row whose RapportID matches is updated; the Data, VorigePeriodeOpnemen and
        ' Gecontroleerd columns are written in one call.
        _dataBase.UpdateRecords("tblXbrlRapportage", ht, htWhere)

        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Copies data from the DataTables into the form controls; the False first argument selects
    ''' that direction in each handler. A progress window is kept open meanwhile, and DoEvents
    ''' around each message change lets it repaint between sections.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()

        Mouse.OverrideCursor = Cursors.Wait
        Dim frmM As New frmMsgBox

        With frmM
            .txtMsg.Text = "Ophalen van data..."
            .txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
            .Show()
        End With

        PMmisc.DoEvents()
        ' The credit data is handled first, before any tab page, mirroring the order used when
        ' saving.
        DataAfhandelingKrediet(False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' The same DataTable feeds both the main grid and its popup grid, so both read from one
        ' set of rows.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' Sections with expanders are loaded through the stack panel, followed by the popup grids
        ' that share the same table.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False, False)

        PMmisc.DoEvents()
        frmM.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False, False)

        PMmisc.DoEvents()
        ' The progress window is closed and the cursor restored only after every section has been
        ' loaded.
        frmM.Close()
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Copies the form controls into the DataTables; the True first argument selects that
    ''' direction. It must run before OpslaanDataXML so the XML contains the current edits.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()

        Mouse.OverrideCursor = Cursors.Wait
        Dim frmM As New frmMsgBox

        With frmM
            .txtMsg.Text = "Opslaan van data..."
            .txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
            .Show()
        End With

        PMmisc.DoEvents()
        DataAfhandelingKrediet(True)

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend, False, False, False)
        ' For the balance, profit-and-loss and note popup grids, the fourth argument follows
        ' bVorigePeriode. The general, principles, other notes and other data grids always pass
        ' False.
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, True, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, False, False, False)
        End If
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal, False, False, False)

        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, True, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, False, False, False)
        End If

        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, True, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, True, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False, False)
        End If

        ' The last two sections are saved without a progress message update, since only the
        ' opening text of the progress window is shown during saving.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False, False)

        PMmisc.DoEvents()
        ' The progress window is closed and the wait cursor cleared only after every section has
        ' been written to its table.
        frmM.Close()
        Mouse.OverrideCursor = Nothing

    End Sub

End Class
End Namespace
