' Shows clients that already have progress records for a chosen year, lets the user filter and
' tick them, and adds one chosen work code to the progress table for each ticked client,
' optionally with two responsible staff members. Once the window is rendered it fills the year,
' work-code and staff combos and then loads the clients into PMdtRelaties. Every search rebuilds
' PMdtTemp as a fresh copy of PMdtRelaties and binds the list to its filtered view, so ticks live
' only in PMdtTemp and are lost when the filter changes. The tick handlers, the counter and the
' add routine all read PMdtTemp. After adding, the owning ProgressWindow in
' parentFormKiesRelatieWerkcode is refreshed and the window closes.
Imports System.ComponentModel
Imports BRANODEX.Configuration
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports SortableWPFGridView

Partial Public Class KiesRelatieWerkcodeWindow

    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' PMdb runs every query and update in this window.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMdb2 As BRANODEX.DataBase = Nothing
    Dim ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Dim ReadOnly FunctiesLocal As New ClsFuncties
    Dim ReadOnly PMfuncties As New BRANODEX.Functies

    Dim PMdtRelaties As DataTable = Nothing
    Dim PMdtTemp As DataTable = Nothing
    ''' <summary>
    ''' Must be set by the caller before the user adds a work code or closes the window, because
    ''' both paths dereference it without a null check.
    ''' </summary>
    Public parentFormKiesRelatieWerkcode As ProgressWindow = Nothing
    ''' <summary>
    ''' Today's date in the query format produced by sGetQueryDatumString. It is set once in the
    ''' constructor and used to leave out staff who have already left service.
    ''' </summary>
    Dim priv_sDagDatum As String = ""

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Backing field for SearchText.
    ''' </summary>
    Private _zoektekst As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        priv_sDagDatum = PMfuncties.sGetQueryDatumString(Date.Today)

    End Sub
    Private Sub frmKiesRelatie_ContentRendered(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            'cmbJaar vullen met waarden incluis  loper...
            Dim Cmb As New ComboBoxItem
            ' If the current year is Y, the combo holds Y-3, Y-2, Y-1, Y and Y+1. Index 3
            ' therefore preselects Y. Items hold either integers or a string, and readers convert
            ' Content with ToString before CInt, so both forms work.
            Cmb.Content = Date.Now.Year - 3
            cmbJaar.Items.Add(Cmb)
            Cmb = New ComboBoxItem
            Cmb.Content = Date.Now.Year - 2
            cmbJaar.Items.Add(Cmb)
            Cmb = New ComboBoxItem
            Cmb.Content = Date.Now.Year - 1
            cmbJaar.Items.Add(Cmb)
            Cmb = New ComboBoxItem
            Cmb.Content = Date.Now.Year.ToString
            cmbJaar.Items.Add(Cmb)
            Cmb = New ComboBoxItem
            Cmb.Content = Date.Now.Year + 1
            cmbJaar.Items.Add(Cmb)
            cmbJaar.SelectedIndex = 3

        Catch ex As Exception
        End Try

        'ComboBox Werkcodes vullen...
        VulComboWerkcodes()

        'Combobox UitVerrichters vullen...
        VulComboosVerantwoordelijken()

        'DataTable voor relaties aanmaken... 
        VulDataTableRelaties()

        ' Restores the normal pointer once all combos and the client list are loaded.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        Exit Sub

    End Sub
    Sub VulComboWerkcodes()

        ' Lists each work code that appears in tblVoortgangsControle. The category is taken from
        ' the first non-zero flag in the order Jaarrekening, Controle, Administratie, Aangiftes,
        ' Salarisverwerking, Trust, AuditPlan, so a code with both Controle and Aangiftes set
        ' shows 'Accountantscontrole'. Gebruikt is 'Ja' when any progress row uses the code. The
        ' left join yields one row per progress record, and grouping on tblProgress.Werkzaamheid
        ' (null or the code itself) collapses these to one row per code.
        Dim Sql As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) END) END) END) END) END) END AS Categorie, CASE WHEN tblProgress.Werkzaamheid Is Null THEN 'Nee' ELSE 'Ja' END As Gebruikt " & _
                       "FROM (tblWerkcodes RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode) LEFT JOIN tblProgress ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid " & _
                       "WHERE (tblVoortgangsControle.Werkcode Is Not Null) " & _
                       "GROUP BY tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblVoortgangsControle.Werkcode, tblProgress.Werkzaamheid, CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) END) END) END) END) END) END " & _
                       "HAVING (tblVoortgangsControle.Werkcode Is Not Null) " & _
                       "ORDER BY tblWerkcodes.Werkcode"

        Dim DtWerkcodes As New DataTable
        PMdb.GetData(Sql, DtWerkcodes)

        cmbWerkcodes.DataContext = DtWerkcodes
        ' SelectedValuePath receives the column name, so the selected value is the Werkcode.
        cmbWerkcodes.SelectedValuePath = DtWerkcodes.Columns("Werkcode").ToString
        ' Preselects the lowest work code, given the ORDER BY.
        cmbWerkcodes.SelectedIndex = 0

    End Sub
    Private Sub VulComboosVerantwoordelijken()

        Dim Sql As String = ""

        ' Staff count as active when DatumUitDienst is empty or lies after today.
        Sql = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel " & _
              "FROM tblPersoneelEigen " & _
              "WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "')) " & _
              "ORDER BY NaamPersoneel"
        Dim dt1 As New DataTable
        PMdb.GetData(Sql, dt1)

        cmbUitvoerder1.DataContext = dt1
        cmbUitvoerder1.SelectedValuePath = dt1.Columns("PersoonID").ToString
        ' No one is preselected, which makes the responsible persons optional when adding.
        cmbUitvoerder1.SelectedIndex = -1

        ' Each combo gets its own DataTable, so the two boxes bind to separate views and their
        ' selections stay independent.
        Dim dt2 As New DataTable
        PMdb.GetData(Sql, dt2)

        cmbUitvoerder2.DataContext = dt2
        cmbUitvoerder2.SelectedValuePath = dt2.Columns("PersoonID").ToString
        cmbUitvoerder2.SelectedIndex = -1


    End Sub

    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulDataTableRelaties()
    End Sub
    Private Sub VulDataTableRelaties()


        ' Reads the year from the combo item's content, whether it was stored as an integer or as
        ' text.
        Dim intYear As Integer = CInt(CType(cmbJaar.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString())

        Dim Sql As String = ""

        ' Returns non-lapsed clients (Vervallen=0) that have at least one tblProgress row for the
        ' chosen year. Missing group, legal form, branch and head branch show as '-'. Inspectie
        ' and KvK are the company names of the linked relation records. Aangevinkt starts as the
        ' text 'False', which CBool later reads as False.
        Sql = " SELECT 'False' AS Aangevinkt, tblEntiteiten.Entiteit, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN tblGroepen.Groepsnaam Is Not Null THEN tblGroepen.Groepsnaam ELSE '-' END AS GroepsNaam, Klanten.KlantNr, Klanten.IsParticulier, CASE WHEN tblRechtsvormen.Rechtsvorm Is Not Null THEN tblRechtsvormen.Rechtsvorm ELSE '-' END AS Rechtsvorm, CASE WHEN tblBranches.Branche Is Not Null THEN tblBranches.Branche ELSE '-' END AS Branche, CASE WHEN tblBrancheHoofd.BrancheHoofd Is Not Null THEN tblBrancheHoofd.BrancheHoofd ELSE '-' END AS BrancheHoofd, tblNAW_1.BedrijfsNaam AS Inspectie, tblNAW_2.BedrijfsNaam AS KvK " & _
                "FROM ((((((tblEntiteiten INNER JOIN (Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) ON tblEntiteiten.ID = tblNAW.Entiteit) LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID) LEFT JOIN tblBranches ON Klanten.Branche = tblBranches.BranchID) LEFT JOIN tblBrancheHoofd ON tblBranches.HoofdBranche = tblBrancheHoofd.BrancheHoofdID) LEFT JOIN tblNAW AS tblNAW_1 ON Klanten.GekoppeldeInspectieID = tblNAW_1.RelatieID) LEFT JOIN tblNAW AS tblNAW_2 ON Klanten.GekoppeldeKvKID = tblNAW_2.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID " & _
                "WHERE (Vervallen=0) AND ((( Klanten.RelatieID) In (SELECT RelatieID FROM tblProgress WHERE Jaar=" & CStr(intYear) & ")))"

        PMdtRelaties = New DataTable
        PMdb.GetData(Sql, PMdtRelaties)

        PMdtTemp = New DataTable
        ' The copy keeps PMdtRelaties as the untouched loaded set, so later filters and ticks act
        ' only on PMdtTemp.
        PMdtTemp = PMdtRelaties.Copy

        ' An empty RowFilter shows every loaded client.
        PMdtTemp.DefaultView.RowFilter = ""  'deliciaire opdracht
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"

        lvwMatches.DataContext = PMdtTemp.DefaultView
        txtCountSelected.Text = "Geen relaties geselecteerd"

        txtZoekTekst.Focus()

    End Sub
    Private Sub mnuKlantenInfo_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        ' An empty Zoekcode means no usable row is selected, so no info window opens.
        Dim strZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "Zoekcode").ToString()
        If strZoekcode = "" Then Exit Sub

        Dim fNew = New BRANODEX.frmRelatieInfo
        fNew.pub_sZoekcode = strZoekcode
        fNew.ShowDialog()

    End Sub
    Private Sub lvwMatches_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)

        ' Suppresses the context menu on an empty list, so the client-info item cannot act on
        ' nothing.
        If Not lvwMatches.HasItems Then
            e.Handled = True
            Exit Sub
        End If

    End Sub
    Private Sub lvwMatches_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

    End Sub
    ''' <summary>
    ''' Re-runs the search in the newly chosen match mode and reselects the text so the user can
    ''' type over it.
    ''' </summary>
    Private Sub optLiRe_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        lvwMatches.DataContext = Nothing
        txtZoekTekst.Focus()
        txtZoekTekst.SelectAll()

        txtZoekTekst_Zoeken()

    End Sub
    ''' <summary>
    ''' Escapes text for a DataView RowFilter LIKE pattern. Wildcards and brackets are wrapped in
    ''' brackets so they match literally, and a single quote is doubled because the value goes
    ''' inside a quoted literal. For example, 50%'s becomes 50[%]''s.
    ''' </summary>
    Private Function FilterWaarde(ByVal tekst As String) As String

        Dim sb As New StringBuilder
        For Each c As Char In tekst
            If c = "*"c OrElse c = "%"c OrElse c = "["c OrElse c = "]"c Then
                sb.Append("[").Append(c).Append("]")
            ElseIf c = "'"c Then
                sb.Append("''")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()

    End Function
    Private Sub txtZoekTekst_Zoeken()

        Dim FilterString As String = ""

        ' Blank or whitespace-only text leaves FilterString empty, which shows all rows. The
        ' filter is also left empty if neither match option is checked.
        If Not txtZoekTekst.Text.Trim = "" Then
            Dim strZoek As String = FilterWaarde(txtZoekTekst.Text.Trim())
            If optLiRe.IsChecked Then
                ' Prefix match: the text must start one of the ten listed columns. The optOveral
                ' branch below matches the text anywhere in those columns instead.
                FilterString = "(Zoekcode LIKE '" & strZoek & "%') OR (BedrijfsNaam LIKE '" & strZoek & "%') OR (KlantNr LIKE '" & strZoek & "%') OR (Entiteit LIKE '" & strZoek & "%') OR (GroepsNaam LIKE '" & strZoek & "%') OR (Rechtsvorm LIKE '" & strZoek & "%') OR (Branche LIKE '" & strZoek & "%') OR (BrancheHoofd LIKE '" & strZoek & "%') OR (Inspectie LIKE '" & strZoek & "%') OR (KvK LIKE '" & strZoek & "%')"
            ElseIf optOveral.IsChecked Then
                FilterString = "(Zoekcode LIKE '%" & strZoek & "%') OR (BedrijfsNaam LIKE '%" & strZoek & "%') OR (KlantNr LIKE '%" & strZoek & "%') OR (Entiteit LIKE '%" & strZoek & "%') OR (GroepsNaam LIKE '%" & strZoek & "%') OR (Rechtsvorm LIKE '%" & strZoek & "%') OR (Branche LIKE '%" & strZoek & "%') OR (BrancheHoofd LIKE '%" & strZoek & "%') OR (Inspectie LIKE '%" & strZoek & "%') OR (KvK LIKE '%" & strZoek & "%')"
            End If
        End If

        ' Starts from a fresh copy of PMdtRelaties, so any ticks made before this search are
        ' discarded. That is why the counter text is reset at the end.
        PMdtTemp = New DataTable
        PMdtTemp = PMdtRelaties.Copy

        PMdtTemp.DefaultView.RowFilter = FilterString
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"

        lvwMatches.DataContext = PMdtTemp.DefaultView

        ' Lets pending UI work run so the list has built its item containers before the visual
        ' tree is walked for highlighting.
        PMmisc.DoEvents()
        FindListViewItem(lvwMatches)

        txtCountSelected.Text = "Geen relaties geselecteerd"

    End Sub
    ''' <summary>
    ''' Depth-first walk of the visual tree under obj that highlights matching text in each
    ''' ListViewItem it reaches.
    ''' </summary>
    Sub FindListViewItem(ByVal obj As DependencyObject)

        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1
            Dim lv = TryCast(obj, ListViewItem)
            If lv IsNot Nothing Then
                HighlightText(lv)
            End If
            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
            'call the method again to realize a recursive search
        Next

    End Sub
    Private highlightRegex As System.Text.RegularExpressions.Regex
    ''' <summary>
    ''' Recurses through the children of itx until it reaches TextBlocks. In each TextBlock,
    ''' occurrences of the search text are re-rendered as dark red runs.
    ''' </summary>
    Private Sub HighlightText(ByVal itx As Object)

        If itx IsNot Nothing Then
            If TypeOf itx Is TextBlock Then
                ' The escaped search text sits in a capture group, so Regex.Split keeps the
                ' matched pieces in the result. With the search text bak, Bakkerij Bak splits into
                ' "", "Bak", "kerij ", "Bak", "".
                highlightRegex = New Regex("(" + Regex.Escape(txtZoekTekst.Text.Trim) + ")", RegexOptions.IgnoreCase)
                Dim g_tbx As TextBlock = TryCast(itx, TextBlock)

                ' With an empty search, the TextBlock is reset to its plain text, which removes
                ' red runs left by an earlier search.
                If txtZoekTekst.Text.Trim.Length = 0 Then
                    Dim output As String = g_tbx.Text
                    g_tbx.Inlines.Clear()
                    g_tbx.Inlines.Add(output)

                    Return
                End If
                Dim parts As String() = highlightRegex.Split(g_tbx.Text)
                g_tbx.Inlines.Clear()
                For Each si As String In parts
                    If highlightRegex.Match(si).Success Then
                        Dim r As New Run(si)
                        r.Foreground = Brushes.DarkRed
                        g_tbx.Inlines.Add(r)
                    Else
                        g_tbx.Inlines.Add(si)
                    End If
                Next
            Else
                For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Assigning a value reruns the search. The filter itself reads txtZoekTekst.Text, not the
    ''' stored value.
    ''' </summary>
    Public Property SearchText() As String
        Get
            Return _zoektekst
        End Get
        Set(ByVal value As String)
            _zoektekst = value
            txtZoekTekst_Zoeken()
        End Set
    End Property
    Private Sub chkAangevinkt_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)

    End Sub
    Private Sub chkAangevinkt_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Recounts after every single tick so the counter and the add button stay in step.
        CountSelectedRelaties()
    End Sub
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Dim FilterString As String = ""
        Try

            ' Rebuilds the same filter as the search, so only rows matching the current text get
            ' ticked. Unlike the search, empty text is not skipped: the prefix pattern becomes
            ' '%', which matches every non-null value.
            Dim strZoek As String = FilterWaarde(txtZoekTekst.Text.Trim())
            If optLiRe.IsChecked Then
                FilterString = "(Zoekcode LIKE '" & strZoek & "%') OR (BedrijfsNaam LIKE '" & strZoek & "%') OR (KlantNr LIKE '" & strZoek & "%') OR (Entiteit LIKE '" & strZoek & "%') OR (GroepsNaam LIKE '" & strZoek & "%') OR (Rechtsvorm LIKE '" & strZoek & "%') OR (Branche LIKE '" & strZoek & "%') OR (BrancheHoofd LIKE '" & strZoek & "%') OR (Inspectie LIKE '" & strZoek & "%') OR (KvK LIKE '" & strZoek & "%')"
            ElseIf optOveral.IsChecked Then
                FilterString = "(Zoekcode LIKE '%" & strZoek & "%') OR (BedrijfsNaam LIKE '%" & strZoek & "%') OR (KlantNr LIKE '%" & strZoek & "%') OR (Entiteit LIKE '%" & strZoek & "%') OR (GroepsNaam LIKE '%" & strZoek & "%') OR (Rechtsvorm LIKE '%" & strZoek & "%') OR (Branche LIKE '%" & strZoek & "%') OR (BrancheHoofd LIKE '%" & strZoek & "%') OR (Inspectie LIKE '%" & strZoek & "%') OR (KvK LIKE '%" & strZoek & "%')"
            End If

            ' Select works on the table rather than on the view, so the filter must be applied
            ' here again.
            Dim dataRows() As DataRow = PMdtTemp.Select(FilterString & "")
            For Each row In dataRows
                row.Item("Aangevinkt") = True
            Next

        Catch ex As Exception
        End Try

        CountSelectedRelaties()

    End Sub
    Private Sub cmdDeSelectAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Try
            ' An empty filter returns every row, so all ticks are cleared.
            Dim dataRows() As DataRow = PMdtTemp.Select("")
            For Each row In dataRows
                row.Item("Aangevinkt") = False
            Next
        Catch ex As Exception
        End Try

        CountSelectedRelaties()

    End Sub
    Private Sub CountSelectedRelaties()

        Dim intSelected As Integer = 0
        Dim strInfoText As String = ""

        Try
            ' Counts ticks across all rows of PMdtTemp, regardless of the view's filter. CBool
            ' accepts both the loaded text 'False' and the Boolean values written by select-all.
            Dim dataRows() As DataRow = PMdtTemp.Select()
            For Each row In dataRows
                If CBool(row.Item("Aangevinkt")) Then
                    intSelected = intSelected + 1
                End If
            Next
        Catch ex As Exception
        End Try

        ' The add button is enabled only when at least one client is ticked. The message text
        ' distinguishes none, one, and many.
        If intSelected = 0 Then
            strInfoText = strInfoText & "Geen relaties geselecteerd"
            cmdToevoegenWerkcode.IsEnabled = False
        ElseIf intSelected > 1 Then
            strInfoText = strInfoText & intSelected.ToString & " relaties geselecteerd"
            cmdToevoegenWerkcode.IsEnabled = True
        Else
            strInfoText = strInfoText & "1 relatie geselecteerd"
            cmdToevoegenWerkcode.IsEnabled = True
        End If

        txtCountSelected.Text = strInfoText
    End Sub
    Private Sub cmdToevoegenWerkcode_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        ' An empty value means no work code is chosen, and nothing is written.
        Dim strWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodes), "Werkcode").ToString()
        If strWerkcode = "" Then
            PMmisc.msgBoxInfo("Geen werkcode gekozen. De procedure heeft niets opgeslagen." & Environment.NewLine & Environment.NewLine & _
                              "Vul correcte waarden in en probeert u het daarna opnieuw.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        If PMmisc.msgBoxInfo("De applicatie staat op het punt een extra werkzaamheid toe te voegen aan het controlejaar van alle door u geselecteerde relaties." &
                                 Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim intYear As Integer = CInt(CType(cmbJaar.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString())
        Dim intRlId As Integer = 0
        Dim strSql As String = ""
        Dim intProcessed As Integer = 0
        ' Quotes are doubled because the work code is placed inside quoted SQL literals below.
        Dim strWerkcodeSql As String = strWerkcode.Replace("'", "''")

        Me.Cursor = Cursors.Wait
        ' Clearing the global override lets the window's wait cursor show.
        Mouse.OverrideCursor = Nothing

        Dim msgBusy As New frmMsgBox
        msgBusy.txtProcedureInfo.Text = "Bezig met het toevoegen van de werkcode..."
        msgBusy.Show() : PMmisc.DoEvents()

        Try
            Dim dataRows() As DataRow = PMdtTemp.Select("Aangevinkt=True")
            Dim strZoekcode As String = ""
            For Each row In dataRows
                intRlId = CInt(row("RelatieID"))
                strZoekcode = row("Zoekcode").ToString
                ' Skips any client that already has this work code for the chosen year, so a
                ' repeated run adds no duplicate rows.
                If PMdb.GetValue("Werkzaamheid", "tblProgress", "RelatieID=" & intRlId & " AND Jaar=" & intYear & " AND Werkzaamheid='" & strWerkcodeSql & "'", "").ToString = "" Then

                    msgBusy.txtMsg.Text = "Bezig met toevoegen van de werkcode aan de voortgangscontrole van " & strZoekcode & "..."
                    PMmisc.DoEvents()

                    'Werkcode toevoegen...
                    strSql = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid) VALUES (" & intRlId & ", " & intYear & ", '" & strWerkcodeSql & "')"
                    PMdb.ExecSQL(strSql)
                    ' A client counts as processed only when PMdb.ErrorCount is zero after the
                    ' insert. Clients skipped as already present are not counted.
                    If PMdb.ErrorCount = 0 Then intProcessed += 1

                    'verantwoordelijke 1 toevoegen
                    Try
                        ' Each responsible-person update has its own Try. If no person can be read
                        ' from the combo or the update fails, the new row keeps that field unset
                        ' and the loop moves on to the next client.
                        strSql = " UPDATE tblProgress SET Verantw1 =" & CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder1), "PersoonID")) & _
                                 " WHERE Werkzaamheid='" & strWerkcodeSql & "' AND relatieID=" & intRlId & " AND Jaar=" & intYear & ""
                        PMdb.ExecSQL(strSql)
                    Catch ex As Exception
                    End Try


                    'verantwoordelijke 2 toevoegen...
                    Try
                        strSql = " UPDATE tblProgress SET Verantw2 =" & CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder2), "PersoonID")) & _
                                 " WHERE Werkzaamheid='" & strWerkcodeSql & "' AND relatieID=" & intRlId & " AND Jaar=" & intYear & ""
                        PMdb.ExecSQL(strSql)
                    Catch ex As Exception
                    End Try

                End If
            Next
        Catch ex As Exception
        End Try

        msgBusy.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        PMmisc.msgBoxInfo("Procedure afgerond.  De werkcode is toegevoegd aan de voortgangscontrole van " & intProcessed.ToString & " klant(en)." & Environment.NewLine & Environment.NewLine & _
                          "U keert nu terug in het klantenbeheervenster.", MessageBoxButton.OK, Me)

        ' Refreshes both lists on the owning ProgressWindow so they show the newly added work
        ' code.
        parentFormKiesRelatieWerkcode.VulGeselecteerdeWerkcodes()
        parentFormKiesRelatieWerkcode.VulJaarWerkzaamhedenPerKlant()

        Me.Close()

    End Sub
    Private Sub frmKiesRelatie_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' Restores the owner to full opacity whenever this window closes, whether or not anything
        ' was added.
        parentFormKiesRelatieWerkcode.Opacity = 1

    End Sub
End Class
