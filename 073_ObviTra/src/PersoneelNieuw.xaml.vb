' Loads and writes the personnel card's detail sections. It copies the gender check boxes into the
' employee record and fills the children, contracts, training and function grids from per-person
' queries on _database. It also fills the leave panel with rights, planned, taken and balance
' figures for the current and previous year. Each grid loader replaces its shared PMdt table,
' binds its DefaultView to the grid and only then attaches Row_Changed or the date picker handler,
' so loading itself does not count as an edit. Leave rights are read through SecondDatabase, while
' taken and planned hours come from _database through PMverlof.
Imports System.Data.Odbc
Imports ObviTra.Converteerfuncties
Imports ObviTra.MainWindow
Imports ObviTra.PMfuncties
Imports PM.AppInfrastructure

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "Private"
    'Familiegegevens

    Private Sub Edit_PMdtMedewerker_From_RadioButtons()
        Try
            ' Every row of PMdtMedewerkerRecord gets the same values, and the two fields use
            ' different codes: Man/vrouw stores 1 when chkMan is checked and 2 otherwise, while
            ' GeslachtPartner stores 0 when chkManPartner is checked and 1 otherwise. An IsChecked
            ' of False or Nothing falls into the Else branch.
            For Each row As DataRow In PMdtMedewerkerRecord.Rows
                'Gegevens
                If chkMan.IsChecked = True Then
                    row.Item("Man/vrouw") = 1
                Else
                    row.Item("Man/vrouw") = 2
                End If
                If chkManPartner.IsChecked = True Then
                    row.Item("GeslachtPartner") = 0
                Else
                    row.Item("GeslachtPartner") = 1
                End If
            Next
            ' Runs after the loop, so it sees the row values just written.
            NaamConcatenatie()

            'Extra, gedeclareerd op Screen, öök toegevoegd tijdens click mel-knop op kindgroep
            Row_Changed(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Sub GetKindGegevens()
        Dim bKinderenAangevinkt As Boolean
        ' IsChecked is a nullable Boolean, so only an explicit True counts and Nothing is treated
        ' as unchecked.
        If chkKinderen.IsChecked = True Then
            bKinderenAangevinkt = True
        Else
            bKinderenAangevinkt = False
        End If
        If bKinderenAangevinkt Then
            ' Only when pub_bBeheerder is set does checking the box enable the grid; otherwise the
            ' grid keeps whatever enabled state and opacity it already had.
            If pub_bBeheerder Then
                grdKindGegevens.IsEnabled = True
                grdKindGegevens.Opacity = 1
            End If
            ' GeslachtKind is inverted on read: a stored 0 becomes 1 and every other value,
            ' including NULL, becomes 0. TempID is '-' for every loaded child, CInt throws if
            ' txtPersoonID is empty or not numeric, and rows come oldest birth date first.
            Dim SQL As String _
                = " SELECT ID AS KindID, PersoonID, " _
                    & "CASE WHEN GeslachtKind=0 THEN 1 ELSE 0 END AS GeslachtKind, " _
                    & "RoepnaamKind, VoorvoegselsKind, VoorlettersKind, TussenvoegselsKind, AchternaamKind, AchtervoegselsKind, " _
                    & "BSNKind, '-' AS TempID, " _
                    & "GeboortedatumKind, DatumOverlijdenKind " _
                    & "FROM tblKinderen " _
                    & "WHERE persoonID=" & CInt(txtPersoonID.Text) _
                    & " ORDER BY GeboortedatumKind ASC"
            ' A fresh table replaces PMdtKinderen on every call, so earlier unsaved child rows are
            ' dropped.
            PMdtKinderen = New DataTable
            _database.GetData(SQL, PMdtKinderen)
            ' With no children the summary text is cleared and Edit_Kindlijstje_in_Tab2 is not
            ' called.
            If PMdtKinderen.Rows.Count > 0 Then
                Edit_Kindlijstje_in_Tab2()
            Else
                txtKinderen.Text = ""
            End If
        Else
            ' Unchecking clears the summary and greys the grid at half opacity regardless of
            ' pub_bBeheerder, and PMdtKinderen is left as it was.
            txtKinderen.Text = ""
            grdKindGegevens.IsEnabled = False
            grdKindGegevens.Opacity = 0.5
        End If
    End Sub

    'CONTRACTEN, nieuw 16-05-2017
    Private Sub GetContractGegevens(ByVal iPersoonID As Integer, ByVal bNulRecords As Boolean)
        'Er ook PDFJN in i.v.m. authorisatie
        Dim SQL As String = ""
        ' With bNulRecords the UNION adds one placeholder row tagged TempID 'X' with zero IDs and
        ' NULL dates, while real rows carry '-'. The ORDER BY applies to the whole UNION.
        ' Opmerkingen longer than 999 characters arrive cut to that length, and PDFJN is the text
        ' 'True' or 'False' depending on whether PadPDF is filled.
        If bNulRecords Then
            SQL = " SELECT 0 AS ID, 0 AS PersoonID, 'X' AS TempID, 0 AS ContractsoortID, 0 AS MedewerkertypeID, '' AS PadPDF, " _
                & "'False' AS PDFJN, '' AS Opmerkingen, NULL AS BeginDatum, NULL AS EindDatum, 0 AS EntiteitID, '' AS Entiteit " _
                & "UNION " _
                & "SELECT tblPersoneelEigenContracten.ID, PersoonID, '-' AS TempID, ContractsoortID, MedewerkertypeID, PadPDF, " _
                & "CASE WHEN PadPDF Is Null OR PadPDF ='' THEN 'False' ELSE 'True' END AS PDFJN, " _
                & "CONVERT(VarChar(999), Opmerkingen) AS Opmerkingen, BeginDatum, EindDatum, EntiteitID, tblEntiteiten.Entiteit " _
                & "FROM (tblPersoneelEigenContracten INNER JOIN tblEntiteiten ON tblPersoneelEigenContracten.EntiteitID=tblEntiteiten.ID) " _
                & "WHERE persoonID=" & iPersoonID _
                & " ORDER BY BeginDatum DESC"
        Else
            ' Same columns without the placeholder; in both branches the INNER JOIN returns only
            ' contracts whose EntiteitID has a row in tblEntiteiten.
            SQL = " SELECT tblPersoneelEigenContracten.ID, PersoonID, '-' AS TempID, ContractsoortID, MedewerkertypeID, PadPDF, " _
                & "CASE WHEN PadPDF Is Null OR PadPDF ='' THEN 'False' ELSE 'True' END AS PDFJN, " _
                & "CONVERT(VarChar(999), Opmerkingen) AS Opmerkingen, BeginDatum, EindDatum, EntiteitID, tblEntiteiten.Entiteit " _
                & "FROM (tblPersoneelEigenContracten INNER JOIN tblEntiteiten ON tblPersoneelEigenContracten.EntiteitID=tblEntiteiten.ID) " _
                & "WHERE persoonID=" & iPersoonID _
                & " ORDER BY BeginDatum DESC"
        End If
        PMdtContractgegevens = New DataTable
        _database.GetData(SQL, PMdtContractgegevens)
        ' The view sort keeps the grid ordered newest start date first even after rows are added
        ' or edited, independent of the SQL order.
        PMdtContractgegevens.DefaultView.Sort = "BeginDatum DESC"
        dgContracten.DataContext = PMdtContractgegevens.DefaultView
        ' The placeholder is deleted and AcceptChanges then removes it from the table for good, so
        ' the grid never shows it. Exit For stops after the first match because the query yields
        ' exactly one such row.
        If bNulRecords Then
            For Each rij As DataRow In PMdtContractgegevens.Rows
                If rij("TempID") = "X" Then
                    rij.Delete()
                    Exit For
                End If
            Next
            PMdtContractgegevens.AcceptChanges()
        End If
        ' Attached last, after loading and cleanup, so only later edits raise Row_Changed. Each
        ' call builds a new table, so the handler is attached once per table.
        AddHandler PMdtContractgegevens.RowChanged, AddressOf Row_Changed
    End Sub

    'OPLEIDINGEN, nieuw 27-06-2017
    Private Sub GetOpleidingGegevens(ByVal iPersoonID As Integer, ByVal bNulRecords As Boolean)
        'Er ook PDFJN in i.v.m. authorisatie
        Dim SQL As String = ""
        ' Same placeholder pattern as the contracts: one row with TempID 'X', with Diploma and
        ' PDFJN set to the text 'False', removed again after loading. There is no join here, so
        ' every training row of the person is returned.
        If bNulRecords Then
            SQL = " SELECT 0 AS ID, 0 AS PersoonID, 'X' AS TempID, '' AS NaamOpleiding, '' AS NaamOpleidingsinstelling, '' AS InstellingWebsite, " _
                & "'' AS DuurOpleiding, '' AS InfoOpleiding, 'False' AS Diploma, '' AS PadPDF, " _
                & "'False' AS PDFJN, '' AS Opmerkingen, NULL AS BeginDatum, NULL AS EindDatum, 0 AS StatusID " _
                & "UNION " _
                & "SELECT tblPersoneelEigenOpleidingen.ID, PersoonID, '-' AS TempID, NaamOpleiding, NaamOpleidingsinstelling, " _
                & "InstellingWebsite, DuurOpleiding, CONVERT(VarChar(999), InfoOpleiding) AS InfoOpleiding, Diploma, PadPDF, " _
                & "CASE WHEN PadPDF Is Null OR PadPDF ='' THEN 'False' ELSE 'True' END AS PDFJN, " _
                & "CONVERT(VarChar(999), Opmerkingen) AS Opmerkingen, BeginDatum, EindDatum, StatusID " _
                & "FROM tblPersoneelEigenOpleidingen " _
                & "WHERE persoonID=" & iPersoonID _
                & " ORDER BY BeginDatum DESC"
        Else
            SQL = " SELECT tblPersoneelEigenOpleidingen.ID, PersoonID, '-' AS TempID, NaamOpleiding, NaamOpleidingsinstelling, " _
                & "InstellingWebsite, DuurOpleiding, CONVERT(VarChar(999), InfoOpleiding) AS InfoOpleiding, Diploma, PadPDF, " _
                & "CASE WHEN PadPDF Is Null OR PadPDF ='' THEN 'False' ELSE 'True' END AS PDFJN, " _
                & "CONVERT(VarChar(999), Opmerkingen) AS Opmerkingen, BeginDatum, EindDatum, StatusID " _
                & "FROM tblPersoneelEigenOpleidingen " _
                & "WHERE persoonID=" & iPersoonID _
                & " ORDER BY BeginDatum DESC"
        End If
        PMdtOpleidinggegevens = New DataTable
        _database.GetData(SQL, PMdtOpleidinggegevens)
        PMdtOpleidinggegevens.DefaultView.Sort = "BeginDatum DESC"
        dgOpleidingen.DataContext = PMdtOpleidinggegevens.DefaultView
        ' Deleting the placeholder and committing leaves only the person's own training rows, all
        ' marked unchanged.
        If bNulRecords Then
            For Each rij As DataRow In PMdtOpleidinggegevens.Rows
                If rij("TempID") = "X" Then
                    rij.Delete()
                    Exit For
                End If
            Next
            PMdtOpleidinggegevens.AcceptChanges()
        End If
        ' Row_Changed is attached only after cleanup, so the delete and commit above do not reach
        ' it.
        AddHandler PMdtOpleidinggegevens.RowChanged, AddressOf Row_Changed
    End Sub

    'FUNCTIES, nieuw 08-01-2017
    Private Sub GetFunctieGegevens(ByVal iPersoonID As Integer)
        Dim SQL As String = ""
        ' Per row, the seven even-week and seven odd-week day columns are summed into TotaalEven
        ' and TotaalOneven, and Weekgemiddelde is their mean: 40 even-week hours and 32 odd-week
        ' hours give (40 + 32) / 2 = 36. A NULL day column makes its total NULL. FTEfactor starts
        ' at 0.0 for every row.
        SQL = " SELECT ID, PersoonID, '-' AS TempID, AfdelingID, FunctieID, " _
            & "MaEven, DiEven, WoEven, DoEven, VrEven, ZaEven, ZoEven, " _
            & "(MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven, " _
            & "MaOneven, DiOneven, WoOneven, DoOneven, VrOneven, ZaOneven, ZoOneven, " _
            & "(MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven) AS TotaalOneven, " _
            & "((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven))/2 AS Weekgemiddelde, " _
            & "BeginDatum, EindDatum, 0.0 AS FTEfactor " _
            & "FROM tblPersoneelEigenFuncties " _
            & "WHERE persoonID=" & iPersoonID _
            & " ORDER BY BeginDatum DESC"
        PMdtFunctiegegevens = New DataTable
        _database.GetData(SQL, PMdtFunctiegegevens)
        PMdtFunctiegegevens.DefaultView.Sort = "BeginDatum DESC"
        ' The handler is detached while the grid is bound and totals are computed, so a date
        ' change during binding or BerekenTotaalUren does not trigger
        ' dpDatumUitDienst_SelectedDateChanged; it is reattached at the end.
        RemoveHandler dpDatumUitDienst.SelectedDateChanged, AddressOf dpDatumUitDienst_SelectedDateChanged
        dgFuncties.DataContext = PMdtFunctiegegevens.DefaultView
        BerekenTotaalUren()
        ' AcceptChanges after BerekenTotaalUren marks every row unchanged, so any values written
        ' while computing totals are not treated as edits.
        PMdtFunctiegegevens.AcceptChanges()
        AddHandler dpDatumUitDienst.SelectedDateChanged, AddressOf dpDatumUitDienst_SelectedDateChanged
    End Sub

    ''' <summary>
    ''' Fills the leave panel in four blocks: rights for this year and last year from
    ''' SecondDatabase, then planned and taken hours per leave code, then balances computed from the
    ''' label texts. Later blocks parse labels set by earlier ones, so the order of the blocks
    ''' matters.
    ''' </summary>
    Private Sub GetVerlofGegevens()
        Dim iYear As Integer = Date.Now.Year()
        Dim strSQL As String = " SELECT CONVERT(NUMERIC(10,2), AantalUrenVakV) AS AantalUrenVakV, CONVERT(NUMERIC(10,2), AantalUrenADV) AS AantalUrenADV, " _
                               & "CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS AantalUrenStudieV, " _
                               & "CONVERT(NUMERIC(10,2), AantalDagenVakV) AS AantalDagenVakV, CONVERT(NUMERIC(10,2), AantalDagenADV) AS AantalDagenADV, " _
                               & "CONVERT(NUMERIC(10,2), AantalDagenStudieV) AS AantalDagenStudieV " _
                               & "FROM tblPersoneelEigenVerlofRegelingen " _
                               & "WHERE PersoonID=" & CInt(txtPersoonID.Text) _
                               & " AND Jaar='" & iYear.ToString & "'"
        'Haal dan te wijzigen record op
        Dim rResult As OdbcDataReader = SecondDatabase.GetReader(strSQL)

        'RechtHuidig rechts
        lblRechtHuidig.Text = "Recht " & iYear.ToString
        ' The While acts as an If: with no row for this person and year, all six current-year
        ' labels show 0,00 and GoTo skips the read loop straight to closing the reader.
        While Not rResult.HasRows
            LabelRVVCurrent.Text = "0,00"
            lblRATVhuidig.Text = "0,00"
            lblRSVhuidig.Text = "0,00"
            LabelDVVCurrent.Text = "0,00"
            lblDATVhuidig.Text = "0,00"
            lblDSVhuidig.Text = "0,00"
            GoTo BuitenBeeld
        End While

        ' A NULL column gives an empty string and becomes 0,00. If several rows exist for the same
        ' year, the last row read wins.
        While rResult.Read()
            'Uren
            '---------
            If rResult("AantalUrenVakV").ToString <> "" Then
                LabelRVVCurrent.Text = rResult("AantalUrenVakV").ToString
            Else
                LabelRVVCurrent.Text = "0,00"
            End If
            If rResult("AantalUrenADV").ToString <> "" Then
                lblRATVhuidig.Text = rResult("AantalUrenADV").ToString
            Else
                lblRATVhuidig.Text = "0,00"
            End If
            If rResult("AantalUrenStudieV").ToString <> "" Then
                lblRSVhuidig.Text = rResult("AantalUrenStudieV").ToString
            Else
                lblRSVhuidig.Text = "0,00"
            End If

            'Dagen
            '---------
            If rResult("AantalDagenVakV").ToString <> "" Then
                LabelDVVCurrent.Text = rResult("AantalDagenVakV").ToString
            Else
                LabelDVVCurrent.Text = "0,00"
            End If
            If rResult("AantalDagenADV").ToString <> "" Then
                lblDATVhuidig.Text = rResult("AantalDagenADV").ToString
            Else
                lblDATVhuidig.Text = "0,00"
            End If
            If rResult("AantalDagenStudieV").ToString <> "" Then
                lblDSVhuidig.Text = rResult("AantalDagenStudieV").ToString
            Else
                lblDSVhuidig.Text = "0,00"
            End If

            ' When days are 0,00 but hours are not, days are derived at 8 hours per day, so 36,00
            ' hours gives 4.5 days. The check compares text, so it depends on the culture
            ' rendering zero as 0,00. The derived value is not rounded, so 37,5 hours shows
            ' 4.6875.
            If LabelDVVCurrent.Text = "0,00" And LabelRVVCurrent.Text <> "0,00" Then
                LabelDVVCurrent.Text = CDbl(LabelRVVCurrent.Text) / 8
            End If
            If lblDATVhuidig.Text = "0,00" And lblRATVhuidig.Text <> "0,00" Then
                lblDATVhuidig.Text = CDbl(lblRATVhuidig.Text) / 8
            End If
            If lblDSVhuidig.Text = "0,00" And lblRSVhuidig.Text <> "0,00" Then
                lblDSVhuidig.Text = CDbl(lblRSVhuidig.Text) / 8
            End If
        End While
BuitenBeeld:
        rResult.Close()

        'RechtVorig rechts
        iYear -= 1
        strSQL = " SELECT CONVERT(NUMERIC(10,2), AantalUrenVakV) AS AantalUrenVakV, CONVERT(NUMERIC(10,2), AantalUrenADV) AS AantalUrenADV, " _
               & "CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS AantalUrenStudieV, " _
               & "CONVERT(NUMERIC(10,2), AantalDagenVakV) AS AantalDagenVakV, CONVERT(NUMERIC(10,2), AantalDagenADV) AS AantalDagenADV, " _
               & "CONVERT(NUMERIC(10,2), AantalDagenStudieV) AS AantalDagenStudieV " _
               & "FROM tblPersoneelEigenVerlofRegelingen " _
               & "WHERE PersoonID=" & CInt(txtPersoonID.Text) _
               & " AND Jaar='" & iYear.ToString & "'"
        ' Previous-year rights use the same query with iYear one lower, and only the hour labels
        ' are filled, not the day labels.
        rResult = SecondDatabase.GetReader(strSQL)

        ' With no row, the previous-year hours are 0,00 and lblRechtVorig keeps its existing text.
        If Not rResult.HasRows Then
            LabelRVVVPrevious.Text = "0,00"
            lblRATVvorig.Text = "0,00"
            lblRSVvorig.Text = "0,00"
        Else
            lblRechtVorig.Text = "Recht " & iYear.ToString
            While rResult.Read()
                'Uren
                '---------
                If rResult("AantalUrenVakV").ToString <> "" Then
                    LabelRVVVPrevious.Text = rResult("AantalUrenVakV").ToString
                Else
                    LabelRVVVPrevious.Text = "0,00"
                End If
                If rResult("AantalUrenADV").ToString <> "" Then
                    lblRATVvorig.Text = rResult("AantalUrenADV").ToString
                Else
                    lblRATVvorig.Text = "0,00"
                End If
                If rResult("AantalUrenStudieV").ToString <> "" Then
                    lblRSVvorig.Text = rResult("AantalUrenStudieV").ToString
                Else
                    lblRSVvorig.Text = "0,00"
                End If
            End While
        End If
        rResult.Close()

        'OpgenomenHuidig rechts
        Dim VakantieCode As String = _database.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        ' Each leave code is read from the Systeem row with ID 1. An empty code skips the PMverlof
        ' call and shows 0,00.
        Dim ATVCode As String = _database.GetValue("ATVCode", "Systeem", "ID=1").ToString
        Dim BijzonderCode As String = _database.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        Dim StudieCode As String = _database.GetValue("StudieCode", "Systeem", "ID=1").ToString
        Dim ZiekteCode As String = _database.GetValue("ZiekteCode", "Systeem", "ID=1").ToString

        ' iYear is reset to the current year because it was lowered for the previous-year rights.
        iYear = Date.Now.Year()
        lblIngeplandHuidig.Text = "Ingepland " & iYear.ToString
        If VakantieCode <> "" Then
            ' The "0.00" format uses the culture's decimal separator, so in a comma culture these
            ' values match the 0,00 texts used elsewhere.
            LabelPVVCurrent.Text = PMverlof.BerekenGeplandeUren(_database, iYear.ToString, VakantieCode, CInt(txtPersoonID.Text), True).ToString("0.00")
        Else
            LabelPVVCurrent.Text = "0,00"
        End If
        If ATVCode <> "" Then
            lblPATVhuidig.Text = PMverlof.BerekenGeplandeUren(_database, iYear.ToString, ATVCode, CInt(txtPersoonID.Text), True).ToString("0.00")
        Else
            lblPATVhuidig.Text = "0,00"
        End If
        If StudieCode <> "" Then
            lblPSVhuidig.Text = PMverlof.BerekenGeplandeUren(_database, iYear.ToString, StudieCode, CInt(txtPersoonID.Text), True).ToString("0.00")
        Else
            lblPSVhuidig.Text = "0,00"
        End If
        If BijzonderCode <> "" Then
            lblPBVhuidig.Text = PMverlof.BerekenGeplandeUren(_database, iYear.ToString, BijzonderCode, CInt(txtPersoonID.Text), True).ToString("0.00")
        Else
            lblPBVhuidig.Text = "0,00"
        End If

        lblOpgenomenHuidig.Text = "Opgenomen " & iYear.ToString
        lblSaldoHuidig.Text = "Saldo " & iYear.ToString
        lblSaldoHuidigVirtueel.Text = "Virtueel saldo " & iYear.ToString

        If VakantieCode <> "" Then
            lblOVVhuidig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, VakantieCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOVVhuidig.Text = "0,00"
        End If
        ' The balance is rights minus taken, and the virtual balance also subtracts planned:
        ' rights 200, taken 120 and planned 30 give a balance of 80 and a virtual balance of 50.
        ' SetColorOfText receives each result as a number.
        LabelSVVCurrent.Text = (CDbl(LabelRVVCurrent.Text) - CDbl(lblOVVhuidig.Text)).ToString("0.00")
        FunctiesLocal.SetColorOfText(LabelSVVCurrent, CDbl(LabelSVVCurrent.Text))
        lblSVVhuidigVirtueel.Text = (CDbl(LabelRVVCurrent.Text) - (CDbl(lblOVVhuidig.Text) + CDbl(LabelPVVCurrent.Text))).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSVVhuidigVirtueel, CDbl(lblSVVhuidigVirtueel.Text))

        If ATVCode <> "" Then
            lblOATVhuidig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, ATVCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOATVhuidig.Text = "0,00"
        End If
        lblSATVhuidig.Text = (CDbl(lblRATVhuidig.Text) - CDbl(lblOATVhuidig.Text)).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSATVhuidig, CDbl(lblSATVhuidig.Text))
        lblSATVhuidigVirtueel.Text = (CDbl(lblRATVhuidig.Text) - (CDbl(lblOATVhuidig.Text) + CDbl(lblPATVhuidig.Text))).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSATVhuidigVirtueel, CDbl(lblSATVhuidigVirtueel.Text))

        If StudieCode <> "" Then
            lblOSVhuidig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, StudieCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOSVhuidig.Text = "0,00"
        End If
        lblSSVhuidig.Text = (CDbl(lblRSVhuidig.Text) - CDbl(lblOSVhuidig.Text)).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSSVhuidig, CDbl(lblSSVhuidig.Text))
        lblSSVhuidigVirtueel.Text = (CDbl(lblRSVhuidig.Text) - (CDbl(lblOSVhuidig.Text) + CDbl(lblPSVhuidig.Text))).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSSVhuidigVirtueel, CDbl(lblSSVhuidigVirtueel.Text))

        ' BijzonderCode and ZiekteCode hours are shown as taken only; there is no rights label for
        ' them, so no balance is computed.
        If BijzonderCode <> "" Then
            lblOBVhuidig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, BijzonderCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOBVhuidig.Text = "0,00"
        End If

        If ZiekteCode <> "" Then
            lblOZVhuidig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, ZiekteCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOZVhuidig.Text = "0,00"
        End If

        'OpgenomenVorig rechts
        iYear -= 1
        ' The previous year shows only taken hours and balances, with no planned or virtual
        ' figures. Its balances parse the rights labels filled earlier, which are 0,00 when last
        ' year had no rights row.
        lblOpgenomenVorig.Text = "Opgenomen " & iYear.ToString
        lblSaldoVorig.Text = "Saldo " & iYear.ToString

        If VakantieCode <> "" Then
            lblOVVvorig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, VakantieCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOVVvorig.Text = "0,00"
        End If
        LabelSVVPrevious.Text = (CDbl(LabelRVVVPrevious.Text) - CDbl(lblOVVvorig.Text)).ToString("0.00")
        FunctiesLocal.SetColorOfText(LabelSVVPrevious, CDbl(LabelSVVPrevious.Text))

        If ATVCode <> "" Then
            lblOATVvorig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, ATVCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOATVvorig.Text = "0,00"
        End If
        lblSATVvorig.Text = (CDbl(lblRATVvorig.Text) - CDbl(lblOATVvorig.Text)).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSATVvorig, CDbl(lblSATVvorig.Text))

        If StudieCode <> "" Then
            lblOSVvorig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, StudieCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOSVvorig.Text = "0,00"
        End If
        lblSSVvorig.Text = (CDbl(lblRSVvorig.Text) - CDbl(lblOSVvorig.Text)).ToString("0.00")
        FunctiesLocal.SetColorOfText(lblSSVvorig, CDbl(lblSSVvorig.Text))

        If BijzonderCode <> "" Then
            lblOBVvorig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, BijzonderCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOBVvorig.Text = "0,00"
        End If

        If ZiekteCode <> "" Then
            lblOZVvorig.Text = PMverlof.BerekenOpgenomenUren(_database, iYear.ToString, ZiekteCode, CInt(txtPersoonID.Text)).ToString("0.00")
        Else
            lblOZVvorig.Text = "0,00"
        End If
    End Sub

#End Region

End Class
