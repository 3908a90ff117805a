' Builds the data for a production overview report in three steps that share the form's fields.
' MaakBasisQuery loads dtReportQuery from the database for a date period and a department scope.
' VulFiltercriteria turns the filter controls into WHERE fragments, each starting with " AND", and
' into a readable selection summary. MaakFilteredDT joins those fragments into a RowFilter on the
' loaded table's default view. The order matters: MaakBasisQuery clears every fragment, and
' VulFiltercriteria must run after it and before MaakFilteredDT for the filters to apply.
Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

#Region " Eigen Module-level variables, properties "

    'To store sql for difft Where-filters

#End Region

    ''' <summary>
    ''' Clears the report table and all filter state, then gets the base rows from PMDTfiller. Only
    ''' the period and the department/person scope are part of the database query here; all other
    ''' filters are applied later, in memory, by MaakFilteredDT.
    ''' </summary>
    Private Sub MaakBasisQuery(ByVal dDateVan As Date, ByVal dDateTot As Date)
        'deze fnc vult dtReportQuery met de basisinfo voor een productieoverzicht waar vervolgens het gewenste printoverzicht van wordt gemaakt

        'eerst de tables leeg maken
        dtReportQuery.Reset()
        ' This reset is required. VulFiltercriteria only overwrites the department, declarant,
        ' entity, subs, category, employee and appointment fragments when a value is selected or
        ' the box is unchecked. Without the reset, such a filter from an earlier run would stay
        ' active.
        priv_sqlWHEREperiode = ""
        priv_sqlWHEREafdeling = ""
        priv_sqlWHEREentiteit = ""
        priv_sqlWHEREsubs = ""
        priv_sqlWHEREdeclarant = ""
        priv_sqlWHERETypeklant = ""
        priv_sqlWHEREklant = ""
        priv_sqlWHEREjaarcode = ""
        priv_sqlWHEREartikelcode = ""
        priv_sqlWHEREwerkcode = ""
        priv_sqlWHEREwerkcodeCategorie = ""
        priv_sqlWHEREpersoneel = ""
        priv_sqlWHEREafspraakID = ""

        priv_sqlGROUPby = ""
        priv_sqlORDERby = ""

        ' These strings go into the SQL text, so they use the format PMFuncties produces for
        ' queries. The summary text below formats the same dates separately as zero-padded
        ' day-month-year.
        Dim sVan As String = PMFuncties.sGetQueryDatumString(dDateVan)
        Dim sTot As String = PMFuncties.sGetQueryDatumString(dDateTot)

        'vaststellen selectie informatie
        priv_sSelectieInfoPeriode = "Huidige lijst toont: " & Environment.NewLine & Environment.NewLine
        ' The period line is kept apart from priv_sSelectieInfoFilter, so rebuilding the filter
        ' summary never loses it.
        priv_sSelectieInfoPeriode &= "- Registraties van " & String.Format("{0:dd-MM-yyyy}", dDateVan) & " t/m " & String.Format("{0:dd-MM-yyyy}", dDateTot) & Environment.NewLine

        'datum in juiste formaat omzetten voor querytekst
        '26-11-2014: Added Year to sVan and sTot for Query comparison
        priv_sqlWHEREperiode = " AND (tblDagregistraties.Datum BETWEEN '" & sVan & "' AND '" & sTot & "')"

        'AfdelingID-filter
        Dim sAfdeling As String = ""
        ' A value of 0 means "no single department selected", and all three branches below test
        ' for it.
        Dim lAfdeling As Long = 0

        ' Any failure while reading the selected AfdelingID, such as no selection or a null value,
        ' falls back to 0 and does not abort the load.
        Try
            lAfdeling = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID")) 'goed zo, ook geldig voor combobox en GridViewComboBox
        Catch erx As Exception 'evt. "AfdelingID Is Null"
            lAfdeling = 0
        End Try

        ' There are three cases. A selected department restricts the query to that ID. Without
        ' one, a department table with more than one row produces the combined In/Not In clause.
        ' Otherwise, users without access to all departments see only their own registrations. If
        ' none of these applies, sAfdeling stays empty and the query has no department
        ' restriction.
        If lAfdeling <> 0 Then
            'alleen de geselecteerde afdeling
            sAfdeling &= " AND (tblDagregistraties.AfdelingID = " & lAfdeling & ")"

        ElseIf PMdtAfdelingenProductieoverzichten.Rows.Count > 1 Then
            'universum: alle afdelingen/subafdelingeneb en/of productieoverzichten in afdelingenfilter
            sAfdeling &= " AND ((tblDagregistraties.AfdelingID In ("
            ' Rows with AfdelingID 0 are skipped. Each kept ID gets a trailing comma, which the
            ' Replace after the loop removes: IDs 3 and 7 give "In (3,7,))", which becomes "In
            ' (3,7))".
            For Each drAfdeling As DataRow In PMdtAfdelingenProductieoverzichten.Rows
                If CInt(drAfdeling.Item("AfdelingID")) <> 0 Then
                    sAfdeling = sAfdeling & CInt(drAfdeling.Item("AfdelingID")) & ","
                End If
            Next
            sAfdeling &= "))"
            sAfdeling = sAfdeling.Replace(",))", "))")
            ' The same ID list is repeated as a Not In list and then combined with an Is Null
            ' test. Parentheses stay open until the final ")" after the PersoonID check, so that
            ' check sits inside the outer group.
            sAfdeling &= " OR ((tblDagregistraties.AfdelingID Not In ("
            For Each drAfdeling As DataRow In PMdtAfdelingenProductieoverzichten.Rows
                If CInt(drAfdeling.Item("AfdelingID")) <> 0 Then
                    sAfdeling = sAfdeling & CInt(drAfdeling.Item("AfdelingID")) & ","
                End If
            Next
            sAfdeling &= "))"
            sAfdeling = sAfdeling.Replace(",))", "))")
            sAfdeling &= " OR tblDagregistraties.AfdelingID Is Null)"

            'extra, maar alleen bij niveau medewerker/maximale filter!!
            If Not App.IsAlleAfdelingen Then
                ' PersoonID is quoted as a string literal in the SQL.
                sAfdeling &= " AND (tblDagRegistraties.PersoonID='" & App.PersoonID & "')"
            End If
            sAfdeling &= ")"

        ElseIf Not App.IsAlleAfdelingen Then
            'anders: eigen registraties
            sAfdeling &= " AND (tblDagRegistraties.PersoonID='" & App.PersoonID & "')"

        End If

        ' The period clause, the department clause and the declarant label are passed to
        ' PMDTfiller as separate arguments, and the result replaces dtReportQuery.
        dtReportQuery = PMDTfiller.dtGetReportBasisQuery(PMdb, priv_sqlWHEREperiode, sAfdeling, App.sVerantwoordelijkheidDeclarant)

        priv_bFillBasisQueryJN = False 'signal load new table on next request 

    End Sub

    ''' <summary>
    ''' Reads every filter control into its priv_sqlWHERE fragment and adds one summary line per
    ''' active filter. The fragments use bare column names and DataView RowFilter expression syntax,
    ''' because MaakFilteredDT applies them to dtReportQuery and not to the database.
    ''' </summary>
    Private Sub VulFiltercriteria()

        priv_sSelectieInfoFilter = ""

        'AfdelingID-filter
        Dim lAfdeling As Long = 0

        ' As in MaakBasisQuery, any failure reading the department falls back to 0.
        Try
            lAfdeling = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID")) 'goed zo, ook geldig voor combobox en GridViewComboBox
        Catch erx As Exception 'evt. "AfdelingID Is Null"
            lAfdeling = 0
        End Try

        ' Only a single selected department gets a row-filter fragment. In the multi-department
        ' case the base query has already limited the rows, so only the summary text is written.
        If lAfdeling <> 0 Then
            'Eenvoudig: geselecteerde afdeling
            priv_sqlWHEREafdeling = " AND (AfdelingID = " & lAfdeling & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op afdeling: " & cmbAfdeling.Text & Environment.NewLine

        ElseIf PMdtAfdelingenProductieoverzichten.Rows.Count > 1 Then
            'Ingewikkelder: geselecteerde afdeling + de P.O.O. subafdelingen
            Dim sTempLine As String = "- Omvat de afdeling(en): "
            If PMdtAfdelingenProductieoverzichten.Rows.Count <> 0 Then
                ' Rows named "Alle" are left out of the summary list; every other name is followed
                ' by ", ".
                For Each drX As DataRow In PMdtAfdelingenProductieoverzichten.Rows
                    If drX.Item("Naam").ToString.Trim <> "Alle" Then
                        sTempLine &= drX.Item("Naam").ToString & ", "
                    End If
                Next
                Dim iLen As Integer = sTempLine.Length
                ' Removes the last ", ": "- Omvat de afdeling(en): A, B, " becomes "- Omvat de
                ' afdeling(en): A, B".
                sTempLine = sTempLine.Remove(iLen - 2)
                sTempLine &= " (plus evt. registraties zonder afdelingvermelding)"
            End If
            priv_sSelectieInfoFilter &= sTempLine & Environment.NewLine

        End If

        Dim strKlantVan As String = ""
        Dim strKlantTot As String = ""

        ' Rows where IsParticulier is null pass both the private and the organisation filter. Any
        ' other KlantenType value leaves the fragment unchanged.
        If priv_KlantenTypeValue = KlantenType.Particulieren Then
            priv_sqlWHERETypeklant = " AND (IsParticulier<>0 OR IsParticulier Is Null)"
            priv_sSelectieInfoFilter &= "- Gefilterd op klantentype: alleen particulieren" & Environment.NewLine

        ElseIf priv_KlantenTypeValue = KlantenType.Organisaties Then
            priv_sqlWHERETypeklant = " AND (IsParticulier=0 OR IsParticulier Is Null)"
            priv_sSelectieInfoFilter &= "- Gefilterd op klantentype: alleen organisaties" & Environment.NewLine

        End If

        ' Both combos are read in one Try. If the first read throws, both values stay empty and no
        ' customer filter is built.
        Try
            strKlantVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "ZoekWaarde") 'goed zo, ook geldig voor combobox
            strKlantTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "ZoekWaarde") 'goed zo, ook geldig voor combobox
        Catch ex2 As Exception
            'error
        End Try

        '2009-08-09
        If chkKlantNr.IsChecked = False Then
            ' The checkbox decides whether customers are matched on Zoekcode or on KlantNr. Both
            ' ends given means an inclusive range; one end given means an exact match on that
            ' value. Single quotes are doubled so they stay inside the string literal of the
            ' filter expression.
            If strKlantVan <> "" And strKlantTot <> "" Then
                priv_sqlWHEREklant = " AND (Zoekcode >= '" & strKlantVan.Replace("'", "''") & "' AND Zoekcode <= '" & strKlantTot.Replace("'", "''") & "') "
                priv_sSelectieInfoFilter &= "- Gefilterd op klantenreeks: van " & strKlantVan & " t/m " & strKlantTot & Environment.NewLine

            ElseIf strKlantVan <> "" Then
                priv_sqlWHEREklant = " AND (Zoekcode = '" & strKlantVan.Replace("'", "''") & "') "
                priv_sSelectieInfoFilter &= "- Gefilterd op klant: " & strKlantVan & Environment.NewLine

            ElseIf strKlantTot <> "" Then
                priv_sqlWHEREklant = " AND (Zoekcode = '" & strKlantTot.Replace("'", "''") & "') "
                priv_sSelectieInfoFilter &= "- Gefilterd op klant: " & strKlantTot & Environment.NewLine

            Else
                priv_sqlWHEREklant = ""

            End If
        Else
            ' KlantNr is compared as a quoted string, so ranges follow text order, not numeric
            ' order: "10" sorts before "9".
            If strKlantVan <> "" And strKlantTot <> "" Then
                priv_sqlWHEREklant = " AND (KlantNr >= '" & strKlantVan.Replace("'", "''") & "' AND KlantNr <= '" & strKlantTot.Replace("'", "''") & "') "
                priv_sSelectieInfoFilter &= "- Gefilterd op klantenreeks: van " & strKlantVan & " t/m " & strKlantTot & Environment.NewLine

            ElseIf strKlantVan <> "" Then
                priv_sqlWHEREklant = " AND (KlantNr = '" & strKlantVan.Replace("'", "''") & "') "
                priv_sSelectieInfoFilter &= "- Gefilterd op klant: " & strKlantVan & Environment.NewLine

            ElseIf strKlantTot <> "" Then
                priv_sqlWHEREklant = " AND (KlantNr = '" & strKlantTot.Replace("'", "''") & "') "
                priv_sSelectieInfoFilter &= "- Gefilterd op klant: " & strKlantTot & Environment.NewLine

            Else
                priv_sqlWHEREklant = ""

            End If
        End If

        'DeclarantID-filter
        Dim lDeclarant As Long = 0

        ' A missing or null DeclarantID falls back to 0, which means no declarant filter.
        Try
            lDeclarant = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeclarant), "DeclarantID")) 'goed zo, ook geldig voor combobox en GridViewComboBox
        Catch erx As Exception 'evt. "DeclarantID Is Null"
            lDeclarant = 0
        End Try

        If lDeclarant <> 0 Then
            priv_sqlWHEREdeclarant = " AND (DeclarantID = " & lDeclarant & ") "
            ' The summary uses the application's configured label for the declarant role instead
            ' of a fixed word.
            priv_sSelectieInfoFilter &= "- Gefilterd op " & App.sVerantwoordelijkheidDeclarant & ": " & cmbDeclarant.Text & Environment.NewLine

        End If

        'EntiteitID-filter
        Dim lEntiteit As Long = 0

        Try
            ' A missing or null EntiteitID falls back to 0, which means no entity filter.
            lEntiteit = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "EntiteitID")) 'goed zo, ook geldig voor combobox en GridViewComboBox
        Catch erx As Exception 'evt. "EntiteitID Is Null"
            lEntiteit = 0
        End Try

        If lEntiteit <> 0 Then
            priv_sqlWHEREentiteit = " AND (EntiteitID = " & lEntiteit & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op entiteit: " & cmbEntiteit.Text & "(" & lEntiteit.ToString & ")" & Environment.NewLine

        End If

        'Added Subwerkcodes/Artikelen-exclusie
        If chkIncludeSubsJN.IsChecked = False Then
            ' When the box is unchecked, rows whose MainOrSubOrRegular is '2' or '5' are dropped.
            ' When it is checked, the fragment is not touched here and stays empty only because
            ' MaakBasisQuery cleared it.
            priv_sqlWHEREsubs = " AND (MainOrSubOrRegular <> '2' AND MainOrSubOrRegular <>'5')"
            priv_sSelectieInfoFilter &= "- Exclusief subwerkcodes en/of -artikelen" & Environment.NewLine
        Else
            priv_sSelectieInfoFilter &= "- Inclusief evt. subwerkcodes en/of -artikelen" & Environment.NewLine
        End If

        'Artikelcode filter
        Dim strArtikelVan As String = ""
        Dim strArtikelTot As String = ""
        ' The article code filter follows the same pattern as the customer filter: range, single
        ' value, or nothing. It compares Code values as quoted strings.
        Try
            strArtikelVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelcodeVan), "Code") 'goed zo, ook geldig voor combobox
            strArtikelTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelcodeTot), "Code") 'goed zo, ook geldig voor combobox
        Catch ex2 As Exception
            'error
        End Try
        If strArtikelVan <> "" And strArtikelTot <> "" Then
            priv_sqlWHEREartikelcode = " AND (Artikelcode >= '" & strArtikelVan.Replace("'", "''") & "' AND Artikelcode <= '" & strArtikelTot.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op Artikelcodereeks: van " & strArtikelVan & " t/m " & strArtikelTot & Environment.NewLine

        ElseIf strArtikelVan <> "" Then
            priv_sqlWHEREartikelcode = " AND (Artikelcode = '" & strArtikelVan.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op Artikelcode: " & strArtikelVan & Environment.NewLine

        ElseIf strArtikelTot <> "" Then
            priv_sqlWHEREartikelcode = " AND (Artikelcode = '" & strArtikelTot.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op Artikelcode: " & strArtikelTot & Environment.NewLine

        Else
            priv_sqlWHEREartikelcode = ""

        End If

        'Werkcode filter
        Dim strWerkcodeVan As String = ""
        Dim strWerkcodeTot As String = ""
        ' The work code filter uses the same range-or-single-value logic as the article code, on
        ' the Werkcode column.
        Try
            strWerkcodeVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeVan), "Code") 'goed zo, ook geldig voor combobox
            strWerkcodeTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeTot), "Code") 'goed zo, ook geldig voor combobox
        Catch ex2 As Exception
            'error
        End Try
        If strWerkcodeVan <> "" And strWerkcodeTot <> "" Then
            priv_sqlWHEREwerkcode = " AND (Werkcode >= '" & strWerkcodeVan.Replace("'", "''") & "' AND Werkcode <= '" & strWerkcodeTot.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op werkcodereeks: van " & strWerkcodeVan & " t/m " & strWerkcodeTot & Environment.NewLine

        ElseIf strWerkcodeVan <> "" Then
            priv_sqlWHEREwerkcode = " AND (Werkcode = '" & strWerkcodeVan.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op werkcode: " & strWerkcodeVan & Environment.NewLine

        ElseIf strWerkcodeTot <> "" Then
            priv_sqlWHEREwerkcode = " AND (Werkcode = '" & strWerkcodeTot.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op werkcode: " & strWerkcodeTot & Environment.NewLine

        Else
            priv_sqlWHEREwerkcode = ""

        End If

        Dim strCategorie As String = ""
        Try
            ' If reading the category fails, an empty string is used, which adds no filter.
            strCategorie = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeCategorie), "Categorie")
        Catch ex3 As Exception
            strCategorie = ""
        End Try

        If strCategorie <> "" Then
            priv_sqlWHEREwerkcodeCategorie = " AND (Categorie='" & strCategorie.Replace("'", "''") & "') "
            priv_sSelectieInfoFilter &= "- Gefilterd op werkcodecategorie: " & strCategorie & Environment.NewLine

        End If

        'Medewerker filter
        Dim lPersoon As Integer = 0

        Try
            ' The employee ID is converted with CInt into an Integer. A missing or null value
            ' falls back to 0.
            lPersoon = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPersoonFilter), "MedewerkerID")) 'goed zo, ook geldig voor combobox en GridViewComboBox
        Catch erx As Exception 'evt. "MedewerkerID Is Null"
            lPersoon = 0
        End Try

        If lPersoon <> 0 Then
            priv_sqlWHEREpersoneel = " AND (MedewerkerID = " & lPersoon & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op medewerker:" & cmbPersoonFilter.Text & Environment.NewLine

        End If

        'Verslagjaar filter
        Dim VerslagjaarVan As Long = 0
        Dim VerslagjaarTot As Long = 0

        Try
            ' Both year codes are read in one Try. If the first conversion throws, both stay 0 and
            ' no year filter is built.
            VerslagjaarVan = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerslagjaarVan), "Jaarcode"))
            VerslagjaarTot = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerslagjaarTot), "Jaarcode"))
        Catch ex2 As Exception
            'error
        End Try

        If VerslagjaarVan <> 0 And VerslagjaarTot <> 0 Then
            ' Jaarcode is compared as an unquoted number. For example, a range from 5 to 7 gives "
            ' AND (Jaarcode >= 5 AND Jaarcode <= 7) ".
            priv_sqlWHEREjaarcode = " AND (Jaarcode >= " & VerslagjaarVan & " AND Jaarcode <= " & VerslagjaarTot & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op boekjaarreeks: van " & VerslagjaarVan.ToString & " t/m " & VerslagjaarTot.ToString & Environment.NewLine

        ElseIf VerslagjaarVan <> 0 Then
            priv_sqlWHEREjaarcode = " AND (Jaarcode = " & VerslagjaarVan & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op boekjaar: " & VerslagjaarVan.ToString & Environment.NewLine

        ElseIf VerslagjaarTot <> 0 Then
            priv_sqlWHEREjaarcode = " AND (Jaarcode = " & VerslagjaarTot & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op boekjaar: " & VerslagjaarTot.ToString & Environment.NewLine

        Else
            priv_sqlWHEREjaarcode = ""

        End If

        'Filteringen op Afspraak
        Dim lAfspraak As Long = 0

        Try
            ' A missing or null AfspraakID falls back to 0, which means no appointment filter.
            lAfspraak = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfspraak), "AfspraakID")) 'goed zo, ook geldig voor combobox en GridViewComboBox
        Catch erx As Exception 'evt. "AfspraakID Is Null"
            lAfspraak = 0
        End Try

        If lAfspraak <> 0 Then
            priv_sqlWHEREafspraakID = " AND (AfspraakID = " & lAfspraak & ") "
            priv_sSelectieInfoFilter &= "- Gefilterd op afspraaknr: " & lAfspraak.ToString & Environment.NewLine

        End If

        ' Every summary line ends with a newline; TrimEnd removes the last one so the summary does
        ' not end in an empty line.
        priv_sSelectieInfoFilter = priv_sSelectieInfoFilter.TrimEnd

    End Sub

    ''' <summary>
    ''' Returns True when at least one row of dtReportQuery passes the combined filter. As a side
    ''' effect, it leaves that filter set on DefaultView for the report step to use.
    ''' </summary>
    Private Function MaakFilteredDT() As Boolean
        '01-11-2014: REWRITTEN  for var-usage to sqlWHERE things instead of querygeneration
        Dim sFilterString As String =
            priv_sqlWHERETypeklant & priv_sqlWHEREklant & priv_sqlWHEREklantenGroep & priv_sqlWHEREdeclarant &
            priv_sqlWHEREafdeling & priv_sqlWHEREentiteit & priv_sqlWHEREsubs &
            priv_sqlWHEREjaarcode & priv_sqlWHEREpersoneel & priv_sqlWHEREafspraakID &
            priv_sqlWHEREartikelcode & priv_sqlWHEREwerkcode & priv_sqlWHEREwerkcodeCategorie

        If sFilterString <> "" Then
            'trim leading " AND" if Filterstring is not empty
            sFilterString = sFilterString.Substring(4)
            dtReportQuery.DefaultView.RowFilter = sFilterString
        Else
            ' Setting an empty RowFilter removes any earlier filter, so the view shows all rows
            ' again.
            dtReportQuery.DefaultView.RowFilter = sFilterString
        End If

        ' ToTable copies the rows that pass the filter into a new table, and only its row count is
        ' used here.
        If dtReportQuery.DefaultView.ToTable.Rows.Count > 0 Then
            MaakFilteredDT = True
        Else
            MaakFilteredDT = False
        End If

    End Function

End Class
End Namespace
