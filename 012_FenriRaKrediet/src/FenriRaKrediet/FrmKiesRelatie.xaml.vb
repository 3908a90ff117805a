' Shows a window in which the user picks one customer relation from the database and returns it to
' the caller through the public fields. The caller may set the year, the filter flags and the sent
' status before showing it. VulDataTableRelaties builds one SQL query from the filter controls and
' loads the result into PMdtRelaties. ZetDefaultView then filters a copy of that table in memory
' on the search text and highlights the matches in the list. A double-click stores the chosen
' row's values and closes the window, and Closing clears the outputs when nothing was chosen.
Imports BRANODEX
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media

Namespace FenriRaKrediet
Public Class RelationPicker

    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMfuncties As New clsFuncties(-1)
    Private PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Holds the unfiltered query result. VulDataTableRelaties replaces it with a new table each
    ''' time, so any sort or filter on its view is lost and must be set again afterwards.
    ''' </summary>
    Private PMdtRelaties As DataTable = Nothing
    ''' <summary>
    ''' A value of 0 after closing means no relation was chosen.
    ''' </summary>
    Public pubLngRelatieID As Long = 0
    Public pubsZoekcode As String = ""
    Public pubsBedrijfsNaam As String = ""
    Public pubiRapportID As Integer = 0
    Public pubbKlantenMet As Boolean = False
    Public pubiJaar As Integer = 0
    ''' <summary>
    ''' -1 means all statuses, 0 not sent and 1 sent, matching the three status options.
    ''' </summary>
    Public pubiVerzonden As Integer = 0
    Public pubbVervallen As Boolean = False
    Public pubbParticulieren As Boolean = True
    ''' <summary>
    ''' Filter summary built during each reload and shown as the list tooltip in
    ''' lvwMatches_MouseEnter.
    ''' </summary>
    Dim sSelectieInfo As String = ""

    Public Sub New()
        InitializeComponent()
        ' Database verbinding
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
    End Sub

    Private Sub frmKiesRelatie_ContentRendered(sender As Object, e As EventArgs)

        lvwMatches.ToolTip = "Dubbelklik op een regel om de klant te selecteren." & Environment.NewLine & Environment.NewLine & "Gebruik het kruisje rechtsboven om te annuleren."

        optKlantenMet.Content = "Klanten met een kredietrapportage " & pubiJaar

        ' The Checked handler is detached while the caller's values are restored, so setting
        ' IsChecked does not run a query before the rest of the window state is set.
        RemoveHandler chkVervallen.Checked, AddressOf chkVervallen_Checked
        RemoveHandler chkParticulieren.Checked, AddressOf chkVervallen_Checked
        chkVervallen.IsChecked = pubbVervallen
        chkParticulieren.IsChecked = pubbParticulieren
        AddHandler chkVervallen.Checked, AddressOf chkVervallen_Checked
        AddHandler chkParticulieren.Checked, AddressOf chkVervallen_Checked

        If pubbKlantenMet Then
            optKlantenMet.IsChecked = pubbKlantenMet
            ' Any value other than -1, 0 or 1 leaves the status options unchanged here.
            If pubiVerzonden = -1 Then
                optStatusAlle.IsChecked = True
            ElseIf pubiVerzonden = 0 Then
                optStatusNietVerzonden.IsChecked = True
            ElseIf pubiVerzonden = 1 Then
                optStatusVerzonden.IsChecked = True
            End If
        End If

        ' Relaties vullen in PMdtRelaties
        VulDataTableRelaties()

        ' Initiele sortering
        PMdtRelaties.DefaultView.Sort = "Zoekcode ASC"

        ' Dataview aan listview koppelen
        lvwMatches.DataContext = PMdtRelaties.DefaultView

        ' Focus op zoekveld
        txtZoekTekst.Focus()
    End Sub

    ''' <summary>
    ''' Only the in-memory filter is run again here, because the search mode does not change the
    ''' database query.
    ''' </summary>
    Private Sub optLiRe_Click(sender As Object, e As RoutedEventArgs)
        ' Dataview ontkoppelen van listview
        lvwMatches.DataContext = Nothing

        ' Focus op zoekveld
        txtZoekTekst.Focus()

        ' Selecteer zoektekst
        txtZoekTekst.SelectAll()

        ' Zoekprocedure aanroepen
        txtZoekTekst_TextChanged(Nothing, Nothing)

    End Sub

    Private Sub optKlantenAlle_Click(sender As Object, e As RoutedEventArgs)
        ' Verversprocedure aanroepen
        VerversLijst()
    End Sub

    ''' <summary>
    ''' Goes back to the database before filtering, so changes to the query options take effect.
    ''' </summary>
    Private Sub VerversLijst()
        ' Dataview ontkoppelen van listview
        lvwMatches.DataContext = Nothing

        ' Relaties vullen in PMdtRelaties
        VulDataTableRelaties()

        ' Focus op zoektextbox
        txtZoekTekst.Focus()

        ' Selecteer evt. tekst
        txtZoekTekst.SelectAll()

        ' Zoekprocedure aanroepen
        txtZoekTekst_TextChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The SQL is built in pieces (fields, joins, address join, where, group by) so the report
    ''' option can add a join, columns and conditions to each piece. It also writes the current
    ''' filter state back to the public fields, so the caller can reopen the window with the same
    ''' settings.
    ''' </summary>
    Private Sub VulDataTableRelaties()

        ' Selectieinfo leegmaken
        sSelectieInfo = ""

        ' Kolombreedte voor Status aanpassen
        Dim pGridView As GridView = TryCast(lvwMatches.View, GridView)
        Dim pGridViewColumn As SortableWPFGridView.SortableGridViewColumn = Nothing
        Dim pGridViewColumnStatus As SortableWPFGridView.SortableGridViewColumn = Nothing

        ' The Status column is found by its header text so its width can be set to match the
        ' report filter further down.
        If pGridView IsNot Nothing Then
            ' Zoek de kolom Status op
            For Each pGridViewColumn In pGridView.Columns
                If pGridViewColumn.Header = "Status" Then
                    pGridViewColumnStatus = pGridViewColumn
                    Exit For
                End If
            Next
        End If

        ' Query samenstellen - Select
        Dim sSelect As String = ""
        Dim sSelectFields As String = ""
        Dim sSelectJoins As String = ""
        Dim sSelectAdres As String = ""
        Dim sSelectWhere As String = ""
        Dim sSelectOrder As String = ""

        ' Vervallen-filter
        Dim sVervallen As String = " AND Klanten.Vervallen = 0"
        Dim sParticulier As String = " AND Klanten.IsParticulier = 0"
        pubbVervallen = CBool(chkVervallen.IsChecked)
        pubbParticulieren = CBool(chkParticulieren.IsChecked)

        If chkVervallen.IsChecked = True Then sVervallen = ""
        If chkParticulieren.IsChecked = True Then sParticulier = ""

        ' Select samenstellen
        sSelectFields = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.KlantNr, CASE WHEN VestAdres Is Null OR VestAdres='' THEN '-' ELSE VestAdres END AS VestAdres, VestPC, VestPlaats"
        sSelectJoins = " FROM Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID"
        ' The left join keeps relations that have no address of type 1. Each address part goes
        ' through ISNULL, so a NULL part becomes '' instead of making the whole address NULL. The
        ' parts are joined with no separator, so "Dorpsstraat", "12" and "a" give
        ' "Dorpsstraat12a".
        sSelectAdres = " LEFT OUTER JOIN " &
                                        "(SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdres, tblAdressen.Postcode AS VestPC, tblAdressen.Plaats AS VestPlaats " &
                                        "FROM tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID " &
                                        "WHERE AdresTypeID=1) AS VestAdresRelaties" &
                                        " ON VestAdresRelaties.RelatieID = tblNAW.RelatieID"

        ' Grouping on every selected column works like DISTINCT, merging identical rows that the
        ' joins produce. Any column added to the select must also be added here.
        sSelectOrder = " GROUP BY tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.KlantNr, VestAdres, VestPC, VestPlaats"
        ' The always-true 1=1 lets each extra condition start with " AND".
        sSelectWhere = " WHERE 1=1 " & sVervallen & sParticulier

        ' Select samenstellen en uitvoeren

        Dim sWhereRapportage As String = ""
        Dim sWhereJaar As String = ""
        Dim sWhereSoort As String = ""
        Dim sWhereVervolg As String = ""
        Dim sWhereVerzonden As String = ""

        ' The inner join keeps only relations that have a 'kredietklein' report for pubiJaar. A
        ' relation with several such reports appears once per RapportID.
        If optKlantenMet.IsChecked Then
            pubbKlantenMet = True
            sSelectJoins = sSelectJoins & " INNER JOIN tblXbrlRapportage ON tblNAW.RelatieID = tblXbrlRapportage.RelatieID"
            sWhereRapportage = " AND tblXbrlRapportage.BerichtSoort='kredietklein'"
            sWhereJaar = " AND tblXbrlRapportage.Jaar=" & pubiJaar.ToString
            sSelectieInfo &= Environment.NewLine & "- klanten: met kredietrapportages"
            sSelectieInfo &= Environment.NewLine & "- jaar: " & pubiJaar.ToString
            sSelectFields = sSelectFields & ", tblXbrlRapportage.RapportID, tblXbrlRapportage.Verzonden"
            sSelectOrder = sSelectOrder & ", tblXbrlRapportage.RapportID, tblXbrlRapportage.Verzonden"

            ' If neither the sent nor the not-sent option is checked, iVerzonden keeps its default
            ' of 0 and the filter selects unsent reports, with an empty status label.
            If optStatusAlle.IsChecked = False Then
                Dim iVerzonden As Integer = 0
                Dim sVerzonden As String = ""
                If optStatusVerzonden.IsChecked Then
                    iVerzonden = 1
                    sVerzonden = "verzonden"
                ElseIf optStatusNietVerzonden.IsChecked Then
                    iVerzonden = 0
                    sVerzonden = "niet verzonden"
                End If
                pubiVerzonden = iVerzonden
                sWhereVerzonden = " AND Verzonden=" & iVerzonden.ToString & ""
                sSelectieInfo &= Environment.NewLine & "- status: " & sVerzonden
            Else
                pubiVerzonden = -1
                sWhereVerzonden = ""
            End If

        Else
            pubbKlantenMet = False
        End If

        sSelectWhere = sSelectWhere & sWhereRapportage & sWhereJaar & sWhereSoort & sWhereVervolg & sWhereVerzonden

        sSelect = sSelectFields & sSelectJoins & sSelectAdres & sSelectWhere & sSelectOrder

        ' Kolombreedte voor Status aanpassen
        If pGridViewColumnStatus IsNot Nothing Then
            ' The width of 0 hides the Status column when no report columns are in the result.
            If sWhereRapportage <> "" Then
                pGridViewColumnStatus.Width = 55
            Else
                pGridViewColumnStatus.Width = 0
            End If
        End If

        ' Selectieinfo completeren
        If sSelectieInfo <> "" Then
            ' The prefix is added only when a line was collected, so without the report filter the
            ' tooltip text stays empty.
            sSelectieInfo = "Gefilterd op:" & sSelectieInfo
        End If


        ' A new table is used so that a failed or empty load does not leave old rows mixed in.
        PMdtRelaties = New DataTable
        ' Gegevens ophalen
        PMdb.GetData(sSelect, PMdtRelaties)

    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments after a reload or a change of search mode.
    ''' </summary>
    Private Sub txtZoekTekst_TextChanged(sender As Object, e As TextChangedEventArgs)
        Call ZetDefaultView()
    End Sub

    Private Sub chkVervallen_Checked(sender As Object, e As RoutedEventArgs)
        ' Relaties opnieuw vullen in PMdtRelaties
        VulDataTableRelaties()
        ZetDefaultView()
    End Sub

    Private Sub ZetDefaultView()
        ' Opzoeken zoekcode
        If txtZoekTekst.Text.Trim = "" Then
            ' Alle resultaten weergeven, gesorteerd op zoekcode
            PMdtRelaties.DefaultView.Sort = "Zoekcode ASC"
            ' With no search text, the original table's view is shown without a filter. This works
            ' because the filter below is only ever set on a copy.
            lvwMatches.DataContext = PMdtRelaties.DefaultView
            Exit Sub
        End If

        Dim sFilterString As String = ""
        ' Trimmed and escaped, so wildcard and quote characters in the input are matched
        ' literally.
        Dim sZoek As String = EscapeFilterWaarde(txtZoekTekst.Text.Trim)

        ' Filter bouwen
        If optLiRe.IsChecked Then
            ' optLiRe matches the text at the start of any of the six columns, optOveral matches
            ' it anywhere in them, and the default matches the start of Zoekcode only. For
            ' example, "ab" with optOveral gives "Zoekcode LIKE '%ab%'" and so on for each column.
            sFilterString = "(Zoekcode LIKE '" & sZoek & "%') OR " &
                            "(BedrijfsNaam LIKE '" & sZoek & "%') OR " &
                            "(KlantNr LIKE '" & sZoek & "%') OR " &
                            "(VestAdres LIKE '" & sZoek & "%') OR " &
                            "(VestPC LIKE '" & sZoek & "%') OR " &
                            "(VestPlaats LIKE '" & sZoek & "%')"
        ElseIf optOveral.IsChecked Then
            sFilterString = "(Zoekcode LIKE '%" & sZoek & "%') OR " &
                            "(BedrijfsNaam LIKE '%" & sZoek & "%') OR " &
                            "(KlantNr LIKE '%" & sZoek & "%') OR " &
                            "(VestAdres LIKE '%" & sZoek & "%') OR " &
                            "(VestPC LIKE '%" & sZoek & "%') OR " &
                            "(VestPlaats LIKE '%" & sZoek & "%')"
        Else
            sFilterString = "(Zoekcode LIKE '" & sZoek & "%')"
        End If

        ' Filter toepassen op RelatieView
        Dim PMdtRelatieFilter As New DataTable
        ' Kopie van de relaties maken
        PMdtRelatieFilter = PMdtRelaties.Copy
        ' Filter toepassen
        PMdtRelatieFilter.DefaultView.RowFilter = sFilterString
        ' Sorteren op Zoekcode
        PMdtRelatieFilter.DefaultView.Sort = "Zoekcode ASC"
        ' Dataview koppelen aan grid
        lvwMatches.DataContext = PMdtRelatieFilter.DefaultView

        ' wacht alles is goed geladen
        PMmisc.DoEvents()

        ' teksten die gevonden zijn laten highlighten (rood)
        FindListViewItem(lvwMatches)

    End Sub

    ''' <summary>
    ''' zoekwaarde geschikt maken voor een LIKE in een RowFilter
    ''' </summary>
    Private Function EscapeFilterWaarde(ByVal sWaarde As String) As String
        ' Wraps each wildcard or bracket character in brackets, so "50%" becomes "50[%]". It
        ' doubles a single quote, so "d'Arc" becomes "d''Arc" and does not end the filter's string
        ' literal.
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In sWaarde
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
    ''' zoek alle listviewitems in een listview
    ''' </summary>
    Public Sub FindListViewItem(ByVal obj As DependencyObject)

        ' Walks the whole visual tree below obj recursively. Only ListViewItems that have been
        ' created as visuals are reached, which is why ZetDefaultView lets the UI process pending
        ' work first.
        Dim ChildrenCount As Integer = System.Windows.Media.VisualTreeHelper.GetChildrenCount(obj)

        For i As Integer = 0 To ChildrenCount - 1

            Dim lvi As ListViewItem = TryCast(obj, ListViewItem)
            If lvi IsNot Nothing Then

                ' gevonden item bewerken
                HighlightText(lvi)

            End If

            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
        Next

    End Sub

    ''' <summary>
    ''' Rebuilt from the current search text for every TextBlock that is highlighted.
    ''' </summary>
    Dim zoekRegex As Regex

    ''' <summary>
    ''' tekst highlighten (gebruikt in searchstring)
    ''' </summary>
    Private Sub HighlightText(itx As Object)
        Dim sText As String

        ' Descends through the visual children until it reaches TextBlocks, then rebuilds each
        ' TextBlock's inlines with the matched parts coloured.
        If itx IsNot Nothing Then
            ' Controleer of het een TextBlock is, dan alleen die behandelen (NA.1b)
            If TypeOf itx Is TextBlock Then

                ' Pattern setzen
                zoekRegex = New System.Text.RegularExpressions.Regex("(" & Regex.Escape(txtZoekTekst.Text.Trim) & ")", RegexOptions.IgnoreCase)
                Dim t = TryCast(itx, TextBlock)

                ' leegmaken indien geen zoekstring
                If txtZoekTekst.Text.Length = 0 Then
                    sText = t.Text
                    t.Inlines.Clear()
                    t.Inlines.Add(sText)
                    Exit Sub
                End If

                ' For the search "ab" and the text "Xabyab", Split gives "X", "ab", "y", "ab" and
                ' "", and the two "ab" parts become dark red runs.
                Dim parts As String() = zoekRegex.Split(t.Text)

                t.Inlines.Clear()

                For Each s As String In parts
                    If zoekRegex.Match(s).Success Then
                        Dim r As New Run(s)
                        r.Foreground = Brushes.DarkRed
                        t.Inlines.Add(r)
                    Else
                        t.Inlines.Add(s)
                    End If
                Next

            Else
                For i = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
                Next
            End If
        End If
    End Sub

    Private Sub lvwMatches_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Try
            ' relatieID bepalen
            Dim DataRow As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwMatches)
            pubLngRelatieID = CLng(PMmisc.GetValueFromSelectedRow(DataRow, "RelatieID"))
            pubsZoekcode = PMmisc.GetValueFromSelectedRow(DataRow, "Zoekcode").ToString
            pubsBedrijfsNaam = PMmisc.GetValueFromSelectedRow(DataRow, "BedrijfsNaam").ToString
            Try
                ' RapportID exists only when the report filter was active. Without it the failure
                ' is ignored and pubiRapportID keeps its earlier value.
                pubiRapportID = CInt(PMmisc.GetValueFromSelectedRow(DataRow, "RapportID"))
            Catch ex As Exception
                ' mag leeg zijn
            End Try
        Catch ex As Exception
            pubLngRelatieID = 0
            pubsZoekcode = ""
            pubsBedrijfsNaam = ""
            pubiRapportID = 0
            Exit Sub
        End Try
        ' Form afsluiten
        Me.Close()
    End Sub

    Private Sub lvwMatches_MouseEnter(sender As Object, e As MouseEventArgs)
        ' The filter summary is shown when there are rows, no tooltip when there are rows but no
        ' summary, and "Geen resultaten" when the list is empty. This replaces the usage hint set
        ' in ContentRendered.
        If sSelectieInfo <> "" And lvwMatches.Items.Count <> 0 Then
            lvwMatches.ToolTip = sSelectieInfo
        ElseIf lvwMatches.Items.Count <> 0 Then
            lvwMatches.ToolTip = Nothing
        Else
            lvwMatches.ToolTip = "Geen resultaten"
        End If

    End Sub

    Private Sub frmKiesRelatie_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' When nothing was chosen, the other outputs are cleared too, so the caller never gets
        ' values from an earlier or failed pick.
        If pubLngRelatieID = 0 Then
            pubsZoekcode = ""
            pubsBedrijfsNaam = ""
            pubiRapportID = 0
        End If
    End Sub


End Class
End Namespace
