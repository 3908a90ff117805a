Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media

''' <summary>Deze class verzorgt de selecties en het openen van de werkprogramma's vanuit het auditplan.
''' </summary>
Partial Public Class DeadlinesWindow

    'Declaratie met levenduur van de form
    Private PMdb As BRANODEX.DataBase = Nothing         'Wordt beschikbaar gemaakt in de new sub
    Private ReadOnly PMGetData As New ClsDatatables   'Declarations of PM_Database.
    Private PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New ClsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies

    'Declaraties voor eigen gebruik
    Private PMdtData As DataTable = Nothing

#Region "Start en sluiten"
    'Start van de form
    Sub New()

        'Forms initialiseren
        InitializeComponent()

        'Deze code maakt een database-object aan. Dit object is nodig voor de connecties met de PMdb
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString) 'Enige veld dat invulbaar is indien nodig
    End Sub

    ''' <summary>
    ''' The handler is detached so that setting index 0 ("Alle") does not start a load before
    ''' cmbJaar has been filled.
    ''' </summary>
    Private Sub frmAPDeadlines_ContentRendered(sender As Object, e As EventArgs)

        'Startwaarde selecteren van cmbTermijn
        RemoveHandler cmbTermijn.SelectionChanged, AddressOf cmbTermijn_SelectionChanged 'Om een laadslag te voorkomen wordt het eventhandler tijdelijk geschrapt.
        cmbTermijn.SelectedIndex = 0
        AddHandler cmbTermijn.SelectionChanged, AddressOf cmbTermijn_SelectionChanged

        'callen onderliggende procedures
        VulComboAPJaarlijst()
        ' Must run after VulComboAPJaarlijst, because the year is read from the selected row of
        ' cmbJaar.
        VulDataTableDeadlines()
    End Sub

    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        VulDataTableDeadlines()
    End Sub

    Private Sub cmbTermijn_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Before the first load there is no table to filter, so it is fetched first; that load
        ' also applies the filter.
        If PMdtData Is Nothing Then
            VulDataTableDeadlines()
            Exit Sub
        Else
            FilterDT()
        End If

    End Sub

    Private Sub cmdVerversen_Click(sender As Object, e As RoutedEventArgs)

        ' VulDataTableDeadlines already filters on the current Termijn choice; the index is only
        ' restored afterwards.
        Dim iKeepSelection As Integer = cmbTermijn.SelectedIndex
        VulDataTableDeadlines()
        cmbTermijn.SelectedIndex = iKeepSelection
    End Sub
#End Region

#Region "Vullen combo en listview."
    Private Sub lvwAPLijst_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        If lvwAPLijstGegroepeerd.Items.Count = 0 Then Exit Sub

        Dim ofe As DependencyObject = TryCast(e.OriginalSource, DependencyObject)

        If ofe Is Nothing Then
            Exit Sub
        End If

        ' Walks up the visual tree from the clicked element, so only a double-click inside a
        ' ListViewItem opens a work programme; clicks on headers or empty space end without
        ' action.
        Dim d As DependencyObject = ofe
        Do While d IsNot Nothing
            If TypeOf d Is ListViewItem Then

                ' Any error while reading the row or opening the window is shown to the user in a
                ' message box.
                Try
                    'Ophalen relatieID, StartWPEenheid, ZoekCode en BedrijfsNaam van het geselecteerde item in de listview
                    Dim iSelectedRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAPLijstGegroepeerd), "RelatieID")

                    'Ophalen geselecteerd jaar in basis van de geselecteerde zoekcode verkrijgen
                    Dim iSelectedJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAPLijstGegroepeerd), "Jaar")
                    Dim sSelectedZoekCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAPLijstGegroepeerd), "Zoekcode").ToString
                    Dim sSelectedBedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAPLijstGegroepeerd), "BedrijfsNaam").ToString

                    'Haal de GebruikersStatus, iPersoonID op voor de verdere procedure
                    Dim iSelectedPersoonID As Integer
                    iSelectedPersoonID = App.PersoonID
                    Dim sGebruikerStatus As String = FunctiesLocal.BepaalGebruikersStatus(PMdb, iSelectedPersoonID)

                    'De GeleideJRFormulierenID inlezen en proberen te converteren naar integer.
                    Dim iFormulierID As Integer = 0
                    ' This column may be missing or not convertible; the ID then stays 0.
                    Try
                        iFormulierID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAPLijstGegroepeerd), "GeleideJRFormulierenID")

                    Catch ex As Exception
                        'Niets aanmaken,
                    End Try

                    'Het InstructieID inlezen
                    Dim iInstructieID As Integer = 0
                    Try
                        iInstructieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAPLijstGegroepeerd), "InstructieID")

                    Catch ex As Exception
                        'Niets aanmaken,
                    End Try


                    'Roep de procedure aan voor het openen van het WP-formulier
                    SelectWPInfrmAuditPlan(iSelectedRelatieID, sSelectedZoekCode, sSelectedBedrijfsNaam, iSelectedJaar, iSelectedPersoonID, sGebruikerStatus, iInstructieID, iFormulierID)
                Catch ex As Exception
                    Me.Cursor = System.Windows.Input.Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("Het werkprogramma kon niet worden geopend." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                End Try
                Exit Do
            End If
            d = VisualTreeHelper.GetParent(d)
        Loop
    End Sub

    Private Sub VulComboAPJaarlijst()
        ' Only the five most recent years with data are offered, newest first; the year is cast to
        ' text for display and selection.
        Dim sSQL As String = " SELECT Top 5 CAST([Jaar] AS VARCHAR) AS Jaar " &
                                "FROM tblGeleideAccControle " &
                                "GROUP BY jaar " &
                                "HAVING jaar Is Not Null " &
                                "ORDER BY jaar DESC" 'DA: Vul een Dataset met alle Jaren ivm selectie DT per jaar
        Dim dtJaren As New DataTable
        PMdb.GetData(sSQL, dtJaren)

        ' Detached so filling the combo does not trigger a load; the caller loads afterwards.
        RemoveHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged 'Om een laadslag te voorkomen wordt het eventhandler tijdelijk geschrapt.
        cmbJaar.DataContext = dtJaren
        Me.cmbJaar.DisplayMemberPath = dtJaren.Columns("Jaar").ToString
        Me.cmbJaar.SelectedValuePath = dtJaren.Columns("Jaar").ToString
        Me.cmbJaar.SelectedIndex = 0
        AddHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
    End Sub

    Private Sub VulDataTableDeadlines()
        'Ophalen van het geselecteerde jaar
        Dim iSelectedYear As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar")

        'Vullen DT
        PMdtData = Nothing
        PMdtData = PMGetData.DTDeadlines(PMdb, iSelectedYear)

        'Event top filteren
        FilterDT()
    End Sub

    'PROCEDURE TOEGEVOEGD OM DE DT MET EXTRA FUNCTIONALITEIT PER KEUZE TE BEPERKEN
    Private Sub FilterDT()
        If PMdtData Is Nothing Then Exit Sub

        Dim sRowfilter As String = ""
        Dim sSelection As String = ""

        'Ophalen huidige slectie
        Dim itemCollection As ComboBoxItem = DirectCast(cmbTermijn.SelectedItem, ComboBoxItem)
        If itemCollection IsNot Nothing Then
            sSelection = itemCollection.Content.ToString()
        End If
        ' With no Termijn item selected, the view keeps its previous filter and count.
        If sSelection = "" Then Exit Sub

        'Ophalen datum van maandag deze week... (vrijdag geeft problemen bij volgende week)
        If sSelection = "Vandaag" Then
            sRowfilter = String.Format("DatumDeadline='{0:yyyy-MM-dd}'", Date.Today)

        ElseIf sSelection = "Deze week" Then
            ' The range starts today and stops before the TM date of this week in DatumTabel13, so
            ' the upper bound is exclusive.
            Dim iWeek As Integer = PMfuncties.GetWeekNumber(PMdb, Date.Today)
            Dim dtMaandag As Date = Convert.ToDateTime(PMdb.GetValue("TM", "DatumTabel13", "Jaar=" & PMfuncties.GetJaarNumber(PMdb, Date.Today) & "AND Week=" & iWeek & ""))
            sRowfilter = String.Format("DatumDeadline >= '{0:yyyy-MM-dd}' AND DatumDeadline < '{1:yyyy-MM-dd}'", Date.Today, dtMaandag)

        ElseIf sSelection = "Volgende week" Then
            Dim iWeek As Integer = PMfuncties.GetWeekNumber(PMdb, Date.Today.AddDays(7))
            Dim iJaar As Integer = PMfuncties.GetJaarNumber(PMdb, Date.Today.AddDays(7))
            ' The week of today + 7 days is looked up in its own week year; the range starts one day before
            ' Van, e.g. Van 8 January gives 7 January.
            Dim dtMaandag As Date = Convert.ToDateTime(PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & iJaar & "AND Week=" & iWeek & ""))
            Dim dtEindvolgendeweek As Date = Convert.ToDateTime(PMdb.GetValue("TM", "DatumTabel13", "Jaar=" & iJaar & "AND Week=" & iWeek & ""))
            sRowfilter = String.Format("DatumDeadline >= '{0:yyyy-MM-dd}' AND DatumDeadline < '{1:yyyy-MM-dd}'", dtMaandag.AddDays(-1), dtEindvolgendeweek) ' Vandaag = vanaf 0 uur vandaag achterstallig = terug tot en met voor vandaag (=gisteren)

        ElseIf sSelection = "Komende dertig dagen" Then
            ' Today is excluded and day 30 is included: on 1 March the range is 2 March to 31
            ' March.
            sRowfilter = String.Format("DatumDeadline > '{0:yyyy-MM-dd}' AND DatumDeadline <= '{1:yyyy-MM-dd}'", Date.Today, Date.Today.AddDays(30))

        ElseIf sSelection = "Tot einde jaar" Then
            ' Uses the current calendar year, not the year chosen in cmbJaar.
            Dim dtJaarEinde As Date = Convert.ToDateTime(Date.Now.Year & "/12/31")
            sRowfilter = String.Format("DatumDeadline >= '{0:yyyy-MM-dd}' AND DatumDeadline <= '{1: yyyy-MM-dd}'", Date.Today, dtJaarEinde)

        ElseIf sSelection = "Achterstallig" Then
            ' Overdue means strictly before today.
            sRowfilter = String.Format("DatumDeadline<'{0:yyyy-MM-dd}'", Date.Today)

        ElseIf sSelection = "Alles vanaf vandaag" Then
            sRowfilter = String.Format("DatumDeadline>='{0:yyyy-MM-dd}'", Date.Today)

        ElseIf sSelection = "Alle" Then
            ' An empty RowFilter shows every row of the loaded year.
            sRowfilter = ""

        End If

        'Ophalen DT met RowFilter
        PMdtData.DefaultView.RowFilter = sRowfilter
        ' Always sorted on deadline ascending, whatever the filter.
        PMdtData.DefaultView.Sort = "DatumDeadline ASC"
        Dim sortAndFilterSource As CollectionViewSource = Me.Resources("GroupSource")
        ' The list is bound to GroupSource, so assigning the view here refreshes the list.
        sortAndFilterSource.Source = PMdtData.DefaultView

        'Statusregel vullen.
        Me.txtCount.Text = "Aantal wekkers/deadlines in huidige lijst: " & PMdtData.DefaultView.Count.ToString
    End Sub
#End Region

    Private Sub SelectWPInfrmAuditPlan(ByVal iSelectedRelatieID As Integer, ByVal sSelectedZoekCode As String, ByVal sSelectedBedrijfsNaam As String, ByVal iSelectedJaar As Integer, ByVal iSelectedPersoonID As Integer, ByVal sGebruikerStatus As String, ByVal iSelectedInstructieID As Integer, ByVal iFormulierID As Integer)
        'Busy cursor
        Me.Cursor = Cursors.Wait
        ' OverrideCursor shows the wait cursor over every window of the application until it is
        ' reset.
        Mouse.OverrideCursor = Me.Cursor

        'Opent het geselecteerde WP, gekoppeld aan de relatie
        Dim frmMain As New AuditPlanWindow With {
            .pub_iRelatieID = iSelectedRelatieID,
            .pub_iSelectieJaar = iSelectedJaar,
            .pub_iInstructieID = iSelectedInstructieID,
            .pub_sZoekCode = sSelectedZoekCode
        }
        'Vullen van de klantnummer om bij standaardwaarden te kunnen (extern) zonder problemen.
        frmMain.pub_sKlantNr = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & iSelectedRelatieID & "").ToString
        frmMain.pub_sBedrijfsNaam = sSelectedBedrijfsNaam

        frmMain.pub_GebruikerStatus = sGebruikerStatus
        frmMain.pub_iFormulierID = iFormulierID
        frmMain.pub_GebruikerPersoonID = iSelectedPersoonID
        Me.ShowInTaskbar = True
        frmMain.Show()
        frmMain.BringIntoView()
        ' Counts open windows; the Closing handlers lower it again and the process ends at 0.
        App.app_iNumberOfOpenedWindows += 1

        'Busy cursor
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub frmAPDeadlines_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        Dim girdView As System.Windows.Controls.GridView = TryCast(lvwAPLijstGegroepeerd.View, System.Windows.Controls.GridView)
        For Each column As GridViewColumn In girdView.Columns

            ' Klant keeps its width. The other columns take a share of the window width: at 800
            ' wide, Formulier 160, Instructie 240, Medewerker 80, Type 120.
            If column.Header.ToString = "Klant" Then
            ElseIf column.Header.ToString = "Formulier" Then
                column.Width = e.NewSize.Width * 0.2
            ElseIf column.Header.ToString = "Instructie/controle/opdracht" Then
                column.Width = e.NewSize.Width * 0.3
            ElseIf column.Header.ToString = "Medewerker" Then
                column.Width = e.NewSize.Width * 0.1
            ElseIf column.Header.ToString = "Type" Then
                column.Width = e.NewSize.Width * 0.15
            End If
        Next
    End Sub

    Private Sub frmHelp(sender As Object, e As RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/record/audit-plan/handleiding-auditplan/deadlines-en-wekkers")
    End Sub

    Private Sub frmAPDeadlines_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        'Minder open vensters in verband met opruimen van variabelen in frmmainWP Closing
        App.app_iNumberOfOpenedWindows -= 1

        'Houdt de app open zolang er nog 1 vesnter (meestal het auditplan open is)
        If App.app_iNumberOfOpenedWindows = 0 Then
            ' Ends the process at once, so the closing and exit code of other windows and of the
            ' application does not run.
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End If
    End Sub
End Class
