' Turns the window's current query result, dtReportQuery, into one of many production reports or
' Excel exports, chosen by a tag string passed to MaakRapport. Each branch follows the same path:
' it copies rows from dtReportQuery's view, lets a PMDTfiller helper regroup them by day, week,
' month, quarter or year, and then either opens a report form through
' FunctiesLocal.GenereerUrenRapportInFrmReport or streams a workbook through Create__Excel_Stream.
' The header text comes from the period and filter fields set elsewhere in the class. Sorts and
' removed columns applied directly to dtReportQuery carry over to later reports from the same
' window. The closing handler shares an application-wide open-window counter and ends the process
' when it reaches zero.
Imports BRANODEX.Domain
Imports System.ComponentModel
Imports Microsoft.Reporting.WinForms
Imports System.Windows

Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

#Region "Declarations"

#End Region

#Region "Functions/subs"
    ''' <summary>
    ''' Dispatches on sTag through one If/ElseIf chain, so a tag that matches no branch does nothing
    ''' and shows no message. Branches read dtReportQuery through DefaultView.ToTable, which copies
    ''' the rows in the view's current sort and filter order. Any Sort or RowFilter left on that
    ''' view therefore shapes every later report.
    ''' </summary>
    Private Sub MaakRapport(ByVal sTag As String)
        Try
            Dim dt As New DataTable
            ' This is the header text shown above each report or export. Some branches prepend a
            ' period label or strip a phrase from it before passing it on.
            Dim sSelectieInfo As String = priv_sSelectieInfoPeriode & priv_sSelectieInfoFilter

            If sTag = "DAlgArtU1" Then
                ' When the user may not see rates, money columns are dropped before the export.
                ' Matching is by substring, so a column named TotaalBedrag would be removed as
                ' well.
                If App.IsTarievenZichtbaarAllowed = False Then
                    ' The loop walks indices from last to first because RemoveAt shifts later
                    ' columns down. With columns Naam, Bedrag, Eenheidsprijs, a forward loop would
                    ' remove Bedrag at index 1. Eenheidsprijs would then move to index 1, and the
                    ' next index, 2, would skip it.
                    For iColumn As Integer = dtReportQuery.Columns.Count - 1 To 0 Step -1
                        If dtReportQuery.Columns(iColumn).ToString.Contains("Bedrag") = True OrElse dtReportQuery.Columns(iColumn).ToString.Contains("Eenheidsprijs") Then
                            ' Columns are removed from dtReportQuery itself, not from a copy, so
                            ' reports run later from this window no longer have these columns.
                            dtReportQuery.Columns.RemoveAt(iColumn)
                        End If
                    Next
                End If
                ' Exports straight to an Excel stream instead of a report form.
                PMDTfiller.Create__Excel_Stream(dtReportQuery.DefaultView.ToTable, sSelectieInfo)

            ElseIf sTag = "DKArtU2" OrElse sTag = "DKArtU2_2" Then  'Urenproductie per klant (dagproductie per directe klant, per medewerker, per artikelcode; 'DKArtU2' gesorteerd op omgekeerde datum, 'DKArtU2_2' oudste datum eerst).
                '...Deze selectie wordt verder gebruikt in andere rapportages.
                dt = dtReportQuery.DefaultView.ToTable
                ' dt is a copy, so the sort and filter set here leave dtReportQuery's view
                ' unchanged for other reports. The two tags differ only in the direction of the
                ' date sort.
                If sTag = "DKArtU2" Then
                    dt.DefaultView.Sort = "Datum DESC"
                Else
                    dt.DefaultView.Sort = "Datum ASC"
                End If
                ' Rows whose Type is IndirecteUren are left out, so only direct hours reach this
                ' customer list.
                dt.DefaultView.RowFilter = "Type<>'IndirecteUren'"
                ' ToTable fixes the sort and filter into the table handed to the report. Arguments
                ' follow the pattern used throughout: database, table name, matching dsUren_
                ' dataset name, report definition, title, header text, an empty string, then the
                ' data.
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblDagRegistraties", "dsUren_tblDagRegistraties", "rptDagproductieKlantLijst", "Dagregistraties klant, gesorteerd op datum", sSelectieInfo, "", dt.DefaultView.ToTable)


            ElseIf sTag = "DPArtU2" Then  'Urenproductie per medewerker (dagproductie per medewerker, per directe klant, per artikelcode; gesorteerd op omgekeerde datum))
                '...Deze selectie wordt verder gebruikt in andere rapportages.
                dtReportQuery.DefaultView.Sort = "Datum DESC"
                ' Unlike the DKArtU2 branch, the sort is set on dtReportQuery's own view. It
                ' therefore stays in effect for any later branch that reads
                ' dtReportQuery.DefaultView.
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblDagRegistraties", "dsUren_tblDagRegistraties", "rptDagproductieMedewerkerLijst", "Dagregistraties medewerker, gesorteerd op datum", sSelectieInfo, "", dtReportQuery.DefaultView.ToTable)


            ElseIf sTag = "WKArt1" Then  'Artikelproductie per klant (weekoverzicht)
                ' The weekly grouping happens inside the helper, and its result goes to the report
                ' without further sorting or filtering here.
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WKArt1(dtReportQuery.DefaultView.ToTable)

                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblDagRegistraties", "dsUren_tblDagRegistraties", "rptArtikelenOptieK1", "Artikelproductie per klant, per week, per medewerker en per artikelcode", sSelectieInfo, "", dt)


            ElseIf sTag = "DKArt2" Then  'Artikelproductie per klant (dagoverzicht)
                ' Same pattern as WKArt1, but the helper groups per day instead of per week.
                dt = PMDTfiller.dtLINQGetDagoverzichtArtikelen_DKArt2(dtReportQuery.DefaultView.ToTable)

                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblDagRegistraties", "dsUren_tblDagRegistraties", "rptArtikelenOptieK2", "Artikelproductie per klant, per dag, per medewerker en per artikelcode", sSelectieInfo, "", dt)


            ElseIf sTag = "DKArt3" Then  'Dagproductie per klant, per medewerker en per artikelcode, met evt. onderliggende subwerkcodes, met tarief, zonder subartikelen
                ' Drops the remark about subwerkcodes and subartikelen from the header. If the
                ' header wording differs, Replace finds nothing and leaves the text as it was.
                sSelectieInfo = sSelectieInfo.Replace("- Inclusief evt. subwerkcodes en/of -artikelen", "")

                ' The two numbers come in a different order here than in the DKU1 and DPU2
                ' branches (2, 5 and 2, 0). Check positions against the helper instead of copying
                ' them between branches.
                dt = PMDTfiller.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(dtReportQuery.DefaultView.ToTable,
                                                                                              5, 2)  '5: negeert als toegangsgroep in rol 5 staat.  2: de kolommen zijn: artikel, werkcode, datum, klant, parameters-mdr, ...
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb,
                                                             "tblDagRegistraties",
                                                             "dsUren_tblDagRegistraties",
                                                             "rptArtikelenOptieKsubs1",
                                                             "Dagproductie per klant, per medewerker en per artikelcode, met evt. " &
                                                                "onderliggende subwerkcodes, incl. tarief, excl. subartikelen",
                                                             sSelectieInfo,
                                                             "",
                                                             dt)

            ElseIf sTag = "DPArt4" Then  'Dagproductie per medewerker, per klant en per artikelcode, met evt. onderliggende subwerkcodes, zonder tarief, met subartikelen
                ' Uses the same header cleanup and helper as DKArt3. Only the second number, the
                ' report definition and the title differ.
                sSelectieInfo = sSelectieInfo.Replace("- Inclusief evt. subwerkcodes en/of -artikelen", "")

                dt = PMDTfiller.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(dtReportQuery.DefaultView.ToTable,
                                                                                              5, 0)  '5: negeert als toegangsgroep in rol 5 staat.  0: medewerker, klant, artikel, werkcode, ...
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb,
                                                             "tblDagRegistraties",
                                                             "dsUren_tblDagRegistraties",
                                                             "rptArtikelenOptiePsubs2",
                                                             "Dagproductie per medewerker, per klant en per artikelcode, met evt. " &
                                                                "onderliggende subwerkcodes, excl. tarief, incl. subartikelen",
                                                             sSelectieInfo,
                                                             "",
                                                             dt)


            ElseIf sTag = "WPArtU1" Then  'Staat van productie per medewerker (weekoverzicht)
                ' This is a two-step week pipeline. The raw rows are first expanded into a weekly
                ' table by dtVulVirtualPMdtWeek, and the next call aggregates that output, so the
                ' order of the two calls cannot be swapped.
                dt = PMDTfiller.dtVulVirtualPMdtWeek(dtReportQuery.DefaultView.ToTable, True)  'dit zou niet nodig moeten zijn, wegens 'GeefUrennVoorPeriode' dit doet al          '...add onbetaald verlof en kosteninhoudingen op dagbasis in plaats van artikel. (zie PMdtfiller.dtVulVirtualPMdtWeek_Datum en DAOGetdtUrenEnKosteninhoudingen
                dt = PMDTfiller.dtLINQGetWeekoverzichtArtikelenEnUren(dt)

                ' This report binds to tblAantallenPerPersoonPerWeek, unlike the day and hour
                ' reports that bind to tblDagRegistraties or tblUrenOverzicht.
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblAantallenPerPersoonPerWeek", "dsUren_tblAantallenPerPersoonPerWeek", "rptAantallenStaatMedewerker", "Weekoverzicht per medewerker", sSelectieInfo, "", dt)


            ElseIf sTag = "WPArtU2XL" Then  'Overzicht artikelproductie
                ' Hands the filtered rows directly to the workbook builder. No helper columns or
                ' rate columns are removed on this path, unlike the stream variant below.
                PMDTfiller.Execute_ExcelWeeklijst(dtReportQuery.DefaultView.ToTable, sSelectieInfo)


            ElseIf sTag = "WPArtU2XL_stream" Then  'Overzicht artikelproductie

                ' Same first step as WPArtU1, followed by a week aggregation that also keeps
                ' remarks.
                dt = PMDTfiller.dtVulVirtualPMdtWeek(dtReportQuery.DefaultView.ToTable, True)  'dit zou niet nodig moeten zijn, wegens 'GeefUrennVoorPeriode' dit doet al          '...add onbetaald verlof en kosteninhoudingen op dagbasis in plaats van artikel. (zie PMdtfiller.dtVulVirtualPMdtWeek_Datum en DAOGetdtUrenEnKosteninhoudingen
                dt = PMDTfiller.dtLINQGetWeekoverzichtArtikelenEnUren_InclusiefToelichtingen(dt)
                ' The sort is set on the view before columns are removed. It only takes effect
                ' when the view is copied at the export call.
                dt.DefaultView.Sort = "Jaar DESC, Week DESC, PersoneelsId ASC, WerkcodeID ASC, ArtikelID ASC"

                ' Drops internal helper columns by exact name, again from the last index down so
                ' that RemoveAt's shifting skips nothing.
                For iColumn As Integer = dt.Columns.Count - 1 To 0 Step -1
                    If dt.Columns(iColumn).ToString = "UrenJN" OrElse
                       dt.Columns(iColumn).ToString = "UrenDirectJN" OrElse
                       dt.Columns(iColumn).ToString = "UrenTekst" OrElse
                       dt.Columns(iColumn).ToString = "PersoonIDSort" Then

                        dt.Columns.RemoveAt(iColumn)
                    End If
                Next
                ' This rate filter matches Tarief where DAlgArtU1 matches Eenheidsprijs, so the
                ' two exports hide different sets of columns. Both remove anything containing
                ' Bedrag.
                If App.IsTarievenZichtbaarAllowed = False Then
                    For iColumn As Integer = dt.Columns.Count - 1 To 0 Step -1
                        If dt.Columns(iColumn).ToString.Contains("Bedrag") = True OrElse dt.Columns(iColumn).ToString.Contains("Tarief") Then
                            dt.Columns.RemoveAt(iColumn)
                        End If
                    Next
                End If
                ' ToTable applies the sort set above, giving newest year and week first, then
                ' employee, work code and article in ascending order.
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)


            ElseIf sTag = "MPArtU1XL_stream" Then  'Overzicht productie per medewerker, per maand.
                ' The six period branches from here on differ only in grouping column (Medewerker
                ' or Zoekcode), period column (MaandSort, KwartaalSort or JaarSort) and header
                ' label. A Nothing result ends the method silently: no message and no export.
                dt = PMDTfiller.dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dtReportQuery.DefaultView.ToTable, "Medewerker", "MaandSort")
                If dt Is Nothing Then Exit Sub

                ' Reshapes the columns around the same grouping column. This call can also return
                ' Nothing, which is checked right after.
                dt = PMDTfiller.dtRemove_Add_And_SortColumns(dt, "Medewerker")

                If dt Is Nothing Then Exit Sub
                ' Puts the period label on its own line above the selection text.
                sSelectieInfo = "Productie per maand. " & Environment.NewLine & sSelectieInfo
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)

            ElseIf sTag = "MKArtU1XL_stream" Then  'Overzicht productie per klant, per maand.
                ' Same as the monthly employee branch, but grouped per customer by Zoekcode.
                dt = PMDTfiller.dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dtReportQuery.DefaultView.ToTable, "Zoekcode", "MaandSort")
                If dt Is Nothing Then Exit Sub

                dt = PMDTfiller.dtRemove_Add_And_SortColumns(dt, "Zoekcode")

                If dt Is Nothing Then Exit Sub
                sSelectieInfo = "Productie per maand. " & Environment.NewLine & sSelectieInfo
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)


            ElseIf sTag = "QPArtU1XL_stream" Then  'Overzicht productie per medewerker, per kwartaal.
                ' Quarterly variant per employee. Only the period column and the label change.
                dt = PMDTfiller.dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dtReportQuery.DefaultView.ToTable, "Medewerker", "KwartaalSort")
                If dt Is Nothing Then Exit Sub

                dt = PMDTfiller.dtRemove_Add_And_SortColumns(dt, "Medewerker")

                If dt Is Nothing Then Exit Sub
                sSelectieInfo = "Productie per kwartaal. " & Environment.NewLine & sSelectieInfo
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)

            ElseIf sTag = "QKArtU1XL_stream" Then  'Overzicht productie per klant, per kwartaal.
                ' Quarterly variant per customer.
                dt = PMDTfiller.dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dtReportQuery.DefaultView.ToTable, "Zoekcode", "KwartaalSort")
                If dt Is Nothing Then Exit Sub

                dt = PMDTfiller.dtRemove_Add_And_SortColumns(dt, "Zoekcode")

                If dt Is Nothing Then Exit Sub
                sSelectieInfo = "Productie per kwartaal. " & Environment.NewLine & sSelectieInfo
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)

            ElseIf sTag = "JPArtU1XL_stream" Then  'Overzicht productie per medewerker, per jaar.
                ' Yearly variant per employee.
                dt = PMDTfiller.dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dtReportQuery.DefaultView.ToTable, "Medewerker", "JaarSort")
                If dt Is Nothing Then Exit Sub

                dt = PMDTfiller.dtRemove_Add_And_SortColumns(dt, "Medewerker")

                If dt Is Nothing Then Exit Sub
                sSelectieInfo = "Productie per jaar. " & Environment.NewLine & sSelectieInfo
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)

            ElseIf sTag = "JKArtU1XL_stream" Then  'Overzicht productie per klant, per jaar.
                ' Yearly variant per customer.
                dt = PMDTfiller.dtLINQGet_VastePeriode_overzichtArtikelenEnUren(dtReportQuery.DefaultView.ToTable, "Zoekcode", "JaarSort")
                If dt Is Nothing Then Exit Sub

                dt = PMDTfiller.dtRemove_Add_And_SortColumns(dt, "Zoekcode")

                If dt Is Nothing Then Exit Sub
                sSelectieInfo = "Productie per jaar. " & Environment.NewLine & sSelectieInfo
                PMDTfiller.Create__Excel_Stream(dt.DefaultView.ToTable, sSelectieInfo)


            ElseIf sTag = "WKU1" OrElse sTag = "WKU3" OrElse sTag = "WKU4" Then  'Urenproductie WEEKoverzichten per klant
                ' One aggregation serves three reports. The inner tag test only chooses the report
                ' definition and title.
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WKU1_WKU3_WKU4(dtReportQuery.DefaultView.ToTable)
                If sTag = "WKU1" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptieK1", "Urenproductie per klant, per week, per medewerker en per werkcode", sSelectieInfo, "", dt)
                ElseIf sTag = "WKU3" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptieK3", "Urenproductie per klant, per week", sSelectieInfo, "", dt)
                ElseIf sTag = "WKU4" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptieK4", "Urenproductie per klant, per werkcode, per week", sSelectieInfo, "", dt)
                End If

            ElseIf sTag = "perKU5" Then  'Urenproductie per klant, per werkcode en per periode. (gebaseerd op SP_dtUrenPerPeriode) [Vervangen door Q-URENU1]
                ' Builds a period overview from a week-based helper and binds it to
                ' tblUrenOverzicht like the other hour reports.
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_perKU5(dtReportQuery.DefaultView.ToTable)
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptieK4oud", "Urenproductie per klant, per werkcode en per periode", sSelectieInfo, "", dt)

            ElseIf sTag = "perU6" Then  'Urenproductie per werkcode en per periode voor de richting. (gebaseerd op SP_dtUrenPerPeriode) [Vervangen door Q-URENU1]
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_perU6(dtReportQuery.DefaultView.ToTable)
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptie_perU6", "Urenproductie per werkcode en per periode", sSelectieInfo, "", dt)


            ElseIf sTag = "WPU1" OrElse sTag = "WPU2" Then  'Urenproductie weekoverzichten per medewerker

                ' WPU1 and WPU2 share both the aggregation and the contract-hours step. Only the
                ' report chosen below differs.
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WPU1_WPU2(dtReportQuery.DefaultView.ToTable)

                ' Adds contract hours per employee per week, read through PMdb, to the already
                ' aggregated table. It therefore runs after the grouping step.
                dt = PMDTfiller.dtAddContractUrenPersoneelPerWeek(PMdb, dt)

                If sTag = "WPU1" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptie1", "Totaaloverzicht alle ingevoerde uren per medewerker per jaar, uitgesplitst per week", sSelectieInfo, "", dt)
                ElseIf sTag = "WPU2" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptie2", "Totaaloverzicht productie directe en indirecte uren per medewerker, per jaar, uitgesplitst per week", sSelectieInfo, "", dt)
                End If

            ElseIf sTag = "WPU3" OrElse sTag = "WPU4" Then  'Diverse andere lijsten per persoon

                ' Same two-step week pipeline as WPArtU1, ending in the WPU3/WPU4 aggregation.
                dt = PMDTfiller.dtVulVirtualPMdtWeek(dtReportQuery.DefaultView.ToTable, True)    '...toevoegen onbetaald verlof en kosteninhoudingen op dagbasis in plaats van artikel.
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WPU3_WPU4(dt)


                If sTag = "WPU3" Then
                    ' Both tags pass the same title. Only the report definition, rptUrenOptie3 or
                    ' rptUrenOptie4, differs.
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenPerPersoonPerWeek", "dsUren_tblUrenPerPersoonPerWeek", "rptUrenOptie3", "Uitgebreid urenoverzicht per week, per medewerker, per klant en per werkcode", sSelectieInfo, "", dt)
                ElseIf sTag = "WPU4" Then
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenPerPersoonPerWeek", "dsUren_tblUrenPerPersoonPerWeek", "rptUrenOptie4", "Uitgebreid urenoverzicht per week, per medewerker, per klant en per werkcode", sSelectieInfo, "", dt)
                End If

            ElseIf sTag = "WPU5" OrElse sTag = "WPU6" Then  'Overzicht indirecte uren per persoon, per jaar, per week. / Overzicht indirecte uren per persoon, per jaar, per werkcode, per week. (weekoverzichten)
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WPU5_WPU6(dtReportQuery.DefaultView.ToTable)
                ' An empty result only triggers a notice. Execution continues and the report below
                ' is still generated, with no rows.
                If dt.Rows.Count = 0 Then
                    PMmisc.msgBoxInfo("Er zijn geen indirecte uren aangetroffen in uw selectie.", MessageBoxButton.OK, Me)
                End If

                If sTag = "WPU5" Then
                    ' Newest year first, then newest week, so week 10 comes before week 9 within a
                    ' year. Employee and work code break ties.
                    dt.DefaultView.Sort = "Jaar DESC, Week DESC, PersoneelsID, Werkcode"
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptie5", "Overzicht indirecte uren per medewerker, per jaar, per week", sSelectieInfo, "", dt.DefaultView.ToTable)
                Else
                    ' Groups by employee first, so one person's rows stay together across years.
                    ' Within each year, codes are listed with the newest week first.
                    dt.DefaultView.Sort = "PersoneelsID, Jaar DESC, Werkcode, Week DESC"
                    FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptie6", "Overzicht indirecte uren per medewerker, per jaar, per werkcode, per week", sSelectieInfo, "", dt.DefaultView.ToTable)
                End If

            ElseIf sTag = "WAlgU1" Then  'Algemene uren overzichten per week (weekoverzicht i.c.m. grafieken; 'WAlgU1' voor datagrid, 'WAlgU2' en 'WAlgU3' voor grafieken)
                ' The table goes to the report in whatever order the helper returns, since no sort
                ' is set here.
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WAlgU1(dtReportQuery.DefaultView.ToTable)

                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenOptie7", "Overzicht alle ingevoerde uren, per jaar en per week", sSelectieInfo, "", dt)

            ElseIf sTag = "WAlgU2" Then  'Grafiek algemene uren overzicht per week
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WAlgU2(dtReportQuery.DefaultView.ToTable)
                ' Sorting ascending on WeekSort orders the chart points by that key. ToTable fixes
                ' the order before the report reads the rows.
                dt.DefaultView.Sort = "WeekSort ASC"
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenChart1", "Grafiek alle uren per periode", sSelectieInfo, "", dt.DefaultView.ToTable)

            ElseIf sTag = "WAlgU3" Then  'Grafiek directe uren en omzet overzicht per week
                dt = PMDTfiller.dtLINQGetWeekoverzichtUren_WAlgU3(dtReportQuery.DefaultView.ToTable)
                ' Same ordering as WAlgU2, applied to the direct hours and revenue aggregation.
                dt.DefaultView.Sort = "WeekSort ASC"
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb, "tblUrenOverzicht", "dsUren_tblUrenOverzicht", "rptUrenChart2", "Grafiek directe uren en omzet per periode", sSelectieInfo, "", dt.DefaultView.ToTable)

            ElseIf sTag = "DKU1" Then  'Dagproductie per klant, per medewerker en per werkcode, met evt. onderliggende subartikelen, met tarief, zonder subwerkcodes
                ' Here the numbers are passed as 2, 5, the reverse of DKArt3's 5, 2. Keep each
                ' branch's order as it is.
                sSelectieInfo = sSelectieInfo.Replace("- Inclusief evt. subwerkcodes en/of -artikelen", "")
                dt = PMDTfiller.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(dtReportQuery.DefaultView.ToTable,
                                                                                              2, 5)  '2: de kolommen zijn: werkcode, artikel, datum, klant, parameters-mdr, ... 5: negeert als toegangsgroep in rol 5 staat.
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb,
                                                             "tblDagRegistraties",
                                                             "dsUren_tblDagRegistraties",
                                                             "rptUrenOptieKsubs1",
                                                             "Dagproductie per klant, per medewerker en per werkcode, met evt. onderliggende " &
                                                                "subartikelen (incl. tarief), excl. subwerkcodes",
                                                             sSelectieInfo,
                                                             "",
                                                             dt)

            ElseIf sTag = "DPU2" Then  'Dagproductie per medewerker, per klant en per werkcode, met evt. onderliggende subartikelen, zonder tarief, met subwerkcodes
                sSelectieInfo = sSelectieInfo.Replace("- Inclusief evt. subwerkcodes en/of -artikelen", "")
                ' Same helper as DKU1, with 0 in place of 5 as the second number.
                dt = PMDTfiller.dtLINQGetDagoverzicht_Uren_Artikelen_Subwerkcodes_subArtikelen(dtReportQuery.DefaultView.ToTable,
                                                                                              2, 0)  '2: de kolommen zijn: werkcode, artikel, datum, klant, parameters-mdr, ...
                FunctiesLocal.GenereerUrenRapportInFrmReport(PMdb,
                                                             "tblDagRegistraties",
                                                             "dsUren_tblDagRegistraties",
                                                             "rptUrenOptiePsubs2",
                                                             "Dagproductie per medewerker, per klant en per werkcode, met evt. onderliggende " &
                                                                "subartikelen (excl. tarief), incl. subwerkcodes",
                                                             sSelectieInfo,
                                                             "",
                                                             dt)

            End If

        Catch ex As Exception
            ' Any exception from a helper or report call ends up here. Only its message is shown
            ' and nothing is rethrown, so the caller cannot tell a failure from a finished report.
            PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
            Exit Try
        End Try
    End Sub

    Private Sub frmHelp()
        ' Opens the help page for registration overviews through the shared help routine.
        PMmisc.PM_ShowHelp("https://help.vendor.example/time/registratieoverzichten/registratieoverzichten-overall")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Counts down the shared open-window counter. Cancel is never set, so the close always goes
    ''' ahead. When the last counted window closes, the whole process ends.
    ''' </summary>
    Private Sub frmOverzichtenProductie_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            ' Kill stops the process at once, so no later shutdown code or unfinished work runs
            ' after this line.
            Process.GetCurrentProcess.Kill()
        End If
    End Sub

#End Region

End Class
End Namespace
