' Lists the day registrations of one chosen year that are not yet linked to an invoice agreement,
' matches each against the agreements of its relation, and lets the user link the checked ones.
' The constructor opens the database and fills the year list. ZoekMatches then builds the query
' for the selected year and grouping option, scores every row through drUpdateRow, drops rows
' without matches and unchecks ambiguous ones. The result lives in PMdtRegistraties, which every
' handler shares: the checkbox handlers and CountGeselecteerdeRegels adjust it or read it, and
' cmdKoppelen_Click writes AfspraakID for the checked rows and then reloads it through
' ZoekMatches.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Interop
Imports System.Windows.Documents
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX

Namespace FenriRaUren
Partial Public Class AppointmentControlWindow
    ''' <summary>
    ''' Stays Nothing until the constructor creates it, so no query may run before New has finished.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    ''' <summary>
    ''' Supplies the UI helpers used throughout: reading combo and list view rows, DoEvents, message
    ''' boxes and help.
    ''' </summary>
    Private PMmisc As New Miscelaneous()
    ''' <summary>
    ''' Only used to turn a registration date into the date string that drUpdateRow passes to the
    ''' agreement line query.
    ''' </summary>
    Private ReadOnly PMFuncties As New Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    ''' <summary>
    ''' Supplies the agreement lines that drUpdateRow compares each registration with.
    ''' </summary>
    Private PMDTfiller As New ClsDatatables
    '**************************************************************************************
    Private PMdtRegistraties As DataTable
    ''' <summary>
    ''' The database must exist before VulJaarLijst, because the year list is queried through PMdb.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Open de database aan de hand van de gevonden parameters
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        VulJaarLijst()
    End Sub

    Private Sub VulJaarLijst()
        ' Sorted descending, so index 0 is the most recent year that has registrations.
        Dim strSql As String = " SELECT DISTINCT YEAR(Datum) AS Jaar FROM tblDagregistraties ORDER BY Jaar DESC"
        Dim dt As New DataTable
        PMdb.GetData(strSql, dt)
        cmbJaar.DataContext = dt
        ' DataColumn.ToString gives the column name, so both paths become "Jaar".
        cmbJaar.DisplayMemberPath = dt.Columns("Jaar").ToString
        cmbJaar.SelectedValuePath = dt.Columns("Jaar").ToString
        cmbJaar.SelectedIndex = 0
    End Sub

    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ZoekMatches()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the database each time. Buttons and label are cleared first and
    ''' only re-enabled once the new data is known.
    ''' </summary>
    Private Sub ZoekMatches()
        lvwTeKoppelenRegistraties.DataContext = Nothing
        lblInfo.Text = ""
        cmdDeSelectAll.IsEnabled = False
        cmdKoppelen.IsEnabled = False
        cmdReset.IsEnabled = False
        Me.Cursor = Cursors.Wait
        ' Sets the wait cursor for the whole application until it is cleared at the end of this
        ' method.
        Mouse.OverrideCursor = Cursor
        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtProcedureInfo.Text = "De applicatie zoekt naar matches"
        frmMsgBox.txtMsg.Text = "Bezig met verzamelen van gegevens..."
        frmMsgBox.Show()
        ' Lets the progress box paint before the blocking queries start.
        PMmisc.DoEvents()
        Dim intJaar As Integer = 0
        Dim gvMain As GridView = TryCast(lvwTeKoppelenRegistraties.View, GridView)
        intJaar = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar"))
        Dim gvcNaam As GridViewColumn
        Dim strSqlGroupItem As String = ""
        Dim strSqlSortering As String = ""
        Dim strSqlKoppeling As String
        ' The chosen option decides what goes in GroupItem and how rows are ordered. The column
        ' that matches the group is set to width 0, because its value already shows as the group
        ' value. With optZoekcode, for example, Zoekcode gets width 0, Datum 80 and Klantnr 70.
        If optDatumASC.IsChecked = True Then
            strSqlGroupItem = " SELECT CONVERT(char(10), Datum, 105) As GroupItem,"
            strSqlSortering = " ORDER BY tblDagregistraties.Datum ASC, tblDagregistraties.ID DESC"
            For Each gvcNaam In gvMain.Columns
                ' herstel de kolombreedtes in de listview
                If gvcNaam.Header.ToString = "Datum" Then
                    gvcNaam.Width = 0
                End If
                If gvcNaam.Header.ToString = "Zoekcode" Then
                    gvcNaam.Width = 80
                End If
                If gvcNaam.Header.ToString = "Klantnr" Then
                    gvcNaam.Width = 70
                End If
            Next
        ElseIf optDatumDESC.IsChecked = True Then
            strSqlGroupItem = "SELECT CONVERT(char(10), Datum, 105) As GroupItem,"
            strSqlSortering = " ORDER BY tblDagregistraties.Datum DESC, tblDagregistraties.ID DESC"
            For Each gvcNaam In gvMain.Columns
                ' herstel de kolombreedtes in de listview
                If gvcNaam.Header.ToString = "Datum" Then
                    gvcNaam.Width = 0
                End If
                If gvcNaam.Header.ToString = "Zoekcode" Then
                    gvcNaam.Width = 80
                End If
                If gvcNaam.Header.ToString = "Klantnr" Then
                    gvcNaam.Width = 70
                End If
            Next
        ElseIf optZoekcode.IsChecked = True Then
            strSqlGroupItem = "SELECT Zoekcode As GroupItem,"
            strSqlSortering = " ORDER BY Zoekcode ASC, tblDagregistraties.ID DESC"
            For Each gvcNaam In gvMain.Columns
                ' herstel de kolombreedtes in de listview
                If gvcNaam.Header.ToString = "Datum" Then
                    gvcNaam.Width = 80
                End If
                If gvcNaam.Header.ToString = "Zoekcode" Then
                    gvcNaam.Width = 0
                End If
                If gvcNaam.Header.ToString = "Klantnr" Then
                    gvcNaam.Width = 70
                End If
            Next
        ElseIf optKlantNr.IsChecked = True Then
            strSqlGroupItem = "SELECT KlantNr As GroupItem,"
            strSqlSortering = " ORDER BY KlantNr ASC, tblDagregistraties.ID DESC"
            For Each gvcNaam In gvMain.Columns
                ' herstel de kolombreedtes in de listview
                If gvcNaam.Header.ToString = "Datum" Then
                    gvcNaam.Width = 80
                End If
                If gvcNaam.Header.ToString = "Zoekcode" Then
                    gvcNaam.Width = 80
                End If
                If gvcNaam.Header.ToString = "Klantnr" Then
                    gvcNaam.Width = 0
                End If
            Next
        End If

        ' Shared column list and filter. GroupItem2 puts the registration ID behind padding,
        ' giving each registration its own sub-group. The literals 'True', 0 and '-' are
        ' placeholders that drUpdateRow and the checkbox logic fill in later. Because agreements
        ' join on RelatieID, a registration shows up once for every agreement of its relation.
        ' Only registrations that meet all of these are kept: in the chosen year, without
        ' AfspraakID or BasisregistratieID, not in tblFacturaties, and with an agreement whose
        ' start year is at most that year and whose end year is empty or at least that year.
        strSqlKoppeling = " '                   ' + Convert(Varchar, tblDagregistraties.ID) AS GroupItem2, tblDagregistraties.ID, " &
        "Datum, 'True' AS Aangevinkt, 0 AS AantalMatches, CASE WHEN tblDagregistraties.IsUitgeslotenVanAfspraak<>0 THEN 'True' ELSE 'False' END AS OntkoppeldJN, CASE WHEN tblDagregistraties.WerkcodeID Is Null OR tblDagregistraties.WerkcodeID='' THEN 'False' ELSE 'True' END AS UrenJN, " &
        "tblFactuurafspraken.ID AS FactuurAfspraakID, tblFactuurafspraken.Naam AS FactuurAfspraakNaam, tblDagregistraties.RelatieID, Zoekcode, KlantNr, tblDagregistraties.Aantal, " &
        "tblDagregistraties.PersoonID, tblPersoneelEigen.PersoneelsId AS MedewInReg, " &
        "'-' AS MedewInAfspraak, " &
        "tblDagregistraties.Jaarcode AS JaarcodeInReg, '-' AS JaarcodeInAfspraak, " &
        "CASE WHEN tblDagregistraties.WerkcodeID Is Null THEN '-' ELSE tblDagregistraties.WerkcodeID END AS WerkcodeInReg, '-' AS WerkcodeInAfspraak, " &
        "tblDagregistraties.ArtikelID, CASE WHEN tblArtikelen.Code Is Null THEN '-' ELSE tblArtikelen.Code END AS ArtikelcodeInReg, '-' AS ArtikelcodeInAfspraak, " &
        "tblDagregistraties.Toelichting " &
        "FROM (((((tblFactuurafspraken INNER JOIN tblDagregistraties " &
        "ON tblDagregistraties.RelatieID = tblFactuurafspraken.RelatieID) " &
        "INNER JOIN tblPersoneelEigen ON tblDagregistraties.PersoonID = tblPersoneelEigen.PersoonID) " &
        "LEFT JOIN tblNAW ON tblDagregistraties.RelatieID = tblNAW.RelatieID) " &
        "LEFT JOIN Klanten ON tblDagregistraties.RelatieID = Klanten.RelatieID) " &
        "LEFT JOIN tblArtikelen ON tblDagregistraties.ArtikelID = tblArtikelen.ID " &
        "LEFT JOIN tblFacturaties ON tblDagRegistraties.ID = tblFacturaties.DagregistratieID) " &
        "WHERE Year(tblDagregistraties.Datum)=" & intJaar &
        " AND tblDagregistraties.AfspraakID Is Null AND tblDagregistraties.BasisregistratieID Is Null AND tblFacturaties.DagregistratieID Is Null AND (Year(tblFactuurafspraken.Startdatum)<=" & intJaar & ") AND (Year(tblFactuurafspraken.Einddatum) Is Null OR Year(tblFactuurafspraken.Einddatum)>=" & intJaar & ")"

        PMdtRegistraties = New DataTable
        ' The pieces must be joined in this order: the grouping SELECT, then the columns, FROM and
        ' WHERE, then ORDER BY.
        PMdb.GetData(strSqlGroupItem & strSqlKoppeling & strSqlSortering, PMdtRegistraties)
        Dim row As DataRow
        ' Each row is scored in place. A row whose AantalMatches stays 0 is deleted, and the
        ' AcceptChanges below commits those deletions so the rows leave the table.
        If PMdtRegistraties.Rows.Count <> 0 Then
            For Each row In PMdtRegistraties.Rows
                row = drUpdateRow(row)
                If CInt(row("AantalMatches")) = 0 Then
                    row.Delete()
                End If
            Next
        End If
        PMdtRegistraties.AcceptChanges()

        'Verwijder vinkje in registratie die in afspraak zit maar gekoppeld aan een ander uurtje
        For Each rowCopy As DataRow In PMdtRegistraties.Rows
            Dim intID As Integer = CInt(rowCopy("ID"))
            Dim intFactuurAfspraakID As Integer = CInt(rowCopy("FactuurAfspraakID"))
            ' A registration that still appears under more than one agreement is ambiguous, so
            ' none of its copies stays checked. Rows marked as excluded from agreements
            ' (OntkoppeldJN) are unchecked as well. Example: ID 40 remains with agreements 7 and
            ' 9; for row (40,7) the select finds (40,9) and the reverse, so both are unchecked.
            If PMdtRegistraties.Select("ID=" & intID & " AND FactuurAfspraakID <>" & intFactuurAfspraakID & "").Count <> 0 OrElse CBool(rowCopy("OntkoppeldJN")) = True Then
                rowCopy("Aangevinkt") = False
            End If
        Next
        PMdtRegistraties.AcceptChanges()

        ' The list view shows the table through the GroupSource resource.
        DirectCast(Resources("GroupSource"), CollectionViewSource).Source = PMdtRegistraties
        frmMsgBox.Close()

        ' Reset is only useful when there are rows to show.
        If PMdtRegistraties.Rows.Count <> 0 Then
            cmdReset.IsEnabled = True
        End If

        ' Re-enables Deselect and Koppelen, and sets the label, according to the rows that are
        ' still checked.
        CountGeselecteerdeRegels()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Compares one registration row with each agreement line returned for its date, relation and
    ''' agreement. A line counts only if it agrees on IsArtikel, person, year code, work code and
    ''' article. A zero or empty value on the agreement side acts as a wildcard by clearing the
    ''' registration value too. For a counted line, each non-wildcard field that matches is copied
    ''' into its "InAfspraak" column and adds one to AantalMatches. The total runs over all lines,
    ''' because intAantalMatches is declared outside the loop.
    ''' </summary>
    Private Function drUpdateRow(ByVal drCurrentRow As DataRow) As DataRow
        Dim intRelatieID As Integer = CInt(drCurrentRow("RelatieID"))
        Dim intAfspraakID As Integer = CInt(drCurrentRow("FactuurAfspraakID"))
        Dim intPersoonID As Integer = CInt(drCurrentRow("PersoonID"))
        Dim intJaarcodeInReg As Integer = 0
        If drCurrentRow("JaarcodeInReg") IsNot DBNull.Value Then
            intJaarcodeInReg = CInt(drCurrentRow("JaarcodeInReg"))
        End If
        ' The query already turns a missing work code into "-", which is later treated as empty.
        Dim strWerkcodeInReg As String = drCurrentRow("WerkcodeInReg").ToString
        Dim intArtikelIDInReg As Integer = 0
        If drCurrentRow("ArtikelID") IsNot DBNull.Value Then
            intArtikelIDInReg = CInt(drCurrentRow("ArtikelID"))
        End If
        Dim datDatum As Date = CDate(drCurrentRow("Datum"))
        Dim strQueryDatum As String = PMFuncties.sGetQueryDatumString(datDatum)
        Dim dt As New DataTable
        Dim intJaarcodeInAfspraak As Integer = 0
        Dim intPersoonIDinAfspraak As Integer = 0
        Dim strWerkcodeInAfspraak As String = ""
        Dim intArtItemIDinAfspraak As Integer = 0
        Dim boolWerkcodeInRegIsArtitem As Boolean = False
        Dim intAantalMatches As Integer = 0
        Dim strWerkcodeInRegFiltered As String = ""

        Dim intArtItemIDInReg As Integer = 0

        dt = PMDTfiller.dtGetAfspraakRegelsVandaag(PMdb, strQueryDatum, intRelatieID, intAfspraakID)
        ' With no agreement lines the row comes back untouched, so AantalMatches stays 0 and
        ' ZoekMatches deletes the row.
        If dt.Rows.Count = 0 Then
            Return drCurrentRow
        End If

        For Each rtRow As DataRow In dt.Rows
            Try
                ' Columns are read by position. If a cast fails, the catch leaves every value not
                ' yet reached as the previous line set it, or at its initial 0 or "".
                intJaarcodeInAfspraak = CInt(rtRow(7))
                intPersoonIDinAfspraak = CInt(rtRow(8))
                intArtItemIDinAfspraak = CInt(rtRow(11))
                strWerkcodeInAfspraak = CStr(rtRow(13))
            Catch ex As Exception
            End Try

            ' The registration values are read again for each line, because the wildcard steps
            ' below may have set them to zero for the previous line.
            intJaarcodeInReg = If(IsDBNull(drCurrentRow("JaarcodeInReg")), 0, CInt(drCurrentRow("JaarcodeInReg")))
            intPersoonID = CInt(drCurrentRow("PersoonID"))
            ' Wildcard example: an agreement line with year code 0 and a registration with year
            ' code 5 leave both at 0. They compare equal, but the year code does not count towards
            ' the matches.
            If intJaarcodeInAfspraak = 0 Then intJaarcodeInReg = 0
            If intPersoonIDinAfspraak = 0 Then intPersoonID = 0
            If strWerkcodeInReg = "-" Then strWerkcodeInReg = ""
            'Bepalen of de werklijn op basis van werkcode of op basis van artikel:
            If strWerkcodeInReg <> "" Then
                'Werkitem op basis van werkcode:
                strWerkcodeInRegFiltered = strWerkcodeInReg ' Eerst controleren of werkcode voorkomt in afspraak
                ' A registration with a work code is compared as a work line; only work code and
                ' not article takes part.
                boolWerkcodeInRegIsArtitem = False
            Else
                'Werkitem op basis van artikel:
                intArtItemIDInReg = intArtikelIDInReg
                ' Without a work code the registration is an article line, so the agreement line
                ' must have IsArtikel true.
                boolWerkcodeInRegIsArtitem = True
            End If

            If strWerkcodeInAfspraak = "" Then strWerkcodeInRegFiltered = ""
            If intArtItemIDinAfspraak = 0 Then intArtItemIDInReg = 0

            Try
                ' Example: a registration with person 12, year code 3 and work code "A", and a
                ' work line with person 12, year code 0, work code "A" and article 0. The line
                ' matches, and person and work code count, giving 2.
                If CBool(rtRow("IsArtikel")) = boolWerkcodeInRegIsArtitem AndAlso intPersoonIDinAfspraak = intPersoonID AndAlso intJaarcodeInAfspraak = intJaarcodeInReg AndAlso strWerkcodeInAfspraak = strWerkcodeInRegFiltered AndAlso intArtItemIDinAfspraak = intArtItemIDInReg Then
                    If intPersoonIDinAfspraak <> 0 AndAlso intPersoonIDinAfspraak = intPersoonID Then
                        ' The agreement side shows the staff code looked up for the person, not
                        ' the raw PersoonID.
                        drCurrentRow("MedewInAfspraak") = PMdb.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID=" & intPersoonIDinAfspraak & "").ToString
                        intAantalMatches += 1
                    End If
                    If intJaarcodeInAfspraak <> 0 AndAlso intJaarcodeInAfspraak = intJaarcodeInReg Then
                        drCurrentRow("JaarcodeInAfspraak") = intJaarcodeInAfspraak.ToString
                        intAantalMatches += 1
                    End If
                    If strWerkcodeInAfspraak <> "" AndAlso strWerkcodeInAfspraak = strWerkcodeInRegFiltered Then
                        drCurrentRow("WerkcodeInAfspraak") = strWerkcodeInAfspraak
                        intAantalMatches += 1
                    End If
                    If intArtItemIDinAfspraak <> 0 AndAlso intArtItemIDinAfspraak = intArtItemIDInReg Then
                        drCurrentRow("ArtikelcodeInAfspraak") = PMdb.GetValue("Code", "tblArtikelen", "ID=" & intArtItemIDinAfspraak & "").ToString
                        intAantalMatches += 1
                    End If

                    ' Holds the running total over all lines so far. A line that matches only
                    ' through wildcards adds nothing, so a row can stay at 0 and still be deleted.
                    drCurrentRow("AantalMatches") = intAantalMatches
                End If
            Catch ex As Exception
            End Try
        Next
        Return drCurrentRow
    End Function

    ''' <summary>
    ''' Walks up the visual tree from the checkbox, first to its ListViewItem and then to the
    ''' ListView, and makes that row the selected item. chkAangevinkt_Click reads its row from the
    ''' selection, so this keeps the click tied to the row that was clicked. Any failure on the way
    ''' is caught and ignored.
    ''' </summary>
    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            'Vangnet: sommige standaard checkboxes lopen vooruit op eigen selectie en springen weer terug als een andere regel geselecteerd wordt.
            'Deze test vangt dat op.
            Dim currentParent As DependencyObject = CType(sender, DependencyObject)
            'Bepaal huidig lijnitem om de geselecteerde regel te bepalen
            Do While currentParent IsNot Nothing AndAlso Not TypeOf currentParent Is ListViewItem
                currentParent = VisualTreeHelper.GetParent(currentParent)
            Loop

            Dim itemContainer As ListViewItem = CType(currentParent, ListViewItem)

            'Zoek parent van itemcontainer van type ListView
            Do While currentParent IsNot Nothing AndAlso Not TypeOf currentParent Is ListView
                currentParent = VisualTreeHelper.GetParent(currentParent)
            Loop

            ' After this line the list view's selection is the data row behind the clicked
            ' checkbox.
            CType(currentParent, ListView).SelectedItem = itemContainer.Content

        Catch ex As Exception
            'Geen fout die anders binnenkomt..
        End Try
    End Sub
    ''' <summary>
    ''' Reads ID and agreement from the selected row and unchecks every other copy of the same
    ''' registration, so at most one agreement per registration can be linked. Example: checking
    ''' (40,7) unchecks (40,9).
    ''' </summary>
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        Try
            'Bepaal huidige rij
            Dim intID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTeKoppelenRegistraties), "ID"))
            Dim intFactuurAfspraakID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwTeKoppelenRegistraties), "FactuurAfspraakID"))
            ' Verwijder vinkje in registratie die in afspraak zit maar gekoppeld aan een ander uurtje
            For Each rowCopy As DataRow In PMdtRegistraties.Rows
                Dim foundRows() As DataRow
                ' The filter depends only on the selected row, so every pass finds the same rows.
                foundRows = PMdtRegistraties.Select("ID=" & intID & " AND FactuurAfspraakID <>" & intFactuurAfspraakID & "")
                If foundRows.Count <> 0 Then
                    'Er is een registratie die wel aangevinkt kan zijn, maar niet gekoppeld kan worden
                    'Zet vinkje weg
                    For Each foundRow As DataRow In foundRows
                        foundRow("Aangevinkt") = False
                    Next
                End If
            Next
            PMdtRegistraties.AcceptChanges()

        Catch ex As Exception

        End Try
        ' Runs even when the block above failed, so the label and buttons always follow the
        ' current checks.
        CountGeselecteerdeRegels()
    End Sub

    ''' <summary>
    ''' Unchecks every row; the recount then disables Deselect and Koppelen.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        For Each row As DataRow In PMdtRegistraties.Rows
            row("Aangevinkt") = False
        Next
        CountGeselecteerdeRegels()
    End Sub

    ''' <summary>
    ''' For each checked row, writes FactuurAfspraakID into AfspraakID of the matching
    ''' tblDagregistraties record. Any error text is collected and shown once all rows have been
    ''' handled.
    ''' </summary>
    Private Sub cmdKoppelen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtProcedureInfo.Text = "De applicatie koppelt dagregistraties"
        frmMsgBox.txtMsg.Text = "Bezig met vastleggen..."
        frmMsgBox.Show()
        PMmisc.DoEvents()

        Dim strFouten As String = ""
        ' Aangevinkt is created by the query as the text 'True', and later set to False, so it
        ' holds text. That is why the filter compares it with 'True'.
        For Each row As DataRow In PMdtRegistraties.Select("Aangevinkt ='True'")
            Dim intID As Integer = CInt(row("ID"))
            Dim intFactuurAfspraakID As Integer = CInt(row("FactuurAfspraakID"))

            Dim criteria As Hashtable = New Hashtable()
            criteria.Add("ID", intID)
            Dim htNewValues As Hashtable = New Hashtable()
            htNewValues.Add("AfspraakID", intFactuurAfspraakID)

            ' Update table tblDagregistraties
            PMdb.UpdateRecords("tblDagregistraties", htNewValues, criteria)
            ' When PMdb reports an error, the text from GetErrorText(1) is added to the list shown
            ' at the end.
            If PMdb.ErrorCount > 0 Then
                Dim toon As String = PMdb.GetErrorText(1)
                strFouten &= toon & Environment.NewLine
            End If

        Next

        frmMsgBox.Close()

        ' Linked records now have an AfspraakID, so the reload leaves them out of the list.
        ZoekMatches()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        If strFouten <> "" Then
            PMmisc.msgBoxError("Niet alle geselecteerde dagregistraties konden worden gekoppeld!" & Environment.NewLine & Environment.NewLine & strFouten, strFouten, Me)
        Else
            PMmisc.msgBoxInfo("Procedure voltooid.", MessageBoxButton.OK, Me)
        End If
    End Sub

    ''' <summary>
    ''' Needs PMdtRegistraties to be filled, so it is only called after ZoekMatches has run. With
    ''' nothing checked, Deselect and Koppelen are disabled and the label is cleared.
    ''' </summary>
    Private Sub CountGeselecteerdeRegels()
        Dim intAantalGeselecteerd As Integer = 0
        For Each row As DataRow In PMdtRegistraties.Rows
            If CBool(row.Item("Aangevinkt")) = True Then
                intAantalGeselecteerd += 1
            End If
        Next
        If intAantalGeselecteerd > 0 Then
            cmdDeSelectAll.IsEnabled = True
            cmdKoppelen.IsEnabled = True
            lblInfo.Text = "Aantal registraties geselecteerd voor koppeling: " & intAantalGeselecteerd.ToString
        Else
            cmdDeSelectAll.IsEnabled = False
            cmdKoppelen.IsEnabled = False
            lblInfo.Text = ""
        End If
    End Sub
#Region "Form events"

    ''' <summary>
    ''' Decrements the application-wide count of open windows; closing the last one ends the whole
    ''' process.
    ''' </summary>
    Private Sub frmAfsprakenControle_Closing(sender As Object, e As CancelEventArgs)
        App.app_iNumberOfOpenedWindows -= 1
        Dim intOpend As Integer = App.app_iNumberOfOpenedWindows
        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End If
    End Sub

    ''' <summary>
    ''' Opens the help page for this screen through PMmisc.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/pm-record/time/handleiding-time/registraties-corrigeren")
    End Sub

    ''' <summary>
    ''' Closing goes through the normal window close, so the Closing handler above still updates the
    ''' window count.
    ''' </summary>
    Private Sub frmClose()
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
