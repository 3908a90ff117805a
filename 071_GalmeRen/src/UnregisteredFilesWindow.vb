' Code-behind for a WPF window that lists files in a relation's digital dossier folder that are
' not yet registered, lets the user filter and tick them, and hands the ticked rows to a
' multi-registration dialog. After the window renders, a file search fills virtualPMdt, whose
' DefaultView is the list view's DataContext. Searching sets a row filter on that view and colours
' matches inside the visible rows. The Registreren column holds the tick state and drives the
' counters and button states. Rows registered successfully are removed from the table, and on
' closing the parent dossier form is reloaded only if something was registered.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX

Public Class UnregisteredFilesWindow
    Implements INotifyPropertyChanged
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly ClsDocmanagement As New BRANODEX.File.DocMaker.ClsDocMakerGeneral
    Private ReadOnly ClsPMDocMakerFileSearch As New BRANODEX.File.DocMaker.ClsFileSearch
    Private PMdb As DataBase = Nothing
    Private frm As New frmMsgBox
    Private PMdtdocs As DataTable = Nothing
    ''' <summary>
    ''' Backing table for the list view; a file search in ContentRendered replaces the instance
    ''' built in the constructor. Registreren holds each row's tick state.
    ''' </summary>
    Public virtualPMdt As New DataTable
    Private virtualID As Integer = Nothing
    'Vanuit het dossierform:
    Public pub_sDigDos As String = "" 'Ophalen uit DEF
    Public pub_iRelatieID As Integer = Nothing
    Public pub_sZoekCode As String = ""
    ''' <summary>
    ''' Set after a successful registration; the Closing handler uses it to decide whether the
    ''' parent dossier is reloaded.
    ''' </summary>
    Private pub_bIsErGeregistreerdJN As Boolean = False

    Public parentFormRelatieDossier As frmRelatieDossier = Nothing

#Region "zoektekst properties"
    Private _zoektekst As String
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Public Property Zoektekst() As String
        Get
            Return _zoektekst
        End Get
        Set(ByVal value As String)
            ' Each assignment, for example from a binding, runs the search at once.
            Me._zoektekst = value
            txtZoekTekst_Zoeken()
        End Set
    End Property
#End Region

    Public Sub New()
        InitializeComponent()
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        Me.pub_sDigDos = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier

        ' Columns added by name only are string columns; only the two date columns are typed as
        ' DateTime, next to their string forms, which the search filter reads.
        virtualPMdt.Columns.Add("virtualID")
        virtualPMdt.Columns.Add("Registreren")
        virtualPMdt.Columns.Add("DocumentPad")
        virtualPMdt.Columns.Add("DocumentNaam")
        virtualPMdt.Columns.Add("AanmaakDatumString")

        Dim dtcAanmaakDatum = New DataColumn("AanmaakDatum")
        dtcAanmaakDatum.DataType = Type.GetType("System.DateTime")
        virtualPMdt.Columns.Add(dtcAanmaakDatum)

        virtualPMdt.Columns.Add("WijzigingsDatumString")
        Dim dtcWijzigingsDatum = New DataColumn("WijzigingsDatum")
        dtcWijzigingsDatum.DataType = Type.GetType("System.DateTime")
        virtualPMdt.Columns.Add(dtcWijzigingsDatum)
    End Sub

    Private Sub frmOngeregistreerdeBestanden_ContentRendered(sender As Object, e As EventArgs)
        pmDialogHeader.Title = "Ongeregistreerde bestanden in dossier van " & Me.pub_sZoekCode
        ' The folder searched is the dossier root joined with the search code, so the relation's
        ' files must sit in a subfolder named after that code.
        virtualPMdt = ClsPMDocMakerFileSearch.Dt_OngeregistreerdeBestanden(IO.Path.Combine(Me.pub_sDigDos, Me.pub_sZoekCode), Me.pub_sZoekCode)
        'Als de datatable geen datarows bevat, wordt de usercontrol gesloten
        virtualPMdt.DefaultView.Sort = "DocumentPad"
        virtualPMdt.DefaultView.Sort = "DocumentNaam"
        ' An empty result hides the message form, restores the cursor, tells the user and closes
        ' the window.
        If virtualPMdt.Rows.Count = 0 Then
            frm.Hide()
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Er zijn geen ongeregistreerde bestanden gevonden.", MessageBoxButton.OK, Me)
            Me.Close()
        End If
        Me.lvwRegistratiesGeen.DataContext = virtualPMdt.DefaultView
        CountSelectedRecords()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub VulDataTableBestandsregistraties()
        Dim strSQL As String = " SELECT Doc_id, Rel_Id, Naam, Pad FROM tblDocs WHERE Rel_Id=" & Me.pub_iRelatieID & ""
        Try
            PMdtdocs = New DataTable
            PMdb.GetData(strSQL, PMdtdocs)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The file count is the number of list items, so it follows the current filter, while the
    ''' ticked count comes from all rows with Registreren True, filtered or not. For example 5 items
    ''' with 0 ticked shows "5; 0 bestanden geselecteerd", and 1 item with 0 ticked shows "geen
    ''' bestanden geselecteerd".
    ''' </summary>
    Private Sub CountSelectedRecords()
        If Me.lvwRegistratiesGeen.HasItems Then
            Me.cmdSelectAll.IsEnabled = True
            Dim lstItemsAantal As Integer = Me.lvwRegistratiesGeen.Items.Count
            Dim aantalAangevinkt As Integer = 0
            Dim drow As DataRow
            Try
                Dim rows() As DataRow = Me.virtualPMdt.Select("Registreren=True")
                For Each drow In rows
                    aantalAangevinkt += 1
                Next
            Catch ex As Exception
            End Try
            If (Not lstItemsAantal = 1) And (Not aantalAangevinkt = 1) Then
                Me.txtCountSelected.Text = "Aantal ongeregistreerde bestanden: " & lstItemsAantal.ToString & "; " & aantalAangevinkt.ToString & " bestanden geselecteerd"
            ElseIf (Not lstItemsAantal = 1) And (aantalAangevinkt = 1) Then
                Me.txtCountSelected.Text = "Aantal ongeregistreerde bestanden: " & lstItemsAantal.ToString & "; 1 bestand geselecteerd"
            ElseIf (lstItemsAantal = 1) And (aantalAangevinkt = 0) Then
                Me.txtCountSelected.Text = "Aantal ongeregistreerde bestanden: " & lstItemsAantal.ToString & "; geen bestanden geselecteerd"
            ElseIf (lstItemsAantal = 1) And (aantalAangevinkt = 1) Then
                Me.txtCountSelected.Text = "Aantal ongeregistreerde bestanden: " & lstItemsAantal.ToString & "; 1 bestand geselecteerd"
            End If
            ' Register and deselect-all are enabled only when at least one row is ticked.
            If aantalAangevinkt > 0 Then
                Me.cmdAllesRegistreren.IsEnabled = True
                Me.cmdDeSelectAll.IsEnabled = True
            Else
                Me.cmdAllesRegistreren.IsEnabled = False
                Me.cmdDeSelectAll.IsEnabled = False
            End If
        Else
            Me.cmdAllesRegistreren.IsEnabled = False
            Me.cmdSelectAll.IsEnabled = False
            Me.cmdDeSelectAll.IsEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Makes user text literal inside a DataColumn expression LIKE pattern: wildcard and bracket
    ''' characters are wrapped in brackets and a single quote is doubled. For example "50%" becomes
    ''' "50[%]" and "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Function EscapeFilterValue(ByVal value As String) As String
        Dim sb As New Text.StringBuilder
        For Each c As Char In value
            Select Case c
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function
    Private Sub txtZoekTekst_Zoeken()
        'De tekst wordt opgezocht in de naam, het pad, de aanmaakdatum en de datum wijziging
        If txtZoekTekst.Text.Trim = "." Then
            txtZoekTekst.Text = "Foute invoer; begin niet met een punt in uw zoektekst..."
            txtZoekTekst.SelectAll()
            Exit Sub
        End If
        Dim strSQL As String = ""
        Try
            If txtZoekTekst.Text.Trim <> "" Then
                Dim sZoek As String = EscapeFilterValue(txtZoekTekst.Text.Trim)
                ' One search term is matched as a substring of the name, the path or either date
                ' string, for example "2023" finds every file whose creation or change date string
                ' holds that year. An empty text leaves the filter empty, which shows all rows.
                strSQL = "((DocumentNaam LIKE '%" & sZoek & "%') OR (DocumentPad LIKE '%" & sZoek & "%') OR (AanmaakDatumString LIKE '%" & sZoek & "%') OR (WijzigingsDatumString LIKE '%" & sZoek & "%'))"
            End If
            strSQL = strSQL.Replace(")(", ") AND (")
            virtualPMdt.DefaultView.RowFilter = strSQL
            ' The sort is on the date string, so the order is textual and follows the string
            ' format of the date.
            virtualPMdt.DefaultView.Sort = "AanmaakDatumString DESC"
            lvwRegistratiesGeen.DataContext = virtualPMdt.DefaultView
            PMmisc.DoEvents()
            FindListViewItem(Me.lvwRegistratiesGeen, txtZoekTekst)
        Catch ex As Exception
            ' A filter expression that still fails to parse unbinds the list rather than showing
            ' stale rows.
            lvwRegistratiesGeen.DataContext = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Walks the visual tree recursively and hands each ListViewItem it meets to the highlighter.
    ''' </summary>
    Public Sub FindListViewItem(ByVal obj As DependencyObject, ByVal myTxtBox As TextBox)
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1
            Dim itm As ListViewItem = TryCast(obj, ListViewItem)
            If itm Is Nothing = False Then
                HighlightTextZoekTekst(itm, myTxtBox)
            End If
            FindListViewItem(VisualTreeHelper.GetChild(obj, i), myTxtBox)
        Next
    End Sub
    Private zoekRegex As Regex
    Private Sub HighlightTextZoekTekst(ByVal itx As Object, ByVal myTxtBox As TextBox)
        ' Each call, including every recursive one, clears all ticks and refreshes the counters,
        ' so running a search drops earlier selections.
        cmdDeSelectAll_Click(Nothing, Nothing)
        If itx IsNot Nothing Then
            If TypeOf itx Is TextBlock Then
                'captured group (brackets!), so matching entries will be present in the array
                Dim sSearchTerm As String = Regex.Escape(myTxtBox.Text)
                zoekRegex = New Regex("(" & sSearchTerm & ")", RegexOptions.IgnoreCase)

                Dim txb As TextBlock = TryCast(itx, TextBlock)
                'Check for empty TextBox
                Dim strText As String
                If myTxtBox.Text.Length = 0 Then
                    strText = txb.Text
                    txb.Inlines.Clear()
                    txb.Inlines.Add(strText)
                    Exit Sub
                End If
                ' Because the pattern is one capturing group, Split keeps the matches in the
                ' array. For "rapport.docx" and search "port" the parts are "rap", "port" and
                ' ".docx", and only "port" is added as a dark red Run.
                Dim results() As String = zoekRegex.Split(txb.Text)

                txb.Inlines.Clear()
                For Each result As String In results
                    If zoekRegex.Match(result).Success Then
                        Dim value As New Run(result) With {.Foreground = Brushes.DarkRed}
                        txb.Inlines.Add(value)
                    Else
                        txb.Inlines.Add(result)
                    End If
                Next
            Else
                ' Anything that is not a TextBlock is searched through its visual children until
                ' TextBlocks are reached.
                For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                    HighlightTextZoekTekst(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i), myTxtBox)
                Next
            End If
        End If
    End Sub
    Private Sub chk1_Click(sender As Object, e As RoutedEventArgs)
        Try
            'This function will traverse the visual tree upwards until it finds a ListViewItem then it should work.
            Dim dp As DependencyObject = DirectCast(sender, DependencyObject)

            ' Climbs from the clicked checkbox to its ListViewItem and then on to the owning
            ' ListView, so that ticking a box also selects that row.
            While dp IsNot Nothing AndAlso Not (TypeOf dp Is ListViewItem)
                dp = VisualTreeHelper.GetParent(dp)
            End While

            Dim lvi As ListViewItem = DirectCast(dp, ListViewItem)

            While dp IsNot Nothing AndAlso Not (TypeOf dp Is ListView)
                dp = VisualTreeHelper.GetParent(dp)
            End While

            Dim listView As ListView = DirectCast(dp, ListView)
            ' If no ListViewItem was found, lvi is Nothing and this line throws; the exception is
            ' swallowed and the counters are still refreshed below.
            listView.SelectedItem = lvi.Content
        Catch ex As Exception

        End Try
        CountSelectedRecords()
    End Sub
    Private Sub lvwRegistratiesGeen_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        If Me.lvwRegistratiesGeen.Items.Count <> 0 Then
            'Controleer of de muisklik gebeurt is op een listviewitem, als dat zo is dan bestand openen
            Try
                Dim dp As DependencyObject = TryCast(e.OriginalSource, DependencyObject)

                If dp IsNot Nothing Then
                    ' Only a double click inside a row opens a file; clicks on headers or empty
                    ' space find no ListViewItem and do nothing.
                    While dp IsNot Nothing
                        If TypeOf dp Is ListViewItem Then imgBestandOpenen_MouseLeftButtonUp(Nothing, Nothing) : Exit Sub
                        dp = VisualTreeHelper.GetParent(dp)
                    End While
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub imgBestandOpenen_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        Try
            ' The file opened is the selected row, not necessarily the element that was clicked;
            ' with no selection the lookup fails and nothing happens.
            Dim sPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwRegistratiesGeen), "DocumentPad").ToString()
            Dim sNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwRegistratiesGeen), "DocumentNaam").ToString()
            ClsDocmanagement.OpenBestand(sPad, sNaam)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        'Alle rijen gefilterd op zoekstring selecteren
        Try
            Dim strSQL As String = ""
            ' Builds the same filter as the search, so only rows matching the current search text
            ' are ticked and hidden rows stay unticked.
            Dim sZoek As String = EscapeFilterValue(txtZoekTekst.Text.Trim)
            strSQL = "((DocumentNaam LIKE '%" & sZoek & "%') OR (DocumentPad LIKE '%" & sZoek & "%') OR (AanmaakDatumString LIKE '%" & sZoek & "%') OR (WijzigingsDatumString LIKE '%" & sZoek & "%'))"
            Dim rowsViewed() As DataRow = Me.virtualPMdt.Select(strSQL)
            For Each row As DataRow In rowsViewed
                row("Registreren") = True
            Next
        Catch ex As Exception
        End Try
        CountSelectedRecords()
    End Sub
    Private Sub cmdDeSelectAll_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        'Alle rijen deselecteren
        Try
            ' Clears the tick on every row of the table, whether or not the filter shows it.
            For Each row As DataRow In Me.virtualPMdt.Rows
                row.Item("Registreren") = False
            Next
        Catch ex As Exception
        End Try
        CountSelectedRecords()
    End Sub
    Private Sub cmdAllesRegistreren_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' The register button is enabled only when at least one row is ticked, so this selection
        ' is not empty when CopyToDataTable runs.
        Dim rows As DataRow() = virtualPMdt.Select("Registreren=True")
        ' The dialog receives a copy, so changes in the dialog do not touch virtualPMdt; the
        ' original rows are kept for removal afterwards.
        Dim dtaSelection As DataTable = rows.CopyToDataTable()

        Dim frmMulti As New BRANODEX.File.DocMaker.frmMultiDocRegistratieControl With {.pub_dtDocs = dtaSelection, .pub_iRelatieID = Me.pub_iRelatieID, .pub_bBlokkeerMetaInvoerJN = False}

        frmMulti.pub_sStandaardtekst = "Multi-registratie uit dossier d.d. " & Date.Today.ToShortDateString()
        frmMulti.ShowDialog()
        If frmMulti.pub_bSuccesvolJN Then
            Try
                ' Delete only marks the rows; AcceptChanges then removes them from the table and
                ' the view.
                For Each row As DataRow In rows
                    row.Delete() 'Uit datatable halen
                Next
            Catch ex As Exception
            End Try
            virtualPMdt.AcceptChanges()
            Me.pub_bIsErGeregistreerdJN = True
            CountSelectedRecords()
        End If
    End Sub
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/handleiding/ongeregistreerde-bestanden")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores the parent form's opacity and reloads its dossier when files were registered. If no
    ''' parent form was set, the access throws and the exception is swallowed.
    ''' </summary>
    Private Sub frmOngeregistreerdeBestanden_Closing(sender As Object, e As CancelEventArgs)
        Try
            Me.frm.Close()
            If Me.parentFormRelatieDossier.IsLoaded = True Then
                If Me.pub_bIsErGeregistreerdJN = True Then
                    Me.parentFormRelatieDossier.LoadDossier()
                End If
                Me.parentFormRelatieDossier.Opacity = 1
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
