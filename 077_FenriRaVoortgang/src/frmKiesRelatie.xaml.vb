' Lists customer relations that have no progress rows yet for a chosen year, lets the user filter
' and tick them, and then inserts progress tasks for each ticked relation from the work codes of a
' chosen template. When the window is first rendered it fills the year, template and
' responsible-person combos before loading the relations, because the loading query reads the
' selected year. Search text filters a fresh copy of the loaded table through a DataView
' RowFilter, and matches are then coloured by walking the list's visual tree. Ticks live only in
' that copy, so every reload or new search clears them. After creating tasks it asks the parent
' ProgressWindow to refill its lists and closes, and closing restores the parent's opacity.
Imports BRANODEX
Imports BRANODEX.Configuration
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports Microsoft.Win32

Public Class RelationSelectionWindow
    Implements System.ComponentModel.INotifyPropertyChanged

    Dim PMdb As DataBase = Nothing
    Dim PMdb2 As DataBase = Nothing
    ReadOnly PMmisc As New Miscelaneous
    ReadOnly PMfuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Master result of the relation query; it is never ticked or filtered, and each search starts
    ''' again from a copy of it.
    ''' </summary>
    Dim PMdtRelaties As DataTable = Nothing
    ''' <summary>
    ''' The copy the list shows and the one that holds the Aangevinkt ticks, so selecting, counting
    ''' and creating all read this table.
    ''' </summary>
    Dim PMdtTemp As DataTable = Nothing

    ''' <summary>
    ''' Must be set by the opener before the window closes or creates tasks, since both paths call
    ''' into it without a null check.
    ''' </summary>
    Public parentFormKiesRelaties As ProgressWindow = Nothing
    ''' <summary>
    ''' Today's date in query form, computed once in the constructor and used to leave out staff who
    ''' have already left service.
    ''' </summary>
    Dim priv_sDagDatum As String = ""

    Dim _zoektekst As String
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Rebuilt for every TextBlock that HighlightText visits, from the trimmed search text.
    ''' </summary>
    Dim regex As Text.RegularExpressions.Regex

    ''' <summary>
    ''' Setting this reruns the filter, which reads the current contents of txtZoekTekst.
    ''' </summary>
    Public Property Zoektekst() As String
        Get
            Return _zoektekst
        End Get
        Set(value As String)
            _zoektekst = value

            txtZoekTekst_Zoeken()

        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(ConfigService.Current.OdbcConnectionString)
        ' The date is fixed when the window is built, so a window left open past midnight keeps
        ' filtering staff by the earlier day.
        priv_sDagDatum = PMfuncties.sGetQueryDatumString(Date.Today)
    End Sub

    Private Sub frmKiesRelatie_ContentRendered(sender As Object, e As EventArgs)

        Try
            ' Offers five years from three years back to one year ahead; index 3 is the current
            ' year. For example, in year Y the items are Y-3, Y-2, Y-1, Y and Y+1. Only the
            ' current year is stored as a string, and readers use Content.ToString, so both forms
            ' convert the same way.
            Dim objNewCbo4 As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem
            objNewCbo4.Content = DateTime.Now.Year - 3
            cmbKopieerNaarJaar.Items.Add(objNewCbo4)

            Dim objNewCbo As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem
            objNewCbo.Content = DateTime.Now.Year - 2
            cmbKopieerNaarJaar.Items.Add(objNewCbo)

            Dim objNewCbo2 As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem
            objNewCbo2.Content = DateTime.Now.Year - 1
            cmbKopieerNaarJaar.Items.Add(objNewCbo2)

            Dim objNewCbo3 As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem
            objNewCbo3.Content = DateTime.Now.Year.ToString
            cmbKopieerNaarJaar.Items.Add(objNewCbo3)

            Dim objNewCbo5 As System.Windows.Controls.ComboBoxItem = New System.Windows.Controls.ComboBoxItem
            objNewCbo5.Content = DateTime.Now.Year + 1
            cmbKopieerNaarJaar.Items.Add(objNewCbo5)

            cmbKopieerNaarJaar.SelectedIndex = 3
        Catch ex As Exception

        End Try

        ' The combos are filled before the relations are loaded, because VulDataTableRelaties
        ' needs a selected year.
        VulComboWerkProgrammaas()
        VulComboosVerantwoordelijken()
        VulDataTableRelaties()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub VulComboWerkProgrammaas()

        ' The inner join keeps only templates that have at least one linked work code, and GROUP
        ' BY gives one row per template. The first template is preselected.
        Dim sSQL As String = " SELECT SjabloonID, SjabloonNaam FROM tblVoortgangsControleSjablonenWerkcodes INNER JOIN tblVoortgangsControleSjablonen ON tblVoortgangsControleSjablonenWerkcodes.GekoppeldeSjabloonID = tblVoortgangsControleSjablonen.SjabloonID GROUP BY SjabloonID, tblVoortgangsControleSjablonen.SjabloonNaam ORDER BY SjabloonNaam"
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)

        cmbSjabloon.DataContext = dt
        cmbSjabloon.DisplayMemberPath = dt.Columns("SjabloonNaam").ToString
        cmbSjabloon.SelectedValuePath = dt.Columns("SjabloonID").ToString
        cmbSjabloon.SelectedIndex = 0


    End Sub

    Private Sub VulComboosVerantwoordelijken()
        Dim sWhereClause As String = ""

        ' Loads staff whose out-of-service date is empty or later than today, sorted by name.
        sWhereClause = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "')) ORDER BY NaamPersoneel"
        Dim dt As New DataTable
        PMdb.GetData(sWhereClause, dt)

        ' Each combo gets its own table from a second run of the same query. Both start with no
        ' selection; the later Verantw updates sit in their own Try blocks, so an empty choice
        ' does not stop task creation.
        cmbUitvoerder1.DataContext = dt
        cmbUitvoerder1.SelectedValuePath = dt.Columns("PersoonID").ToString
        cmbUitvoerder1.SelectedIndex = -1

        Dim dt2 As New DataTable
        PMdb.GetData(sWhereClause, dt2)

        cmbUitvoerder2.DataContext = dt2
        cmbUitvoerder2.SelectedValuePath = dt2.Columns("PersoonID").ToString
        cmbUitvoerder2.SelectedIndex = -1

    End Sub

    Private Sub cmbKopieerNaarJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Reloading replaces PMdtTemp, so any ticks made for the previous year are dropped.
        VulDataTableRelaties()

    End Sub

    Private Sub cmbSjabloon_MouseMove(sender As Object, e As System.Windows.Input.MouseEventArgs)

    End Sub

    Private Sub VulDataTableRelaties()

        ' The year text is converted implicitly to Integer and is put straight into the query.
        Dim iJaar As Integer = CType(cmbKopieerNaarJaar.SelectedItem, ComboBoxItem).Content.ToString

        Dim sWhereClause As String = ""

        ' Selects non-expired customers with no tblProgress row at all for that year. A relation
        ' with even one task in that year is therefore left out. Aangevinkt starts as the literal
        ' 'False'. Missing lookup names become '-', so the list shows a dash. Inspection and
        ' chamber names come from two aliased joins back onto tblNAW.
        sWhereClause = " SELECT 'False' AS Aangevinkt, tblEntiteiten.Entiteit, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN tblGroepen.Groepsnaam Is Not Null THEN tblGroepen.Groepsnaam ELSE '-' END AS GroepsNaam, Klanten.KlantNr, Klanten.IsParticulier, CASE WHEN tblRechtsvormen.Rechtsvorm Is Not Null THEN tblRechtsvormen.Rechtsvorm ELSE '-' END AS Rechtsvorm, CASE WHEN tblBranches.Branche Is Not Null THEN tblBranches.Branche ELSE '-' END AS Branche, CASE WHEN tblBrancheHoofd.BrancheHoofd Is Not Null THEN tblBrancheHoofd.BrancheHoofd ELSE '-' END AS BrancheHoofd, tblNAW_1.BedrijfsNaam AS Inspectie, tblNAW_2.BedrijfsNaam AS KvK FROM ((((((tblEntiteiten INNER JOIN (Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) ON tblEntiteiten.ID = tblNAW.Entiteit) LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID) LEFT JOIN tblBranches ON Klanten.Branche = tblBranches.BranchID) LEFT JOIN tblBrancheHoofd ON tblBranches.HoofdBranche = tblBrancheHoofd.BrancheHoofdID) LEFT JOIN tblNAW AS tblNAW_1 ON Klanten.GekoppeldeInspectieID = tblNAW_1.RelatieID) LEFT JOIN tblNAW AS tblNAW_2 ON Klanten.GekoppeldeKvKID = tblNAW_2.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID WHERE (Vervallen=0) AND ((( Klanten.RelatieID) Not In (SELECT RelatieID FROM tblProgress WHERE Jaar=" & iJaar & ")))"

        PMdtRelaties = New DataTable
        PMdb.GetData(sWhereClause, PMdtRelaties)

        PMdtTemp = New DataTable
        ' The list binds to a copy, so ticks and filters never touch PMdtRelaties. The view is
        ' sorted by Zoekcode with no filter.
        PMdtTemp = PMdtRelaties.Copy
        PMdtTemp.DefaultView.RowFilter = ""
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"

        lvwMatches.DataContext = PMdtTemp.DefaultView
        txtCountSelected.Text = "Geen relaties geselecteerd"
        txtZoekTekst.Focus()

    End Sub

    Private Sub mnuKlantenInfo_Click(sender As Object, e As RoutedEventArgs)

        ' Opens the info dialog for the selected row's Zoekcode; an empty code opens nothing.
        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "Zoekcode").ToString
        If sZoekcode <> "" Then
            Dim objRelatieInfo As New frmRelatieInfo
            objRelatieInfo.pub_sZoekcode = sZoekcode
            objRelatieInfo.ShowDialog()
        End If

    End Sub

    Private Sub lvwMatches_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        ' Suppresses the context menu on an empty list, so the info item cannot run without a row.
        If Not lvwMatches.HasItems Then
            e.Handled = True
        End If

    End Sub

    Private Sub lvwMatches_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

    End Sub

    Private Sub optLiRe_Click(sender As Object, e As RoutedEventArgs)

        ' Unbinds the list first, then refocuses and selects the search text and reapplies the
        ' search in prefix mode.
        lvwMatches.DataContext = Nothing
        txtZoekTekst.Focus()
        txtZoekTekst.SelectAll()

        txtZoekTekst_Zoeken()


    End Sub

    ''' <summary>
    ''' Escapes text for a DataView LIKE pattern. Wildcards and brackets are wrapped in brackets,
    ''' and a single quote is doubled to fit the quoted literal. For example, 50%'s becomes
    ''' 50[%]''s.
    ''' </summary>
    Private Function EscapeLikeValue(sValue As String) As String

        Dim sb As New Text.StringBuilder
        For Each c As Char In sValue
            Select Case c
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString

    End Function

    ''' <summary>
    ''' With empty text the filter stays empty and every row shows. In the optLiRe mode each column
    ''' must start with the text; in the optOveral mode it may contain it anywhere. If neither
    ''' option is checked, nothing is filtered.
    ''' </summary>
    Private Sub txtZoekTekst_Zoeken()

        Dim sFilter As String = ""
        If txtZoekTekst.Text.Trim <> "" Then
            Dim sZoek As String = EscapeLikeValue(txtZoekTekst.Text.Trim)
            If optLiRe.IsChecked = True Then
                sFilter = "(Zoekcode LIKE '" & sZoek & "%') OR (BedrijfsNaam LIKE '" & sZoek & "%') OR (KlantNr LIKE '" & sZoek & "%') OR (Entiteit LIKE '" & sZoek & "%') OR (GroepsNaam LIKE '" & sZoek & "%') OR (Rechtsvorm LIKE '" & sZoek & "%') OR (Branche LIKE '" & sZoek & "%') OR (BrancheHoofd LIKE '" & sZoek & "%') OR (Inspectie LIKE '" & sZoek & "%') OR (KvK LIKE '" & sZoek & "%')"
            ElseIf optOveral.IsChecked = True Then
                sFilter = "(Zoekcode LIKE '%" & sZoek & "%') OR (BedrijfsNaam LIKE '%" & sZoek & "%') OR (KlantNr LIKE '%" & sZoek & "%') OR (Entiteit LIKE '%" & sZoek & "%') OR (GroepsNaam LIKE '%" & sZoek & "%') OR (Rechtsvorm LIKE '%" & sZoek & "%') OR (Branche LIKE '%" & sZoek & "%') OR (BrancheHoofd LIKE '%" & sZoek & "%') OR (Inspectie LIKE '%" & sZoek & "%') OR (KvK LIKE '%" & sZoek & "%')"
            End If
        End If

        ' Starts again from a fresh copy of the master table, which clears all ticks; the count
        ' text is reset to match.
        PMdtTemp = New DataTable
        PMdtTemp = PMdtRelaties.Copy
        PMdtTemp.DefaultView.RowFilter = sFilter
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"

        lvwMatches.DataContext = PMdtTemp.DefaultView
        ' Lets the list build its rows before the visual tree is walked for highlighting.
        PMmisc.DoEvents()

        FindListViewItem(lvwMatches)

        txtCountSelected.Text = "Geen relaties geselecteerd"

    End Sub

    ''' <summary>
    ''' Walks the visual tree recursively and hands each ListViewItem to HighlightText, once per
    ''' child it has. A repeat call rebuilds the same inlines from tb.Text, so the result does not
    ''' change.
    ''' </summary>
    Public Sub FindListViewItem(obj As DependencyObject)

        Dim nChildren = VisualTreeHelper.GetChildrenCount(obj)

        For i As Integer = 0 To nChildren - 1

            Dim item = TryCast(obj, ListViewItem)
            If item IsNot Nothing Then

                HighlightText(item)
            End If

            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
        Next

    End Sub

    ''' <summary>
    ''' Colours every case-insensitive occurrence of the search text inside TextBlocks found under
    ''' the given element, and recurses through other elements. It highlights anywhere in the text,
    ''' even in prefix mode.
    ''' </summary>
    Private Sub HighlightText(itx As Object)

        If itx IsNot Nothing Then

            If TypeOf itx Is TextBlock Then

                ' The search text is regex-escaped so it matches literally. The capture group
                ' makes Regex.Split keep the matched pieces in its output.
                regex = New Text.RegularExpressions.Regex("(" & Text.RegularExpressions.Regex.Escape(txtZoekTekst.Text.Trim) & ")", Text.RegularExpressions.RegexOptions.IgnoreCase)
                Dim tb As TextBlock = TryCast(itx, TextBlock)

                ' With no search text, replacing the inlines by the plain text removes red runs
                ' left from an earlier search.
                If txtZoekTekst.Text.Trim.Length = 0 Then
                    Dim s As String = tb.Text
                    tb.Inlines.Clear()
                    tb.Inlines.Add(s)
                    Return
                End If

                ' For example, Bakkerij Bakker searched with bak splits into "", Bak, "kerij ",
                ' Bak and ker. Each Bak piece becomes a dark red Run and the rest stay plain text.
                Dim runs As String() = regex.Split(tb.Text)
                tb.Inlines.Clear()

                For Each s As String In runs
                    If regex.Match(s).Success Then
                        Dim r As New Run(s)
                        r.Foreground = Media.Brushes.DarkRed
                        tb.Inlines.Add(r)
                    Else
                        tb.Inlines.Add(s)
                    End If
                Next
            Else
                Dim nChildren = VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject))

                For i As Integer = 0 To nChildren - 1
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
                Next
            End If
        End If
    End Sub


    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)

        ' Recounts after each single tick, which also enables or disables the create button.
        CountSelectedRelaties()

    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' Rebuilds the search filter, so only the rows the list shows for the current text are
            ' ticked. With empty text the pattern becomes a bare %, which matches any row with a
            ' non-null value in one of the columns.
            Dim sFilter As String = ""
            Dim sZoek As String = EscapeLikeValue(txtZoekTekst.Text.Trim)
            If optLiRe.IsChecked = True Then
                sFilter = "(Zoekcode LIKE '" & sZoek & "%') OR (BedrijfsNaam LIKE '" & sZoek & "%') OR (KlantNr LIKE '" & sZoek & "%') OR (Entiteit LIKE '" & sZoek & "%') OR (GroepsNaam LIKE '" & sZoek & "%') OR (Rechtsvorm LIKE '" & sZoek & "%') OR (Branche LIKE '" & sZoek & "%') OR (BrancheHoofd LIKE '" & sZoek & "%') OR (Inspectie LIKE '" & sZoek & "%') OR (KvK LIKE '" & sZoek & "%')"
            ElseIf optOveral.IsChecked = True Then
                sFilter = "(Zoekcode LIKE '%" & sZoek & "%') OR (BedrijfsNaam LIKE '%" & sZoek & "%') OR (KlantNr LIKE '%" & sZoek & "%') OR (Entiteit LIKE '%" & sZoek & "%') OR (GroepsNaam LIKE '%" & sZoek & "%') OR (Rechtsvorm LIKE '%" & sZoek & "%') OR (Branche LIKE '%" & sZoek & "%') OR (BrancheHoofd LIKE '%" & sZoek & "%') OR (Inspectie LIKE '%" & sZoek & "%') OR (KvK LIKE '%" & sZoek & "%')"
            End If


            ' Any error, such as a filter the DataView rejects, is swallowed, and the count is
            ' still refreshed.
            For Each dataRow In PMdtTemp.Select(sFilter)
                dataRow("Aangevinkt") = True
            Next
        Catch ex As Exception

        End Try

        CountSelectedRelaties()

    End Sub

    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' An empty filter returns every row of PMdtTemp, so ticks on rows hidden by the search
            ' are cleared too.
            For Each dataRow In PMdtTemp.Select("")
                dataRow("Aangevinkt") = False
            Next
        Catch ex As Exception

        End Try

        CountSelectedRelaties()

    End Sub

    Private Sub CountSelectedRelaties()

        Dim iCount As Integer = 0
        Dim sText As String = ""
        Try
            ' CBool accepts both the initial 'False' text and the Boolean set by a tick, so rows
            ' of either kind count correctly.
            For Each dataRow In PMdtTemp.Select()
                If CBool(dataRow("Aangevinkt")) = True Then
                    iCount = iCount + 1
                End If
            Next
        Catch ex As Exception

        End Try

        ' The create button is enabled only when at least one relation is ticked. For example, 1
        ' gives the singular text and 3 gives "3 relaties geselecteerd".
        If iCount = 0 Then
            sText = sText & "Geen relaties geselecteerd"
            cmdAanmakenVoortgangsWerkzaamheden.IsEnabled = False
        ElseIf iCount > 1 Then
            sText = sText & iCount.ToString & " relaties geselecteerd"
            cmdAanmakenVoortgangsWerkzaamheden.IsEnabled = True
        Else
            sText = sText & "1 relatie geselecteerd"
            cmdAanmakenVoortgangsWerkzaamheden.IsEnabled = True
        End If

        txtCountSelected.Text = sText

    End Sub

    Private Sub cmdAanmakenVoortgangsWerkzaamheden_Click(sender As Object, e As RoutedEventArgs)

        ' Stops at once if the user answers No; nothing has been written yet.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt voortgangswerkzaamheden aan te maken voor alle door u geselecteerde relaties." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Dim msgOpmerkingen As String = ""
        Dim iTotalWerkzaamheden As Integer = 0
        Dim iRelatieID As Integer = 0
        Dim sWerkcode As String = ""
        Dim iWerkprogrammaID As Integer = 0

        Dim sSQL As String = ""

        ' A non-modal progress box is shown, and DoEvents lets it paint before the loop starts.
        Dim msgBoxInfo As New frmMsgBox()
        msgBoxInfo.txtProcedureInfo.Text = "Bezig met het genereren van voortgangswerkzaamheden..."
        msgBoxInfo.txtMsg.Text = "De applicatie genereert voortgangswerkzaamheden"
        msgBoxInfo.Show()
        PMmisc.DoEvents()

        Try
            ' The target year and the template are read once, so they stay the same for every
            ' relation in this run.
            Dim iJaarKopie As Integer = CType(cmbKopieerNaarJaar.SelectedItem, ComboBoxItem).Content.ToString
            iWerkprogrammaID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjabloon), "SjabloonID")

            ' Only rows ticked in the displayed copy are processed.
            For Each dataRow As DataRow In PMdtTemp.Select("Aangevinkt=True")

                iRelatieID = dataRow("RelatieID")
                Dim sZoekcode As String = dataRow("Zoekcode").ToString
                msgBoxInfo.txtMsg.Text = "Bezig met genereren van voortgangswerkzaamheden voor " & sZoekcode & "..."

                PMmisc.DoEvents()
                ' For an Integer, comparing with Nothing means comparing with 0, so no template or
                ' a template ID of 0 skips task creation.
                If iWerkprogrammaID <> Nothing Then

                    sSQL = " SELECT * FROM tblVoortgangsControleSjablonenWerkcodes WHERE GekoppeldeSjabloonID=" & iWerkprogrammaID & ""
                    Dim dtWerkprogramma As New DataTable
                    PMdb.GetData(sSQL, dtWerkprogramma)
                    If dtWerkprogramma.Rows.Count = 0 Then
                        ' If the template has no work codes, the ID is set to 0, so all later
                        ' relations skip the template lookup.
                        iWerkprogrammaID = Nothing
                    End If
                    For Each dataRowWerkcodes As DataRow In dtWerkprogramma.Rows
                        sWerkcode = dataRowWerkcodes("Werkcode").ToString

                        'Controle
                        If PMdb.GetValue("Werkzaamheid", "tblProgress", "RelatieID=" & iRelatieID & " AND Jaar=" & iJaarKopie & " AND Werkzaamheid='" & sWerkcode.Replace("'", "''") & "'", "").ToString = "" Then

                            'Plaatsen van werkzaamheid
                            sSQL = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid) VALUES (" & iRelatieID & ", " & iJaarKopie & ", '" & sWerkcode.Replace("'", "''") & "')"
                            PMdb.ExecSQL(sSQL)

                            ' A nonzero ErrorCount after the insert is reported as a remark naming
                            ' the company, and the task is not counted.
                            If PMdb.ErrorCount > 0 Then
                                msgOpmerkingen = msgOpmerkingen & Environment.NewLine & Environment.NewLine & " - Geen voortgangswerkzaamheden aangemaakt tbv relatie " & dataRow("BedrijfsNaam").ToString & ": " & PMdb.GetErrorText(1)
                            Else
                                ' Counted only after a successful insert.
                                iTotalWerkzaamheden = iTotalWerkzaamheden + 1
                                Try
                                    ' Each responsible-person update is in its own Try, so a
                                    ' missing choice or a failure there leaves the inserted task
                                    ' in place and does not stop the loop.
                                    Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder1), "PersoonID")
                                    sSQL = " UPDATE tblProgress SET Verantw1 =" & iPersoonID & " WHERE Werkzaamheid='" & sWerkcode.Replace("'", "''") & "' AND relatieID=" & iRelatieID & " AND Jaar=" & iJaarKopie & ""
                                    PMdb.ExecSQL(sSQL)
                                Catch ex As Exception
                                End Try

                                Try
                                    Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder2), "PersoonID")
                                    sSQL = " UPDATE tblProgress SET Verantw2 =" & iPersoonID & " WHERE Werkzaamheid='" & sWerkcode.Replace("'", "''") & "' AND relatieID=" & iRelatieID & " AND Jaar=" & iJaarKopie & ""
                                    PMdb.ExecSQL(sSQL)
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' Any other error ends the whole run. Rows already inserted stay, and the total
            ' reflects them.
            msgOpmerkingen = msgOpmerkingen & Environment.NewLine & Environment.NewLine & " - Het aanmaken van voortgangswerkzaamheden is afgebroken: " & ex.Message
        End Try

        msgBoxInfo.Close()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' The summary always reports the number of created tasks, and shows "geen" when there are
        ' no remarks.
        If msgOpmerkingen = "" Then msgOpmerkingen = "geen"

        PMmisc.msgBoxInfo("Procedure afgerond.  Er zijn " & iTotalWerkzaamheden.ToString & " werkzaamheden gegenereerd." & Environment.NewLine & Environment.NewLine & "Opmerkingen: " & msgOpmerkingen.Trim & Environment.NewLine & Environment.NewLine & "U keert nu terug in het klantenbeheervenster.", MessageBoxButton.OK, Me)

        ' Refreshes the parent's lists before closing so the new tasks appear there.
        parentFormKiesRelaties.VulVoortgangsKlanten()
        parentFormKiesRelaties.VulGeselecteerdeWerkcodes()
        Me.Close()

    End Sub

    Private Sub frmKiesRelatie_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

        ' Runs on every close, after creation or on cancel, and returns the parent to full
        ' opacity.
        parentFormKiesRelaties.Opacity = 1

    End Sub

End Class
