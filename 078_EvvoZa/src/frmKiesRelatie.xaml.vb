' Lets the user tick client relations and create a work program for each of them, for a chosen
' year and from a chosen template code. Once the window is first rendered, it fills the year,
' template and three personnel combos. Picking a year loads every non-expired client that has no
' program for that year into PMdtRelaties. A copy of that table, PMdtTemp, feeds the list view,
' carries the tick marks and is rebuilt by each search, after which matching text in the rendered
' rows is coloured. Creating programs inserts a header row per ticked client, copies the
' template's rubric rows and three role assignments under it, then refreshes the parent window and
' closes.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports PM.Functies
Imports PM.DataBase
Imports PM.Miscelaneous
Imports BRANODEX.Configuration

Public Class KiesRelatieWindow
    Implements INotifyPropertyChanged

#Region "PropertyChangedHandler"
    Private _zoektekst As String

    ''' <summary>
    ''' Setting the property stores the value and reruns the search at once; the search reads
    ''' txtZoekTekst.Text directly, not this field.
    ''' </summary>
    Public Property Zoektekst() As String
        Get
            Return Me._zoektekst
        End Get
        Set(ByVal value As String)
            Me._zoektekst = value
            txtZoekTekst_Zoeken()
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#End Region

    ''' <summary>
    ''' Used for lookups, the combo queries and every INSERT statement.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Second connection object on the same connection string, used only for the template reader in
    ''' WPvullenMetSjabloon, so the open reader and the inserts run through separate objects.
    ''' </summary>
    Dim PMdb2 As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    Public PMtvRubrieken As New ClsTreeviewRubrieken
    ''' <summary>
    ''' PMdtRelaties holds the unfiltered result for the selected year. PMdtTemp is a fresh copy of
    ''' it that the list view shows and on which the tick marks are set.
    ''' </summary>
    Dim PMdtRelaties As DataTable = Nothing
    Dim PMdtTemp As DataTable = Nothing

    ''' <summary>
    ''' Must be set by the opener before the user creates programs or closes this window, because
    ''' both paths call members on it without a null check.
    ''' </summary>
    Public parentFormKiesRelaties As ClientWorkProgramsWindow = Nothing

#Region "Form Events"
    ''' <summary>
    ''' Both database objects are built from the same configured ODBC connection string.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        'Create new instance of database-object
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

    End Sub

    ''' <summary>
    ''' Runs after the first render, so the combos are filled once the window is visible.
    ''' </summary>
    Private Sub frmKiesRelatie_ContentRendered(sender As Object, e As EventArgs)

        ' Any exception while building the year list is swallowed, and the other combos are still
        ' filled below.
        Try

            '------------------------------------------------------------------------------------------------
            'Corresponderend jaar invullen
            Dim cbiYear As ComboBoxItem = New ComboBoxItem
            ' Five years are offered, from three years back to one year ahead. With current year Y
            ' the items are Y-3, Y-2, Y-1, Y, Y+1. Only the current year is stored as a string,
            ' but VulDataTableRelaties converts every item's Content through ToString, so the
            ' types do not matter there.
            cbiYear.Content = DateTime.Now.Year - 3
            cmbKopieerNaarJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = DateTime.Now.Year - 2
            cmbKopieerNaarJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = DateTime.Now.Year - 1
            cmbKopieerNaarJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = DateTime.Now.Year.ToString
            cmbKopieerNaarJaar.Items.Add(cbiYear)

            cbiYear = New ComboBoxItem
            cbiYear.Content = DateTime.Now.Year + 1
            cmbKopieerNaarJaar.Items.Add(cbiYear)

            ' Index 3 is the current year. Setting it raises SelectionChanged, and that event is
            ' what loads the relation list for the first time.
            cmbKopieerNaarJaar.SelectedIndex = 3 'Huidig jaar

        Catch ex As Exception

        End Try

        'Combo's vullen
        VulComboWerkProgrammaas()
        VulComboosVerantwoordelijken()

        ' Clearing Mouse.OverrideCursor removes any application-wide cursor override that is still
        ' active when the window appears.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' The template codes come back in alphabetical order, and the first code is preselected.
    ''' Because Code is used as both display and value path, the chosen code is passed unchanged to
    ''' the program generator.
    ''' </summary>
    Private Sub VulComboWerkProgrammaas()

        'Beschikbare werkprogrramma's vullen
        Dim sSQL As String = " SELECT Code FROM tblWerkprogrammaCodes ORDER BY Code"
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)
        cmbSjabloon.DataContext = dt
        ' Indexing Columns by name and calling ToString yields the column name itself, here
        ' "Code".
        cmbSjabloon.DisplayMemberPath = dt.Columns("Code").ToString
        cmbSjabloon.SelectedValuePath = dt.Columns("Code").ToString
        cmbSjabloon.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills the three role combos from current staff only (DatumUitDienst is null). Each combo
    ''' gets its own DataTable, and each starts with no selection.
    ''' </summary>
    Private Sub VulComboosVerantwoordelijken()

        Dim sSQL As String = ""

        'Verantwoordelijke uitvoerders tbv combobox vullen
        sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" &
               " FROM tblPersoneelEigen" &
               " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" &
               " WHERE Verantwoordelijken.Code = 'UV' AND (DatumUitDienst Is Null)" &
               " ORDER BY tblPersoneelEigen.PersoneelsId"
        Dim dtTemp As New DataTable
        PMdb.GetData(sSQL, dtTemp)
        cmbUitvoerder.DataContext = dtTemp
        cmbUitvoerder.SelectedValuePath = dtTemp.Columns("PersoonID").ToString
        ' Index -1 leaves the executor unselected until the user picks someone.
        cmbUitvoerder.SelectedIndex = -1

        'Verantwoordelijke controleurs tbv combobox vullen
        sSQL = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" &
               " FROM tblPersoneelEigen" &
               " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" &
               " WHERE Verantwoordelijken.Code = 'CT' AND (DatumUitDienst Is Null)" &
               " ORDER BY tblPersoneelEigen.PersoneelsId"
        Dim dtTemp2 As New DataTable
        PMdb.GetData(sSQL, dtTemp2)
        cmbControleur.DataContext = dtTemp2
        cmbControleur.SelectedValuePath = dtTemp2.Columns("PersoonID").ToString
        cmbControleur.SelectedIndex = -1

        'Verantwoordelijke herzieners en uitvoerdersinattendering tbv combobox vullen
        sSQL = " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel" &
               " FROM tblPersoneelEigen" &
               " INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID" &
               " WHERE (Verantwoordelijken.Code In ('MV','AW')) AND (DatumUitDienst Is Null)" &
               " ORDER BY tblPersoneelEigen.PersoneelsId"
        Dim dtTemp3 As New DataTable
        PMdb.GetData(sSQL, dtTemp3)
        cmbAfwikkelaar.DataContext = dtTemp3
        cmbAfwikkelaar.SelectedValuePath = dtTemp3.Columns("PersoonID").ToString
        cmbAfwikkelaar.SelectedIndex = -1

    End Sub

#End Region

#Region "cmbKopieerNaarJaar"

    ''' <summary>
    ''' Reloads the candidates whenever the target year changes, because the query leaves out
    ''' clients that already have a program for that year.
    ''' </summary>
    Private Sub cmbKopieerNaarJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulDataTableRelaties()
    End Sub

#End Region

#Region "cmbSjabloon"

    ''' <summary>
    ''' Looks up the description of the currently selected template on every mouse move, so the
    ''' tooltip always follows the current selection.
    ''' </summary>
    Private Sub cmbSjabloon_MouseMove(sender As Object, e As System.Windows.Input.MouseEventArgs)

        If cmbSjabloon.Items.Count > 0 Then

            Dim sCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjabloon), "Code").ToString
            Dim sOpmerkingen As String = PMdb.GetValue("Omschrijving", "tblWerkprogrammaCodes", "Code='" & SqlTekst(sCode) & "'").ToString
            cmbSjabloon.ToolTip = PMfuncties.SplitToolTip(sOpmerkingen)

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; for example a'b
    ''' becomes a''b. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlTekst(ByVal sWaarde As String) As String
        If sWaarde Is Nothing Then Return ""
        Return sWaarde.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Like SqlTekst, and also puts [ ] * and % between brackets so they match literally inside a
    ''' DataView LIKE pattern.
    ''' </summary>
    Private Shared Function LikeTekst(ByVal sWaarde As String) As String
        ' Example: "50%" becomes "50[%]", and "[x]" becomes "[[]x[]]". Quotes are doubled first,
        ' so "a'b%" becomes "a''b[%]".
        Return Regex.Replace(SqlTekst(sWaarde), "[\[\]*%]", "[$0]")
    End Function

    ''' <summary>
    ''' Loads every client with Vervallen=0 that has no row in tblGeleideAccControle for the
    ''' selected year. Ticks start unset, the list is sorted by Zoekcode, and no filter is applied.
    ''' </summary>
    Private Sub VulDataTableRelaties()

        ' Content is converted to text and then implicitly to Integer, which works for both the
        ' numeric items and the string item.
        Dim iKopieerJaar As Integer = CType(cmbKopieerNaarJaar.SelectedItem, ComboBoxItem).Content.ToString
        Dim sSQL As String = ""

        ' Aangevinkt is produced as a literal column so every row carries its own tick value. The
        ' CASE expressions turn missing lookups into '-', so the LIKE filters later never meet
        ' nulls in those columns.
        sSQL = " SELECT 'False' AS Aangevinkt, tblEntiteiten.Entiteit, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam," &
                       " CASE WHEN tblGroepen.Groepsnaam Is Not Null THEN tblGroepen.Groepsnaam ELSE '-' END AS GroepsNaam," &
                       " Klanten.KlantNr, Klanten.IsParticulier," &
                       " CASE WHEN tblRechtsvormen.Rechtsvorm Is Not Null THEN tblRechtsvormen.Rechtsvorm ELSE '-' END AS Rechtsvorm," &
                       " CASE WHEN tblBranches.Branche Is Not Null THEN tblBranches.Branche ELSE '-' END AS Branche," &
                       " CASE WHEN tblBrancheHoofd.BrancheHoofd Is Not Null THEN tblBrancheHoofd.BrancheHoofd ELSE '-' END AS BrancheHoofd," &
                       " tblNAW_1.BedrijfsNaam AS Inspectie, tblNAW_2.BedrijfsNaam AS KvK" &
                       " FROM ((((((tblEntiteiten" &
                       " INNER JOIN (Klanten" &
                       " INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) ON tblEntiteiten.ID = tblNAW.Entiteit)" &
                       " LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID)" &
                       " LEFT JOIN tblBranches ON Klanten.Branche = tblBranches.BranchID)" &
                       " LEFT JOIN tblBrancheHoofd ON tblBranches.HoofdBranche = tblBrancheHoofd.BrancheHoofdID)" &
                       " LEFT JOIN tblNAW AS tblNAW_1 ON Klanten.GekoppeldeInspectieID = tblNAW_1.RelatieID)" &
                       " LEFT JOIN tblNAW AS tblNAW_2 ON Klanten.GekoppeldeKvKID = tblNAW_2.RelatieID)" &
                       " LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID" &
                       " WHERE (Vervallen=0) AND ((( Klanten.RelatieID) Not In (SELECT RelatieID FROM tblGeleideAccControle WHERE Jaar=" & iKopieerJaar & ")))"

        'NB: tblGeleideAccControle = Werkprogramma's

        'Data ophalen en vullen
        PMdtRelaties = New DataTable
        PMdb.GetData(sSQL, PMdtRelaties)

        'Dit datatable waar al het e.e.a. op bewerkt gaat worden in listview
        PMdtTemp = New DataTable
        ' The copy replaces the empty table created just above. Later filtering and ticking act on
        ' PMdtTemp and leave PMdtRelaties untouched.
        PMdtTemp = PMdtRelaties.Copy
        PMdtTemp.DefaultView.RowFilter = ""
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"
        lvwMatches.DataContext = PMdtTemp.DefaultView

        txtCountSelected.Text = "Geen relaties geselecteerd"

        txtZoekTekst.Focus()

    End Sub

#Region "lvwMatches"

    ''' <summary>
    ''' Opens the relation info dialog modally for the selected row's Zoekcode. When no Zoekcode
    ''' comes back as text, nothing happens.
    ''' </summary>
    Private Sub mnuKlantenInfo_Click(sender As Object, e As RoutedEventArgs)

        Dim sZoekCode As String = (PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "Zoekcode")).ToString

        If sZoekCode <> "" Then

            Dim fInfo As New BRANODEX.frmRelatieInfo
            fInfo.pub_sZoekcode = sZoekCode
            fInfo.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Cancelling the event only when the list is empty keeps the menu from opening when there is
    ''' no row to act on.
    ''' </summary>
    Private Sub lvwMatches_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)

        ' Suppress the context menu.
        If lvwMatches.HasItems = False Then
            e.Handled = True
        End If

    End Sub

    Private Sub lvwMatches_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

    End Sub

#End Region

#Region "txtZoekTekst"

    ''' <summary>
    ''' Clears the list first, so rows built for the old search mode are not highlighted. It then
    ''' selects the search text for retyping and reruns the search in the new mode.
    ''' </summary>
    Private Sub optLiRe_Click(sender As Object, e As RoutedEventArgs)

        lvwMatches.DataContext = Nothing 'Listview even leeghalen

        txtZoekTekst.Focus()
        txtZoekTekst.SelectAll()

        txtZoekTekst_Zoeken()

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter over ten text columns joined with OR. With optLiRe a value must
    ''' start with the text ('ab%'); with optOveral it may contain it anywhere ('%ab%'). Empty text,
    ''' or neither option checked, leaves the filter empty, so all rows show.
    ''' </summary>
    Private Sub txtZoekTekst_Zoeken()

        Dim sSQL As String = ""

        If txtZoekTekst.Text.Trim <> "" Then

            If optLiRe.IsChecked Then

                sSQL = "(Zoekcode LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (BedrijfsNaam LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (KlantNr LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Entiteit LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (GroepsNaam LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Rechtsvorm LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Branche LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (BrancheHoofd LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Inspectie LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (KvK LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%')"

            ElseIf optOveral.IsChecked Then

                sSQL = "(Zoekcode LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (BedrijfsNaam LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (KlantNr LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (Entiteit LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (GroepsNaam LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (Rechtsvorm LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (Branche LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (BrancheHoofd LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (Inspectie LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                      " (KvK LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%')"

            End If

        End If

        ' Every search copies PMdtRelaties again, so ticks set on the previous PMdtTemp are not
        ' carried into the new list.
        PMdtTemp = New DataTable
        PMdtTemp = PMdtRelaties.Copy
        PMdtTemp.DefaultView.RowFilter = sSQL
        PMdtTemp.DefaultView.Sort = "Zoekcode ASC"
        lvwMatches.DataContext = PMdtTemp.DefaultView

        ' The highlight pass walks rendered ListViewItems, so it runs only after the view is
        ' rebound and after PMmisc.DoEvents has been called.
        PMmisc.DoEvents()

        FindListViewItem(lvwMatches)

        ' The counter text is reset because the new copy holds no ticks.
        txtCountSelected.Text = "Geen relaties geselecteerd"

    End Sub

    ''' <summary>
    ''' Walks the visual tree depth-first. Whenever the current node is a ListViewItem, its text is
    ''' highlighted before the walk descends into the child. An item can be highlighted once per
    ''' child, but each pass rebuilds the text from the same plain string, so the result is the
    ''' same.
    ''' </summary>
    Public Sub FindListViewItem(ByVal obj As DependencyObject)

        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1

            Dim c As Object = TryCast(obj, System.Windows.Controls.ListViewItem)

            If Not c Is Nothing Then
                HighlightText(c)
            End If

            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
        Next

    End Sub

    ''' <summary>
    ''' Rebuilt for every TextBlock, so it always reflects the current search text.
    ''' </summary>
    Private zoekRegex As Regex
    ''' <summary>
    ''' Walks down through non-TextBlock elements until it reaches TextBlocks, then rebuilds each
    ''' TextBlock's inlines with the matches coloured. Matching is case-insensitive and finds the
    ''' text anywhere, in both search modes.
    ''' </summary>
    Private Sub HighlightText(ByVal itx As Object)

        If Not itx Is Nothing Then

            If TypeOf itx Is TextBlock Then
                ' The capturing group makes Regex.Split keep the matched pieces in the result.
                ' Escape makes characters such as . or ( match literally.
                zoekRegex = New Regex("(" & Regex.Escape(txtZoekTekst.Text.Trim) & ")", RegexOptions.IgnoreCase)

                Dim tbTekst As TextBlock = TryCast(itx, TextBlock)

                ' With empty search text, the block is rebuilt as one plain run, which removes
                ' colouring left over from a previous search.
                If txtZoekTekst.Text.Trim.Length = 0 Then
                    Dim sTekst As String = tbTekst.Text
                    tbTekst.Inlines.Clear()
                    tbTekst.Inlines.Add(sTekst)
                    Return
                End If

                ' Example: text "Bakker BV" with search "bak" splits into "", "Bak" and "ker BV".
                ' Only "Bak" matches, so it becomes a dark red Run.
                Dim parts As String() = zoekRegex.Split(tbTekst.Text)

                tbTekst.Inlines.Clear()

                For Each s As String In parts

                    If zoekRegex.Match(s).Success Then

                        Dim span As New Run(s)
                        span.Foreground = System.Windows.Media.Brushes.DarkRed
                        tbTekst.Inlines.Add(span)

                    Else

                        tbTekst.Inlines.Add(s)

                    End If

                Next

            Else

                ' Any other element is searched through its visual children. Children of a
                ' TextBlock are not visited.
                For j As Integer = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1

                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), j))

                Next

            End If

        End If

    End Sub

#End Region

    Private Sub chkAangevinkt_GotFocus(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Recounts after every tick change, so the counter text and the create button stay in step.
    ''' </summary>
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        CountSelectedRelaties()
    End Sub

    ''' <summary>
    ''' Ticks only the rows that pass the same filter the list currently shows, by running that
    ''' filter through DataTable.Select on PMdtTemp. Empty search text selects every row.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim ssql As String = ""

            If optLiRe.IsChecked Then

                ssql = "(Zoekcode LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (BedrijfsNaam LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (KlantNr LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Entiteit LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (GroepsNaam LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Rechtsvorm LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Branche LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (BrancheHoofd LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Inspectie LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (KvK LIKE '" & LikeTekst(txtZoekTekst.Text.Trim) & "%')"

            ElseIf optOveral.IsChecked Then

                ssql = "(Zoekcode LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (BedrijfsNaam LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (KlantNr LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Entiteit LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (GroepsNaam LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Rechtsvorm LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Branche LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (BrancheHoofd LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (Inspectie LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%') OR" &
                       " (KvK LIKE '%" & LikeTekst(txtZoekTekst.Text.Trim) & "%')"

            End If

            ' A non-empty filter built from empty text would still match rows, so empty text is
            ' turned into an explicit empty filter here.
            If txtZoekTekst.Text.Trim = "" Then ssql = ""

            Dim dtRow As DataRow() = PMdtTemp.Select(ssql)

            For Each dr As DataRow In dtRow

                dr("Aangevinkt") = True

            Next

        Catch ex As Exception

        End Try

        CountSelectedRelaties()

    End Sub

    ''' <summary>
    ''' Select("") returns every row, so all ticks are cleared, including those on rows hidden by
    ''' the current search.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim dtRow As DataRow() = PMdtTemp.Select("")

            For Each dr As DataRow In dtRow

                dr("Aangevinkt") = False

            Next

        Catch ex As Exception

        End Try

        CountSelectedRelaties()

    End Sub

    ''' <summary>
    ''' Counts the ticked rows across all of PMdtTemp, not just the visible ones, and sets the
    ''' counter text. The create button is enabled only when at least one row is ticked. If an
    ''' exception occurs, the count reached so far is used.
    ''' </summary>
    Private Sub CountSelectedRelaties()

        Dim iCount As Integer = 0
        Dim sInfo As String = ""

        Try

            Dim dtRow As DataRow() = PMdtTemp.Select()

            For Each dr As DataRow In dtRow

                ' CBool accepts both a Boolean and the text "True" or "False", so it handles the
                ' loaded 'False' value as well as the True set by ticking.
                If CBool(dr("Aangevinkt")) = True Then

                    iCount += 1

                End If

            Next

        Catch ex As Exception

        End Try

        ' 0 gives "Geen relaties geselecteerd", 1 gives the singular text, and 2 or more give for
        ' example "5 relaties geselecteerd".
        If iCount = 0 Then

            sInfo = sInfo & "Geen relaties geselecteerd"
            cmdAanmakenWPs.IsEnabled = False

        ElseIf iCount > 1 Then

            sInfo = sInfo & iCount.ToString & " relaties geselecteerd"
            cmdAanmakenWPs.IsEnabled = True

        Else

            sInfo = sInfo & "1 relatie geselecteerd"
            cmdAanmakenWPs.IsEnabled = True

        End If

        txtCountSelected.Text = sInfo

    End Sub

    ''' <summary>
    ''' Creates one program per ticked row. Each row gets a header row for the chosen year, then the
    ''' template content, then the roles. Failed header inserts are collected as remarks and
    ''' reported at the end, after which the parent list is refreshed and this window closes.
    ''' </summary>
    Private Sub cmdAanmakenWPs_Click(sender As Object, e As RoutedEventArgs)

        'Doorgaan, ja of nee?
        If PMmisc.msgBoxInfo("De applicatie staat op het punt werkprogramma's aan te maken voor alle door u geselecteerde relaties." & Environment.NewLine & Environment.NewLine &
                             "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then

            'Cursor op wachten zetten
            Me.Cursor = System.Windows.Input.Cursors.Wait
            ' Only the window cursor shows the wait state here. WPvullenMetSjabloon sets the
            ' application-wide override per client and clears it again.
            Mouse.OverrideCursor = Nothing

            Dim sRemark As String = ""
            Dim iCounter As Integer = 0
            Dim lvKlantid As Long = 0

            Dim fMsg As New frmMsgBox
            fMsg.txtProcedureInfo.Text = "Bezig met het genereren van werkprogramma's..."
            fMsg.txtMsg.Text = "De applicatie genereert werkprogramma"

            fMsg.Show()
            PMmisc.DoEvents()

            Try

                Dim iKopieerJaar As Integer = CInt(CType(cmbKopieerNaarJaar.SelectedItem, ComboBoxItem).Content.ToString)
                Dim sKopieerCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSjabloon), "Code").ToString

                ' Ticked rows hidden by the current search are included, because Select works on
                ' the whole table.
                Dim dtRow As DataRow() = PMdtTemp.Select("Aangevinkt=True")

                Dim sRelatienaam As String = ""

                'NB: tblGeleideAccControle = Werkprogramma's
                For Each dr As DataRow In dtRow

                    lvKlantid = CLng(dr("RelatieID"))
                    sRelatienaam = dr("Zoekcode").ToString

                    fMsg.txtMsg.Text = "Bezig met genereren van werkprogramma van " & sRelatienaam & "..."
                    PMmisc.DoEvents()

                    ' The header row comes first, because WPvullenMetSjabloon looks up its ID by
                    ' year and RelatieID.
                    Dim ssql As String = " INSERT INTO tblGeleideAccControle (RelatieID, Jaar) VALUES (" & lvKlantid & ", " & iKopieerJaar & ")"
                    PMdb.ExecSQL(ssql)

                    ' On failure, the first error text is added to the remarks together with the
                    ' company name, and no template content is written for that client.
                    If PMdb.ErrorCount > 0 Then

                        sRemark = sRemark & Environment.NewLine & Environment.NewLine &
                                  " - Geen werkprogramma aangemaakt tbv relatie " & dr("BedrijfsNaam").ToString & ": " & PMdb.GetErrorText(1)

                    Else

                        ' Counts only clients whose header insert succeeded; this number appears in
                        ' the final message.
                        iCounter += 1
                        'Vullen met sjabloon
                        WPvullenMetSjabloon(lvKlantid, iKopieerJaar, sKopieerCode)

                    End If

                Next

            Catch ex As Exception

            End Try

            ' Reached also when an exception stopped the loop. The counter and remarks gathered
            ' until then are still reported.
            fMsg.Close()

            'Cursor weer op pijltje zetten
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            If sRemark = "" Then sRemark = "geen"

            'Melden dat het klaar is
            PMmisc.msgBoxInfo("Procedure afgerond. Er zijn " & iCounter.ToString & " werkprogramma's gegenereerd." & Environment.NewLine & Environment.NewLine &
                              "Opmerkingen: " & sRemark.Trim & Environment.NewLine & Environment.NewLine &
                              "U keert nu terug in het klantenbeheervenster.", MessageBoxButton.OK, Me)

            'Lijst met geselecteerd werkprogramma's invullen
            parentFormKiesRelaties.VulWPKlantenLijst()
            'Aantal geselecteerde werkprogramma's mee tellen
            parentFormKiesRelaties.CountSelectedRecords()

            'Sluiten
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Finds the program header for the given client and year, then copies every rubric row of the
    ''' template code under that header. The roles chosen in the three combos are added afterwards,
    ''' and the cursor is reset at Afronden.
    ''' </summary>
    Private Sub WPvullenMetSjabloon(ByVal iKlantID As Long, ByVal intJaar As Integer, ByVal sCode As String)

        Dim lWPrubriekID As Long = 0
        Dim sWPrubriekSjabloon As String = ""
        Dim sWPrubriekID As String = ""
        Dim sWPrubriekOmschrijving As String = ""
        Dim sWPSubRubriekID As String = ""
        Dim sWPSubRubriekOmschrijving As String = ""
        Dim sWPSubSubRubriekID As String = ""
        Dim sWPSubSubOmschrijving As String = ""
        Dim iNRofRowsAffected As Integer = 0
        Dim iNROfRowsAffectedFailed As Integer = 0

        Try

            Me.Cursor = System.Windows.Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            'NB: tblGeleideAccControle = Werkprogramma's
            Dim lWPCode As Long = PMdb.GetValue("ID", "tblGeleideAccControle", "Jaar=" & intJaar & " AND RelatieID=" & iKlantID & "")

            Dim sSQL As String = " SELECT * FROM tblWerkprogramma" &
                                 " INNER JOIN tblRubrieken ON tblWerkprogramma.Rubriek = tblRubrieken.ID" &
                                 " WHERE tblWerkprogramma.Code='" & SqlTekst(sCode) & "'"

            Dim dr As Odbc.OdbcDataReader

            ' The reader runs on PMdb2 while the inserts inside the loop go through PMdb.
            dr = PMdb2.GetReader(sSQL)

            While dr.Read

                lWPrubriekID = dr("ID")
                sWPrubriekSjabloon = dr("RubriekSjabloon").ToString
                sWPrubriekID = dr("RubriekID").ToString
                sWPrubriekOmschrijving = dr("RubriekOmschrijving").ToString
                sWPSubRubriekID = dr("SubRubriekID").ToString
                sWPSubRubriekOmschrijving = dr("SubRubriekOmschrijving").ToString
                sWPSubSubRubriekID = dr("SubSubRubriekID").ToString
                sWPSubSubOmschrijving = dr("SubSubOmschrijving").ToString

                'Instructie naar klantenwerkprogramma klaarzetten
                Try

                    ' The sub-sub description is written both as Instruction and as
                    ' SubSubRubriekOmschrijving. Every text value goes through SqlTekst, and the
                    ' three ID fields and the two higher descriptions are trimmed first.
                    sSQL = " INSERT INTO tblGeleideAccContrRubrieken (ID, RubriekID, Instructie, HoofdRubriekId, SubRubriekId, SubSubRubriekId, HoofdRubriekOmschrijving, SubRubriekOmschrijving, SubSubRubriekOmschrijving, RubriekSjabloon)" &
                           " VALUES (" & lWPCode & ", " & lWPrubriekID & ", '" & SqlTekst(sWPSubSubOmschrijving) & "', '" & SqlTekst(sWPrubriekID.Trim) & "', '" & SqlTekst(sWPSubRubriekID.Trim) & "', '" & SqlTekst(sWPSubSubRubriekID.Trim) & "', '" & SqlTekst(sWPrubriekOmschrijving.Trim) & "', '" & SqlTekst(sWPSubRubriekOmschrijving.Trim) & "', '" & SqlTekst(sWPSubSubOmschrijving) & "', '" & SqlTekst(sWPrubriekSjabloon) & "')"
                    PMdb.ExecSQL(sSQL)

                    If PMdb.ErrorCount > 0 Then

                        iNROfRowsAffectedFailed += 1

                    Else

                        iNRofRowsAffected += 1

                    End If

                Catch ex As Exception
                    ' An exception here jumps straight to Afronden, which skips the remaining
                    ' template rows and the role inserts for this client.
                    GoTo Afronden 'EOF, niets gevonden, klaar, wordt nodig gevonden of niet?
                End Try

            End While

            dr.Close()

            'Uitvoerder toevoegen
            Try

                ' Each role insert has its own Try, so an exception for one role, for example
                ' while reading that combo's selection, is swallowed and the other roles are still
                ' inserted.
                Dim selPersoonID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerder), "PersoonID")

                sSQL = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, PersoonID, Type)" &
                       " VALUES (" & lWPCode & ", " & selPersoonID & ", 'Uitvoerder')"
                PMdb.ExecSQL(sSQL)

            Catch ex As Exception

            End Try

            'Controleur toevoegen
            Try

                Dim selPersoonID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbControleur), "PersoonID")

                sSQL = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, PersoonID, Type)" &
                       " VALUES (" & lWPCode & ", " & selPersoonID & ", 'Controleur')"
                PMdb.ExecSQL(sSQL)

            Catch ex As Exception

            End Try

            'Afwikkelaar toevoegen
            Try

                Dim selPersoonID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfwikkelaar), "PersoonID")

                sSQL = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, PersoonID, Type)" &
                       " VALUES (" & lWPCode & ", " & selPersoonID & ", 'Afwikkelaar')"
                PMdb.ExecSQL(sSQL)

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

' Reached at the normal end and through the GoTo, so the cursor is restored in both cases.
Afronden:
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Gives the parent window its full opacity back; this needs parentFormKiesRelaties to be set.
    ''' </summary>
    Private Sub frmKiesRelatie_Closing(sender As Object, e As CancelEventArgs)

        parentFormKiesRelaties.Opacity = 1

    End Sub

End Class
