Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows.Threading
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input

Imports BRANODEX
Imports PM.DB
Imports PM.MBase
Imports PM.MConfiguration
Imports PM.MyMessageBox
Imports PMmisc = PM.MBase.Misc
Imports PMdb = PM.DB.DbApp


Partial Public Class ProgressWindow2
   Inherits System.Windows.Window
   Implements INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

#Region "Tab 2 Werkzaamheden"

   ''' <summary>
   ''' Fills the tab 2 list for the client and year chosen in the combos, with one line per work
   ''' item per phase. The query is four SELECT parts joined by UNION: received, discussed, handled
   ''' and sent. The optional category and own-items filters are applied to every part.
   ''' </summary>
   Private Sub VulWerkzaamhedenLijstTab2()

      ' Called before the Try block and before the wait cursor is set, so any exception raised
      ' inside it is not caught by the Catch below and reaches the caller instead of the error
      ' message box. It runs ahead of the query on every call, including calls where the query
      ' later fails, so whatever it does to the tab 2 list has already happened by the time a
      ' failure is reported.
      Me.CleanListViewKlanten()

      ' Mouse.OverrideCursor shows the wait cursor over the whole application, not only this
      ' window, until it is set back to Nothing at the end.
      Me.Cursor = Cursors.Wait
      ' Copying Me.Cursor keeps the window's own cursor and the application-wide override equal.
      ' Both are set here, before the Try, and both are changed back only by the two lines at the
      ' very end of the method. Every path that enters the Try therefore passes those lines,
      ' because the Catch takes every exception and does not rethrow. An exception from a call
      ' placed after the Catch would skip them and leave the wait cursor showing.
      Mouse.OverrideCursor = Me.Cursor

      ' Everything that can fail while reading the combos, building the SQL, querying or rebinding
      ' sits in this one block and leads to the same error box. The method has no return value and
      ' rethrows nothing, so callers never learn whether loading succeeded. For example, with no
      ' item selected in cmbJarenKlanten, DirectCast of Nothing yields Nothing. Reading .Content
      ' then throws a NullReferenceException before any SQL is built, and the list keeps whatever
      ' binding it had before.
      Try
         ' The year combo items must be ComboBoxItems whose Content is a whole number. Otherwise
         ' DirectCast or CInt throws, the Catch below takes it, and no query runs.
         Dim JR As Integer = CInt(DirectCast(cmbJarenKlanten.SelectedItem, ComboBoxItem).Content.ToString())
         ' JR and CR are Integers when they are concatenated into every WHERE clause below, so
         ' only numbers enter the SQL text there.
         Dim CR As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlanten), "RelatieID"))

         ' Receives the first SELECT part below, then is rebuilt once as part 1 + filters + UNION
         ' part 2 + filters + UNION part 3 + filters + UNION part 4 + filters + ORDER BY. It holds
         ' no complete, runnable statement until that final concatenation, because the UNION parts
         ' and the filters are kept in separate strings until then.
         Dim SSQL As String = ""
         Dim SFilterJr As String = ""
         ' Stays empty unless chkTab2FilterUitvoerder is ticked, so appending it four times is a
         ' no-op in the default case. With the box ticked and a PersoonID of 7, it becomes " AND
         ' ((tblProgress.Verantw1=7) OR (tblProgress.Verantw2=7))". The outer parentheses keep the
         ' OR from binding to the earlier year and client conditions: without them, rows of other
         ' clients whose Verantw2 is 7 would pass the WHERE.
         Dim SFilterUitvoerder As String = ""
         ' Stays empty when no category is chosen or the "all" entry is chosen. For a chosen
         ' category named Fiscaal, it becomes " AND (tblWerkcodegroepen.Naam='Fiscaal')". That
         ' clause is appended after each of the four WHERE clauses, so every phase row of a work
         ' code outside that group is removed, not just the received row.
         Dim SFilterWerkcode As String = ""
         ' Declared empty but always given the same fixed ORDER BY further down, whatever filters
         ' apply. The combined result is therefore sorted on every call, by work code first and
         ' phase second.
         Dim SOrderby As String = ""

         ' Periodes decides which of the thirteen period columns apply. An inapplicable column
         ' gets '', and an applicable one gets '-' without a date or 'x' with one. Worked out from
         ' the CASE lists: 1 shows only Per1; 2 shows Per6 and Per12; 4 shows Per3, Per6, Per9 and
         ' Per12; 12 shows Per1 to Per12; 13 shows all thirteen. Any other value, NULL included,
         ' matches no CASE and so shows all thirteen. The same pattern is repeated in the PerN and
         ' PerNDatum columns of all four SELECT parts, so a change for one period must be made in
         ' eight places.
         SSQL = " SELECT " &
                        " tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + " &
                             "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' " &
                             "ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " &
                             "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' " &
                             "ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' " &
                             "ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " &
                             "ELSE (CASE WHEN Trust<>0 THEN 'Trust' " &
                             "ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " &
                             "ELSE '-' END) END) END) END) END) END) END " &
                        "+ ') - ' + tblNAW.ZoekCode AS GroupItem, " &
                        "'1' AS VolgordeBepaler, " &
                        "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, " &
                        "Klanten.KlantNr, " &
                        "tblGroepen.Groepsnaam, " &
                        "tblProgress.ID, " &
                            "tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                            "tblWerkcodegroepen.Naam AS Categorie, " &
                            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                            "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 Or tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per1Ontv, 5) END) END AS Per1Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per2Ontv, 5) END) END AS Per2Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per3Ontv, 5) END) END AS Per3Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per4Ontv, 5) END) END AS Per4Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per5Ontv, 5) END) END AS Per5Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per6Ontv, 5) END) END AS Per6Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per7Ontv, 5) END) END AS Per7Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per8Ontv, 5) END) END AS Per8Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per9Ontv, 5) END) END AS Per9Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per10Ontv, 5) END) END AS Per10Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per11Ontv, 5) END) END AS Per11Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per12Ontv, 5) END) END AS Per12Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per13Ontv, 5) END) END AS Per13Datum, " &
                             "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                        "CASE WHEN tblVoortgangsControle.tekstDatumOntvangen IS NULL OR tblVoortgangsControle.tekstDatumOntvangen='' THEN 'Ontvangen' ELSE tblVoortgangsControle.tekstDatumOntvangen END AS Fase " &
                        "FROM (((((((tblProgress " &
                             "LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " &
                             "LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                             "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) " &
                             "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                             "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) " &
                             "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) " &
                             "LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) " &
                             "LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                        "WHERE (tblVoortgangsControle.LimietDatumOntvangen <>0) AND (tblProgress.Jaar=" & JR & ") AND (tblProgress.RelatieID=" & CR & ")"

         ' Second part, for the discussed phase (Bespreken, VolgordeBepaler '2'). UNION matches
         ' columns by position and takes the names from the first part. This column list must
         ' therefore keep the same count, order and compatible types as the SELECT above. The
         ' leading " UNION" means this string only works when appended after a complete SELECT.
         Dim SUnion1 As String = " UNION SELECT " &
                        " tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + " &
                             "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' " &
                             "ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " &
                             "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' " &
                             "ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' " &
                             "ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " &
                             "ELSE (CASE WHEN Trust<>0 THEN 'Trust' " &
                             "ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " &
                             "ELSE '-' END) END) END) END) END) END) END " &
                        "+ ') - ' + tblNAW.ZoekCode AS GroupItem, " &
                        "'2' AS VolgordeBepaler, " &
                        "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, " &
                        "Klanten.KlantNr, " &
                        "tblGroepen.Groepsnaam, " &
                        "tblProgress.ID, " &
                            "tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                            "tblWerkcodegroepen.Naam AS Categorie, " &
                            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                            "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                                           "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per1Bespreken, 5) END) END AS Per1Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per2Bespreken, 5) END) END AS Per2Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per3Bespreken, 5) END) END AS Per3Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per4Bespreken, 5) END) END AS Per4Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per5Bespreken, 5) END) END AS Per5Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per6Bespreken, 5) END) END AS Per6Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per7Bespreken, 5) END) END AS Per7Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per8Bespreken, 5) END) END AS Per8Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per9Bespreken, 5) END) END AS Per9Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per10Bespreken, 5) END) END AS Per10Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per11Bespreken, 5) END) END AS Per11Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per12Bespreken, 5) END) END AS Per12Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per13Bespreken, 5) END) END AS Per13Datum, " &
                             "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                        "CASE WHEN tblVoortgangsControle.tekstDatumBespreken IS NULL OR tblVoortgangsControle.tekstDatumBespreken='' THEN 'Bespreken' ELSE tblVoortgangsControle.tekstDatumBespreken END AS Fase " &
                        "FROM (((((((tblProgress " &
                             "LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " &
                             "LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                             "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) " &
                             "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                             "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) " &
                             "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) " &
                             "LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) " &
                             "LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                        "WHERE (tblVoortgangsControle.LimietDatumBespreken <>0) AND (tblProgress.Jaar=" & JR & ") AND (tblProgress.RelatieID=" & CR & ")"

         ' Third part, for the handled phase, reading the PerNGer columns and
         ' LimietDatumBehandelen. It follows the same column-order rule as the second part.
         Dim SUnion2 As String = " UNION SELECT " &
                        " tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + " &
                             "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' " &
                             "ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " &
                             "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' " &
                             "ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' " &
                             "ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " &
                             "ELSE (CASE WHEN Trust<>0 THEN 'Trust' " &
                             "ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " &
                             "ELSE '-' END) END) END) END) END) END) END " &
                        "+ ') - ' + tblNAW.ZoekCode AS GroupItem, " &
                        "'3' AS VolgordeBepaler, " &
                        "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, " &
                        "Klanten.KlantNr, " &
                        "tblGroepen.Groepsnaam, " &
                        "tblProgress.ID, " &
                            "tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                            "tblWerkcodegroepen.Naam AS Categorie, " &
                            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                            "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE CONVERT(char(10),Per1Ger, 5) END) END AS Per1Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE CONVERT(char(10),Per2Ger, 5) END) END AS Per2Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE CONVERT(char(10),Per3Ger, 5) END) END AS Per3Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE CONVERT(char(10),Per4Ger, 5) END) END AS Per4Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE CONVERT(char(10),Per5Ger, 5) END) END AS Per5Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE CONVERT(char(10),Per6Ger, 5) END) END AS Per6Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE CONVERT(char(10),Per7Ger, 5) END) END AS Per7Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE CONVERT(char(10),Per8Ger, 5) END) END AS Per8Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE CONVERT(char(10),Per9Ger, 5) END) END AS Per9Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE CONVERT(char(10),Per10Ger, 5) END) END AS Per10Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE CONVERT(char(10),Per11Ger, 5) END) END AS Per11Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE CONVERT(char(10),Per12Ger, 5) END) END AS Per12Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE CONVERT(char(10),Per13Ger, 5) END) END AS Per13Datum, " &
                             "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                        "CASE WHEN tblVoortgangsControle.tekstDatumBehandelen IS NULL OR tblVoortgangsControle.tekstDatumBehandelen='' THEN 'Behandelen' ELSE tblVoortgangsControle.tekstDatumBehandelen END AS Fase " &
                        "FROM (((((((tblProgress " &
                             "LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " &
                             "LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                             "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) " &
                             "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                             "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) " &
                             "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) " &
                             "LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) " &
                             "LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                        "WHERE (tblVoortgangsControle.LimietDatumBehandelen <>0) AND (tblProgress.Jaar=" & JR & ") AND (tblProgress.RelatieID=" & CR & ")"

         ' Fourth part, for the sent phase, reading the PerNVer columns and LimietDatumVerzenden.
         ' It follows the same column-order rule as the second part.
         Dim SUnion3 As String = " UNION SELECT " &
                        " tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + " &
                             "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' " &
                             "ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " &
                             "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' " &
                             "ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' " &
                             "ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " &
                             "ELSE (CASE WHEN Trust<>0 THEN 'Trust' " &
                             "ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " &
                             "ELSE '-' END) END) END) END) END) END) END " &
                        "+ ') - ' + tblNAW.ZoekCode AS GroupItem, " &
                        "'4' AS VolgordeBepaler, " &
                        "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, " &
                        "Klanten.KlantNr, " &
                        "tblGroepen.Groepsnaam, " &
                        "tblProgress.ID, " &
                            "tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                            "tblWerkcodegroepen.Naam AS Categorie, " &
                            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                            "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE CONVERT(char(10),Per1Ver, 5) END) END AS Per1Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE CONVERT(char(10),Per2Ver, 5) END) END AS Per2Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE CONVERT(char(10),Per3Ver, 5) END) END AS Per3Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE CONVERT(char(10),Per4Ver, 5) END) END AS Per4Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE CONVERT(char(10),Per5Ver, 5) END) END AS Per5Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE CONVERT(char(10),Per6Ver, 5) END) END AS Per6Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE CONVERT(char(10),Per7Ver, 5) END) END AS Per7Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE CONVERT(char(10),Per8Ver, 5) END) END AS Per8Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE CONVERT(char(10),Per9Ver, 5) END) END AS Per9Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE CONVERT(char(10),Per10Ver, 5) END) END AS Per10Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE CONVERT(char(10),Per11Ver, 5) END) END AS Per11Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE CONVERT(char(10),Per12Ver, 5) END) END AS Per12Datum, " &
                             "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE CONVERT(char(10),Per13Ver, 5) END) END AS Per13Datum, " &
                             "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                        "CASE WHEN tblVoortgangsControle.tekstDatumVerzenden IS NULL OR tblVoortgangsControle.tekstDatumVerzenden='' THEN 'Verzenden' ELSE tblVoortgangsControle.tekstDatumVerzenden END AS Fase " &
                        "FROM (((((((tblProgress " &
                             "LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) " &
                             "LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                             "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) " &
                             "LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                             "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) " &
                             "LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) " &
                             "LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) " &
                             "LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                        "WHERE (tblVoortgangsControle.LimietDatumVerzenden <>0) AND (tblProgress.Jaar=" & JR & ") AND (tblProgress.RelatieID=" & CR & ")"

         'Filter Werkcodecategorie
         Dim sCategorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorie), "Categorie").ToString()
         ' The "all" entry is matched on its exact text, leading space included. An empty value
         ' also means no selection. In both cases no category filter is added.
         If Not sCategorie = "" AndAlso Not sCategorie = " Alle categorieën" Then
            ' Single quotes are doubled so the name stays inside the SQL string literal: a'b
            ' becomes 'a''b'. The filter matches on tblWerkcodegroepen.Naam, so once a category is
            ' chosen, rows whose work code has no category group drop out.
            SFilterWerkcode = " AND (tblWerkcodegroepen.Naam='" & sCategorie.Replace("'", "''") & "')"
         End If

         ' IsChecked is a nullable Boolean, so comparing it to True treats the indeterminate state
         ' (Nothing) as unchecked.
         If chkTab2FilterUitvoerder.IsChecked = True Then
            ' Read only when the own-items checkbox is ticked, so the filter uses the employee id
            ' in effect at the moment the list is filled. Ticking or unticking the box later has
            ' no effect until this method runs again. The same number is compared with both
            ' Verantw1 and Verantw2 in all four UNION parts. With an id of 15, a work item whose
            ' Verantw1 is 3 and Verantw2 is 15 stays in the list, and so does every one of its
            ' phase rows.
            Dim iPersoonID As Integer = App.PersoonID
            ' Keeps rows where the current employee is either the first or the second responsible.
            ' iPersoonID is an Integer, so only digits enter the SQL text.
            SFilterUitvoerder = " AND ((tblProgress.Verantw1=" & iPersoonID & ") OR (tblProgress.Verantw2=" & iPersoonID & "))"
         End If

         ' VolgordeBepaler is '1' for received, '2' for discussed, '3' for handled and '4' for
         ' sent. DESC lists sent first and received last within each work code. It is compared as
         ' text, which matches number order only while it stays one character: '10' would sort
         ' before '2'. Rows with the same work code and phase have no defined order among
         ' themselves.
         SOrderby = " ORDER BY tblProgress.Werkzaamheid, VolgordeBepaler DESC"

         ' Each part ends in its own WHERE clause, so both filters are appended after every part,
         ' before the next UNION. Appended once at the end, they would only narrow the Verzenden
         ' part. Both filters start with " AND", which relies on every part ending inside a WHERE.
         ' The ORDER BY comes last because it sorts the combined result, not a single part.
         SSQL = SSQL & SFilterWerkcode & SFilterUitvoerder &
                          SUnion1 & SFilterWerkcode & SFilterUitvoerder &
                          SUnion2 & SFilterWerkcode & SFilterUitvoerder &
                          SUnion3 & SFilterWerkcode & SFilterUitvoerder & SOrderby

         ' A fresh DataTable is made on every call instead of reusing the old one. This keeps rows
         ' from a previous client or year out of the new result.
         priv_PMdtLijstWerkzaamheden = New DataTable
         ' The whole UNION statement goes to the database in one call. The resulting column names
         ' come from the first SELECT part. A progress row yields one output row for each phase
         ' whose LimietDatum column is nonzero. For example, nonzero Ontvangen and Verzenden
         ' limits with zero Bespreken and Behandelen limits give two rows, and the descending sort
         ' puts '4' above '1'. Because this is UNION and not UNION ALL, rows that are identical in
         ' every column are merged. This can happen when a join repeats a row within one part, but
         ' never across parts, since VolgordeBepaler differs between them.
         PMdb.GetData(SSQL, priv_PMdtLijstWerkzaamheden)
         ' Failures reported through PMdb.ErrorCount become an exception here, so they reach the
         ' same Catch as any other error. Only the text from GetErrorText(1) is carried, and the
         ' Catch shows it as ex.Message. When this throws, priv_PMdtLijstWerkzaamheden already
         ' refers to the new table made above. The GroupSource rebinding and the selection reset
         ' below are then skipped, so the view stays bound to the previous table while the field
         ' points to the new one.
         If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

         ' Assigning Source rebinds the CollectionViewSource to the new table. If the
         ' "GroupSource" resource is missing or of another type, this line throws and the Catch
         ' takes it.
         DirectCast(Me.Resources("GroupSource"), CollectionViewSource).Source = priv_PMdtLijstWerkzaamheden

         ' -1 clears the selection, so no row index from the previous list stays selected against
         ' the new data.
         lvwKlantenVoortgang.SelectedIndex = -1

      Catch ex As Exception
         ' The message shows the fixed Dutch sentence, a blank line, then ".NET foutmelding: "
         ' followed by the exception text. ex.Message is also passed separately as the second
         ' argument, and the window is passed as the last argument. In the NullReferenceException
         ' case from an empty year combo, that exception's own message text is what appears after
         ' the prefix. No details beyond the message, such as the exception type or stack, are
         ' passed on.
         PMmisc.msgBoxError("Er is een fout opgetreden bij het laden van de werkzaamheden!" & Environment.NewLine & Environment.NewLine & _
                            ".NET foutmelding: " & ex.Message, ex.Message, Me)
      End Try

      ' Runs after the Try, so it also runs when loading failed.
      ExcelKnopVisibleJN()

      ' Runs after ExcelKnopVisibleJN and before the cursor is reset, so the wait cursor is still
      ' in force while it executes. Like the lines around it, it is reached whether the Try
      ' finished normally or went through the Catch.
      PMmisc.DoEvents()
      ' These lines are reached whether or not the query succeeded, because the Catch takes every
      ' exception. Setting OverrideCursor to Nothing hands control back to each element's own
      ' cursor.
      Me.Cursor = Cursors.Arrow
      ' Paired with the assignments made before the Try. The window's own Cursor is set to Arrow
      ' rather than back to the value it held before this method ran, so any other cursor the
      ' window had before the call is not restored. Clearing the override here is what makes the
      ' window's and each control's own cursors visible again.
      Mouse.OverrideCursor = Nothing

   End Sub

#End Region 'Tab2 Werkzaamheden

End Class
