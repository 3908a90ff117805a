' Builds the VAT return reports for the window, follows the user's choice of return and year, and
' inserts new return records into tblOmzetbelasting. Both report methods open a wait window and
' pump the dispatcher. They then fill a DataTable with a concatenated SQL query and hand it, with
' ReportParameter values, to GenereerRapportInFrmReport. The list and year handlers ask
' CheckOpslaan first and put the old selection back when it returns False. Otherwise they update
' the shared window state (iActieveAangifte, iActieveCategorie, IsSuppletieSbr, bVerzonden,
' iAangifteJaar) before the refill routines run. AanmakenAangifte returns 0 whenever it creates
' nothing, so callers can tell a skipped insert from a new record.
Imports System.Windows.Threading

Imports FenriRaOmzetbelasting.PMmisc
Imports PM.PMLicData
Imports PM.PMcfg
Imports System.Windows.Markup
Imports System.Collections
Imports System.Xml.XPath

Imports System.Windows.Documents
Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls
Imports System.Windows.Input
Imports System.Windows.Controls

Partial Class VatReturnWindow
    Inherits Window

    ''' <summary>
    ''' Reports one record or a whole year. Either flag reports the row selected in lvwAangiftes.
    ''' bAangifteOfSuppletiesHuidigTijdvak can also move the report to the highest-ID suppletie of
    ''' that row's period. With both flags False it sums every category 0 record of iAangifteJaar
    ''' for the current relation.
    ''' </summary>
    Private Sub ToonOverzichtAangifte(bAlleenHuidigeRegel As Boolean, Optional bAangifteOfSuppletiesHuidigTijdvak As Boolean = False)

        ' When CheckOpslaan returns False the method does nothing at all, not even the wait
        ' window.
        If CheckOpslaan() Then

            ' Header text for the report; each branch below appends its own lines, separated by
            ' Environment.NewLine.
            Dim sCriteria As String = "Naam : " & pub_sBedrijfsNaam & Environment.NewLine & _
                                        "OB-nummer : " & txtAangifteOmzetbelastingnummer.Text & Environment.NewLine & _
                                        "Jaar : " & iAangifteJaar

            Dim sSQL As String = ""
            Dim sSelect As String = ""
            Dim sWhere As String = ""
            Dim sTitle As String = ""

            ' The -1 and empty values stay as they are in the yearly sum, because only the per-row
            ' branch fills them.
            Dim iAangifteperiode As Integer = -1
            Dim sAangifteperiode As String = ""
            Dim iTijdvak As Integer = -1
            Dim sTijdvak As String = ""
            Dim sVanafDatum As String = ""
            Dim sTotDatum As String = ""
            Dim betalingskenmerk As String = ""

            ' Local copies let the suppletie lookup point the report at another record without
            ' changing the window's active return or category.
            Dim iHuidigActieveAangifte As Integer = iActieveAangifte
            Dim bIsActieveAangifteSuppletie As Boolean = (iActieveCategorie = ECategorie.Suppletie)

            ' Either flag selects per-row mode, so bAangifteOfSuppletiesHuidigTijdvak alone is
            ' enough even when bAlleenHuidigeRegel is False.
            If (bAlleenHuidigeRegel = True) Or (bAangifteOfSuppletiesHuidigTijdvak = True) Then

                ' Haal alleen gegevens van huidige regel uit lvwAangiftes

                Dim selectedDataRow As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)
                ' With no selected row the method leaves quietly; the wait window is not yet open,
                ' so nothing needs closing.
                If selectedDataRow Is Nothing Then
                    Exit Sub
                End If

                ' The values are converted from their ToString form, so an empty or non-numeric
                ' cell throws here instead of giving a default.
                iAangifteperiode = CType(selectedDataRow.Item("Aangifteperiode").ToString, Integer)
                iTijdvak = CType(selectedDataRow.Item("Tijdvak").ToString, Integer)
                sAangifteperiode = selectedDataRow.Item("AangifteperiodeOmschrijving").ToString
                ' When chkAangifteCategorie is checked the tijdvak text comes from VariabelItem,
                ' otherwise from GroupItem.
                If chkAangifteCategorie.IsChecked Then
                    sTijdvak = selectedDataRow.Item("VariabelItem").ToString
                Else
                    sTijdvak = selectedDataRow.Item("GroupItem").ToString
                End If
                ' CDate needs real date values in Begindatum and Einddatum; the dd-MM-yyyy strings
                ' are used only as display text in the criteria.
                sVanafDatum = CDate(selectedDataRow.Item("Begindatum")).ToString("dd-MM-yyyy")
                sTotDatum = CDate(selectedDataRow.Item("Einddatum")).ToString("dd-MM-yyyy")
                ' The payment reference comes from the text box, but the grootboek branch clears
                ' it again, so it is printed only for aangifte and suppletie reports.
                betalingskenmerk = txtAangifteBetalingskenmerk.Text

                If bAangifteOfSuppletiesHuidigTijdvak = True Then

                    ' Haal gegevens uit aangifte of max. suppletie van meegegeven aangifte gekozen in lvwAangiftes !!!
                    Dim sqlFilterAangOfSupl As String = "SELECT MAX(ID) AS ID FROM tblOmzetbelasting " & _
                                                        "WHERE Categorie=1 AND " & _
                                                              "RelatieID=" & pub_iRelatieID & " AND " & _
                                                              "Jaar=" & iAangifteJaar & " AND " & _
                                                              "Tijdvak=" & iTijdvak & " AND " & _
                                                              "Aangifteperiode=" & iAangifteperiode


                    ' MAX(ID) over Categorie 1 rows with the same relation, year, tijdvak and
                    ' period returns one row holding NULL when no suppletie exists. The DBNull
                    ' check below then keeps the selected row.
                    Dim r As DataRow = PMdb.GetRecord(sqlFilterAangOfSupl)

                    If r IsNot Nothing Then
                        If Not IsDBNull(r.Item("ID")) Then
                            ' Example: the selected aangifte has ID 40 and suppleties 52 and 57
                            ' exist for that period, so the report shows record 57 with the
                            ' suppletie title.
                            iHuidigActieveAangifte = CInt(r.Item("ID"))
                            bIsActieveAangifteSuppletie = True
                        End If
                    End If

                End If


                ' The choice is based on the window's active category, not on the selected row or
                ' on a suppletie found above. Grootboek gets a cumulative title and no payment
                ' reference.
                If iActieveCategorie = ECategorie.Grootboek Then ' Grootboek

                    sTitle = "Cumulatieve grootboek gegevens " & iAangifteJaar.ToString

                    sCriteria = sCriteria & Environment.NewLine & _
                                "Periode : " & sVanafDatum & " t/m " & sTotDatum & Environment.NewLine & _
                                "Categorie : Grootboek gegevens"

                    betalingskenmerk = ""

                Else

                    ' Aangifte en suppletie

                    Dim strCategorie As String = ""

                    ' The plain aangifte title appears only when the active category is Aangifte
                    ' and no suppletie was found. An active Suppletie category or a redirected
                    ' record both give the suppletie title.
                    If (iActieveCategorie = ECategorie.Aangifte) And Not bIsActieveAangifteSuppletie Then

                        ' Alleen in geval van gewone aangifte en niet in geval van suppletie
                        ' "Aangifte omzetbelasting" aan de Title toevoegen
                        sTitle = "Aangifte omzetbelasting"
                        strCategorie = "Aangifte"
                    Else
                        sTitle = "Suppletie aangifte omzetbelasting"
                        strCategorie = "Suppletie aangifte"
                    End If

                    ' The period description is added only for Boekjaarkwartaal. Example for 2016:
                    ' "Aangifte omzetbelasting 2016 - " followed by the lowercased period and
                    ' tijdvak texts; for other periods only the lowercased tijdvak follows the
                    ' dash.
                    sTitle = sTitle & " " & iAangifteJaar.ToString & " - " & IIf(iAangifteperiode = PMspecials.Aangifteperiode.Boekjaarkwartaal, sAangifteperiode.ToLower & " ", "") & sTijdvak.ToLower

                    sCriteria = sCriteria & Environment.NewLine & _
                                "Tijdvak : " & sTijdvak & Environment.NewLine & _
                                "Periode : " & sVanafDatum & " t/m " & sTotDatum & Environment.NewLine & _
                                "Aangifteperiode : " & sAangifteperiode & Environment.NewLine & _
                                "Categorie : " & strCategorie

                End If

                ' The same column list as the aggregate branch below, so the report gets one
                ' schema whether it shows a single record or a yearly sum.
                sSelect = " SELECT Subtotaal5c, TaxedTurnoverSuppliesServicesGeneralTariff, " & _
                          "ValueAddedTaxSuppliesServicesGeneralTariff, " & _
                          "TaxedTurnoverSuppliesServicesReducedTariff, ValueAddedTaxSuppliesServicesReducedTariff, " & _
                          "TaxedTurnoverSuppliesServicesOtherRates, ValueAddedTaxSuppliesServicesOtherRates, " & _
                          "TaxedTurnoverPrivateUse, ValueAddedTaxPrivateUse, SuppliesServicesNotTaxed, " & _
                          "TurnoverSuppliesServicesByWhichVATTaxationIsTransferred, " & _
                          "ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred, " & _
                          "SuppliesToCountriesOutsideTheEC, SuppliesToCountriesWithinTheEC, InstallationDistanceSalesWithinTheEC, " & _
                          "TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC, " & _
                          "ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC, " & _
                          "TurnoverFromTaxedSuppliesFromCountriesWithinTheEC, " & _
                          "ValueAddedTaxOnSuppliesFromCountriesWithinTheEC, ValueAddedTaxOwed, ValueAddedTaxOnInput, " & _
                          "SmallEntrepreneurProvisionReduction, " & _
                          "EstimateFromPreviousReturns, EstimateOnThisReturn, ValueAddedTaxAmountTotalNew, ValueAddedTaxAmountTotalOld, ValueAddedTaxOwedToBePaidBack"

                ' Selects exactly one record by primary key; this can be the suppletie ID found
                ' above rather than the selected row.
                sWhere = " WHERE ID=" & CStr(iHuidigActieveAangifte)

            Else

                ' Laat geaggegeerde gegevens van alle aangiftes zien

                bIsActieveAangifteSuppletie = False

                ' Each column is summed and aliased back to its own name, so the shape matches the
                ' per-row query. A SUM without GROUP BY returns one row even when no records
                ' match, with NULLs in every column.
                sSelect = " SELECT SUM(Subtotaal5c) AS Subtotaal5c, " & _
                          "SUM(TaxedTurnoverSuppliesServicesGeneralTariff) AS TaxedTurnoverSuppliesServicesGeneralTariff, " & _
                          "SUM(ValueAddedTaxSuppliesServicesGeneralTariff) AS ValueAddedTaxSuppliesServicesGeneralTariff, " & _
                          "SUM(TaxedTurnoverSuppliesServicesReducedTariff) AS TaxedTurnoverSuppliesServicesReducedTariff, " & _
                          "SUM(ValueAddedTaxSuppliesServicesReducedTariff) AS ValueAddedTaxSuppliesServicesReducedTariff, " & _
                          "SUM(TaxedTurnoverSuppliesServicesOtherRates) AS TaxedTurnoverSuppliesServicesOtherRates, " & _
                          "SUM(ValueAddedTaxSuppliesServicesOtherRates) AS ValueAddedTaxSuppliesServicesOtherRates, " & _
                          "SUM(TaxedTurnoverPrivateUse) AS TaxedTurnoverPrivateUse, SUM(ValueAddedTaxPrivateUse) AS ValueAddedTaxPrivateUse, SUM(SuppliesServicesNotTaxed) AS SuppliesServicesNotTaxed, " & _
                          "SUM(TurnoverSuppliesServicesByWhichVATTaxationIsTransferred) AS TurnoverSuppliesServicesByWhichVATTaxationIsTransferred, " & _
                          "SUM(ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred) AS ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred, " & _
                          "SUM(SuppliesToCountriesOutsideTheEC) AS SuppliesToCountriesOutsideTheEC, SUM(SuppliesToCountriesWithinTheEC) AS SuppliesToCountriesWithinTheEC, SUM(InstallationDistanceSalesWithinTheEC) AS InstallationDistanceSalesWithinTheEC, " & _
                          "SUM(TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC) AS TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC, " & _
                          "SUM(ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC) AS ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC, " & _
                          "SUM(TurnoverFromTaxedSuppliesFromCountriesWithinTheEC) AS TurnoverFromTaxedSuppliesFromCountriesWithinTheEC, " & _
                          "SUM(ValueAddedTaxOnSuppliesFromCountriesWithinTheEC) AS ValueAddedTaxOnSuppliesFromCountriesWithinTheEC, SUM(ValueAddedTaxOwed) AS ValueAddedTaxOwed, SUM(ValueAddedTaxOnInput) AS ValueAddedTaxOnInput, " & _
                          "SUM(SmallEntrepreneurProvisionReduction) AS SmallEntrepreneurProvisionReduction, " & _
                          "SUM(EstimateFromPreviousReturns) AS EstimateFromPreviousReturns, SUM(EstimateOnThisReturn) AS EstimateOnThisReturn, " & _
                          "SUM(ValueAddedTaxAmountTotalNew) AS ValueAddedTaxAmountTotalNew, SUM(ValueAddedTaxAmountTotalOld) AS ValueAddedTaxAmountTotalOld, SUM(ValueAddedTaxOwedToBePaidBack) AS ValueAddedTaxOwedToBePaidBack"

                ' Aangiftes maar niet suppleties

                sWhere = " WHERE RelatieID=" & pub_iRelatieID & " AND Jaar=" & iAangifteJaar & " AND Categorie=0"

                ' The yearly header always shows 01-01 to 31-12 of iAangifteJaar and tijdvak
                ' "alle", whatever dates the stored records carry.
                sTitle = "Aangifte omzetbelasting " & iAangifteJaar.ToString

                sCriteria = sCriteria & Environment.NewLine & _
                            "Tijdvak : alle" & Environment.NewLine & _
                            "Periode : 01-01-" & iAangifteJaar.ToString & " t/m 31-12-" & iAangifteJaar.ToString & Environment.NewLine & _
                            "Categorie : Aangiftes (exclusief evt. suppleties)"

                ' A yearly sum has no single payment, so no payment reference is passed.
                betalingskenmerk = ""

            End If

            ' The SELECT text starts with a space, so it joins cleanly with the FROM clause and
            ' the WHERE text built above.
            sSQL = sSelect & _
                   " FROM tblOmzetbelasting" & _
                   sWhere

            ' The wait window is shown before the blocking GetData call, and DoEvents gives it a
            ' chance to render first.
            Dim fMsg As New frmMsgBox()
            fMsg.txtMsg.Text = "Uitvoeren van query..."
            fMsg.txtProcedureInfo.Text = "De applicatie haalt de aangiftegegevens op. Een ogenblik geduld s.v.p."
            fMsg.Show()
            PMmisc.DoEvents()

            Dim dt As New DataTable

            PMdb.GetData(sSQL, dt)

            ' With no rows no report opens and no message is shown; the wait window just closes.
            If dt.Rows.Count > 0 Then

                Dim reportparams As New List(Of Microsoft.Reporting.WinForms.ReportParameter)

                reportparams.Clear()
                ' The third ReportParameter argument is the visibility flag, so every parameter is
                ' passed hidden from the report viewer's prompt area.
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", sTitle, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", Today.ToString("dd-MM-yyyy"), False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", Application.PersoneelsID, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteria, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Betalingskenmerk", betalingskenmerk, False))
                ' The line descriptions are read from the window's txtInfo fields as currently
                ' displayed, not from the queried record.
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1", txtInfoOmschrijving1.Text, False))

                Dim strOmschrijving1a As String = txtInfoOmschrijving1a.Text
                ' In yearly mode the 1a text is replaced by a fixed text. Years before the year of
                ' dVanafdatum21 get "algemeen tarief", that year and later get "hoog tarief".
                ' Example: if dVanafdatum21.Year is 2019, 2018 prints "algemeen tarief".
                If (Not bAlleenHuidigeRegel) And (Not bAangifteOfSuppletiesHuidigTijdvak) Then
                    If iAangifteJaar < dVanafdatum21.Year Then
                        strOmschrijving1a = "1a  Belast met algemeen tarief"
                    Else
                        strOmschrijving1a = "1a  Belast met hoog tarief"
                    End If
                End If
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1a", strOmschrijving1a, False))

                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1b", txtInfoOmschrijving1b.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1c", txtInfoOmschrijving1c.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1d", txtInfoOmschrijving1d.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1e", txtInfoOmschrijving1e.Text, False))


                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving2", txtInfoOmschrijving2.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving2a", txtInfoOmschrijving2a.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving3", txtInfoOmschrijving3.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving3a", txtInfoOmschrijving3a.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving3b", txtInfoOmschrijving3b.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving3c", txtInfoOmschrijving3c.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving4", txtInfoOmschrijving4.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving4a", txtInfoOmschrijving4a.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving4b", txtInfoOmschrijving4b.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5", txtInfoOmschrijving5.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5a", txtInfoOmschrijving5a.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5b", txtInfoOmschrijving5b.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5c", txtInfoOmschrijving5c.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5d", txtInfoOmschrijving5d.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5e", txtInfoOmschrijving5e.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5f", txtInfoOmschrijving5f.Text, False))
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving5g", txtInfoOmschrijving5g.Text, False))

                ' For IsObVoor2015 this forces IsSuppletie to False in every mode, even though the
                ' title built earlier may still say "Suppletie".
                If IsObVoor2015 = True Then
                    ' Suppletie-aangiftes zijn alleen mogelijk vanaf aangiftejaar 2015
                    ' Vanwege verzending aangiftes voor 2015 via PM 8.2 (of PM 8.1)
                    bIsActieveAangifteSuppletie = False
                End If


                ' CStr of a Boolean gives "True" or "False", which is the text the report
                ' receives.
                reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("IsSuppletie", CStr(bIsActieveAangifteSuppletie), False))

                ' The filled DataTable is handed over directly, together with the dataset name,
                ' the report name and a Normal window state.
                PMfuncties.GenereerRapportInFrmReport(PMdb, "tblOmzetbelasting", "dsOmzetbelasting_tblOmzetbelasting", "rptOmzetbelastingEnkelvoudig", reportparams, WindowState.Normal, "", dt)

            End If

            ' The wait window closes after the report call, whether or not any rows came back.
            fMsg.Close()

        End If


    End Sub
    ''' <summary>
    ''' Reports every tblOmzetbelBinland row of the current relation, newest year first. Unlike the
    ''' return report there is no CheckOpslaan check, and the wait window opens right away.
    ''' </summary>
    Private Sub ToonOverzichtClassic()

        Dim sCriteria As String = "Naam : " & pub_sBedrijfsNaam & Environment.NewLine & _
                                    "OB-nummer : " & txtAangifteOmzetbelastingnummer.Text

        Dim fMsg As New frmMsgBox()
        fMsg.txtMsg.Text = "Uitvoeren van query..."
        fMsg.txtProcedureInfo.Text = "De applicatie haalt de classic aangiftegegevens op. Een ogenblik geduld s.v.p."
        fMsg.Show()
        PMmisc.DoEvents()

        Dim sSQL As String = ""
        Dim sFrom As String = ""
        Dim sWhere As String = ""
        Dim sOrderBy As String = ""

        Dim sSelect As String = " SELECT *"
        sFrom = " FROM tblOmzetbelBinland"
        ' Only the relation filter applies; all years are included.
        sWhere = " WHERE Rel_id=" & pub_iRelatieID
        sOrderBy = " ORDER BY tblOmzetbelBinland.Jaar DESC"

        sSQL = sSelect & sFrom & sWhere & sOrderBy

        Dim dt As New DataTable

        PMdb.GetData(sSQL, dt)

        ' An empty result closes the wait window without a report or a message.
        If dt.Rows.Count > 0 Then

            Dim reportparams As New List(Of Microsoft.Reporting.WinForms.ReportParameter)

            reportparams.Clear()
            reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", "Overzicht omzetbelasting classic", False))
            reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", Today.ToString("dd-MM-yyyy"), False))
            reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", Application.PersoneelsID, False))
            reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteria, False))

            ' The classic report uses its own dataset name and report, and opens maximized.
            PMfuncties.GenereerRapportInFrmReport(PMdb, "tblClassic", "dsOmzetbelasting_tblClassic", "rptOmzetbelastingClassic", reportparams, WindowState.Maximized, "", dt)

        End If

        fMsg.Close()

    End Sub

    ''' <summary>
    ''' Makes the newly selected list row the active return. Before switching it checks for unsaved
    ''' changes through CheckOpslaan, then refills the amounts, header and title.
    ''' </summary>
    Private Sub lvwAangiftes_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' An iActieveAangifte of 0 means no return is active yet, so the same-row check is
        ' skipped.
        If Not (iActieveAangifte = 0) Then

            Dim iHuidig As Integer = 0

            Try

                ' If the ID cannot be read, iHuidig stays 0 and the handler goes on as if a
                ' different row was chosen.
                iHuidig = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAangiftes), "ID"))

            Catch ex As Exception

            End Try

            ' Selecting the already active return again does nothing; this also ends the handler
            ' if restoring the selection below fires it again.
            If iHuidig = iActieveAangifte Then Exit Sub

        End If

        If Not CheckOpslaan() Then

            ' When CheckOpslaan refuses, the previously active row is selected again and scrolled
            ' into view, so the list and the window state stay in line.
            PMmisc.SelectDataRowInListView(lvwAangiftes, "ID", CStr(iActieveAangifte))
            lvwAangiftes.ScrollIntoView(lvwAangiftes.Items(lvwAangiftes.SelectedIndex))

            Exit Sub
        End If

        Try


            ' The active ID and category are set before the checks and refills that follow, so
            ' those steps see the new return. Any exception stops the remaining steps silently,
            ' which can leave only part of the state updated.
            iActieveAangifte = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAangiftes), "ID"))
            iActieveCategorie = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAangiftes), "Categorie"))

            ' Suppletie-aangiftes zijn alleen mogelijk vanaf aangiftejaar 2015
            ' Vanwege verzending aangiftes voor 2015 via PM 8.2 (of PM 8.1)
            If (iActieveCategorie = ECategorie.Suppletie) And (Not IsObVoor2015) Then
                ' IsSuppletieSbr is True only for a suppletie outside the IsObVoor2015 years;
                ' every other combination resets it to False.
                IsSuppletieSbr = True
            Else
                IsSuppletieSbr = False
            End If


            ' With no argument, CheckVerzonden reads the Verzonden flag from the selected list
            ' row, not from the database.
            bVerzonden = CheckVerzonden()

            VulAangifte()

            ' The amounts panel scrolls back to the top so the newly filled return starts at its
            ' first field.
            scrBedragen.ScrollToHome()

            ZetHeaderEnTitel()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Switches the window to the year chosen in cmbAnderJaar. While iAangifteJaar is still 0 the
    ''' handler ignores every change.
    ''' </summary>
    Private Sub cmbAnderJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        If Not (iAangifteJaar = 0) Then

            Dim iNieuwJaar As Integer = iAangifteJaar

            Try

                Dim item As ComboBoxItem = CType(cmbAnderJaar.SelectedItem, ComboBoxItem)
                ' A missing item or a content that is not a number leaves iNieuwJaar at the
                ' current year, so nothing changes.
                If Not item Is Nothing Then iNieuwJaar = CInt(item.Content.ToString)

            Catch ex As Exception

            End Try

            If iNieuwJaar <> iAangifteJaar Then

                ' When CheckOpslaan refuses, the combo box is set back to the current year, and no
                ' year change takes place.
                If Not CheckOpslaan() Then
                    Dim itemName As String = iAangifteJaar.ToString()
                    PMfuncties.ZetComboItem(cmbAnderJaar, itemName)
                    Exit Sub
                End If

                ' The new year is stored first because the three calls after it run in this order
                ' on the changed year.
                iAangifteJaar = iNieuwJaar
                BepaalOfWijzigJaar()
                VulAangifteLijst(False)
                ZichtbaarheidAangifteVerzenden()
            End If


        End If

    End Sub
    ''' <summary>
    ''' Returns whether the active return is marked as sent. By default it reads the selected list
    ''' row; with bDatabase it reads tblOmzetbelasting for iActieveAangifte. Any failure, such as no
    ''' selection or a DBNull value, returns False.
    ''' </summary>
    Private Function CheckVerzonden(Optional bDatabase As Boolean = False) As Boolean

        ' Geeft aan of aangifte reeds als verzonden is gemarkeerd

        Try

            ' Check verzonden niet in dataset van rapportage, maar alleen in dataset van lvwAangiftes
            If bDatabase = False Then
                Return CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAangiftes), "Verzonden"))
            Else
                Return CBool(PMdb.GetValue("Verzonden", "tblOmzetbelasting", "ID=" & iActieveAangifte, True))
            End If

        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts an empty return and returns the result of InsertRecord, or 0 when nothing is
    ''' inserted. That happens for a duplicate aangifte or grootboek record, a declined suppletie
    ''' prompt, or an insert that throws. Suppleties skip the duplicate check, so several may exist
    ''' per period.
    ''' </summary>
    Private Function AanmakenAangifte(iCategorieID As Integer, iTijdvakID As Integer, iAangifteperiodeID As Integer, _
                                      Optional isOpBasisVanGeselecteerdeRegel As Boolean = False) As Long


        ' De functie creeert een lege aangifte van het opgegeven type en
        ' de primary key van de aangemaakte omzetbelasting-record wordt teruggegeven
        ' Geeft record ID van net toegevoegde omzetbelasting-record, ondanks dat niet alle velden gevuld zijn

        Dim bIsSuppletie As Boolean = False

        ' Filled only for suppleties outside the IsObVoor2015 years; bControleSchuld records
        ' whether the sum below could be read.
        Dim lSchuld As Long = 0
        Dim bControleSchuld As Boolean = False

        ' Maak een nieuwe aangifte (met type = iCategorieID) van tijdvak = iTijdvakID
        ' en typ aangifteperiode = iAangifteperiodeID

        If ((iCategorieID <> ECategorie.Suppletie)) Then
            ' Aanmaken van een aangifte na opzoeken of er al eerder een aangifte is aangemaakt van dit TvTp

            Dim sCriteria As String = ""
            Dim sAangifte As String = ""

            ' A grootboek record is unique per relation and year, whatever its tijdvak or period;
            ' an aangifte is unique per relation, year, tijdvak and period.
            If iCategorieID = ECategorie.Grootboek Then
                ' Categorie=2 is grootboek gegevens
                sCriteria = "RelatieID=" & pub_iRelatieID & " AND " & _
                            "Jaar=" & iAangifteJaar & " AND " & _
                            "Categorie=" & iCategorieID.ToString & ""
            Else
                ' iCategorieID=0 duidt op aangifte; suppletie iCategorieID=1
                sCriteria = "RelatieID=" & pub_iRelatieID & " AND " & _
                            "Jaar=" & iAangifteJaar & " AND " & _
                            "Categorie=" & iCategorieID.ToString & " AND " & _
                            "Tijdvak=" & iTijdvakID.ToString & " AND " & _
                            "Aangifteperiode=" & iAangifteperiodeID.ToString

            End If

            Try

                ' The default "" and the empty Catch both mean a failed lookup counts as no
                ' existing record, so creation goes on.
                sAangifte = PMdb.GetValue("ID", "tblOmzetbelasting", sCriteria, "")

            Catch

            End Try

            ' An existing matching record ends the function with 0, without a message.
            If Not (sAangifte = "") Then

                Return 0
            End If

        End If

        If iCategorieID = ECategorie.Suppletie Then
            ' Categorie=1 is suppletie
            Dim sVanafDatum As String = ""
            Dim sTotDatum As String = ""
            Dim sAangifteperiode As String = ""
            Dim sTijdvak As String = ""

            Dim sVraagTekst As String


            ' In row mode the texts come from the selected list row. When chkAangifteTijdvak is
            ' checked the tijdvak comes from GroupItem, otherwise from VariabelItem.
            If isOpBasisVanGeselecteerdeRegel Then

                Dim selectedDataRow As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)
                sVanafDatum = CDate(selectedDataRow.Item("Begindatum")).ToString("dd-MM-yyyy")
                sTotDatum = CDate(selectedDataRow.Item("Einddatum")).ToString("dd-MM-yyyy")
                sAangifteperiode = selectedDataRow.Item("AangifteperiodeOmschrijving").ToString
                If chkAangifteTijdvak.IsChecked Then
                    sTijdvak = selectedDataRow.Item("GroupItem").ToString
                Else
                    sTijdvak = selectedDataRow.Item("VariabelItem").ToString
                End If

            Else
                ' This branch needs both popup date pickers to hold a date, because .Value is read
                ' without a check.
                sVanafDatum = DirectCast(txtPopupNieuwBegindatum, DatePicker).SelectedDate.Value.ToString("dd-MM-yyyy")
                sTotDatum = DirectCast(txtPopupNieuwEinddatum, DatePicker).SelectedDate.Value.ToString("dd-MM-yyyy")
                ' Without a selected row the descriptions are looked up from the period and
                ' tijdvak IDs.
                sAangifteperiode = HaalAangifteperiodeOmschrijving(iAangifteperiodeID)
                sTijdvak = HaalTijdvakOmschrijving(iAangifteperiodeID, iTijdvakID)

            End If

            sVraagTekst = "U staat op het punt een suppletie aangifte aan te maken voor:" & Environment.NewLine & _
                            "Tijdvak: " & vbTab & vbTab & sTijdvak & Environment.NewLine & _
                            "Begindatum: " & vbTab & sVanafDatum & Environment.NewLine & _
                            "Einddatum: " & vbTab & sTotDatum & Environment.NewLine & _
                            "Aangifteperiode: " & vbTab & sAangifteperiode & Environment.NewLine & Environment.NewLine

            ' Only the middle part of the question text depends on IsObVoor2015; the rest of the
            ' prompt is shared.
            If IsObVoor2015 = True Then
                ' Suppletie-aangiftes zijn alleen mogelijk vanaf aangiftejaar 2015
                ' Vanwege verzending aangiftes voor 2015 via PM 8.2 (of PM 8.1)
                sVraagTekst = sVraagTekst & _
                              "Verzenden van suppletie aangiftes via de module SBR Omzetbelasting is pas mogelijk vanaf aangiftejaar 2015." & Environment.NewLine & _
                              "Verschillen van meer dan 1000 euro in aangegeven omzetbelasting dient u verplicht te melden via een speciaal suppletieformulier."
            Else
                sVraagTekst = sVraagTekst & _
                              "Verschillen van meer dan 1000 euro in aangegeven omzetbelasting kunt u via een suppletie aangifte met deze module via SBR verzenden."
            End If

            sVraagTekst = sVraagTekst & _
                          Environment.NewLine & _
                          "Verschillen tot 1000 euro kunt u verwerken in de eerstvolgende aangifte. Maak in dit geval dus geen suppletie aangifte aan." & _
                          Environment.NewLine & Environment.NewLine & _
                          "Wilt u doorgaan?"

            ' Choosing No ends the function with 0 before any database work is done.
            If PMmisc.Question(sVraagTekst, MessageBoxButton.YesNo, Me) = MessageBoxResult.No Then

                Return 0
            End If


            ' Alleen suppletie omzetbelasting moet bedrag omzetbelasting verrekend met verschuldigde omzetbelasting nummer 2 invullen
            ' Alleen voor aangiftejaren na 2014 (vanaf aangiftejaar 2015)

            If IsObVoor2015 = False Then

                ' Only suppleties outside the IsObVoor2015 years get the two total fields below,
                ' so older suppleties are inserted like a plain return.
                bIsSuppletie = True

                Dim sLaatsteAangifteValueAddedTaxOwedToBePaidBack As String


                ' Sums ValueAddedTaxOwedToBePaidBack over aangifte and suppletie rows (Categorie 0
                ' or 1) of the relation and year. The trailing AND is completed by one of the
                ' period branches below.
                sLaatsteAangifteValueAddedTaxOwedToBePaidBack = "SELECT SUM(ValueAddedTaxOwedToBePaidBack) AS Som FROM tblOmzetbelasting" & _
                                                                " WHERE RelatieID=" & pub_iRelatieID & _
                                                                " AND Jaar=" & iAangifteJaar & _
                                                                " AND (Categorie = 1 OR Categorie = 0) AND "


                ' Monthly and fiscal-quarter returns sum only rows with exactly the same period
                ' and tijdvak.
                If (iAangifteperiodeID = PMspecials.Aangifteperiode.Maand) Or (iAangifteperiodeID = PMspecials.Aangifteperiode.Boekjaarkwartaal) Then

                    sLaatsteAangifteValueAddedTaxOwedToBePaidBack = sLaatsteAangifteValueAddedTaxOwedToBePaidBack & _
                                                                    "(Aangifteperiode = " & iAangifteperiodeID & " AND Tijdvak = " & iTijdvakID & ")"

                ElseIf iAangifteperiodeID = PMspecials.Aangifteperiode.Kwartaal Then

                    ' A quarter tijdvak is turned into a range of three Tijdvak values, which is
                    ' matched against Aangifteperiode 0 rows. Aangifteperiode 1 rows with the same
                    ' tijdvak are also included. Example: iTijdvakID 3 gives Tijdvak 7 to 9; any
                    ' value other than 2, 3 or 4 keeps 1 to 3.
                    Dim iVanTijdvakAangifteperiod As Integer = 1
                    Dim iTotTijdvakAangifteperiod As Integer = 3
                    If iTijdvakID = 2 Then
                        iVanTijdvakAangifteperiod = 4
                        iTotTijdvakAangifteperiod = 6
                    ElseIf iTijdvakID = 3 Then
                        iVanTijdvakAangifteperiod = 7
                        iTotTijdvakAangifteperiod = 9
                    ElseIf iTijdvakID = 4 Then
                        iVanTijdvakAangifteperiod = 10
                        iTotTijdvakAangifteperiod = 12
                    End If

                    sLaatsteAangifteValueAddedTaxOwedToBePaidBack = sLaatsteAangifteValueAddedTaxOwedToBePaidBack & _
                        "((Aangifteperiode = 1 AND Tijdvak = " & iTijdvakID & ") OR (Aangifteperiode = 0 AND Tijdvak >= " & iVanTijdvakAangifteperiod & " AND Tijdvak <= " & iTotTijdvakAangifteperiod & "))"

                ElseIf iAangifteperiodeID = PMspecials.Aangifteperiode.Jaar Then

                    ' A yearly return sums the rows of all four Aangifteperiode values in the
                    ' year, with no tijdvak filter.
                    sLaatsteAangifteValueAddedTaxOwedToBePaidBack = sLaatsteAangifteValueAddedTaxOwedToBePaidBack & _
                        "(Aangifteperiode = 2 OR Aangifteperiode = 0 OR Aangifteperiode = 1 OR Aangifteperiode = 3)"

                End If

                Dim dtLaatsteAangifteValueAddedTaxOwedToBePaidBack As New DataTable()

                PMdb.GetData(sLaatsteAangifteValueAddedTaxOwedToBePaidBack, dtLaatsteAangifteValueAddedTaxOwedToBePaidBack)

                Try

                    ' If the sum cannot be converted, for example when it is NULL because no rows
                    ' matched, the Catch leaves bControleSchuld False and the old total is not
                    ' stored. Example: matching rows with 120 and -20 give a Som of 100, so the
                    ' old total is stored as 100.
                    lSchuld = CLng(PMmisc.GetValueFromSelectedRow(dtLaatsteAangifteValueAddedTaxOwedToBePaidBack.Rows(0), "Som"))
                    bControleSchuld = True

                Catch

                End Try

            End If

        End If

        ' Sets the return value to 0 before the insert, so an exception inside the Try still
        ' returns 0.
        AanmakenAangifte = 0

        Try

            ' Maps field names to values for the insert; every amount starts at 0 except the old
            ' total of a suppletie.
            Dim sValues As New Hashtable

            sValues.Add("RelatieID", pub_iRelatieID)
            sValues.Add("Jaar", iAangifteJaar)
            sValues.Add("Tijdvak", iTijdvakID)
            sValues.Add("Aangifteperiode", iAangifteperiodeID)
            sValues.Add("Categorie", iCategorieID) ' 0 = aangifte; 1 = suppletie; 2 = grootboekgegevens
            sValues.Add("Schuld", 0)
            sValues.Add("Subtotaal5c", 0)
            sValues.Add("ValueAddedTaxOwed", 0)   ' Nieuw: 6b Te betalen omzetbelasting
            sValues.Add("ValueAddedTaxOwedToBePaidBack", 0) ' Naam is verkeerd; op aangifteformulier staat 6a Te verrekenen omzetbelasting

            ' Only suppletie records get ValueAddedTaxAmountTotalNew, and they get
            ' ValueAddedTaxAmountTotalOld only when the sum above was read.
            If bIsSuppletie Then
                sValues.Add("ValueAddedTaxAmountTotalNew", 0) ' Alleen bij suppletie omzetbelasting 4: Bedrag omzetbelasting verrekend met verschuldigde omzetbelasting
                If bControleSchuld Then sValues.Add("ValueAddedTaxAmountTotalOld", lSchuld) ' Bedrag omzetbelasting verrekend met verschuldigde omzetbelasting
            End If

            ' The InsertRecord result is the value returned to the caller, held as a Long.
            AanmakenAangifte = PMdb.InsertRecord("tblOmzetbelasting", sValues)

            ' Database errors are shown through GetErrorMessages(True); the return value stays
            ' whatever InsertRecord returned.
            If PMdb.ErrorCount > 0 Then
                PMdb.GetErrorMessages(True)
            End If

        Catch

        End Try

    End Function


End Class
