' Lets the user pick a customer relation from a list that can be limited to relations with
' declarations in tblOmzetbelasting for a chosen year, period type, tijdvak and sent status.
' ContentRendered restores the options from the public fields, fills the year combo and runs the
' first query. VulDataTableRelaties builds and runs the SQL into PMdtRelaties, and ZetDefaultView
' then filters a copy of that table in memory on the search text and highlights the hits. Option
' changes go through VerversLijst, which re-queries and then re-filters, so the query must run
' before the view is set. A double-click writes the chosen row into the public fields and closes
' the window.
Imports BRANODEX, System.Data.OleDb, System.Data.Odbc, System.Text.RegularExpressions, BRANODEX.DataBase
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports SortableWPFGridView

Partial Public Class RelationPickerWindow
    ''' <summary>
    ''' Opened in the constructor with the ODBC connection string from the configuration service and
    ''' used for both the year list and the relation query.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private PMfuncties As New clsFuncties()
    Private PMmisc As New BRANODEX.Miscelaneous()
    ''' <summary>
    ''' Unfiltered result of the last query; ZetDefaultView binds its DefaultView directly when the
    ''' search box is empty, or a filtered copy of it otherwise.
    ''' </summary>
    Private PMdtRelaties As DataTable = Nothing

    ''' <summary>
    ''' Output of the window: set from the double-clicked row, and 0 means nothing was chosen, in
    ''' which case Closing also clears the zoekcode, name and declaration ID.
    ''' </summary>
    Public pubLngRelatieID As Long = 0
    Public pubsZoekcode As String = ""
    Public pubsBedrijfsNaam As String = ""
    Public pubiAangifteID As Integer = 0
    ''' <summary>
    ''' The filter fields below act as input and output: ContentRendered reads them to restore the
    ''' options, and VulDataTableRelaties writes the active filters back into them on each query.
    ''' </summary>
    Public pubbKlantenMet As Boolean = False
    Public pubiJaar As Integer = 0
    ''' <summary>
    ''' -1 stands for all periods; other values are compared with the PMspecials.Aangifteperiode
    ''' members.
    ''' </summary>
    Public pubiAangifteperiode As Integer = 0
    ''' <summary>
    ''' One-based tijdvak number, so 1 is the first combo item and 0 means no tijdvak.
    ''' </summary>
    Public pubiTijdvak As Integer = 0
    ''' <summary>
    ''' -1 stands for all statuses, 0 for not sent and 1 for sent, matching the Verzonden column.
    ''' </summary>
    Public pubiVerzonden As Integer = 0
    Public pubbVervallen As Boolean = False
    Public pubbParticulieren As Boolean = False
    ''' <summary>
    ''' Lines describing the active filters, shown as the list's tooltip by lvwMatches_MouseEnter.
    ''' </summary>
    Private sSelectieInfo As String = ""
    ''' <summary>
    ''' Rebuilt in HighlightText from the current search text before every split.
    ''' </summary>
    Private zoekRegex As Regex

    Public Sub New()
        InitializeComponent()
        ' Verbinding met de database maken
        Me.PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
    End Sub

    ''' <summary>
    ''' Restores the window state in a fixed order: year combo, checkboxes, declaration options and
    ''' tijdvak, and only then the query, so the first query already uses the restored filters.
    ''' </summary>
    Private Sub frmKiesRelatie_ContentRendered(sender As Object, e As EventArgs)
        ' Laat ToolTip zien met uitleg
        Me.lvwMatches.ToolTip = "Dubbelklik op een regel om de klant te selecteren." + Environment.NewLine + Environment.NewLine + "Gebruik het kruisje rechtsboven om te annuleren."

        ' Vul Combobox Aangiftejaar
        Dim sSQL As String = "SELECT Jaar FROM tblOmzetbelasting GROUP BY Jaar ORDER BY Jaar DESC"
        Dim PMdtAangifteJaren As DataTable = New DataTable
        Me.PMdb.GetData(sSQL, PMdtAangifteJaren)
        ' The year handler is detached while the combo is bound and preselected, so that setting
        ' the selection does not reload the list before the other options are restored.
        RemoveHandler Me.cmbAangiftejaar.SelectionChanged, AddressOf cmbAangiftejaar_SelectionChanged
        Try
            Me.cmbAangiftejaar.DataContext = PMdtAangifteJaren
            Me.cmbAangiftejaar.DisplayMemberPath = PMdtAangifteJaren.Columns("Jaar").ToString()
            Me.cmbAangiftejaar.SelectedValuePath = PMdtAangifteJaren.Columns("Jaar").ToString()
            ' With no year passed in, index 0 is the newest year, because the query sorts Jaar
            ' descending.
            If Me.pubiJaar = 0 Then
                Me.cmbAangiftejaar.SelectedIndex = 0
            Else
                Me.PMmisc.SelectDataRowInComboBox(Me.cmbAangiftejaar, "Jaar", Me.pubiJaar.ToString())
            End If
        Catch ex As Exception
            ' A failure while binding or preselecting is caught here, so the window still opens
            ' and the list is still loaded below.
            Dim foutmelding = ex
        End Try
        AddHandler Me.cmbAangiftejaar.SelectionChanged, AddressOf cmbAangiftejaar_SelectionChanged

        ' Vervallen/Particulieren
        RemoveHandler Me.chkVervallen.Checked, AddressOf chkVervallen_Checked
        ' Both checkboxes share one Checked handler, which reloads the data and reapplies the
        ' view.
        RemoveHandler Me.chkParticulieren.Checked, AddressOf chkVervallen_Checked
        Me.chkVervallen.IsChecked = Me.pubbVervallen
        Me.chkParticulieren.IsChecked = Me.pubbParticulieren
        AddHandler Me.chkVervallen.Checked, AddressOf chkVervallen_Checked
        AddHandler Me.chkParticulieren.Checked, AddressOf chkVervallen_Checked

        ' Is doorgegeven variabele met aangifte gevuld? Zo ja, laat deze default zien
        If Me.pubbKlantenMet Then
            Me.optKlantenMet.IsChecked = pubbKlantenMet
            ' -1 selects the "all" option; any other value checks the radio button of the matching
            ' period type.
            If Me.pubiAangifteperiode = -1 Then
                Me.optAangifteperiodeAlle.IsChecked = True
            Else
                If Me.pubiAangifteperiode = PMspecials.Aangifteperiode.Maand Then
                    Me.optAangifteperiodeMaand.IsChecked = True
                ElseIf Me.pubiAangifteperiode = PMspecials.Aangifteperiode.Kwartaal Then
                    Me.optAangifteperiodeKwartaal.IsChecked = True
                ElseIf Me.pubiAangifteperiode = PMspecials.Aangifteperiode.Jaar Then
                    Me.optAangifteperiodeJaar.IsChecked = True
                ElseIf Me.pubiAangifteperiode = PMspecials.Aangifteperiode.Boekjaarkwartaal Then
                    Me.optAangifteperiodeBoekjaarkwartaal.IsChecked = True
                End If

                ' False fills the tijdvak items without choosing a default, so the stored tijdvak
                ' can be set instead.
                Me.VulComboTijdvak(False)
                ' Wijzigen is niet nodig, alleen maar het o.a. vullen. Voorkom ook onnodig verversen lijst
                RemoveHandler Me.cmbTijdvak.SelectionChanged, AddressOf cmbTijdvak_SelectionChanged
                ' With pubiTijdvak 3 the combo gets index 2; with 0 it gets -1, so no tijdvak is
                ' selected.
                Me.cmbTijdvak.SelectedIndex = Me.pubiTijdvak - 1   ' Tijdvakken id's beginnen bij 1, Combo bij 0
                AddHandler Me.cmbTijdvak.SelectionChanged, AddressOf cmbTijdvak_SelectionChanged

                If Me.pubiVerzonden = -1 Then
                    Me.optStatusAlle.IsChecked = True
                ElseIf Me.pubiVerzonden = 0 Then
                    Me.optStatusNietVerzonden.IsChecked = True
                ElseIf Me.pubiVerzonden = 1 Then
                    Me.optStatusVerzonden.IsChecked = True
                End If
            End If
        End If

        ' Zie Sub VulDataTableRelaties
        Me.VulDataTableRelaties()
        ' The first binding is sorted on Zoekcode, the same order ZetDefaultView uses for every
        ' later binding.
        Me.PMdtRelaties.DefaultView.Sort = "Zoekcode ASC"
        Me.lvwMatches.DataContext = Me.PMdtRelaties.DefaultView

        'Focus zetten op tekstbox
        Me.txtZoekTekst.Focus()
    End Sub

    ''' <summary>
    ''' Switching search mode does not re-query; it only clears the binding and reapplies the
    ''' in-memory filter through the TextChanged handler, which ignores its arguments.
    ''' </summary>
    Private Sub optLiRe_Click(sender As Object, e As RoutedEventArgs)
        Me.lvwMatches.DataContext = Nothing
        'Focus zetten op tekstbox
        Me.txtZoekTekst.Focus()
        Me.txtZoekTekst.SelectAll()
        Me.txtZoekTekst_TextChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Choosing all customers also resets the period to all and empties the tijdvak combo, so no
    ''' period filter remains from before.
    ''' </summary>
    Private Sub optKlantenAlle_Click(sender As Object, e As RoutedEventArgs)
        If Me.optKlantenAlle.IsChecked Then
            Me.optAangifteperiodeAlle.IsChecked = True
            Me.VulComboTijdvak()
        End If
        Me.VerversLijst()
    End Sub

    ''' <summary>
    ''' Re-queries with the current options and then rebinds through ZetDefaultView; the search text
    ''' is selected so typing replaces it.
    ''' </summary>
    Private Sub VerversLijst()
        Me.lvwMatches.DataContext = Nothing
        ' Relaties ophalen
        Me.VulDataTableRelaties()
        'Focus zetten op tekstbox
        Me.txtZoekTekst.Focus()
        Me.txtZoekTekst.SelectAll()

        Me.txtZoekTekst_TextChanged(Nothing, Nothing)
    End Sub
    Private Sub cmbTijdvak_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Me.VerversLijst()
    End Sub

    ''' <summary>
    ''' Clearing the selection raises SelectionChanged, which reloads the list without a tijdvak
    ''' filter.
    ''' </summary>
    Private Sub cmdCleanTijdvak_Click(sender As Object, e As RoutedEventArgs)
        Me.cmbTijdvak.SelectedIndex = -1
    End Sub

    Private Sub cmbAangiftejaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Me.VerversLijst()
    End Sub

    ''' <summary>
    ''' Rebuilds the tijdvak items for the period type that is now checked, then reloads the list.
    ''' </summary>
    Private Sub optAangifteperiodeAlle_Click(sender As Object, e As RoutedEventArgs)
        Me.VulComboTijdvak()

        Me.VerversLijst()
    End Sub

    ''' <summary>
    ''' Fills the tijdvak combo from the checked period type and, when bWaardeZetten is True,
    ''' preselects a default tijdvak based on today's date and the chosen year.
    ''' </summary>
    Private Sub VulComboTijdvak(Optional bWaardeZetten As Boolean = True)
        Dim sMaanden As String = "Januari;Februari;Maart;April;Mei;Juni;Juli;Augustus;September;Oktober;November;December"
        Dim sKwartalen As String = "Eerste kwartaal;Tweede kwartaal;Derde kwartaal;Vierde kwartaal"
        ' Eight entries, so index 0 to 7 are the only valid tijdvakken for this period type.
        Dim sBoekjaarkwartalen As String = "November;December;Februari;Maart;Mei;Juni;Augustus;September"
        Dim iJaartal As Integer = Today.Year

        ' Only the clearing runs with the handler detached; it is attached again before items are
        ' added, so setting a default below does trigger a reload.
        RemoveHandler Me.cmbTijdvak.SelectionChanged, AddressOf cmbTijdvak_SelectionChanged

        'Items leegmaken
        Me.cmbTijdvak.Items.Clear()

        AddHandler Me.cmbTijdvak.SelectionChanged, AddressOf cmbTijdvak_SelectionChanged

        Dim sPeriode As String = ""
        If Me.optAangifteperiodeMaand.IsChecked Then
            sPeriode = sMaanden
        ElseIf Me.optAangifteperiodeKwartaal.IsChecked Then
            sPeriode = sKwartalen
        ElseIf Me.optAangifteperiodeJaar.IsChecked Then
            ' The year period has a single item: the current year as text.
            sPeriode = iJaartal.ToString
        ElseIf Me.optAangifteperiodeBoekjaarkwartaal.IsChecked Then
            sPeriode = sBoekjaarkwartalen
        Else
            ' With the "all" option, or no option checked, the combo is left empty.
            Exit Sub
        End If

        'Items toevoegen
        Dim Items() As String = sPeriode.Split(";"c)
        For i As Integer = 0 To Items.Length - 1
            Dim newComboBoxItem As New ComboBoxItem()
            newComboBoxItem.Content = Items(i).ToString()
            Me.cmbTijdvak.Items.Add(newComboBoxItem)
        Next

        ' After clearing the items the selection is -1, so whether a default is set depends on
        ' bWaardeZetten.
        If Me.cmbTijdvak.SelectedIndex = -1 And bWaardeZetten Then
            Dim iHuidigeMaand As Integer = -1
            Dim iHuidigJaar As Integer = Today.Month
            Try
                ' The year comes from the year combo's text; if that cannot be converted, the
                ' current year is kept.
                iJaartal = CInt(Me.cmbAangiftejaar.Text)
            Catch ex As Exception
            End Try
            If Me.optAangifteperiodeMaand.IsChecked Then
                ' For an earlier year the last month is chosen; otherwise the month before last.
                ' In May this gives index 3, April; in January it gives -1, so nothing is
                ' selected.
                If Today.Year > iJaartal Then
                    iHuidigeMaand = 11
                Else
                    iHuidigeMaand = iHuidigJaar - 2
                End If
            ElseIf Me.optAangifteperiodeKwartaal.IsChecked Then
                ' For an earlier year the fourth quarter is chosen; otherwise months 1 to 6 give
                ' the first quarter, 7 to 9 the second and 10 to 12 the third.
                If Today.Year > iJaartal Then
                    iHuidigeMaand = 3
                ElseIf iHuidigJaar < 7 Then
                    iHuidigeMaand = 0
                ElseIf iHuidigJaar < 10 Then
                    iHuidigeMaand = 1
                Else
                    iHuidigeMaand = 2
                End If
            ElseIf Me.optAangifteperiodeJaar.IsChecked Then
                iHuidigeMaand = 0
            ElseIf Me.optAangifteperiodeBoekjaarkwartaal.IsChecked Then
                ' For an earlier year the last entry is chosen; otherwise the month maps onto the
                ' eight entries, for example May gives index 2, Februari, and December gives index
                ' 7, September.
                If Today.Year > iJaartal Then
                    iHuidigeMaand = 7
                Else
                    Select Case iHuidigJaar
                        Case 1, 2
                            iHuidigeMaand = 0
                        Case 3, 4
                            iHuidigeMaand = 1
                        Case 5
                            iHuidigeMaand = 2
                        Case 6, 7
                            iHuidigeMaand = 3
                        Case 8
                            iHuidigeMaand = 4
                        Case 9, 10
                            iHuidigeMaand = 5
                        Case 11
                            iHuidigeMaand = 6
                        Case 12
                            iHuidigeMaand = 7
                    End Select
                End If
            End If
            Try
                Me.cmbTijdvak.SelectedIndex = iHuidigeMaand
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds the relation query from separate pieces so each option can add its own join,
    ''' condition, columns and grouping, then stores the result in PMdtRelaties and records the
    ''' filters in the public fields and sSelectieInfo.
    ''' </summary>
    Private Sub VulDataTableRelaties()
        Dim sSQL As String = ""
        Dim sSelect As String = ""
        Dim sFrom1 As String = ""
        Dim sFrom2 As String = ""
        Dim sWhere As String = ""
        Dim sGroupBy As String = ""

        ' By default relations marked Vervallen or IsParticulier are left out; checking the
        ' matching box removes the condition so they are included.
        Dim sWhereVervallen As String = " AND Klanten.Vervallen = 0"
        Dim sWhereParticulieren As String = " AND Klanten.IsParticulier = 0"

        ' Variabelen
        Dim sWhereOB As String = ""
        Dim sWhereOBJaar As String = ""
        Dim sWhereOBPeriode As String = ""
        Dim sWhereOBTijdvak As String = ""
        Dim sWhereOBVerzonden As String = ""

        Me.sSelectieInfo = ""

        Me.pubbVervallen = Me.chkVervallen.IsChecked
        Me.pubbParticulieren = Me.chkParticulieren.IsChecked

        If Me.chkVervallen.IsChecked Then
            sWhereVervallen = ""
        End If

        If Me.chkParticulieren.IsChecked Then
            sWhereParticulieren = ""
        End If

        ' An empty or missing address is shown as '-', so the column always has text for filtering
        ' and display.
        sSelect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.KlantNr, CASE WHEN VestAdres Is Null OR VestAdres='' THEN '-' ELSE VestAdres END AS VestAdres, VestPC, VestPlaats"
        sFrom1 = " FROM Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID"

        ' Left join on the address with AdresTypeID 1, so relations without one still appear. The
        ' ISNULL/NULLIF pieces drop empty parts: Straat 'Kerkstraat', Huisnummer '12' and
        ' toevoeging 'a' give 'Kerkstraat 12a', and an empty Straat adds nothing instead of a lone
        ' space.
        sFrom2 = " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat + ' ',' '),'') + ISNULL(NULLIF(tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdres, tblAdressen.Postcode AS VestPC, tblAdressen.Plaats AS VestPlaats FROM tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID WHERE AdresTypeID=1) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID"

        ' Grouping on only the displayed columns turns the several declaration rows that the inner
        ' join can add for one relation into one list row.
        sGroupBy = " GROUP BY tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.KlantNr, VestAdres, VestPC, VestPlaats"

        ' Standaard waarden (geen gefilter)
        sWhereOB = ""
        sWhereOBJaar = ""
        sWhereOBPeriode = ""
        sWhereOBTijdvak = ""
        sWhereOBVerzonden = ""

        ' Filters zijn afhankelijk van de gekozen opties. Voeg de filters toe op basis van selectie en bij elke selectie de SelectieInfo opbouwen.
        If Me.optKlantenMet.IsChecked Then
            Me.pubbKlantenMet = True
            ' The inner join keeps only relations with at least one declaration; Categorie 0
            ' limits which declarations count.
            sFrom1 &= " INNER JOIN tblOmzetbelasting ON tblNAW.RelatieID = tblOmzetbelasting.RelatieID"
            sWhereOB = " AND tblOmzetbelasting.Categorie=0"
            Me.sSelectieInfo &= vbCrLf & "- klanten: met aangiftes"
            Try
                Dim iJaartal As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbAangiftejaar), "Jaar")
                ' A year of 0 counts as False, so no year condition is added; a failed lookup also
                ' leaves the year unfiltered and resets pubiJaar.
                If iJaartal Then
                    Me.pubiJaar = iJaartal
                    sWhereOBJaar = " AND tblOmzetbelasting.Jaar=" & iJaartal & ""
                    Me.sSelectieInfo &= vbCrLf & "- jaar: " & iJaartal.ToString
                End If
            Catch ex As Exception
                Me.pubiJaar = 0
                sWhereOBJaar = ""
            End Try

            If Not optAangifteperiodeAlle.IsChecked Then
                Dim iAangifteperiode As Integer = 0
                Dim sAangifteperiode As String = ""
                If Me.optAangifteperiodeMaand.IsChecked Then
                    iAangifteperiode = PMspecials.Aangifteperiode.Maand
                    sAangifteperiode = "maand"
                ElseIf Me.optAangifteperiodeKwartaal.IsChecked Then
                    iAangifteperiode = PMspecials.Aangifteperiode.Kwartaal
                    sAangifteperiode = "kwartaal"
                ElseIf Me.optAangifteperiodeJaar.IsChecked Then
                    iAangifteperiode = PMspecials.Aangifteperiode.Jaar
                    sAangifteperiode = "jaar"
                ElseIf Me.optAangifteperiodeBoekjaarkwartaal.IsChecked Then
                    iAangifteperiode = PMspecials.Aangifteperiode.Boekjaarkwartaal
                    sAangifteperiode = "boekjaarkwartaal"
                End If

                ' If no period option is checked, iAangifteperiode stays 0 and that value is still
                ' used as the condition.
                Me.pubiAangifteperiode = iAangifteperiode
                sWhereOBPeriode = " AND Aangifteperiode=" & iAangifteperiode.ToString & ""
                Me.sSelectieInfo &= vbCrLf & "- aangifteperiode: " & sAangifteperiode

                Dim tijdvak As ComboBoxItem = Me.cmbTijdvak.SelectedItem
                If tijdvak IsNot Nothing Then
                    ' The combo index is zero-based and Tijdvak is one-based, so index 0 filters
                    ' on Tijdvak 1.
                    Dim iTijdvak As Integer = Me.cmbTijdvak.SelectedIndex + 1     ' Tijdvakken id's beginnen bij 1, Combo bij 0
                    Me.pubiTijdvak = iTijdvak
                    sWhereOBTijdvak = " AND tblOmzetbelasting.Tijdvak=" & iTijdvak.ToString & ""

                    Me.sSelectieInfo &= vbCrLf & "- tijdvak: " & tijdvak.Content.ToString().ToLower
                    ' Once a tijdvak is chosen, the declaration ID and Verzonden are added to both
                    ' SELECT and GROUP BY, so each declaration keeps its own row and the
                    ' double-click can return its ID.
                    sSelect &= ", tblOmzetbelasting.ID, tblOmzetbelasting.Verzonden"
                    sGroupBy &= ", tblOmzetbelasting.ID, tblOmzetbelasting.Verzonden"

                    ' The status filter only applies together with a tijdvak; -1 records that
                    ' every status is shown.
                    If Not optStatusAlle.IsChecked Then
                        Dim iVerzonden As Integer = 0
                        Dim sVerzonden As String = ""
                        If Me.optStatusVerzonden.IsChecked Then
                            iVerzonden = 1
                            sVerzonden = "verzonden"
                        ElseIf Me.optStatusNietVerzonden.IsChecked Then
                            iVerzonden = 0
                            sVerzonden = "niet verzonden"
                        End If
                        Me.pubiVerzonden = iVerzonden
                        sWhereOBVerzonden = " AND Verzonden=" & iVerzonden.ToString & ""

                        Me.sSelectieInfo &= vbCrLf & "- status: " & sVerzonden
                    Else
                        Me.pubiVerzonden = -1
                        sWhereOBVerzonden = ""
                    End If
                Else
                    Me.pubiTijdvak = 0
                    sWhereOBTijdvak = ""
                End If
            Else
                ' -1 records "all periods" so ContentRendered can restore that option next time.
                Me.pubiAangifteperiode = -1
                sWhereOBPeriode = ""

            End If
        Else
            ' Without the declaration option none of the year, period, tijdvak or status
            ' conditions is added.
            Me.pubbKlantenMet = False
        End If

        ' 1=1 lets every condition start with " AND", whichever of them are empty.
        sWhere = " WHERE 1=1 " & sWhereVervallen & sWhereParticulieren & sWhereOB & sWhereOBJaar & sWhereOBPeriode & sWhereOBTijdvak & sWhereOBVerzonden

        sSQL = sSelect & sFrom1 & sFrom2 & sWhere & sGroupBy

        ' Status alleen tonen als met aangifte is gekozen en op tijdvak is gefilterd
        Dim columnStats As SortableWPFGridView.SortableGridViewColumn = Nothing
        ' The Status column is looked up by its header and shown only when filtering on a tijdvak,
        ' because only then does the query return Verzonden.
        Dim myView As GridView = TryCast(Me.lvwMatches.View, GridView)
        If myView IsNot Nothing Then
            For Each column As SortableWPFGridView.SortableGridViewColumn In myView.Columns
                If column.Header = "Status" Then
                    columnStats = column
                    Exit For
                End If
            Next
        End If

        If columnStats IsNot Nothing Then
            If sWhereOBTijdvak <> "" Then
                ' Width 0 hides the column without removing it from the grid.
                columnStats.Width = 55
            Else
                columnStats.Width = 0
            End If
        End If

        If Me.sSelectieInfo <> "" Then
            Me.sSelectieInfo = "Gefilterd op:" & Me.sSelectieInfo
        End If

        ' A new table is made each time, so views that other code still holds on the previous
        ' table are not changed by the reload.
        Me.PMdtRelaties = New DataTable

        Me.PMdb.GetData(sSQL, Me.PMdtRelaties)
    End Sub

    Private Sub txtZoekTekst_TextChanged(sender As Object, e As TextChangedEventArgs)
        Me.ZetDefaultView()
    End Sub

    Private Sub chkVervallen_Checked(sender As Object, e As RoutedEventArgs)
        Me.VulDataTableRelaties()
        Me.ZetDefaultView()
    End Sub

    ''' <summary>
    ''' An empty search binds the whole table. Otherwise a copy of PMdtRelaties gets a RowFilter, so
    ''' the unfiltered data stays intact for the next keystroke.
    ''' </summary>
    Private Sub ZetDefaultView()
        If Me.txtZoekTekst.Text.Trim() = "" Then
            Me.PMdtRelaties.DefaultView.Sort = "Zoekcode ASC"
            Me.lvwMatches.DataContext = Me.PMdtRelaties.DefaultView
            Exit Sub
        End If


        ' Toepassen filter
        ' Where uit de SQL gehaald en in de View gezet.
        Dim sZoek As String = MaakFilterWaarde(Me.txtZoekTekst.Text.Trim)
        Dim sWhere As String = ""
        ' optLiRe matches the start of any of six columns, optOveral matches anywhere in them, and
        ' otherwise only the start of Zoekcode counts; for example "ker" finds Zoekcode "Kerkhof"
        ' in all modes but "Bakker" only with optOveral.
        If Me.optLiRe.IsChecked Then
            sWhere = "(Zoekcode LIKE '" + sZoek + "%') OR (BedrijfsNaam LIKE '" + sZoek + "%') OR (KlantNr LIKE '" + sZoek + "%') OR (VestAdres LIKE '" + sZoek + "%') OR (VestPC LIKE '" + sZoek + "%') OR (VestPlaats LIKE '" + sZoek + "%')"
        ElseIf Me.optOveral.IsChecked Then
            sWhere = "(Zoekcode LIKE '%" + sZoek + "%') OR (BedrijfsNaam LIKE '%" + sZoek + "%') OR (KlantNr LIKE '%" + sZoek + "%') OR (VestAdres LIKE '%" + sZoek + "%') OR (VestPC LIKE '%" + sZoek + "%') OR (VestPlaats LIKE '%" + sZoek + "%')"
        Else
            sWhere = "(Zoekcode LIKE '" + sZoek + "%')"
        End If

        Dim dtFiltertable As DataTable = New DataTable
        dtFiltertable = Me.PMdtRelaties.Copy
        dtFiltertable.DefaultView.RowFilter = sWhere
        dtFiltertable.DefaultView.Sort = "Zoekcode ASC"
        Me.lvwMatches.DataContext = dtFiltertable.DefaultView
        Me.PMmisc.DoEvents()
        ' Walks the rebuilt rows and marks the search text in them.
        FindListViewItem(Me.lvwMatches)
    End Sub

    ''' <summary>
    ''' Prepares text for a DataView LIKE expression: quotes are doubled and the wildcard and
    ''' bracket characters are put in brackets, so they are matched literally. "O'Brien 5%" becomes
    ''' "O''Brien 5[%]".
    ''' </summary>
    Private Function MaakFilterWaarde(ByVal sWaarde As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In sWaarde
            Select Case c
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Recursive depth-first walk of the visual tree that hands the ListViewItems it reaches to
    ''' HighlightText.
    ''' </summary>
    Public Sub FindListViewItem(ByVal obj As DependencyObject)
        For i = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1
            Dim itm As System.Windows.Controls.ListViewItem = TryCast(obj, System.Windows.Controls.ListViewItem)
            If itm IsNot Nothing Then
                HighlightText(itm)
            End If
            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
        Next
    End Sub

    ''' <summary>
    ''' Recurses through the item's visual children until it reaches TextBlocks, then rebuilds each
    ''' TextBlock's inlines so that every case-insensitive match of the raw search text is drawn in
    ''' dark red.
    ''' </summary>
    Private Sub HighlightText(ByVal itx As Object)
        If itx IsNot Nothing Then
            If TypeOf (itx) Is TextBlock Then
                ' The capture group makes Split keep the matched parts: searching "an" in
                ' "Janssen" gives "J", "an" and "ssen", and only "an" is coloured.
                zoekRegex = New Regex("(" & Regex.Escape(Me.txtZoekTekst.Text) & ")", RegexOptions.IgnoreCase)
                Dim txt As TextBlock = TryCast(itx, TextBlock)
                ' With an empty search the text is put back as one plain inline, which removes
                ' earlier colouring.
                If Me.txtZoekTekst.Text.Length = 0 Then
                    Dim ttext As String = txt.Text
                    txt.Inlines.Clear()
                    txt.Inlines.Add(ttext)
                    Exit Sub
                End If
                Dim words As String() = zoekRegex.Split(txt.Text)
                txt.Inlines.Clear()
                For Each word As String In words
                    If zoekRegex.Match(word).Success Then
                        Dim rnWoord As Run = New Run(word)
                        rnWoord.Foreground = System.Windows.Media.Brushes.DarkRed
                        txt.Inlines.Add(rnWoord)
                    Else
                        txt.Inlines.Add(word)
                    End If
                Next
            Else
                For i = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies RelatieID, Zoekcode and BedrijfsNaam from the selected row and closes the window; if
    ''' reading them fails, the outputs are reset and the window stays open.
    ''' </summary>
    Private Sub lvwMatches_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim PMdr As DataRow = PMmisc.GetSelectedDataRowFromListView(Me.lvwMatches)
            Me.pubLngRelatieID = PMmisc.GetValueFromSelectedRow(PMdr, "RelatieID")
            Me.pubsZoekcode = PMmisc.GetValueFromSelectedRow(PMdr, "Zoekcode").ToString()
            Me.pubsBedrijfsNaam = PMmisc.GetValueFromSelectedRow(PMdr, "BedrijfsNaam").ToString()
            ' The ID column exists only when the query filtered on a tijdvak; if it is absent,
            ' pubiAangifteID keeps its value.
            Try
                Me.pubiAangifteID = PMmisc.GetValueFromSelectedRow(PMdr, "ID")
            Catch ex As Exception
            End Try

        Catch ex As Exception
            Me.pubLngRelatieID = 0
            Me.pubsZoekcode = ""
            Me.pubsBedrijfsNaam = ""
            Me.pubiAangifteID = 0
            Exit Sub
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' The tooltip shows the active filters when there are rows, none when rows are shown without
    ''' filters, and "Geen resultaten" when the list is empty.
    ''' </summary>
    Private Sub lvwMatches_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs)
        If Me.sSelectieInfo <> "" And Not Me.lvwMatches.Items.Count = 0 Then
            Me.lvwMatches.ToolTip = Me.sSelectieInfo
        ElseIf Not Me.lvwMatches.Items.Count = 0 Then
            Me.lvwMatches.ToolTip = Nothing
        Else
            Me.lvwMatches.ToolTip = "Geen resultaten"
        End If
    End Sub

    ''' <summary>
    ''' Closing without a choice, for example with the close button, clears the other outputs, so
    ''' the public fields never hold values that do not belong to pubLngRelatieID.
    ''' </summary>
    Private Sub frmKiesRelatie_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If Me.pubLngRelatieID = 0 Then
            Me.pubsZoekcode = ""
            Me.pubsBedrijfsNaam = ""
            Me.pubiAangifteID = 0
        End If
    End Sub
End Class
