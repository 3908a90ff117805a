' Builds relation and address reports in this window. Vul_SQL_WHERE_RelatieReeks_Statement turns
' the two range combo boxes into a SQL WHERE fragment and a line of selection text. It also clears
' the viewer and disables the export buttons. MaakRapport then builds the header criteria and
' picks a query generator by pub_sTag. It loads pub_SQLreportQuery into _relationsTable, renders a
' local report in wfReportViewer, and re-enables the buttons only when rows came back.
' cmdRapportNaarWindow_Click shows the same loaded table again in a separate window, with the same
' tag-to-layout choice.
Imports System.Windows
Imports System.Windows.Input
Imports Microsoft.Reporting.WinForms
Imports BRANODEX

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

    '------------------------------------------------------------------------------------------------
    Private Sub Vul_SQL_WHERE_RelatieReeks_Statement()

        ' Clearing the viewer and query and disabling the buttons means a changed range
        ' invalidates what is shown until MaakRapport runs again and re-enables them.
        wfReportViewer.Clear()
        pub_SQLreportQuery = ""

        cmdRapportNaarWindow.IsEnabled = False
        cmdRapportNaarMailMerge.IsEnabled = False
        cmdRapportNaarExcel.IsEnabled = False

        Dim strRelatieCodeVan As String = ""        ' begin van de relatiereeks die u wilt afdrukken
        Dim strRelatieCodeTot As String = ""        ' einde van de relatiereeks die u wilt afdrukken

        '........................................................................ lees eventuele criteria over relatiereeks
        Try
            ' If either read throws, the exception is swallowed. A code read before the failure is
            ' kept and the rest stay empty, which the branches below treat as no bound.
            strRelatieCodeVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "ZoekWaarde")
            strRelatieCodeTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "ZoekWaarde")
        Catch ex As Exception
        End Try

        ' Doubling single quotes keeps the code inside the quoted SQL literal, so O'Brien becomes
        ' O''Brien. The selection text below keeps the unescaped code.
        Dim strSqlVan As String = Replace(strRelatieCodeVan, "'", "''")
        Dim strSqlTot As String = Replace(strRelatieCodeTot, "'", "''")

        '........................................................................vul SQL-waarden als NIET gefilterd wordt op relatienummer
        If chkKlantNr.IsChecked = False Then

            ' Both bounds give an inclusive BETWEEN and only one gives an equality test. For
            ' example, van "A100" and tot "B200" give " AND ((Zoekcode) BETWEEN 'A100' AND 'B200')
            ' ", so a van greater than tot matches nothing.
            If strRelatieCodeVan <> "" And strRelatieCodeTot <> "" Then
                pub_strSQLwhereRelatieReeks = " AND ((Zoekcode) BETWEEN '" & strSqlVan & "' AND '" & strSqlTot & "') "
                ' The leading newline puts the range on its own line when MaakRapport appends it
                ' last to the selection info.
                pub_sCriteriaRelatieReeks = Environment.NewLine & "- Relatiereeks = van " & strRelatieCodeVan & " t/m " & strRelatieCodeTot
            ElseIf strRelatieCodeVan <> "" Then
                pub_strSQLwhereRelatieReeks = " AND ((Zoekcode) = '" & strSqlVan & "') "
                pub_sCriteriaRelatieReeks = Environment.NewLine & "- Relatie = " & strRelatieCodeVan & ""
            ElseIf strRelatieCodeTot <> "" Then
                pub_strSQLwhereRelatieReeks = " AND ((Zoekcode) = '" & strSqlTot & "') "
                pub_sCriteriaRelatieReeks = Environment.NewLine & "- Relatie = " & strRelatieCodeTot & ""
            Else
                ' With both bounds empty there is no range restriction and no range line in the
                ' selection info.
                pub_strSQLwhereRelatieReeks = ""
                pub_sCriteriaRelatieReeks = ""
            End If

            '                                                 de koppeling "reeks/lijst" met klantnummer
        Else

            ' With chkKlantNr checked the same bounds filter the KlantNr column instead of
            ' Zoekcode, still compared as quoted strings.
            If strRelatieCodeVan <> "" And strRelatieCodeTot <> "" Then
                pub_strSQLwhereRelatieReeks = " AND ((KlantNr) BETWEEN '" & strSqlVan & "' AND '" & strSqlTot & "') "
                pub_sCriteriaRelatieReeks = Environment.NewLine & "- Relatiereeks = van " & strRelatieCodeVan & " t/m " & strRelatieCodeTot
            ElseIf strRelatieCodeVan <> "" Then
                pub_strSQLwhereRelatieReeks = " AND ((KlantNr) = '" & strSqlVan & "') "
                pub_sCriteriaRelatieReeks = Environment.NewLine & "- Relatie = " & strRelatieCodeVan & ""
            ElseIf strRelatieCodeTot <> "" Then
                pub_strSQLwhereRelatieReeks = " AND ((KlantNr) = '" & strSqlTot & "') "
                pub_sCriteriaRelatieReeks = Environment.NewLine & "- Relatie = " & strRelatieCodeTot & ""
            Else
                pub_strSQLwhereRelatieReeks = ""
                pub_sCriteriaRelatieReeks = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Turns the current options into header text, builds and runs the query chosen by pub_sTag,
    ''' renders the matching report and enables the output buttons.
    ''' </summary>
    Private Sub MaakRapport()

        '......................................................................... vul filtercriteria voor rapport-header
        ' maak resultaatverzameling voor LOCAAL rapport
        If chkKlanten.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = klanten"
        ElseIf chkAdviseurs.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = adviseurs"
        ElseIf chkProspects.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = prospects"
        ElseIf chkLeveranciers.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = leveranciers"
        ElseIf ChamberOfCommerceOption.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = Kamers van Koophandel"
        ElseIf EmployeeInsuranceOption.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = bedrijfsverenigingen"
        ElseIf chkInspecties.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = belastinginspecties"
        ElseIf chkOverige.IsChecked = True Then
            pub_sCriteriaAlgemeen = "- Relatievorm = overige relaties"
        End If
        '............................................................................... vul alleen op ACTIEF/INACTIEF
        If chkActief.IsChecked = True Then
            ' This gives, for example, "- Relatievorm = klanten (alleen actieven)".
            pub_sCriteriaAlgemeen &= " (alleen actieven)"
        ElseIf chkInactief.IsChecked = True Then
            pub_sCriteriaAlgemeen &= " (alleen inactieven)"
        Else
            pub_sCriteriaAlgemeen &= " (actieven én inactieven)"
        End If

        '......................................................................... genereer query
        If pub_sTag = "E1" Then
            GenereerAdressenQueryZonderCPs(2)
        ElseIf pub_sTag = "E2" Then
            GenereerAdressenQueryMetCPs(2)
        ElseIf pub_sTag = "E3" Then
            GenereerAdressenQueryZonderCPs(1)
        ElseIf pub_sTag = "E4" Then
            GenereerAdressenQueryMetCPs(1)
        ElseIf pub_sTag = "E5" Then
            GenereerAdressenQueryZonderCPs(3)
        ElseIf pub_sTag = "E6" Then
            GenereerAdressenQueryMetCPs(3)
        ElseIf pub_sTag = "E7" Then
            GenereerAdressenQueryMetCPs(2)
        ElseIf pub_sTag = "A1" Then
            GenereerAdressenQueryZonderCPs(2)
        ElseIf pub_sTag = "A2" Then
            GenereerAdressenQueryZonderCPs(1)
        ElseIf pub_sTag = "A3" Then
            GenereerAdressenQueryZonderCPs(3)
        ElseIf pub_sTag = "A4" Then
            GenereerAdressenQueryZonderCPs(4)
        ElseIf pub_sTag = "R1" Then
            GenereerCPRelatiesTelefoonnummerQuery()
        ElseIf pub_sTag = "R2" Then
            Genereer77veldenRelatieQuery()
        ElseIf pub_sTag = "O1" OrElse pub_sTag = "O2" OrElse pub_sTag = "O3" Then
            GenereerVolledigeKlantenQuery()
        End If

        ' A fresh table per run keeps rows of an earlier selection out. The separate-window
        ' handler reads this same table later without querying again.
        _relationsTable = New DataTable
        PMdb.GetData(pub_SQLreportQuery, _relationsTable)

        ' The concatenation order fixes the order of lines in the report header, with the relation
        ' range last.
        pub_sSelectieInfo = pub_sCriteriaAlgemeen & pub_sCriteriaRechtsvorm & pub_sCriteriaEntiteit & pub_sCriteriaBranche & pub_sCriteriaAccountant & pub_sCriteriaClientBegeleider & pub_sCriteriaDeclarant & pub_sCriteriaFiscaalAdviseur & pub_sCriteriaGroep & pub_sCriteriaKvK & pub_sCriteriaRelatieReeks

        ' Rendering errors are shown in a message box, not rethrown. The button logic below then
        ' still runs on the row count alone, so buttons can be enabled even if rendering failed.
        Try
            If pub_sTag = "E1" OrElse pub_sTag = "E3" OrElse pub_sTag = "E5" Then
                ' The three label tags per group share one layout and differ only in the query
                ' built above. Labels go through GenereerLocaalEtikettenRapport rather than
                ' PMfuncties.
                GenereerLocaalEtikettenRapport("tblRelaties", "dsRelaties_tblRelaties", "rptAdresEtikettenZonderCP", wfReportViewer, _relationsTable)
            ElseIf pub_sTag = "E2" OrElse pub_sTag = "E4" OrElse pub_sTag = "E6" Then
                GenereerLocaalEtikettenRapport("tblRelaties", "dsRelaties_tblRelaties", "rptAdresEtikettenMetCP", wfReportViewer, _relationsTable)
            ElseIf pub_sTag = "E7" Then
                GenereerLocaalEtikettenRapport("tblRelaties", "dsRelaties_tblRelaties", "rptAdresEtikettenAlleenCP", wfReportViewer, _relationsTable)
            ElseIf pub_sTag = "A1" Then
                ' A1 to A4 all use the rptAdressenA1 layout and differ only in title and in the
                ' address query generated above.
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met postadressen", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "A2" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met vestigingsadressen", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "A3" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met factuuradressen", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "A4" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met statutaire adressen", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "R1" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptBedrijfCPsTelefoonnummers", "Contactgegevens", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "R2" Then
                ' R2 renders here, but the window button is kept disabled for it below.
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rpt77velden", "Tabel met diverse relatie-, adres- en contactpersoongegevens", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "O1" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenDetailGegevensKlant", "Klantgegevens", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "O2" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenOverzichtKlantenO2", "Beknopte klantenlijst m.v.v. verantwoordelijken", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            ElseIf pub_sTag = "O3" Then
                PMfuncties.GenereerLocaalRapport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenOverzichtKlantenO3", "Uitgebreide klantenlijst m.v.v. verantwoordelijken", pub_sSelectieInfo, wfReportViewer, _relationsTable, "", False)
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Het rapport kon niet worden weergegeven!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

        ' With zero rows the buttons stay disabled from Vul_SQL_WHERE_RelatieReeks_Statement, and
        ' txtAantal shows zero.
        If _relationsTable.Rows.Count > 0 Then
            ' R2 is excluded because cmdRapportNaarWindow_Click has no branch for it.
            If pub_sTag <> "R2" Then
                cmdRapportNaarWindow.IsEnabled = True
                cmdRapportNaarWindow.ToolTip = "Open het bovenstaande rapport in een separaat venster..." + Environment.NewLine + "Huidige selectie:" + Environment.NewLine + pub_sSelectieInfo
            End If
            cmdRapportNaarExcel.IsEnabled = True
            cmdRapportNaarExcel.ToolTip = "Stuur de onderliggende gegevens van bovenstaand rapport naar MS Excel..." + Environment.NewLine + "Huidige selectie:" + Environment.NewLine + pub_sSelectieInfo
            cmdRapportNaarMailMerge.IsEnabled = True
            cmdRapportNaarMailMerge.ToolTip = "Stuur de onderliggende gegevens van bovenstaand rapport naar een csv-bronbestand t.b.v. MS Word MailMerge..." + Environment.NewLine + "Huidige selectie:" + Environment.NewLine + pub_sSelectieInfo
            ' The count shown is the number of rows the query returned, not what the report layout
            ' displays.
            txtAantal.Text = "Aantal records in selectie: " & _relationsTable.Rows.Count.ToString
        Else
            txtAantal.Text = "Aantal records in selectie: 0"
        End If

    End Sub

    ''' <summary>
    ''' Uses the table loaded by the last MaakRapport and runs no query.
    ''' Vul_SQL_WHERE_RelatieReeks_Statement disables this button but leaves the table as it was.
    ''' </summary>
    Private Sub cmdRapportNaarWindow_Click(sender As Object, e As RoutedEventArgs)

        ' With an empty table nothing opens, but the cursor reset at the end still runs.
        If _relationsTable.Rows.Count > 0 Then

            ' Setting Mouse.OverrideCursor shows the wait cursor across the whole application
            ' while the report window is being built.
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Try
                ' This repeats the tag-to-layout mapping of MaakRapport, so a new tag must be
                ' added in both places. R2 has no branch here.
                If pub_sTag = "E1" OrElse pub_sTag = "E3" OrElse pub_sTag = "E5" Then
                    GenereerEtikettenRapportInFrmReport("tblRelaties", "dsRelaties_tblRelaties", "rptAdresEtikettenZonderCP", _relationsTable)
                ElseIf pub_sTag = "E2" OrElse pub_sTag = "E4" OrElse pub_sTag = "E6" Then
                    GenereerEtikettenRapportInFrmReport("tblRelaties", "dsRelaties_tblRelaties", "rptAdresEtikettenMetCP", _relationsTable)
                ElseIf pub_sTag = "E7" Then
                    GenereerEtikettenRapportInFrmReport("tblRelaties", "dsRelaties_tblRelaties", "rptAdresEtikettenAlleenCP", _relationsTable)
                ElseIf pub_sTag = "A1" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met postadressen", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "A2" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met vestigingsadressen", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "A3" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met factuuradressen", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "A4" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenA1", "Lijst met statutaire adressen", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "R1" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptBedrijfCPsTelefoonnummers", "Contactgegevens", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "O1" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenDetailGegevensKlant", "Klantgegevens", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "O2" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenOverzichtKlantenO2", "Beknopte klantenlijst m.v.v. verantwoordelijken", pub_sSelectieInfo, "", _relationsTable)
                ElseIf pub_sTag = "O3" Then
                    PMfuncties.GenereerRapportInFrmReport(PMdb, "tblRelaties", "dsRelaties_tblRelaties", "rptAdressenOverzichtKlantenO3", "Uitgebreide klantenlijst m.v.v. verantwoordelijken", pub_sSelectieInfo, "", _relationsTable)
                End If
            Catch ex As Exception
                ' A failure is reported and swallowed, so control always reaches the cursor reset
                ' below.
                PMmisc.msgBoxError("Het rapport kon niet in een separaat venster worden geopend!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try

        End If

        ' Restored outside both the If and the Try, so the arrow cursor returns after success,
        ' error or an empty table alike.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

End Class
