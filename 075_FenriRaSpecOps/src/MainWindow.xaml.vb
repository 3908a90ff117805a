Imports BRANODEX
Imports BRANODEX.Domain
Imports System.Windows.Controls.Primitives
Imports System.Text
Imports System.Threading
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Configuration
Imports SortableWPFGridView
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Management
Imports System.Windows.Threading
Imports FenriRaSpecOps.clsFuncties
Imports System.Data.Odbc
Imports System.Runtime.CompilerServices
Imports ClosedXML.Excel

''' <summary>
''' Window for an administrator's maintenance tasks, arranged on tabs: system, licence and database
''' details, general maintenance (search codes, admin data, encryption keys, forced logoff, backup,
''' restore), work code maintenance, SQL scripts, a customer invoice data import from Excel, and a
''' repair action. Almost every query goes through PMdb. The risky actions first call
''' Check_Users_en_AdminPWD, and after they succeed they call WriteSpecOpsHistory. That call stores
''' a history row and reloads the history list, so the list stays current without a separate
''' refresh.
''' </summary>
Public Class SpecOpsWindow

    ''' <summary>
    ''' Main connection, opened in the constructor before any other member uses it. Nearly every
    ''' query, update, backup and history write runs through it. The restore closes it before
    ''' switching to master, and nothing in that method reopens it.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Second connection built from the same connection string. Only Check_Users_en_AdminPWD reads
    ''' through it, so the logged-in-users query gets its own reader and never shares PMdb.
    ''' </summary>
    Private PMdb2 As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Login name read once in the constructor. Every "Admin" check in the window is an exact,
    ''' case-sensitive string comparison against this value; it decides whether paths are shown and
    ''' whether a double-click opens a settings file.
    ''' </summary>
    Private sLogon As String = ""
    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMfuncties As New FenriRaSpecOps.clsFuncties
    Private PMScript As New FenriRaSpecOps.clsScript
    Private PMWerkcodesWijzigen As New FenriRaSpecOps.clsWerkcodesWijzigen
    Private PMAlgOnderhoud As New FenriRaSpecOps.clsAlgemeenOnderhoud
    ''' <summary>
    ''' Result of the last Excel import, bound to lvwImportKlantGegevens. It is Nothing before the
    ''' first import and is reset to Nothing at the start of each conversion. The checkbox handler,
    ''' the counter and the save handler all read its Aangevinkt column.
    ''' </summary>
    Private dtExcelKlantFactuurgegevens As System.Data.DataTable = Nothing
    ''' <summary>
    ''' Carries the computer name and the include-updates flag to the background thread through the
    ''' Arg field. The thread is started without an argument, so BG_GetPrograms reads these values
    ''' from the field, not from its parameter.
    ''' </summary>
    Private Structure Args
        Public ComputerName As String
        Public IncludeUpdates As Boolean
    End Structure
    ''' <summary>
    ''' Written on the UI thread in getSoftwareInfo before the thread starts, and read once by
    ''' BG_GetPrograms. Writing both fields before Thread.Start is what lets the worker see them.
    ''' </summary>
    Private Arg As Args

    ''' <summary>
    ''' Set by the Excel conversion when the file has a digital-invoice or auto-collection column;
    ''' each new conversion resets it to False first. The import loop treats presence of either
    ''' column as "something to import" for every row, and the save handler writes
    ''' IsDigitaalFactureren or Incasso only when the matching flag is True.
    ''' </summary>
    Private bFoundDigitaalFactureren As Boolean = False
    Private bFoundAutoIncasso As Boolean = False
    Private PMreparaties As New FenriRaSpecOps.clsReparatiecodes

    ''' <summary>
    ''' Signature used with Dispatcher.Invoke to pass the program list from the background thread to
    ''' GetProgramsFinished on the UI thread, where the ListView may be changed.
    ''' </summary>
    Private Delegate Sub ProgramsFinishedCallback(ByVal Results As List(Of clsInstalledProgramms))

#Region "INITIALISATIE VORM"
    ''' <summary>
    ''' InitializeComponent
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' De aanroep is vereist door de ontwerpfunctionaliteit.
        InitializeComponent()

        ' Maak verbinding met de database.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Maak een 2e connectie met de database (t.b.v. specifieke actieve gebruikers-controle).
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        'Verkrijg inlognaam m.b.v. PersoneelID
        Dim sDatabase As String = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam
        ' The person ID comes from the application object. The same value is used for the login
        ' lookup below and, in the visibility check, compared as a number.
        Dim iPersoneelID As Long = App.PersoonID
        ' The numeric ID is concatenated straight into the filter. The name that comes back is
        ' kept in sLogon, and every later "Admin" test depends on this single lookup.
        sLogon = PMdb.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID=" & App.PersoonID, "").ToString

        'Vul tab systeem met licentie, systeem- en DB-info.
        setTabSysteem()

        'Zoek de fysieke locatie van de database t.b.v. aanmaken back-up.
        ZoekFysiekeLocatieDB()

        'Controleer locatie PM indien 'uitlever9' en persoon Admin: zet 'bouwscript' toegankelijk.
        If sDatabase = "uitlever9" And iPersoneelID = 96 Then
            ' The script-building buttons appear only for one fixed database name together with
            ' one fixed person ID. Everyone else can only load and run scripts. The setTabSysteem
            ' and ZoekFysiekeLocatieDB calls above need PMdb, which is why the connections are
            ' opened first.
            cmdWWtabScriptNieuw.Visibility = Visibility.Visible
            cmdWWtabScriptOpslaan.Visibility = Visibility.Visible
        Else
            ' Hidden, not Collapsed, so the layout keeps the space of both buttons whether or not
            ' they are shown.
            cmdWWtabScriptNieuw.Visibility = Visibility.Hidden
            cmdWWtabScriptOpslaan.Visibility = Visibility.Hidden
        End If

    End Sub
    ''' <summary>
    ''' Lees tabel Specops History en toon de resultaten in de tuimelmenu 'Geschiedenis'.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmMain_ContentRendered(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Vul SpecOpsHistory
        ReadSpecOpsHistory()
    End Sub

#End Region


#Region "TUIMELEN"

    ''' <summary>
    ''' Verberg de popup Werkcodes wijzigen.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tbCtrl_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Any click on the tab control closes the rename popup, so it cannot stay open over
        ' another tab.
        PopupWerkcodeWijzigen.IsOpen = False
    End Sub
    ''' <summary>
    ''' Verberg de popup Werkcodes wijzigen.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub tbCtrl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Closes the popup on every tab switch as well, because a mouse click is not the only way
        ' to change tabs.
        PopupWerkcodeWijzigen.IsOpen = False
    End Sub

#Region "Tuimel 'Systeeminfo'"
    ''' <summary>
    ''' Filter Systeem-info op basis van de door de gebruiker aangegeven optie: toon Licentie-info, Systeem-info, Database-info of Software-info.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub optSysteem_Click(sender As Object, e As RoutedEventArgs)
        ' setTabSysteem reads all four option buttons itself, so any of them can be wired to this
        ' handler and the checked one decides what is shown.
        setTabSysteem()
    End Sub
    ''' <summary>
    ''' Filter Systeem-info op basis van de door de gebruiker aangegeven optie: toon Licentie-info, Systeem-info, Database-info of Software-info.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setTabSysteem()

        ' OverrideCursor forces the wait cursor over the whole application, not just this window.
        ' The end of the method resets both, and every other long action in the window follows the
        ' same pattern.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Bepaal welke info op deze tab moet worden getoond
        Dim objGVView As GridView = TryCast(lvwSysteemInfo.View, GridView)
        ' Only the first checked option in the If/ElseIf chain is used. If none is checked, the
        ' headers and the list stay unchanged. Every column header must be set, because
        ' Header.ToString is called without a Nothing check.
        Dim objGVC As GridViewColumn
        If optLicenties.IsChecked = True Then
            'Licenties.
            For Each objGVC In objGVView.Columns
                ' Every column except the "Omschrijving" column is relabelled; the software option
                ' below uses a version label instead.
                If Not objGVC.Header.ToString = "Omschrijving" Then objGVC.Header = "# waarde"
            Next
            'Geef aan welke informatie wordt getoond
            txtInfo.Text = "Licenties: overzicht"
            'Vul overzicht met licentie-informatie
            getLicentieInfo()

        ElseIf optSysteem.IsChecked = True Then
            'Systeem (computer en OS).
            For Each objGVC In objGVView.Columns
                If Not objGVC.Header.ToString = "Omschrijving" Then objGVC.Header = "# waarde"
            Next
            'Geef aan welke informatie wordt getoond
            txtInfo.Text = "Systeem: computer, OS en settings"
            'Vul overzicht met systeem-informatie
            getSystemInfo()

        ElseIf optDB.IsChecked = True Then
            'Database.
            For Each objGVC In objGVView.Columns
                If Not objGVC.Header.ToString = "Omschrijving" Then objGVC.Header = "# waarde"
            Next
            'Geef aan welke informatie wordt getoond
            txtInfo.Text = "Database: overzicht eigenschappen, settings en gebruik"
            'Vul overzicht met database-informatie
            getDBinfo()

        ElseIf optSoftware.IsChecked = True Then
            'Software
            For Each objGVC In objGVView.Columns
                If Not objGVC.Header.ToString = "Omschrijving" Then objGVC.Header = "# versie"
            Next
            'Geef aan welke informatie wordt getoond
            txtInfo.Text = "Software: geïnstalleerde programma's op systeem"
            'Vul overzicht met software-informatie
            getSoftwareInfo()

        End If

        'toon deze data in de lijst
        If lvwSysteemInfo.Items.Count > 0 Then
            'vernieuw het geselecteerde item als er gegevens worden getoond
            lvwSysteemInfo.SelectedIndex = 0
            ' For the software option the list is still empty here. getSoftwareInfo only starts a
            ' thread, and the thread's Dispatcher.Invoke cannot run GetProgramsFinished until this
            ' method has returned the UI thread, so no row is selected for that option.
            lvwSysteemInfo.ScrollIntoView(lvwSysteemInfo.Items(lvwSysteemInfo.SelectedIndex))
        End If

        ' Resets both cursors. Mouse.OverrideCursor must go back to Nothing, or the wait cursor
        ' stays on the whole application.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#Region "Licentie-info"
    ''' <summary>
    ''' Builds the licence view in two passes. Eleven fixed rows (index 0 to 10) hold the licence
    ''' number, holder, masked paths and user counts; then a numbered row per licence module is
    ''' added. If the licence reader cannot be created, one error row is shown instead.
    ''' </summary>
    Private Sub getLicentieInfo()

        ' Clears first, so that switching options repeatedly never appends a second copy.
        lvwSysteemInfo.Items.Clear()
        Dim lstTMP As clsDummyObjectListView

        Try
            Dim oPM_Licences As New BRANODEX.Services.LicentieReader
            Dim sTekst As String = ""
            Dim i As Integer = 0

            'Toon info
            For i = 0 To 10

                ' A new row object is made for every index, and every index adds exactly one row,
                ' even the blank separator rows at index 7 and 10.
                lstTMP = New clsDummyObjectListView()

                If i = 0 Then
                    lstTMP.Omschrijving = "PM Licentienummer"
                    lstTMP.Tekst = oPM_Licences.Licentiehouder.LicentieNummer

                ElseIf i = 1 Then
                    lstTMP.Omschrijving = "Licentiehouder"
                    Dim SomeString As String = oPM_Licences.Licentiehouder.Bedrijf
                    lstTMP.Tekst = SomeString
                ElseIf i = 2 Then
                    lstTMP.Omschrijving = "PM program path"
                    ' Path rows show their value only for the exact login "Admin" and "Verborgen"
                    ' for everyone else. The double-click handler also checks for Admin before it
                    ' tries to open a path.
                    If sLogon = "Admin" Then
                        lstTMP.Tekst = BRANODEX.Configuration.ConfigService.Current.ProgPath
                    Else
                        lstTMP.Tekst = "Verborgen"
                    End If

                ElseIf i = 3 Then
                    lstTMP.Omschrijving = "PM User Settings"
                    If sLogon = "Admin" Then
                        lstTMP.Tekst = BRANODEX.Configuration.ConfigService.Current.UserPath
                    Else
                        lstTMP.Tekst = "Verborgen"
                    End If

                ElseIf i = 4 Then
                    lstTMP.Omschrijving = "PM Machine Settings"
                    If sLogon = "Admin" Then
                        lstTMP.Tekst = BRANODEX.Configuration.ConfigService.Current.MachinePath
                    Else
                        lstTMP.Tekst = "Verborgen"
                    End If

                ElseIf i = 5 Then
                    lstTMP.Omschrijving = "PM Server Settings"
                    If sLogon = "Admin" Then
                        lstTMP.Tekst = BRANODEX.Configuration.ConfigService.Current.ServerPath
                    Else
                        lstTMP.Tekst = "Verborgen"
                    End If

                ElseIf i = 6 Then
                    lstTMP.Omschrijving = "PM license file"
                    If sLogon = "Admin" Then
                        Dim SomeString As String = BRANODEX.Configuration.ConfigService.Current.LicensePath
                        lstTMP.Tekst = SomeString
                    Else
                        lstTMP.Tekst = "Verborgen"
                    End If

                ElseIf i = 7 Then
                    lstTMP.Omschrijving = ""
                    lstTMP.Tekst = ""

                ElseIf i = 8 Then
                    Dim datVandaag As Date = System.DateTime.Today
                    Try
                        ' Counting runs in two stages. The first query counts staff without an
                        ' end-of-employment date. If that query or reading it throws, the Catch
                        ' runs a second query that also counts staff whose end date is today or
                        ' later, using a day-month-year text date. The two labels differ, so the
                        ' screen shows which query ran.
                        Dim sVandaag As String = datVandaag.Month.ToString & "-" & datVandaag.Day.ToString & "-" & datVandaag.Year.ToString
                        Dim sSQL As String = " SELECT count(*) AS iGebruikers FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null)"
                        Dim rsTMP As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
                        ' count(*) returns exactly one row, so the loop body runs once. If the
                        ' reader returns no row, the row stays with empty text.
                        While rsTMP.Read
                            sTekst = "Aantal actieve gebruikers in PM Software"
                            lstTMP.Omschrijving = sTekst
                            ' Formats with thousands grouping from the current culture: 1234
                            ' becomes "1,234" (or "1.234" in Dutch), and 0 becomes "0" because of
                            ' the final 0 in the pattern.
                            lstTMP.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(rsTMP("iGebruikers").ToString))
                        End While
                        rsTMP.Close()
                    Catch ex As Exception
                        Dim sVandaag As String = datVandaag.Day.ToString & "-" & datVandaag.Month.ToString & "-" & datVandaag.Year.ToString
                        Dim sSQL As String = " SELECT count(*) AS iGebruikers FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null OR DatumUitDienst>='" & sVandaag & "')"
                        Dim rsTMP As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
                        While rsTMP.Read
                            sTekst = "Aantal actieve gebruikers in PM-Record"
                            lstTMP.Omschrijving = sTekst
                            lstTMP.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(rsTMP("iGebruikers").ToString))
                        End While
                        rsTMP.Close()
                    End Try

                ElseIf i = 9 Then
                    Try
                        Dim datVandaag As Date = System.DateTime.Today
                        ' Counts staff with a DatumAangemeld value, the same column that the
                        ' forced logoff clears. A failure is swallowed and leaves this row blank.
                        Dim sSQL As String = " SELECT count(*) AS iGebruikers FROM tblPersoneelEigen WHERE (DatumAangemeld Is Not Null)"
                        Dim rsTMP As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
                        While rsTMP.Read
                            sTekst = "Aantal aangemelde gebruikers in PM-Record"
                            lstTMP.Omschrijving = sTekst
                            lstTMP.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(rsTMP("iGebruikers").ToString))
                        End While
                        rsTMP.Close()
                    Catch ex As Exception

                    End Try

                ElseIf i = 10 Then
                    lstTMP.Omschrijving = ""
                    lstTMP.Tekst = ""

                End If
                ' Added whatever branch ran, so the header section always ends up with eleven rows
                ' unless an exception leaves the outer Try.
                lvwSysteemInfo.Items.Add(lstTMP)

            Next

            ' Second pass: i picks the module and iTeller is the number shown. i runs from 10 to
            ' 63 while iTeller runs from 1, so i = 10 shows "1 - ACT" and i = 63 shows "54 -
            ' UREN", 54 module rows in total.
            Dim iTeller As Integer = 0
            ' Has its own Try. If one HasModule call throws, the remaining modules are skipped and
            ' one error row is appended below the modules already listed.
            Try
                For i = 10 To 63
                    lstTMP = New clsDummyObjectListView()
                    iTeller = iTeller + 1

                    If i = 10 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - ACT"
                        ' Each branch asks the reader about one licence ID and shows "Ja" or
                        ' "Nee". Adding a module means adding a branch and raising the loop's
                        ' upper bound together.
                        If oPM_Licences.HasModule(LicentieID.ACT) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 11 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - AOIC"
                        If oPM_Licences.HasModule(LicentieID.AOIC) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 12 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - AOICADMIN"
                        If oPM_Licences.HasModule(LicentieID.AOICADMIN) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 13 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - AOICGEBR"
                        If oPM_Licences.HasModule(LicentieID.AOICGEBR) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 14 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - AOICHANDBOEK"
                        If oPM_Licences.HasModule(LicentieID.AOICHANDBOEK) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 15 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - DIGIREC"
                        If oPM_Licences.HasModule(LicentieID.DIGIREC) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 16 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - DOCSTREAM"
                        If oPM_Licences.HasModule(LicentieID.DOCSTREAM) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 17 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - ESCROW"
                        If oPM_Licences.HasModule(LicentieID.ESCROW) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 18 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - EXACT"
                        If oPM_Licences.HasModule(LicentieID.EXACT) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 19 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - FAME"
                        If oPM_Licences.HasModule(LicentieID.FAME) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 20 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - OFFICEINTEGRATION"
                        If oPM_Licences.HasModule(LicentieID.OFFICEINTEGRATION) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 21 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECAUD"
                        If oPM_Licences.HasModule(LicentieID.RECAUD) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 22 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECBB"
                        If oPM_Licences.HasModule(LicentieID.RECBB) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 23 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECCRM"
                        If oPM_Licences.HasModule(LicentieID.RECCRM) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 24 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECDOSSMAN"
                        If oPM_Licences.HasModule(LicentieID.RECDOSSMAN) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 25 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECEXPINV"
                        If oPM_Licences.HasModule(LicentieID.RECEXPINV) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 26 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECFILE"
                        If oPM_Licences.HasModule(LicentieID.RECFILE) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 27 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECHRM"
                        If oPM_Licences.HasModule(LicentieID.RECHRM) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 28 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECPLAN"
                        If oPM_Licences.HasModule(LicentieID.RECPLAN) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 29 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECPMTP"
                        If oPM_Licences.HasModule(LicentieID.RECPMTP) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 30 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECPMTP025"
                        If oPM_Licences.HasModule(LicentieID.RECPMTP025) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 31 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECSCAN"
                        If oPM_Licences.HasModule(LicentieID.RECSCAN) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 32 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECTI"
                        If oPM_Licences.HasModule(LicentieID.RECTI) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 33 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECTIMER"
                        If oPM_Licences.HasModule(LicentieID.RECTIMER) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 34 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXBRLKRED"
                        If oPM_Licences.HasModule(LicentieID.RECXBRLKRED) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 35 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXBRLKRED025"
                        If oPM_Licences.HasModule(LicentieID.RECXBRLKRED025) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 36 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXBRLVWIA"
                        If oPM_Licences.HasModule(LicentieID.RECXBRLVWIA) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 37 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXBRLVWIA025"
                        If oPM_Licences.HasModule(LicentieID.RECXBRLVWIA025) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 38 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXTRA"
                        If oPM_Licences.HasModule(LicentieID.RECXTRA) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 39 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXTRANAME"
                        If oPM_Licences.HasModule(LicentieID.RECXTRANAME) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 40 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXTRAPART"
                        If oPM_Licences.HasModule(LicentieID.RECXTRAPART) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 41 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - RECXTRAREPORT"
                        If oPM_Licences.HasModule(LicentieID.RECXTRAREPORT) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 42 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPAGRO"
                        If oPM_Licences.HasModule(LicentieID.REPAGRO) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 43 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPBV"
                        If oPM_Licences.HasModule(LicentieID.REPBV) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 44 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPCOMM"
                        If oPM_Licences.HasModule(LicentieID.REPCOMM) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 45 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPCOMMEXACT"
                        If oPM_Licences.HasModule(LicentieID.REPCOMMEXACT) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 46 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPCONS"
                        If oPM_Licences.HasModule(LicentieID.REPCONS) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 47 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPCONSUITBR"
                        If oPM_Licences.HasModule(LicentieID.REPCONSUITBR) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 48 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPEENMAN"
                        If oPM_Licences.HasModule(LicentieID.REPEENMAN) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 49 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPENG"
                        If oPM_Licences.HasModule(LicentieID.REPENG) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 50 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCAFAS"
                        If oPM_Licences.HasModule(LicentieID.REPFISCAFAS) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 51 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCELS"
                        If oPM_Licences.HasModule(LicentieID.REPFISCELS) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 52 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCKLUWCOMP"
                        If oPM_Licences.HasModule(LicentieID.REPFISCKLUWCOMP) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 53 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCMONT"
                        If oPM_Licences.HasModule(LicentieID.REPFISCMONT) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 54 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCSDU"
                        If oPM_Licences.HasModule(LicentieID.REPFISCSDU) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 55 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCTECKNOW"
                        If oPM_Licences.HasModule(LicentieID.REPFISCTECKNOW) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 56 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPFISCUNIT4"
                        If oPM_Licences.HasModule(LicentieID.REPFISCUNIT4) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 57 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPKOP"
                        If oPM_Licences.HasModule(LicentieID.REPKOP) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 58 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPXBRLPS025"
                        If oPM_Licences.HasModule(LicentieID.REPXBRLPS025) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 59 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPXBRLPUBS"
                        If oPM_Licences.HasModule(LicentieID.REPXBRLPUBS) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 60 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPXTRA"
                        If oPM_Licences.HasModule(LicentieID.REPXTRA) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 61 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPXTRAPART"
                        If oPM_Licences.HasModule(LicentieID.REPXTRAPART) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 62 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - REPXTRASECR"
                        If oPM_Licences.HasModule(LicentieID.REPXTRASECR) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    ElseIf i = 63 Then
                        lstTMP.Omschrijving = iTeller.ToString & " - UREN"
                        If oPM_Licences.HasModule(LicentieID.UREN) Then
                            lstTMP.Tekst = "Ja"
                        Else
                            lstTMP.Tekst = "Nee"
                        End If

                    End If
                    ' One row per index. Since every index from 10 to 63 has a branch, no blank
                    ' rows appear in this section.
                    lvwSysteemInfo.Items.Add(lstTMP)
                Next
            Catch ex As Exception
                ' Error row for a failure part-way through the module list; the rows added before
                ' the failure stay visible.
                lstTMP = New clsDummyObjectListView()
                lstTMP.Omschrijving = "Fout bij het lezen van licentiebestand"
                lstTMP.Tekst = "Geen info"
                lvwSysteemInfo.Items.Add(lstTMP)
            End Try

        Catch ex As Exception
            ' Reached when the licence reader cannot be constructed or the header section throws.
            ' Any header rows added before the failure stay above this error row.
            lstTMP = New clsDummyObjectListView()
            lstTMP.Omschrijving = "Fout bij het lezen van licentiebestand"
            lstTMP.Tekst = "Geen info"
            lvwSysteemInfo.Items.Add(lstTMP)
        End Try

    End Sub
    ''' <summary>
    ''' Open het bestand dat bij de geselecteerde regel hoort.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lvwSysteemInfo_MouseDoubleClick(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)

        'Alleen als persoon Admin is.
        If sLogon = "Admin" Then

            'Alleen tab 'Licentie-info'.
            If optLicenties.IsChecked = True Then
                ' Every list on this tab holds clsDummyObjectListView items, so the cast works for
                ' any selected row. Only the licence view continues past the checks below.
                Dim obj As Object = lvwSysteemInfo.SelectedItem
                If obj IsNot Nothing Then
                    Dim str As String = CType(obj, clsDummyObjectListView).Omschrijving
                    'Geldige waarden
                    If str = "PM User Settings" OrElse str = "PM Machine Settings" OrElse str = "PM Server Settings" OrElse str = "PM license file" Then
                        ' Uses the shown text as the file name to open. For Admin this is the real
                        ' path, which is why the Admin check above also guards this.
                        str = CType(obj, clsDummyObjectListView).Tekst
                        Try
                            Dim startInfo As New Diagnostics.ProcessStartInfo()
                            startInfo.FileName = str
                            startInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
                            Dim simpleProcess As New Diagnostics.Process()
                            simpleProcess.StartInfo = startInfo
                            ' Asks the system to open the path with its associated handler. A
                            ' missing file or any other failure is swallowed without a message.
                            simpleProcess.Start()
                        Catch ex As Exception

                        End Try
                    End If
                End If

            End If

        End If

    End Sub
#End Region
#Region "Systeem-info"
    ''' <summary>
    ''' Vul overzicht met systeem-informatie.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSystemInfo()

        ' Fills the system view in fixed sections: user and machine, OS version, a few
        ' SystemInformation values, processor count, network and drives, disk sizes, and finally
        ' every SystemInformation property. Each section appends to the list cleared below.
        Dim sMessage As String = ""
        Dim osInfo As OperatingSystem = Environment.OSVersion
        Dim versionInfo As Version = osInfo.Version
        Dim lstTMP As clsDummyObjectListView
        Dim i As Integer = 0

        'voor een nieuwe melding de listview leegmaken
        lvwSysteemInfo.Items.Clear()

        'toon PersoneelInfo
        For i = 1 To 11

            lstTMP = New clsDummyObjectListView()

            If i = 1 Then
                sMessage = "PC gebruikersnaam"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = Environment.UserName

            ElseIf i = 2 Then
                sMessage = "Computernaam"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = Environment.MachineName

            ElseIf i = 3 Then
                sMessage = "Domeinnaam"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = Environment.UserDomainName

            ElseIf i = 4 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            ElseIf i = 5 Then
                sMessage = "OS Version"
                lstTMP.Omschrijving = sMessage
                ' VersionString combines platform, version number and service pack in one text;
                ' the next rows split the Version parts.
                lstTMP.Tekst = osInfo.VersionString

            ElseIf i = 6 Then
                sMessage = "OS Major Version"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = versionInfo.Major.ToString()

            ElseIf i = 7 Then
                sMessage = "OS Minor Version"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = versionInfo.Minor.ToString()

            ElseIf i = 8 Then
                sMessage = "OS Revision"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = versionInfo.Revision.ToString()

            ElseIf i = 9 Then
                sMessage = "OS Build"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = versionInfo.Build.ToString()

            ElseIf i = 10 Then
                sMessage = "OS Platform"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = osInfo.Platform.ToString()

            ElseIf i = 11 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            End If
            lvwSysteemInfo.Items.Add(lstTMP)

        Next

        'Toon info: System.Windows.Forms.SystemInformation
        Try
            ' First reflection pass. It reads every public property of SystemInformation but shows
            ' only four named ones. Because these properties are static, the target passed to
            ' GetValue is ignored.
            Dim pi() As PropertyInfo = GetType(System.Windows.Forms.SystemInformation).GetProperties
            Dim x As Integer
            For x = 0 To pi.Length - 1
                Dim lstTMP2 As New clsDummyObjectListView()
                Dim v As Object
                Dim p As PropertyInfo = pi(x)
                'Alleen eigenschappen zonder parameters.
                If p.GetIndexParameters.Length = 0 Then
                    v = p.GetValue(Me, Nothing)
                    If v IsNot Nothing Then
                        ' A name filter, not an index: if a property is missing, it is simply
                        ' skipped without an error.
                        If p.Name = "Network" Or p.Name = "TerminalServerSession" Or p.Name = "BootMode" Or p.Name = "MonitorCount" Then
                            sMessage = p.Name
                            lstTMP2.Omschrijving = sMessage
                            lstTMP2.Tekst = v.ToString
                            p = Nothing
                            lvwSysteemInfo.Items.Add(lstTMP2)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try


        ' Processor count row plus one blank separator.
        For i = 1 To 2
            lstTMP = New clsDummyObjectListView()

            If i = 1 Then
                sMessage = "ProcessorCount"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = Environment.ProcessorCount.ToString

            ElseIf i = 2 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            End If
            lvwSysteemInfo.Items.Add(lstTMP)

        Next

        Dim ipEntryDNS As IPHostEntry
        Dim Ipadr As System.Net.IPAddress
        For i = 1 To 8
            lstTMP = New clsDummyObjectListView()

            If i = 1 Then
                sMessage = "IP Address"
                lstTMP.Omschrijving = sMessage
                ' The loop overwrites the same row's text for each address, so the last address in
                ' the host's list is what is shown.
                For Each Ipadr In System.Net.Dns.GetHostEntry(Environment.MachineName).AddressList
                    lstTMP.Tekst = Ipadr.ToString
                Next

            ElseIf i = 2 Then
                sMessage = "IP Host"
                lstTMP.Omschrijving = sMessage
                ' These DNS calls are outside any Try. A failed lookup, or an empty list at index
                ' 0, throws out of getSystemInfo and out of setTabSysteem, which then skips its
                ' cursor reset.
                ipEntryDNS = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
                lstTMP.Tekst = ipEntryDNS.AddressList.GetValue(0).ToString

            ElseIf i = 3 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            ElseIf i = 4 Then
                sMessage = "Drives"
                lstTMP.Omschrijving = sMessage
                Dim str As New System.Text.StringBuilder()
                ' Drive roots joined with " - ", for example "C:\ - D:\". The empty-builder test
                ' keeps the separator off the first entry.
                For Each logicalDriveName As String In System.Environment.GetLogicalDrives
                    If str.ToString = "" Then
                        str.Append(logicalDriveName)
                    Else
                        str.Append(" - " & logicalDriveName)
                    End If
                Next
                lstTMP.Tekst = str.ToString

            ElseIf i = 5 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            ElseIf i = 6 Then
                sMessage = "SystemDirectory"
                lstTMP.Omschrijving = sMessage
                ' Same Admin masking as the licence paths. The current directory below is shown to
                ' everyone.
                If sLogon = "Admin" Then
                    lstTMP.Tekst = Environment.SystemDirectory
                Else
                    lstTMP.Tekst = "Verborgen"
                End If

            ElseIf i = 7 Then
                sMessage = "CurrentDirectory"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = Environment.CurrentDirectory

            ElseIf i = 8 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            End If
            lvwSysteemInfo.Items.Add(lstTMP)

        Next

        'Toon info: HardDisk capacity
        Try
            ' WMI query over logical disks. Any WMI failure is swallowed, so this section can be
            ' empty without a message.
            Dim d As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_LogicalDisk")
            Dim moHDField As ManagementObject
            For Each moHDField In d.Get
                ' Only disks whose MediaType reads "12" get a row; other disks are skipped.
                If Convert.ToString(moHDField("MediaType")) = "12" Then
                    Dim lstTMP2 As New clsDummyObjectListView()
                    sMessage = "Capaciteit drive " & moHDField("DeviceID").ToString
                    lstTMP2.Omschrijving = sMessage
                    ' Size and free space are both formatted with thousands grouping; free space
                    ' goes in parentheses after the total.
                    lstTMP2.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(moHDField("Size"))) & " Kb (free: " & String.Format("{0:#,###,##0}", Convert.ToDouble(moHDField("FreeSpace"))) & ")"
                    lvwSysteemInfo.Items.Add(lstTMP2)
                End If
            Next moHDField
        Catch ex As Exception

        End Try

        ' Single blank separator row before the full property dump.
        For i = 1 To 1
            lstTMP = New clsDummyObjectListView()

            lstTMP.Omschrijving = ""
            lstTMP.Tekst = ""

            lvwSysteemInfo.Items.Add(lstTMP)

        Next

        'Toon info: System.Windows.Forms.SystemInformation
        Try
            ' Second reflection pass that lists every SystemInformation property, including the
            ' four already shown above. A null value is shown as "<Nothing>" and an indexed
            ' property as "<Array>", so every property name appears once.
            Dim pi() As PropertyInfo = GetType(System.Windows.Forms.SystemInformation).GetProperties
            Dim x As Integer
            For x = 0 To pi.Length - 1
                Dim lstTMP2 As New clsDummyObjectListView()
                Dim v As Object
                Dim p As PropertyInfo = pi(x)
                'Alleen eigenschappen zonder parameters.
                If p.GetIndexParameters.Length = 0 Then
                    v = p.GetValue(Me, Nothing)
                    If v Is Nothing Then
                        sMessage = p.Name
                        lstTMP2.Omschrijving = sMessage
                        lstTMP2.Tekst = "<Nothing>"
                    Else
                        sMessage = p.Name
                        lstTMP2.Omschrijving = sMessage
                        lstTMP2.Tekst = v.ToString
                    End If
                Else
                    sMessage = p.Name
                    lstTMP2.Omschrijving = sMessage
                    lstTMP2.Tekst = "<Array>"
                End If
                ' Each property gets exactly one row, whichever of the three branches ran.
                p = Nothing
                lvwSysteemInfo.Items.Add(lstTMP2)
            Next
        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "Database-info"
    ''' <summary>
    ''' Vul overzicht met Database-informatie
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getDBinfo()

        Dim sMessage As String = ""
        Dim sTekst As String = ""
        Dim i As Integer = 0
        'voor een nieuwe melding de listview leegmaken
        lvwSysteemInfo.Items.Clear()

        'toon PersoneelInfo
        For i = 1 To 11
            ' Connection settings from the configuration service take rows 1 to 7; the driver row
            ' is fixed at "-". Rows 9 and 10 show the session's staff logon and person ID.
            Dim lstTMP As New clsDummyObjectListView()

            If i = 1 Then
                sMessage = "Server"
                lstTMP.Omschrijving = sMessage
                sTekst = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam
                lstTMP.Tekst = sTekst

            ElseIf i = 2 Then
                sMessage = "Database type"
                lstTMP.Omschrijving = sMessage
                sTekst = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.Type
                lstTMP.Tekst = sTekst

            ElseIf i = 3 Then
                sMessage = "Naam database"
                lstTMP.Omschrijving = sMessage
                sTekst = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam
                lstTMP.Tekst = sTekst

            ElseIf i = 4 Then
                sMessage = "UID"
                lstTMP.Omschrijving = sMessage
                sTekst = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.GebruikersNaam
                lstTMP.Tekst = sTekst

            ElseIf i = 5 Then
                sMessage = "Trusted"
                lstTMP.Omschrijving = sMessage
                sTekst = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.IsTrusted.ToString
                lstTMP.Tekst = sTekst

            ElseIf i = 6 Then
                sMessage = "Port"
                lstTMP.Omschrijving = sMessage
                sTekst = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.Port.ToString
                lstTMP.Tekst = sTekst

            ElseIf i = 7 Then
                sMessage = "Driver"
                lstTMP.Omschrijving = sMessage
                sTekst = "-"
                lstTMP.Tekst = sTekst

            ElseIf i = 8 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            ElseIf i = 9 Then
                sMessage = "Gebruikers-logon"
                lstTMP.Omschrijving = sMessage
                ' The staff logon comes from the application object, not from sLogon.
                sTekst = App.PersoneelsID
                lstTMP.Tekst = sTekst

            ElseIf i = 10 Then
                sMessage = "Personeels ID nummer"
                lstTMP.Omschrijving = sMessage
                lstTMP.Tekst = App.PersoonID.ToString

            ElseIf i = 11 Then
                lstTMP.Omschrijving = ""
                lstTMP.Tekst = ""

            End If
            lvwSysteemInfo.Items.Add(lstTMP)

        Next

        'Toon SQL database informatie
        Try
            'Toon info
            Dim sSQL As String = "SELECT SERVERPROPERTY('productversion') AS productversion, SERVERPROPERTY ('productlevel') AS productlevel, SERVERPROPERTY ('edition') AS edition, (SELECT size * 8 FROM sysfiles where groupid=1) AS DataFileSize, (SELECT size * 8 FROM sysfiles where groupid=0) AS LogFileSize, (SELECT filename FROM sysfiles where groupid=1) AS FysiekeLocatieDataBestand, (SELECT filename FROM sysfiles where groupid=0) AS FysiekeLocatieLOGBestand, current_user AS CurrentUser, @@language as Language"
            Dim rsTMP As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
            While rsTMP.Read
                ' Nine display rows come from the single result row. Index 4 and 7 are blank
                ' separators.
                For i = 1 To 9
                    Dim lstTMP As New clsDummyObjectListView()
                    If i = 1 Then
                        sMessage = "SQL edition"
                        lstTMP.Omschrijving = sMessage
                        sTekst = rsTMP("edition").ToString
                        lstTMP.Tekst = sTekst
                    ElseIf i = 2 Then
                        sMessage = "SQL product version"
                        lstTMP.Omschrijving = sMessage
                        ' Version and level are combined into one text, for example "15.0.2000.5
                        ' (RTM)".
                        sTekst = rsTMP("productversion").ToString & " (" & rsTMP("productlevel").ToString & ")"
                        lstTMP.Tekst = sTekst
                    ElseIf i = 3 Then
                        sMessage = "SQL language settings"
                        lstTMP.Omschrijving = sMessage
                        sTekst = rsTMP("language").ToString
                        lstTMP.Tekst = sTekst
                    ElseIf i = 4 Then
                        lstTMP.Omschrijving = ""
                        lstTMP.Tekst = ""
                    ElseIf i = 5 Then
                        sMessage = "Fysieke locatie databestand"
                        lstTMP.Omschrijving = sMessage
                        sTekst = rsTMP("FysiekeLocatieDataBestand").ToString
                        lstTMP.Tekst = sTekst
                    ElseIf i = 6 Then
                        sMessage = "Fysieke locatie LOGbestand"
                        lstTMP.Omschrijving = sMessage
                        sTekst = rsTMP("FysiekeLocatieLOGBestand").ToString
                        lstTMP.Tekst = sTekst
                    ElseIf i = 7 Then
                        lstTMP.Omschrijving = ""
                        lstTMP.Tekst = ""
                    ElseIf i = 8 Then
                        sMessage = "Grootte databestand"
                        lstTMP.Omschrijving = sMessage
                        sTekst = rsTMP("DataFileSize").ToString
                        lstTMP.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(sTekst)) & " Kb"
                    ElseIf i = 9 Then
                        sMessage = "Grootte LOGbestand"
                        lstTMP.Omschrijving = sMessage
                        sTekst = rsTMP("LogFileSize").ToString
                        lstTMP.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(sTekst)) & " Kb"
                    End If

                    lvwSysteemInfo.Items.Add(lstTMP)

                Next i
            End While
            rsTMP.Close()

            ' Counts user tables (xtype 'U') with the same reader pattern; the result is formatted
            ' with thousands grouping.
            sSQL = "select count(*) AS iTables from sysobjects where xtype = 'U' "
            rsTMP = PMdb.GetReader(sSQL)
            While rsTMP.Read
                Dim lstTMP As New clsDummyObjectListView()
                sMessage = "Aantal tabellen in SQL database"
                lstTMP.Omschrijving = sMessage
                sTekst = rsTMP("iTables").ToString
                lstTMP.Tekst = String.Format("{0:#,###,##0}", Convert.ToDouble(sTekst))
                lvwSysteemInfo.Items.Add(lstTMP)
            End While
            rsTMP.Close()

        Catch ex As Exception
            Dim lstTMP As New clsDummyObjectListView()
            ' One message row for any failure in the two queries above. Rows added before the
            ' failure stay in the list.
            sMessage = "De applicatie kon geen ServerProperties lezen"
            lstTMP.Omschrijving = sMessage
            lstTMP.Tekst = ""
            lvwSysteemInfo.Items.Add(lstTMP)
        End Try

        ' Single blank separator row before the per-table counts.
        For i = 1 To 1
            Dim lstTMP As New clsDummyObjectListView()

            lstTMP.Omschrijving = ""
            lstTMP.Tekst = ""

            lvwSysteemInfo.Items.Add(lstTMP)

        Next

        'Toon info: Dit is een totaaloverzicht van alle tabellen, ook de niet-PM tabellen (!)
        Try
            'Toon info
            Dim sSQL As String = "SELECT sysobjects.[name], max(sysindexes.[rows]) AS TableRows, CAST( CASE max(sysindexes.[rows]) WHEN 0 THEN -0 ELSE LOG10(max(sysindexes.[rows])) End AS NUMERIC(5,2)) AS L10_TableRows FROM sysindexes INNER JOIN sysobjects ON sysindexes.[id] = sysobjects.[id] WHERE sysobjects.xtype = 'U'  GROUP BY sysobjects.[name] ORDER BY max(rows) DESC"
            Dim rsTMP As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
            Dim iTables As Double = 0
            Dim iTotaal As Long = 0
            While rsTMP.Read
                Dim lstTMP As New clsDummyObjectListView()
                sTekst = rsTMP("name").ToString
                sMessage = "Aantal records in '" & sTekst & "'"
                lstTMP.Omschrijving = sMessage
                iTables = Convert.ToDouble(rsTMP("TableRows"))
                ' The running total uses Long, so large databases do not overflow the sum. It is
                ' shown as one extra row after the loop.
                iTotaal = iTotaal + CLng(rsTMP("TableRows"))
                lstTMP.Tekst = String.Format("{0:#,###,##0}", iTables)
                lvwSysteemInfo.Items.Add(lstTMP)
            End While
            rsTMP.Close()
            'Alleen het totaal
            For i = 1 To 1
                Dim lstTMP As New clsDummyObjectListView()
                lstTMP.Omschrijving = "Totaal records"
                lstTMP.Tekst = String.Format("{0:#,###,##0}", iTotaal)
                lvwSysteemInfo.Items.Add(lstTMP)
            Next

        Catch ex As Exception
            ' Used when sysindexes cannot be read. Per-table rows added before the error stay, and
            ' no total row is shown.
            Dim lstTMP As New clsDummyObjectListView()
            sMessage = "De applicatie kon geen sysindexes lezen"
            lstTMP.Omschrijving = sMessage
            lstTMP.Tekst = ""
            lvwSysteemInfo.Items.Add(lstTMP)
        End Try

    End Sub
#End Region
#Region "Software-info"
    ''' <summary>
    ''' Vul overzicht met software-informatie (uit het register, op de achtergrond).
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSoftwareInfo()

        'voor een nieuwe melding de listview leegmaken
        lvwSysteemInfo.Items.Clear()

        ' Values for the background thread. IncludeUpdates True means updates are listed too and
        ' later tagged "(= update)" by GetProgramsFinished.
        Arg.ComputerName = ""
        Arg.IncludeUpdates = True
        ' Start het ophalen van de registerinformatie op de achtergrond
        Dim objThread As Thread = New Thread(AddressOf BG_GetPrograms)
        objThread.IsBackground = True
        ' Started without an argument, so the Arguments parameter of BG_GetPrograms is Nothing.
        objThread.Start()

    End Sub
    ''' <summary>
    ''' Functie waarmee de InstalledPrograms worden aangeroepen t.b.v. BackGroundUsage.
    ''' </summary>
    ''' <param name="Arguments"></param>
    ''' <remarks></remarks>
    Private Sub BG_GetPrograms(Arguments As Object)

        ' Runs on the worker thread and never touches controls. It reads Arg set by
        ' getSoftwareInfo, then Dispatcher.Invoke blocks until GetProgramsFinished has run on the
        ' UI thread with the result.
        Dim Results As List(Of clsInstalledProgramms) = clsInstalledProgramms.GetInstalledPrograms(Arg.ComputerName, Arg.IncludeUpdates)
        Me.Dispatcher.Invoke(New ProgramsFinishedCallback(AddressOf GetProgramsFinished), Results)

    End Sub
    ''' <summary>
    ''' Vul de listbox met software-informatie.
    ''' </summary>
    ''' <param name="InstalledPrograms"></param>
    ''' <remarks></remarks>
    Private Sub GetProgramsFinished(ByVal InstalledPrograms As List(Of clsInstalledProgramms))

        ' Holds the name-plus-version text of the last row added. Only directly repeated entries
        ' are dropped: A1, A1, B gives A1, B, while A1, B, A1 keeps all three.
        Dim sVoorgaandeSoftwareOmsch As String = ""
        Dim sSoftwareOmsch As String = ""

        Try
            If InstalledPrograms IsNot Nothing Then

                For i As Integer = 0 To InstalledPrograms.Count - 1

                    'Toon info
                    Dim sOmschrijving As String = InstalledPrograms(i).DisplayName.ToString
                    Dim sSoftwareVersie As String = InstalledPrograms(i).Version.ToString
                    sSoftwareOmsch = sOmschrijving & sSoftwareVersie

                    'Toon alle software, maar geen opeenvolgende dubbele regels
                    If sVoorgaandeSoftwareOmsch <> sSoftwareOmsch Then
                        Dim lstTMP As New clsDummyObjectListView()
                        Dim sWaarde As String = ""

                        ' Rows are added only while the window has a non-empty Name. The previous
                        ' text is updated only when a row is actually added.
                        If Not Me.Name.ToString = "" Then
                            lstTMP.Omschrijving = sOmschrijving
                            sWaarde = sSoftwareVersie
                            ' Entries the lookup marks as updates get a suffix on the version
                            ' text, so they can be told apart from programs with the same name.
                            If InstalledPrograms(i).IsUpdate = True Then
                                sWaarde = sWaarde & " (= update)"
                            End If
                            lstTMP.Tekst = sWaarde
                            lvwSysteemInfo.Items.Add(lstTMP)
                            sVoorgaandeSoftwareOmsch = sSoftwareOmsch
                        End If

                    End If
                Next

                ' Sorteer de lijst
                lvwSysteemInfo.Items.SortDescriptions.Clear()
                Dim sd As New System.ComponentModel.SortDescription("Omschrijving", ComponentModel.ListSortDirection.Ascending)
                lvwSysteemInfo.Items.SortDescriptions.Add(sd)
                lvwSysteemInfo.Items.Refresh()

                Dim iAantalItems As Integer = lvwSysteemInfo.Items.Count

            End If

        Catch ex As Exception
            Dim lstTMP As New clsDummyObjectListView()
            lstTMP.Omschrijving = "De applicatie kon geen registry keys lezen"
            lstTMP.Tekst = ""
            lvwSysteemInfo.Items.Add(lstTMP)

        End Try

    End Sub

#End Region

#End Region

#End Region

#Region "FEATURES TUIMEL 'ALGEMEEN'"
#Region "Optimaliseer zoekcodes"
    ''' <summary>
    ''' Voer de procedure 'Zoekcodes optimaliseren' uit t.b.v. alle modules. Zie het object voor details.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmdAGtabZoekcodesOptimaliseren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Controleer allereerst of er GEEN actieve gebruikers in DB aanwezig zijn en vervolgens dat de gebruiker weet wat hij doet door het AdminWW te vereisen.
        If Check_Users_en_AdminPWD() = False Then Exit Sub

        'Vraag aan de gebruiker of hij zeker is van zijn zaak.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt al uw zoekcodes te controleren en evt. aan te passen. Hierbij worden alle speciale tekens (incl. spaties!) verwijderd en worden evt. digitale dossiers en bestandsregistraties aangepast." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            ' Leaving here after the user-and-password check but before any change, so answering
            ' No costs only the check.
            Exit Sub
        Else

            'controleer alle zoekcodes op onjuiste tekens
            Dim sResult As String = ""

            ' Wait cursor for the whole application while every search code is checked and
            ' rewritten.
            Me.Cursor = System.Windows.Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            'voer optimalisering uit
            sResult = PMAlgOnderhoud.ZoekcodesOptimaliseren(PMdb)

            ' The result text is logged whatever it says. The history call also reloads the
            ' history list, so the new entry shows at once.
            WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.Zoekcodesoptimized, sResult)

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            'toon resultaten
            PMmisc.msgBoxInfo(sResult, MessageBoxButton.OK, Me)

        End If

    End Sub
#End Region
#Region "Neutraliseer Admin login "
    ''' <summary>
    ''' Neutraliseer de admin-logon door invoergegevens op naam van de 'Admin'-login te verwijderen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAGtabAdminNeutraliseren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Controleer allereerst of er GEEN actieve gebruikers in DB aanwezig zijn en vervolgens dat de gebruiker weet wat hij doet door het AdminWW te vereisen.
        If Check_Users_en_AdminPWD() = False Then Exit Sub

        'Vraag aan de gebruiker of hij zeker is van zijn zaak.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt invoergegevens op naam van de 'Admin'-login te verwijderen." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            ' Same gate as the search-code action: the user-and-password check first, then the
            ' confirmation; No returns before anything changes.
            Exit Sub
        End If

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'voer neutraliseer procedure uit
        Dim sResult As String = PMAlgOnderhoud.AdminNeutraliseren(PMdb)
        ' The result text from the maintenance class goes both to the history row and, below, to
        ' the message box.
        WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.AdminLogonNeutralized, sResult)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        'toon resultaten
        PMmisc.msgBoxInfo(sResult, MessageBoxButton.OK, Me)

    End Sub
#End Region
#Region "Creëer database (encryptie)sleutels opnieuw aan"
    ''' <summary>
    ''' Creëer de 2 sleutels, die gebruikt worden t.b.v. de encryptie in een nieuwe installatie opnieuw aan.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAGtabEncryptieHerstellen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' No active-user or password check runs before this action, unlike the other maintenance
        ' buttons.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        'Reset de sleutels
        Dim sResult As String = PMAlgOnderhoud.ResetEncryption(PMdb)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' A non-empty result means success: it is logged and the user is told to restart all
        ' sessions. An empty result is treated as failure and nothing is logged.
        If Not sResult = "" Then

            WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.EncryptionPasswordsReset, sResult)

            PMmisc.msgBoxInfo(sResult & Environment.NewLine & Environment.NewLine & "Sluit álle PM-Recordvensters en start PM-Record opnieuw op!", MessageBoxButton.OK, Me)

        Else

            PMmisc.msgBoxError("Er is een fout opgetreden. Mogelijk is er sprake van een rechtenprobleem. Neem contact op met de PM-helpdesk.", "", Nothing)
        End If

    End Sub
#End Region
#Region "Afmelden gebruikers"
    ''' <summary>
    ''' Meld alle gebruikers, behalve degene die deze module uitvoert, af.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAfmeldenGebruikers_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Clears the login date and computer of every other staff member, which is exactly what
        ' Check_Users_en_AdminPWD looks for. After this, that check finds no other users. The
        ' action itself is not written to the history.
        Dim sSQL As String = "UPDATE tblPersoneelEigen SET DatumAangemeld = Null, Computer = Null WHERE PersoonID<>" & App.PersoonID
        PMdb.ExecSQL(sSQL)

        'Fout is opgetreden:
        If PMdb.ErrorCount > 0 Then
            PMmisc.msgBoxError("Er is een fout opgetreden bij het geforceerd afmelden van gebruikers.", "", Nothing)
            Exit Sub
        End If

        'toon resultaten
        PMmisc.msgBoxInfo("Gebruikers afgemeld!", MessageBoxButton.OK, Me)

    End Sub
#End Region
#Region "Backup DB"
    ''' <summary>
    ''' Zoek de fysieke locatie van de database t.b.v. de betreffende backup-procedure.
    ''' </summary>
    Private Sub ZoekFysiekeLocatieDB()

        'Zoek de fysieke locatie van het databestand m.b.v. SQL-server.
        Dim sFysiekeLocatieDataBestand As String = ""
        Try
            ' Asks SQL Server for the path of its primary data file. A failing query is swallowed
            ' and leaves the path empty.
            Dim sSQL As String = "SELECT (SELECT filename FROM sysfiles where groupid=1) AS FysiekeLocatieDataBestand"
            Dim rsTMP As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
            While rsTMP.Read
                sFysiekeLocatieDataBestand = rsTMP("FysiekeLocatieDataBestand").ToString
            End While
            rsTMP.Close()
        Catch ex As Exception

        End Try

        'Toon de optie database aanmaken
        If Not sFysiekeLocatieDataBestand = "" Then
            'Controleer of de feitelijke locatie betrouwbaar is: het file bestaat.
            If IO.File.Exists(sFysiekeLocatieDataBestand) Then
                ' The path is the server's view of the file, but File.Exists runs on this
                ' computer. So the backup button is enabled only when that path is also reachable
                ' from here, for example when the server is local. This is the only place the
                ' button is enabled.
                cmdAGtabDatabaseBackUpMaken.IsEnabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Maak een FULL Back-up van de database m.b.v. de volgende code: BACKUP DATABASE [pm] TO DISK = 'C:\BackUp_pm_1Jan2001_121510.bak'.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAGtabDatabaseBackUpMaken_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Laat de gebruiker in een dialoogvenster het gewenste pad kiezen, waarnaar de BackUp moet worden weggeschreven.
        'Vervolgens: voer de procedure uit en schrijf het bestand weg in het gewenst gekozen pad.

        Dim folderDialog As New System.Windows.Forms.FolderBrowserDialog
        Dim sSelectedPath As String = ""

        'Stel de root-folder in op de Desktop.
        folderDialog.RootFolder = System.Environment.SpecialFolder.Desktop
        'Stel een beschrijving van de folderdialog in.
        folderDialog.Description = "Selecteer de gewenste locatie voor het backup-bestand..."
        'Verberg de knop om een nieuwe folder aan te maken.
        folderDialog.ShowNewFolderButton = False
        'Toon de op RootFolder gebaseerde folderdialog en registreer gekozen folder.
        If folderDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            sSelectedPath = folderDialog.SelectedPath
            Dim sDBnaam As String = BRANODEX.Configuration.ConfigService.Current.DatabaseNaam
            ' The short date text depends on the culture, so "/" and "\" are replaced to keep it
            ' valid in a file name. Colons in the time become underscores, so "14:05" becomes
            ' "14_05".
            Dim sDateValue As String = Date.Today.ToShortDateString.ToString.Replace("/", "-").Replace("\", "-")
            Dim sTimeValue As String = Date.Now.ToShortTimeString.Replace(":", "_")
            ' The database name is bracket-quoted with "]" doubled, so "a]b" becomes "[a]]b]".
            ' Quotes in the target path are doubled inside the SQL literal, so "it's" becomes
            ' 'it''s'. The server writes the file, so the path must be writable from the server.
            Dim sCode As String = "BACKUP DATABASE [" & Replace(sDBnaam, "]", "]]") & "] TO DISK = '" & Replace(sSelectedPath & "\BackUp_" & sDBnaam & "_" & sDateValue & "_" & sTimeValue & ".bak", "'", "''") & "'"

            'Voer nu de bovenstaande back-up code uit
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            ' The backup runs on the main connection. The server's error is read through
            ' GetErrorText(1) and shown, and the method stops without logging.
            PMdb.ExecSQL(sCode)
            If PMdb.ErrorCount > 0 Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                Dim sErrorMsg As String = PMdb.GetErrorText(1)

                PMmisc.msgBoxInfo("BackUp procedure is mislukt! Mogelijk heeft u geen SQL schrijfrechten op de door u aangegeven locatie. Melding: " & sErrorMsg, MessageBoxButton.OK, Me)
                Exit Sub   'en stop!
            End If

            ' The history text rebuilds the file name from the same parts as the backup command,
            ' so it names the file that was just written.
            WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.DatabaseBackupCreated, "Bestandsnaam = BackUp_" & sDBnaam & "_" & sDateValue & "_" & sTimeValue & ".bak. Opgeslagen in pad: " & sSelectedPath)

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxInfo("BackUp procedure is gelukt! Het bestand is opgeslagen op de door u aangegeven locatie.", MessageBoxButton.OK, Me)

        End If

    End Sub
#End Region
#Region "Restore DB"
    ''' <summary>
    ''' Restore database.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAGtabRestoreDatabase_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Vraag aan de gebruiker of hij zeker is van zijn zaak en controleer vervolgens of er GEEN actieve gebruikers in DB aanwezig zijn en of de gebruiker het AdminWW kent.
        If PMmisc.msgBoxInfo("De applicatie gaat uw huidige database vervangen door een back-up. U zult àlle mutaties verliezen die ná het creëren van de gekozen back-up zijn doorgevoerd!" & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No AndAlso Check_Users_en_AdminPWD() Then

            'Laat de gebruiker in een dialoogvenster de gewenste back-up kiezen.
            Dim openDialog As New System.Windows.Forms.OpenFileDialog

            'Stel de begin-folder in op de Desktop.
            openDialog.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            ' Reached only after the user confirms and then passes the user-and-password check, in
            ' that order; AndAlso skips the check when the answer is No.
            openDialog.Filter = "database backup bestanden (*.bak)|*.bak|All files (*.*)|*.*"

            If openDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Try
                    'Registreer het gekozen BackUp-bestand
                    Dim sBackUpBestand As String = openDialog.FileName

                    'Haal de connectiedetails op
                    Dim sDBnaam As String = BRANODEX.Configuration.ConfigService.Current.DatabaseNaam
                    Dim sServer As String = BRANODEX.Configuration.ConfigService.Current.ServerNaam
                    Dim sConnectionString As String = BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString
                    Dim bTrusted As Boolean = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.IsTrusted
                    Dim sUsername As String = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.GebruikersNaam
                    Dim sPassword As String = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.Wachtwoord
                    ' The database name is bracket-escaped and the chosen file path quote-escaped,
                    ' in the same way as in the backup command.
                    Dim sSQLRestore As String = "RESTORE DATABASE [" & Replace(sDBnaam, "]", "]]") & "] FROM DISK = '" & Replace(sBackUpBestand, "'", "''") & "'"
                    Me.Cursor = Cursors.Wait
                    Mouse.OverrideCursor = Me.Cursor

                    'We hebben nog een open verbinding met de database.
                    'Deze moeten we verbreken.
                    PMdb.CloseConnection()

                    'Voer de RESTORE uit via een verbinding met de master-database.
                    Dim sConnectionString2 As String = ""
                    ' The restore runs through a fresh SqlClient connection to master, because a
                    ' database cannot be restored from a session that is using it. Windows
                    ' authentication or the configured SQL login is chosen from the same settings
                    ' as the normal connection.
                    If bTrusted Then
                        sConnectionString2 = "INTEGRATED SECURITY=SSPI;PERSIST SECURITY INFO=FALSE;INITIAL CATALOG=master;DATA SOURCE=" & sServer & ""
                    Else
                        sConnectionString2 = "INITIAL CATALOG=master;DATA SOURCE=" & sServer & ";USER ID=" & sUsername & ";" & "PASSWORD=" & sPassword
                    End If

                    Try
                        ' Using blocks close the master connection and dispose the command even
                        ' when the restore throws.
                        Using sqlConnectie As New SqlConnection(sConnectionString2)
                            sqlConnectie.Open()
                            Using sqlCommando As New SqlCommand(sSQLRestore, sqlConnectie)
                                sqlCommando.ExecuteNonQuery()
                            End Using
                        End Using
                    Catch ex As Exception
                        ' On failure the cursor is reset and the server's message is shown; the
                        ' method stops without writing history, and PMdb stays closed.
                        Me.Cursor = Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        PMmisc.msgBoxInfo("Herstelprocedure is mislukt! Melding: " & ex.Message, MessageBoxButton.OK, Me)
                        Exit Sub   'en stop!
                    End Try

                    ' The history row is written through PMdb after the restore, so it goes into
                    ' the restored database if that insert succeeds.
                    WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.DatabaseRestored, "Op basis van backup: " & sBackUpBestand & "")

                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing

                    PMmisc.msgBoxInfo("Herstelprocedure is gelukt! De database is restored.", MessageBoxButton.OK, Me)

                Catch ex As Exception
                    ' Outer Catch for errors outside the SQL call, such as reading the
                    ' configuration. It resets the cursor and shows the exception text.
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxInfo("Er is een fout opgetreden bij de herstelprocedure! Melding: " & ex.Message, MessageBoxButton.OK, Me)
                End Try

            End If

        End If

    End Sub

#End Region

#End Region

#Region "FEATURES TUIMEL 'ADMIN WIJZIGEN WERKCODES'"
#Region "Admin Wachtwoord: Wijzigen Werkcodes"
    ''' <summary>
    ''' Controleer het Admin-wachtwoord en toon de werkcodes.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAdminWWtabWerkcodesWijzigen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Controleer allereerst of er GEEN actieve gebruikers in DB aanwezig zijn en vervolgens dat de gebruiker weet wat hij doet door het AdminWW te vereisen.
        If Check_Users_en_AdminPWD() Then
            ' The list is filled only after the user-and-password check passes. On failure the
            ' list is unbound, so an earlier result does not stay visible.
            VulListViewWerkcodes()
        Else
            lvwWerkcodesWijzigen.DataContext = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Geef een overzicht van alle aanwezige werkcodes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VulListViewWerkcodes()

        Try

            Dim sSQL As String = ""
            Dim dt As New DataTable

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            ' One row per work code. Type is '1' for a main code without articles, '2' for a main
            ' code with articles and '3' for a sub code. Grouping on the joined article ID makes
            ' several articles collapse into a single row. GebruiktJN is always 0 here.
            sSQL = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, CASE WHEN tblWerkcodes.Direct<>0 THEN 'ja' ELSE 'nee' END AS DirectIndirect, tblWerkcodegroepen.Naam AS Categorie, CASE WHEN tblWerkcodes.ActiefJN<>0 THEN 'ja' ELSE 'nee' END AS Actief, CASE WHEN tblWerkcodes.IsSub = 0 THEN (CASE WHEN tblWerkcodeArtikelen.WerkcodeID Is Null THEN '1' ELSE '2' END) ELSE '3' END AS Type, 0 AS GebruiktJN FROM (tblWerkcodes LEFT JOIN tblWerkcodeArtikelen ON tblWerkcodeArtikelen.WerkcodeID = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID GROUP BY tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblWerkcodes.Direct, tblWerkcodegroepen.Naam, tblWerkcodes.ActiefJN, tblWerkcodes.IsSub, tblWerkcodeArtikelen.WerkcodeID ORDER BY Werkcode"

            PMdb.GetData(sSQL, dt)

            lvwWerkcodesWijzigen.DataContext = dt
            ' No row is selected after binding, so the context-menu actions work only after the
            ' user picks a row.
            lvwWerkcodesWijzigen.SelectedIndex = -1

            ' The load button is disabled after a successful fill, so the check is not repeated.
            ' Nothing in this window enables it again; a later fill refreshes the list directly.
            cmdAdminWWtabWerkcodesWijzigen.IsEnabled = False

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Verberg de popup Werkcodes wijzigen.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lvwWerkcodesWijzigen_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        'Als de gebruiker 'achter' het popup-scherm klikt, dan wordt dit automatisch verwijderd.
        PopupWerkcodeWijzigen.IsOpen = False
    End Sub

#End Region
#Region "Analyseer werkcode"
    ''' <summary>
    ''' Voer 'Analyse van werkcodes' uit.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuAnalyseerWerkcode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Verberg de popup.
        PopupWerkcodeWijzigen.IsOpen = False

        ' Code and direct/indirect flag come from the selected row; the flag holds the 'ja' or
        ' 'nee' text produced by the list query.
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "Werkcode").ToString
        Dim sDirectIndirect As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "DirectIndirect").ToString
        Dim sResult As String = ""

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' 'ja' selects the analysis for direct codes. Any other text, including an empty value, is
        ' treated as indirect.
        If sDirectIndirect = "ja" Then
            'Voer ANALYSE UIT in geval van werkcode DIRECT
            sResult = PMWerkcodesWijzigen.WerkcodesAnalyseren(PMdb, sWerkcode, True)
        Else
            'Voer ANALYSE UIT in geval van werkcode INDIRECT 
            sResult = PMWerkcodesWijzigen.WerkcodesAnalyseren(PMdb, sWerkcode, False)
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        'toon deze data 
        PMmisc.msgBoxInfo(sResult, MessageBoxButton.OK, Me)

    End Sub
#End Region
#Region "Hernoem werkcode"
    ''' <summary>
    ''' Toon het popup-scherm met het invoerveld 'werkcode'.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuWijzigWerkcode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' The popup opens at the mouse with the current code preselected. StaysOpen False makes it
        ' close as soon as focus leaves it.
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "Werkcode").ToString
        txtWerkcode.Text = sWerkcode
        PopupWerkcodeWijzigen.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupWerkcodeWijzigen.StaysOpen = False
        PopupWerkcodeWijzigen.IsOpen = True
        txtWerkcode.Focus()
        txtWerkcode.SelectAll()

    End Sub
    ''' <summary>
    ''' Verberg de popup.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PopupWerkcodeWijzigen_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
        PopupWerkcodeWijzigen.IsOpen = False
    End Sub
    ''' <summary>
    ''' Wijzig werkcodes.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdBevestigenWerkcodeWijzigen_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        ' Old code, flag and new text are read before validation. The checks run in order: not
        ' empty, different from the old code, at most five characters, allowed characters, not
        ' already used.
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "Werkcode").ToString
        Dim sDirectIndirect As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "DirectIndirect").ToString
        Dim sNieuweWerkcode As String = txtWerkcode.Text

        'Geldige waarde
        If Not sNieuweWerkcode = "" Then
            'Alleen als waarden niet identiek zijn.
            If Not sNieuweWerkcode = sWerkcode Then
                'Naam van de werkcode mag uit maximaal 5 tekens bestaan (DBveldbreedte).
                PopupWerkcodeWijzigen.StaysOpen = True
                ' The column is five characters wide, so "ABCDE" passes and "ABCDEF" (six
                ' characters) is rejected before any database work.
                If sNieuweWerkcode.Length > 5 Then
                    PMmisc.msgBoxError("De werkcode mag uit maximaal 5 tekens bestaan!" & Environment.NewLine & Environment.NewLine & "De wijziging kan NIET worden opgeslagen. Voer een juiste waarde in.", "", Me)
                    txtWerkcode.Focus()
                    txtWerkcode.SelectAll()
                    PopupWerkcodeWijzigen.StaysOpen = False
                    Exit Sub
                End If

                'Controleer de geldigheid van iedere alfanumerieke waarde op alle geoorloofde tekens
                If PMfuncties.ASCIIfout(sNieuweWerkcode) Then
                    PMmisc.msgBoxError("U hebt ongeoorloofde tekens gebruikt!" & Environment.NewLine & Environment.NewLine & "De wijziging kan NIET worden opgeslagen. Voer een juiste waarde in.", "", Me)
                    txtWerkcode.Focus()
                    txtWerkcode.SelectAll()
                    PopupWerkcodeWijzigen.StaysOpen = False
                    Exit Sub
                End If

                'Eerst uniekheid toets...
                Dim sSQL As String = ""
                ' Uniqueness is checked with a quote-escaped literal. Any returned row means the
                ' new code already exists.
                sSQL = " SELECT Werkcode FROM tblWerkcodes WHERE Werkcode='" & Replace(sNieuweWerkcode, "'", "''") & "'"
                Dim dtTMP As New DataTable
                PMdb.GetData(sSQL, dtTMP)

                If dtTMP.Rows.Count <> 0 Then
                    PMmisc.msgBoxError("Deze werkcodenaam bestaat reeds!" & Environment.NewLine & Environment.NewLine & "De wijziging kan NIET worden opgeslagen. Voer een andere waarde in.", "", Me)
                    txtWerkcode.Focus()
                    txtWerkcode.SelectAll()
                    PopupWerkcodeWijzigen.StaysOpen = False
                    Exit Sub
                End If

                Me.Cursor = System.Windows.Input.Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                ' The popup is closed before the long database work, so it cannot catch clicks
                ' while tables are being changed.
                PopupWerkcodeWijzigen.StaysOpen = False
                PopupWerkcodeWijzigen.IsOpen = False

                'Deactiveer alle Foreign Key Constraints(!)
                sSQL = " EXEC sp_msforeachtable ""ALTER TABLE ? NOCHECK CONSTRAINT all"""
                PMdb.ExecSQL(sSQL)
                If PMdb.ErrorCount > 0 Then
                    Dim sError As String = PMdb.GetErrorText(1)

                    Me.Cursor = System.Windows.Input.Cursors.Arrow
                    Mouse.OverrideCursor = Nothing

                    PMmisc.msgBoxError("Er is een fout opgetreden bij het deactiveren van Foreign Key Constraints in de database! Uw opdracht wordt NIET uitgevoerd." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sError, "", Nothing)
                    'Alles weer terug naar normaal!
                    sSQL = " EXEC sp_msforeachtable ""ALTER TABLE ? WITH CHECK CHECK CONSTRAINT all"""
                    PMdb.ExecSQL(sSQL)
                    Exit Sub   'en stop!
                End If

                'Pas in alle tabellen deze werkcode aan.
                Dim sMsgTxt As String = PMWerkcodesWijzigen.WerkcodeTabelLoop(PMdb, sWerkcode, False, True, sNieuweWerkcode)

                'Heractiveer de Foreign Key Constraints
                sSQL = " EXEC sp_msforeachtable ""ALTER TABLE ? WITH CHECK CHECK CONSTRAINT all"""
                PMdb.ExecSQL(sSQL)
                If PMdb.ErrorCount > 0 Then
                    Dim sError As String = PMdb.GetErrorText(1)

                    Me.Cursor = System.Windows.Input.Cursors.Arrow
                    Mouse.OverrideCursor = Nothing

                    PMmisc.msgBoxError("Er is een fout opgetreden bij het heractiveren van Foreign Key Constraints in de database! Neem contact op met WelraLor." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sError, "", Nothing)
                    Exit Sub   'en stop!
                End If

                'Vernieuw lijst
                VulListViewWerkcodes()
                'scroll naar selected item
                Try
                    ' Selects and scrolls to the renamed row. If it is not found, SelectedIndex is
                    ' -1, Items(-1) throws, and the Catch ignores it.
                    PMmisc.SelectDataRowInListView(lvwWerkcodesWijzigen, "Werkcode", sNieuweWerkcode)
                    lvwWerkcodesWijzigen.ScrollIntoView(lvwWerkcodesWijzigen.Items(lvwWerkcodesWijzigen.SelectedIndex))
                Catch ex As Exception

                End Try

                ' The history records both the old and the new code; the message below also shows
                ' the text returned by the rename routine.
                WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.WerkcodeGewijzigd, "Werkcode " & sWerkcode & " gewijzigd in " & sNieuweWerkcode & ".")

                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("Werkcode " & sWerkcode & " is gewijzigd in " & sNieuweWerkcode & "!" & Environment.NewLine & Environment.NewLine & sMsgTxt, MessageBoxButton.OK, Me)

            End If
        End If

    End Sub
#End Region
#Region "Verwijder werkcode"
    ''' <summary>
    ''' Verwijder de geselecteerde werkcode.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub imgVerwijderenWerkcode_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        'Verberg de popup.
        PopupWerkcodeWijzigen.IsOpen = False

        ' Code and flag of the selected row decide which usage checks run.
        Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "Werkcode").ToString
        Dim sDirectIndirect As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwWerkcodesWijzigen), "DirectIndirect").ToString

        'Is werkcode nog in gebruik?
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim bResult As Boolean = False

        ' Direct codes are checked first against the reported hours and then against day
        ' registrations; indirect codes are checked against leave hours. Any hit sets bResult,
        ' which blocks the delete.
        If sDirectIndirect = "ja" Then
            'Controleer eerst de directe rapportageregels ...
            If PMWerkcodesWijzigen.CheckWerkcodeGeleideUren(PMdb, sWerkcode) = True Then
                bResult = True
            Else
                'Controleer dit vervolgens bij dagregistraties
                If PMWerkcodesWijzigen.CheckWerkcodeVoortgang(PMdb, sWerkcode) = True Then
                    bResult = True
                Else
                    If PMWerkcodesWijzigen.CheckWerkcodeVoortgang(PMdb, sWerkcode) = True Then
                        bResult = True
                    End If
                End If
            End If
        Else
            'Controleer dit eerst bij verlofuren
            If PMWerkcodesWijzigen.CheckWerkcodeVerlofUren(PMdb, sWerkcode) = True Then
                bResult = True
            End If
        End If

        'Controleer daarna ALLE tabellen op basis van de werkcode verwijzing...
        If bResult = False Then
            If PMWerkcodesWijzigen.WerkcodeTabelLoop(PMdb, sWerkcode, True, False, "") = "Wordt gebruikt!" Then
                bResult = True
            End If
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' A code that is still used is never deleted; the user is pointed to the analysis action
        ' instead.
        If bResult = True Then
            PMmisc.msgBoxInfo("Deze werkcode wordt gebruikt en kan niet worden verwijderd! Gebruik de controleerfunctie voor details (klik op het vergrootglaasje)", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        ' The confirmation comes only after the usage checks, so the user is never asked about a
        ' code that would be refused anyway.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt de geselecteerde werkcode te verwijderen." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            Me.Cursor = System.Windows.Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            'Verwijder de werkcode
            If PMWerkcodesWijzigen.VerwijderWerkcodeUitDatabase(PMdb, sWerkcode) = True Then
                'Log de verwijdering.
                WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.WerkcodeVerwijderd, sWerkcode)
                'Vul de listview opnieuw.
                VulListViewWerkcodes()
                'Bevestig
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("Werkcode is verwijderd!", MessageBoxButton.OK, Me)
            End If

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        End If

    End Sub
#End Region
#End Region

#Region "FEATURES TUIMEL 'SCRIPT'"
#Region "Script"
    ''' <summary>
    ''' Creëer een Script-bestandsstructuur, maak de bestandsvariabelen aan en laat de gebruiker het script aanpassen, klaarzetten en opslaan.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdWWtabScriptNieuw_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        ' The script password is the day's code for "PMscript", encrypted. New, save and load all
        ' compute it the same way, so a script carries the encrypted code of the day it was
        ' created.
        Dim sEncPWD As String = PMmisc.Encrypt(BepaalWachtwoord("PMscript"))
        Dim sCrLf As String = Environment.NewLine
        Dim sDelimiterScript As String = "PM Script"
        Dim sDelimiterPWD As String = "PWD"

        ' Script layout: a header with the date between "PM Script" markers, then the encrypted
        ' code between "PWD" markers, then statement 1 between "#1" and "1#". Statement i is
        ' always delimited by "#i" and "i#"; the execute handler looks for exactly these markers.
        Dim sScriptStructuur As String = "#" & sDelimiterScript & " " & System.DateTime.Now.ToShortDateString & sDelimiterScript & "#" & sCrLf & "#" & sDelimiterPWD & sEncPWD & sDelimiterPWD & "#" & sCrLf & sCrLf & "#1" & sCrLf & sCrLf & "1#" & sCrLf

        txtScript.IsReadOnly = False
        txtScript.Text = sScriptStructuur
        txtScript.Focus()
        ' The text ends with "#1", two line breaks, "1#" and a line break. Stepping back six
        ' characters puts the caret on the empty line between the two markers of statement 1.
        txtScript.SelectionStart = txtScript.Text.Length - 6

    End Sub
    ''' <summary>
    ''' Sla Script op na gebruikerscontrole.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdWWtabScriptOpslaan_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Dim sEncPWD As String = PMmisc.Encrypt(BepaalWachtwoord("PMscript"))

        ' The script is checked against today's encrypted code before the folder dialog opens. A
        ' failed check stops the save.
        If PMScript.VerifyScript(txtScript.Text, sEncPWD) = False Then
            PMmisc.msgBoxError("Script voldoet niet aan de voorwaarden! Pas aan en probeer opnieuw...", "", Me)
            Exit Sub
        End If

        Dim folderDialog As New System.Windows.Forms.FolderBrowserDialog
        Dim sSelectedPath As String = ""

        'Stel de root-folder in op de Desktop.
        folderDialog.RootFolder = System.Environment.SpecialFolder.Desktop
        'Stel een beschrijving van de folderdialog in.
        folderDialog.Description = "Selecteer de gewenste locatie voor het scriptbestand..."
        'Verberg de knop om een nieuwe folder aan te maken.
        folderDialog.ShowNewFolderButton = False

        'Toon de op RootFolder gebaseerde folderdialog en registreer gekozen folder.
        If folderDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            sSelectedPath = folderDialog.SelectedPath
        Else
            Exit Sub
        End If

        ' The file name uses only the date, with separators replaced, so two saves on the same day
        ' aim at the same file name.
        Dim sDateValue As String = Date.Now.ToShortDateString.Replace("/", "-")
        sDateValue = sDateValue.Replace("\", "-")

        'Sla het bestand op
        PMScript.SaveTextToFile(txtScript.Text, sSelectedPath & "\PMScript_" & sDateValue & ".pms", "")

    End Sub
    ''' <summary>
    ''' Laad een Script in na gebruikerscontrole.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdWWtabScriptInladen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        'Als we een script laden, dan is het vorige eruit
        txtScript.Text = ""
        ' The box is cleared and made read-only, so a loaded script cannot be edited between
        ' verification and execution.
        txtScript.IsReadOnly = True

        'Gebruik voor scriptbestanden de Win32 OpenFileDialog
        Dim sScriptFileNaam As String
        Dim dlg As New Microsoft.Win32.OpenFileDialog
        dlg.Filter = "PMS Files|*.pms"
        dlg.ShowDialog()
        ' The dialog result is ignored. When the user cancels, FileName stays empty and the If
        ' below skips all work.
        sScriptFileNaam = dlg.FileName

        'Niets geselecteerd, stop!
        If Not sScriptFileNaam = "" Then
            Dim sEncPWD As String = PMmisc.Encrypt(BepaalWachtwoord("PMscript"))

            'Laad eerst het script
            Dim sStatments As String
            sStatments = PMScript.GetFileContents(sScriptFileNaam, "")

            'Controleer en strip het script; uitvoeren komt later
            If PMScript.VerifyScript(sStatments, sEncPWD) = False Then
                PMmisc.msgBoxError("Gekozen bestand voldoet niet aan de voorwaarden!" & Environment.NewLine & Environment.NewLine & "Laad alleen scriptbestanden in, die u VANDAAG door WelraLor zijn toegezonden.", "", Me)
                Exit Sub
            End If
            ' Only the stripped text is shown. The execute handler later reads the statements from
            ' the box, not from the file.
            sStatments = PMScript.StripScript(sStatments)
            'Laad in de TextBox
            txtScript.Text = sStatments
            ' Enabled only after a successful verification; the execute handler disables it again
            ' when it finishes.
            cmdWWtabScriptUitvoeren.IsEnabled = True
        End If

    End Sub
    ''' <summary>
    '''  Voer het Script uit en geef feedback.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdWWtabScriptUitvoeren_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Dim sStatments As String = txtScript.Text

        'Tel eerst het aantal Statements
        Dim iCount As Integer = 0
        ' Counts which of "#1" to "#10" occur, so a script holds at most ten statements and they
        ' must be numbered from 1 without gaps. With "#1" and "#3" the count is 2, statement 2 is
        ' looked for, and its missing marker makes Substring throw, which is reported as that
        ' statement's feedback.
        For i As Integer = 1 To 10
            Dim sTmp As String = "#" & i.ToString
            If sStatments.Contains(sTmp) Then
                iCount = iCount + 1
            End If
        Next

        'Voer de Statements uit.
        txtScript.Text = "===============================================================================" & Environment.NewLine & Environment.NewLine & "Statements:" & Environment.NewLine & Environment.NewLine & txtScript.Text

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        ' DoEvents lets the window repaint between statements, so feedback appears while the
        ' script runs.
        PMmisc.DoEvents()

        For i As Integer = 1 To iCount
            Dim sBegin As String = "#" & i.ToString
            Dim sEind As String = i.ToString & "#"
            Dim sQuery As String = ""
            ' IndexOf finds the first occurrence of each marker. For "#1 SELECT 2 1#", iBegin is 0
            ' and iEind is 12, so Substring(2, 10) gives " SELECT 2 " and Trim leaves "SELECT 2".
            ' A statement that itself contains its end marker is cut short.
            Dim iBegin As Integer = sStatments.IndexOf(sBegin)
            Dim iEind As Integer = sStatments.IndexOf(sEind)

            Dim sFeedback As String = ""
            Try
                'Haal Statement op.
                sQuery = sStatments.Substring(iBegin + sBegin.Length, iEind - iBegin - sBegin.Length).Trim

                'Voer Statement uit en onthoud aantal wijzigingen.
                Dim iReturnValue As Integer = PMdb.ExecSQL(sQuery)

                'Toon eventuele fout
                If PMdb.GetErrorCount <> 0 Then
                    sFeedback = " niet uitgevoerd - foutmelding: " & PMdb.GetErrorMessages(False) & ""
                    WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.ScriptUitgevoerd, sQuery & " - foutmelding: " & PMdb.GetErrorMessages(False) & "!")
                ElseIf iReturnValue = -1 AndAlso PMdb.GetErrorCount = 0 Then
                    sFeedback = " succesvol uitgevoerd (database gewijzigd)"
                    WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.ScriptUitgevoerd, sQuery & " - database gewijzigd")
                ElseIf iReturnValue = -1 AndAlso PMdb.GetErrorCount <> 0 Then
                    sFeedback = " ExecuteNonQuery - de opgegeven query kan geen records wijzigen - foutmelding: " & PMdb.GetErrorMessages(False) & ""
                    WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.ScriptUitgevoerd, sQuery & " - ExecuteNonQuery! De opgegeven query kon geen records wijzigen - foutmelding: " & PMdb.GetErrorMessages(False) & "")
                Else
                    sFeedback = " succesvol uitgevoerd (" & iReturnValue.ToString & " records gewijzigd)"
                    WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.ScriptUitgevoerd, sQuery & " - " & iReturnValue.ToString & " records gewijzigd")
                End If

            Catch ex As Exception
                ' Exceptions, such as a missing marker, become the feedback text and are not
                ' written to the history.
                sFeedback = ex.Message
            End Try

            ' Feedback is prefixed, so the newest result ends up on top: "Script uitgevoerd!",
            ' then the statement results from last to first, then the separator and the original
            ' statements.
            txtScript.Text = "#" & i.ToString & ": " & sFeedback & Environment.NewLine & Environment.NewLine & txtScript.Text

            PMmisc.DoEvents()

        Next

        txtScript.Text = "Script uitgevoerd!" & Environment.NewLine & Environment.NewLine & txtScript.Text
        PMmisc.DoEvents()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' Disabled after a run, so the same script cannot run twice without loading it again.
        cmdWWtabScriptUitvoeren.IsEnabled = False

    End Sub
#End Region
#End Region

#Region "FEATURES TUIMEL 'KLANTEN'"
    ''' <summary>
    ''' Importeer factuurgegevens van klanten vanuit een Excel-bestand en toon deze in de lijst.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdKlantFactuurGegevensImporterenExcel_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        'Laat de gebruiker het Excel-bestand kiezen
        Dim dlg As New Microsoft.Win32.OpenFileDialog
        ' Only Excel files are offered. The dialog result is ignored and an empty name means the
        ' user cancelled.
        dlg.Filter = "Excel Files|*.xls;*.xlsx"
        dlg.ShowDialog()
        Dim sExcelFileNaam As String = dlg.FileName

        If Not sExcelFileNaam = "" Then

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            ' A fresh table is set before parsing; the conversion below replaces the field again
            ' with its own result or Nothing.
            dtExcelKlantFactuurgegevens = New DataTable

            Try
                Dim dtXls As New DataTable
                ' Always reads the sheet named "Blad1". ImportExcelToDataTable handles its own
                ' errors and may return an empty or partial table, so this Catch mostly sees
                ' errors from the conversion step.
                dtXls = ImportExcelToDataTable(sExcelFileNaam, "Blad1")
                dtExcelKlantFactuurgegevens = ImportKlantFactuurGegegevensExcelToDataTable(dtXls)
            Catch ex As Exception
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het ophalen van gegevens uit het door u geselecteerde Excel-bestand." & Environment.NewLine & Environment.NewLine & "Het bestand dient te voldoen aan door WelraLor bepaalde tabel-, kolom- en veldvoorwaarden. Controleer het Excelbestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                CountSelectedRelatiesKlantFactuurGegegevens()
                ' Jumps to the shared cursor reset at the end after showing the error and updating
                ' the counter.
                GoTo Einde
            End Try

            ' Nothing means the conversion found no customer number column and has already shown
            ' its own message.
            If dtExcelKlantFactuurgegevens Is Nothing Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                CountSelectedRelatiesKlantFactuurGegegevens()

            ElseIf dtExcelKlantFactuurgegevens.Rows.Count = 0 Then
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("De applicatie heeft geen (geldige) records gevonden in het door u opgegeven bestand." & Environment.NewLine & Environment.NewLine & "Het bestand dient te voldoen aan door WelraLor bepaalde tabel-, kolom- en veldvoorwaarden. Controleer het Excelbestand.", MessageBoxButton.OK, Me)
                CountSelectedRelatiesKlantFactuurGegegevens()

            Else
                Dim frmInfo As New frmMsgBox
                frmInfo.txtProcedureInfo.Text = "Bezig met inlezen en ophalen van gegevens..."
                frmInfo.Show()
                PMmisc.DoEvents()

                Dim iRelatieID As Integer = 0
                Dim sZoekcode As String = ""
                Dim sBedrijfsNaam As String = ""

                'Zoek per regel de klant op in de database
                For Each row As DataRow In dtExcelKlantFactuurgegevens.Rows
                    iRelatieID = 0
                    ' Placeholder text kept when a lookup fails before the name is read; the row's
                    ' Catch copies it into both display columns.
                    sBedrijfsNaam = "Niet gevonden"
                    frmInfo.txtMsg.Text = "De applicatie controleert klantnummer " & row("KlantNr").ToString
                    PMmisc.DoEvents()
                    Try
                        iRelatieID = CInt(PMdb.GetValue("RelatieID", "Klanten", "KlantNr='" & Replace(row("KlantNr").ToString, "'", "''") & "'"))
                        row("RelatieID") = iRelatieID
                        sZoekcode = PMdb.GetValue("Zoekcode", "tblNAW", "RelatieID=" & iRelatieID).ToString
                        sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iRelatieID).ToString
                        row("Zoekcode") = sZoekcode
                        row("BedrijfsNaam") = sBedrijfsNaam

                        If sBedrijfsNaam = "" Then
                            row("Aangevinkt") = False
                        End If

                        'Alleen aanvinken als er iets te importeren valt
                        If row("FactuurEmail1").ToString <> "" OrElse
                           row("FactuurEmail2").ToString <> "" OrElse
                           row("TAV").ToString <> "" OrElse
                           row("Aanhef").ToString <> "" OrElse
                           row("IBAN").ToString <> "" OrElse
                           row("BIC").ToString <> "" OrElse
                           bFoundDigitaalFactureren OrElse
                           bFoundAutoIncasso OrElse
                           row("Betalingstermijn").ToString <> "" Then
                            row("Aangevinkt") = True
                            If row("FactuurEmail1").ToString <> "" AndAlso Not CheckEmailAdres(row("FactuurEmail1").ToString) Then
                                row("Aangevinkt") = False
                            End If
                            If row("FactuurEmail2").ToString <> "" AndAlso Not CheckEmailAdres(row("FactuurEmail2").ToString) Then
                                row("Aangevinkt") = False
                            End If
                        Else
                            row("Aangevinkt") = False
                        End If

                        'Betalingstermijn moet numeriek zijn
                        If row("Betalingstermijn").ToString <> "" Then
                            ' The payment term must convert with CDec under the current culture:
                            ' "30" passes, "dertig" unchecks the row. The converted value itself
                            ' is not kept.
                            Try
                                Dim dBetalingstermijn As Decimal = CDec(row("Betalingstermijn"))
                            Catch ex As Exception
                                row("Aangevinkt") = False
                            End Try
                        End If

                    Catch ex As Exception
                        row("Aangevinkt") = False
                        row("Zoekcode") = sBedrijfsNaam
                        row("BedrijfsNaam") = sBedrijfsNaam
                    End Try
                Next

                ' Marks all edits as accepted before binding, so the table starts with no pending
                ' changes.
                dtExcelKlantFactuurgegevens.AcceptChanges()
                lvwImportKlantGegevens.DataContext = dtExcelKlantFactuurgegevens
                CountSelectedRelatiesKlantFactuurGegegevens()
                frmInfo.Close()
            End If

        Else
            CountSelectedRelatiesKlantFactuurGegegevens()
        End If

Einde:
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Lees een werkblad uit een Excel-bestand in een DataTable; de eerste rij bevat de kolomnamen.
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <param name="sheetName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ImportExcelToDataTable(ByVal filePath As String, ByVal sheetName As String) As DataTable

        Dim dt As New DataTable

        Try
            ' Opens the workbook with ClosedXML. A missing file or sheet throws into the Catch,
            ' which shows a message and returns whatever columns and rows were built so far.
            Using workbook As New XLWorkbook(filePath)
                Dim worksheet As IXLWorksheet = workbook.Worksheet(sheetName)

                'Eerste rij: kolomnamen
                For Each cell As IXLCell In worksheet.Row(1).Cells()
                    dt.Columns.Add(cell.Value.ToString())
                Next

                'Overige rijen: gegevens
                For Each row As IXLRow In worksheet.RowsUsed(XLCellsUsedOptions.AllContents, Nothing).Skip(1)
                    Dim dr As DataRow = dt.NewRow()
                    For i As Integer = 0 To dt.Columns.Count - 1
                        dr(i) = row.Cell(i + 1).Value.ToString()
                    Next
                    dt.Rows.Add(dr)
                Next
            End Using
        Catch ex As Exception
            ' Shows the error to the user and also writes it to the console.
            PMmisc.msgBoxError("Fout " & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Console.WriteLine(String.Format("Error: {0}", ex.Message))
        End Try

        Return dt

    End Function
    ''' <summary>
    ''' Zet de ingelezen Excel-gegevens om naar de tabel met klantfactuurgegevens.
    ''' </summary>
    ''' <param name="dtXls"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ImportKlantFactuurGegegevensExcelToDataTable(ByVal dtXls As DataTable) As DataTable

        ' The list is unbound and the shared table cleared first, so a failed conversion never
        ' leaves stale rows on screen.
        lvwImportKlantGegevens.DataContext = Nothing
        dtExcelKlantFactuurgegevens = Nothing

        Dim dtResult As DataTable
        Dim dtKlanten As New DataTable
        ' Columns added by name only are strings, so the flag columns below hold "True" and
        ' "False" as text. The later CBool calls convert that text back.
        dtKlanten.Columns.Add("Aangevinkt")
        dtKlanten.Columns.Add("RelatieID")
        dtKlanten.Columns.Add("KlantNr")
        dtKlanten.Columns.Add("Zoekcode")
        dtKlanten.Columns.Add("BedrijfsNaam")
        dtKlanten.Columns.Add("FactuurEmail1")
        dtKlanten.Columns.Add("FactuurEmail2")
        dtKlanten.Columns.Add("TAV")
        dtKlanten.Columns.Add("Aanhef")
        dtKlanten.Columns.Add("IBAN")
        dtKlanten.Columns.Add("BIC")
        dtKlanten.Columns.Add("DigitaleFactuurJa")
        dtKlanten.Columns.Add("DigitaleFactuurNee")
        dtKlanten.Columns.Add("DigitaleFactuurEntiteit")
        dtKlanten.Columns.Add("AutoIncasso")
        dtKlanten.Columns.Add("Betalingstermijn")

        Dim bFoundKlantnummer As Boolean = False
        Dim bFoundFactuurEmail1 As Boolean = False
        Dim bFoundFactuurEmail2 As Boolean = False
        Dim bFoundFactuurTAV As Boolean = False
        Dim bFoundFactuurAanhef As Boolean = False
        Dim bFoundIBAN As Boolean = False
        Dim bFoundBIC As Boolean = False
        bFoundDigitaalFactureren = False
        bFoundAutoIncasso = False
        Dim bFoundBetalingstermijn As Boolean = False

        'Herken de kolommen in het Excel-bestand
        For Each col As DataColumn In dtXls.Columns
            If col.ColumnName.ToLower = "klantnummer" OrElse col.ColumnName.ToLower = "klantnr" Then
                col.ColumnName = "Klantnummer"
                bFoundKlantnummer = True
            End If
            If col.ColumnName.ToLower = "factuuremail1" OrElse col.ColumnName.ToLower = "factuuremail 1" OrElse
               col.ColumnName.ToLower = "factuure-mail1" OrElse col.ColumnName.ToLower = "factuure-mail 1" OrElse
               col.ColumnName.ToLower = "e-mail 1" OrElse col.ColumnName.ToLower = "e-mail1" OrElse
               col.ColumnName.ToLower = "email 1" OrElse col.ColumnName.ToLower = "email1" Then
                col.ColumnName = "FactuurEmail1"
                bFoundFactuurEmail1 = True
            End If
            If col.ColumnName.ToLower = "factuuremail2" OrElse col.ColumnName.ToLower = "factuuremail 2" OrElse
               col.ColumnName.ToLower = "factuure-mail2" OrElse col.ColumnName.ToLower = "factuure-mail 2" OrElse
               col.ColumnName.ToLower = "e-mail 2" OrElse col.ColumnName.ToLower = "e-mail2" OrElse
               col.ColumnName.ToLower = "email 2" OrElse col.ColumnName.ToLower = "email2" Then
                col.ColumnName = "FactuurEmail2"
                bFoundFactuurEmail2 = True
            End If
            If col.ColumnName.ToLower = "factuurtav" OrElse col.ColumnName.ToLower = "factuur t#a#v#" OrElse
               col.ColumnName.ToLower = "factuur t.a.v." OrElse col.ColumnName.ToLower = "factuur tav" Then
                col.ColumnName = "FactuurTAV"
                bFoundFactuurTAV = True
            End If
            If col.ColumnName.ToLower = "factuuraanhef" OrElse col.ColumnName.ToLower = "factuur aanhef" OrElse
               col.ColumnName.ToLower = "e-mail aanhef" OrElse col.ColumnName.ToLower = "e-mailaanhef" OrElse
               col.ColumnName.ToLower = "email aanhef" OrElse col.ColumnName.ToLower = "emailaanhef" Then
                col.ColumnName = "FactuurAanhef"
                bFoundFactuurAanhef = True
            End If
            If col.ColumnName.ToLower = "iban" Then
                col.ColumnName = "IBAN"
                bFoundIBAN = True
            End If
            If col.ColumnName.ToLower = "bic" Then
                col.ColumnName = "BIC"
                bFoundBIC = True
            End If
            If col.ColumnName.ToLower = "digitalefactuur" OrElse col.ColumnName.ToLower = "digitale factuur" OrElse
               col.ColumnName.ToLower = "digitaalfactureren" OrElse col.ColumnName.ToLower = "digitaal factureren" Then
                col.ColumnName = "DigitaleFactuur"
                bFoundDigitaalFactureren = True
            End If
            If col.ColumnName.ToLower = "autoincasso" OrElse col.ColumnName.ToLower = "auto incasso" OrElse
               col.ColumnName.ToLower = "incasso" Then
                col.ColumnName = "AutoIncasso"
                bFoundAutoIncasso = True
            End If
            If col.ColumnName.ToLower = "betalingstermijn" Then
                col.ColumnName = "Betalingstermijn"
                bFoundBetalingstermijn = True
            End If
        Next

        ' Without a customer number column nothing can be matched, so the user is told and Nothing
        ' is returned; the caller treats Nothing as "message already shown".
        If Not bFoundKlantnummer Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het ophalen van gegevens uit het door u geselecteerde Excel-bestand." & Environment.NewLine & Environment.NewLine & "Er is geen kolom 'Klantnummer' gevonden.", Nothing, Me)
            dtResult = Nothing
        Else
            'Voeg ontbrekende kolommen toe
            If Not bFoundFactuurEmail1 Then dtXls.Columns.Add("FactuurEmail1")
            If Not bFoundFactuurEmail2 Then dtXls.Columns.Add("FactuurEmail2")
            If Not bFoundFactuurTAV Then dtXls.Columns.Add("FactuurTAV")
            If Not bFoundFactuurAanhef Then dtXls.Columns.Add("FactuurAanhef")
            If Not bFoundIBAN Then dtXls.Columns.Add("IBAN")
            If Not bFoundBIC Then dtXls.Columns.Add("BIC")

            'Verberg de kolommen die niet in het bestand voorkomen
            Dim objGVView As GridView = TryCast(lvwImportKlantGegevens.View, GridView)
            Dim objGVC As GridViewColumn
            ' The digital-invoice and auto-collection grid columns are hidden by width 0 when the
            ' file lacks them and shown again at a fixed width when present. Matching is on the
            ' grid header text, so renaming a header in the layout breaks this.
            If Not bFoundDigitaalFactureren Then
                dtXls.Columns.Add("DigitaleFactuur")
                For Each objGVC In objGVView.Columns
                    If objGVC.Header IsNot Nothing AndAlso objGVC.Header.ToString = "Digitale factuur" Then objGVC.Width = 0
                Next
            Else
                For Each objGVC In objGVView.Columns
                    If objGVC.Header IsNot Nothing AndAlso objGVC.Header.ToString = "Digitale factuur" Then objGVC.Width = 150
                Next
            End If
            If Not bFoundAutoIncasso Then
                dtXls.Columns.Add("AutoIncasso")
                For Each objGVC In objGVView.Columns
                    If objGVC.Header IsNot Nothing AndAlso objGVC.Header.ToString = "Autom. incasso" Then objGVC.Width = 0
                Next
            Else
                For Each objGVC In objGVView.Columns
                    If objGVC.Header IsNot Nothing AndAlso objGVC.Header.ToString = "Autom. incasso" Then objGVC.Width = 100
                Next
            End If
            If Not bFoundBetalingstermijn Then dtXls.Columns.Add("Betalingstermijn")

            Dim frmInfo As New frmMsgBox
            frmInfo.txtProcedureInfo.Text = "Bezig met inlezen en ophalen van gegevens..."
            frmInfo.Show()
            PMmisc.DoEvents()

            Dim iRij As Integer = 0
            For Each row As DataRow In dtXls.Rows
                iRij = iRij + 1
                frmInfo.txtMsg.Text = "De applicatie analyseert rij " & iRij.ToString
                PMmisc.DoEvents()

                'Alleen regels met een klantnummer
                If row("Klantnummer").ToString.Trim <> "" Then
                    ' Only non-blank fields are copied, so empty cells stay empty and are later
                    ' left out of the database update.
                    Dim newRow As DataRow = dtKlanten.NewRow()
                    newRow("KlantNr") = row("Klantnummer").ToString
                    If row("FactuurEmail1").ToString.Trim <> "" Then
                        newRow("FactuurEmail1") = row("FactuurEmail1").ToString
                    End If
                    If row("FactuurEmail2").ToString.Trim <> "" Then
                        newRow("FactuurEmail2") = row("FactuurEmail2").ToString
                    End If
                    If row("FactuurTAV").ToString.Trim <> "" Then
                        newRow("TAV") = row("FactuurTAV").ToString
                    End If
                    If row("FactuurAanhef").ToString.Trim <> "" Then
                        newRow("Aanhef") = row("FactuurAanhef").ToString
                    End If
                    If row("IBAN").ToString.Trim <> "" Then
                        newRow("IBAN") = row("IBAN").ToString
                    End If
                    If row("BIC").ToString.Trim <> "" Then
                        newRow("BIC") = row("BIC").ToString
                    End If

                    'Digitale factuur: ja, nee of volgens entiteit
                    If row("DigitaleFactuur").ToString.Trim <> "" Then
                        If row("DigitaleFactuur").ToString.Trim.ToLower = "ja" OrElse row("DigitaleFactuur").ToString.Trim.ToLower = "yes" OrElse
                           row("DigitaleFactuur").ToString.Trim.ToLower = "true" OrElse row("DigitaleFactuur").ToString.Trim.ToLower = "waar" Then
                            newRow("DigitaleFactuurJa") = True
                            newRow("DigitaleFactuurNee") = False
                            newRow("DigitaleFactuurEntiteit") = False
                        ElseIf row("DigitaleFactuur").ToString.Trim.ToLower = "nee" OrElse row("DigitaleFactuur").ToString.Trim.ToLower = "no" OrElse
                               row("DigitaleFactuur").ToString.Trim.ToLower = "false" OrElse row("DigitaleFactuur").ToString.Trim.ToLower = "onwaar" Then
                            newRow("DigitaleFactuurJa") = False
                            newRow("DigitaleFactuurNee") = True
                            newRow("DigitaleFactuurEntiteit") = False
                        Else
                            newRow("DigitaleFactuurJa") = False
                            newRow("DigitaleFactuurNee") = False
                            newRow("DigitaleFactuurEntiteit") = True
                        End If
                    Else
                        newRow("DigitaleFactuurJa") = False
                        newRow("DigitaleFactuurNee") = False
                        newRow("DigitaleFactuurEntiteit") = True
                    End If

                    'Automatische incasso
                    If row("AutoIncasso").ToString.Trim <> "" Then
                        If row("AutoIncasso").ToString.Trim.ToLower = "ja" OrElse row("AutoIncasso").ToString.Trim.ToLower = "yes" OrElse
                           row("AutoIncasso").ToString.Trim.ToLower = "true" OrElse row("AutoIncasso").ToString.Trim.ToLower = "waar" Then
                            newRow("AutoIncasso") = True
                        ElseIf row("AutoIncasso").ToString.Trim.ToLower = "nee" OrElse row("AutoIncasso").ToString.Trim.ToLower = "no" OrElse
                               row("AutoIncasso").ToString.Trim.ToLower = "false" OrElse row("AutoIncasso").ToString.Trim.ToLower = "onwaar" Then
                            newRow("AutoIncasso") = False
                        Else
                            newRow("AutoIncasso") = False
                        End If
                    Else
                        newRow("AutoIncasso") = False
                    End If

                    If row("Betalingstermijn").ToString.Trim <> "" Then
                        newRow("Betalingstermijn") = row("Betalingstermijn").ToString
                    End If

                    dtKlanten.Rows.Add(newRow)
                End If
            Next

            ' Accepts the new rows and closes the progress form before the table is handed back.
            dtKlanten.AcceptChanges()
            frmInfo.Close()
            dtResult = dtKlanten
        End If

        Return dtResult

    End Function
    ''' <summary>
    ''' Controleer de (uit)gevinkte regel en vink deze zo nodig weer uit.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkAangevinktKlantFactuurGegevens_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim sKlantNr As String = ""
        ' The selected row is the clicked one because chkAangevinkt_GotFocus selects it first. The
        ' customer number is the key for the Select calls below.
        sKlantNr = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwImportKlantGegevens), "KlantNr").ToString

        Try
            ' RelatieID 0 means the customer was not found. A value that CInt cannot convert goes
            ' to the Catch, which also unchecks the row. Select works on customer number, so every
            ' row with that number is affected.
            If CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwImportKlantGegevens), "RelatieID")) = 0 Then
                PMmisc.msgBoxInfo("Deze klant komt niet voor in de database!", MessageBoxButton.OK, Me)
                For Each row As DataRow In dtExcelKlantFactuurgegevens.Select("KlantNr='" & Replace(sKlantNr, "'", "''") & "'")
                    row("Aangevinkt") = False
                Next
            Else
                For Each row As DataRow In dtExcelKlantFactuurgegevens.Select("KlantNr='" & Replace(sKlantNr, "'", "''") & "'")
                    ' A row whose import fields are all empty is unchecked with a message.
                    ' Otherwise the same e-mail and payment-term checks as during import run
                    ' again, each failure with its own message.
                    If row("FactuurEmail1").ToString = "" AndAlso
                       row("FactuurEmail2").ToString = "" AndAlso
                       row("TAV").ToString = "" AndAlso
                       row("Aanhef").ToString = "" AndAlso
                       row("IBAN").ToString = "" AndAlso
                       row("BIC").ToString = "" AndAlso
                       row("DigitaleFactuurJa").ToString = "" AndAlso
                       row("DigitaleFactuurNee").ToString = "" AndAlso
                       row("DigitaleFactuurEntiteit").ToString = "" AndAlso
                       row("AutoIncasso").ToString = "" AndAlso
                       row("Betalingstermijn").ToString = "" Then
                        row("Aangevinkt") = False
                        PMmisc.msgBoxInfo("Geen waarden in 1 of meer invoerkolommen ingevuld!", MessageBoxButton.OK, Me)
                    Else
                        If row("FactuurEmail1").ToString <> "" AndAlso Not CheckEmailAdres(row("FactuurEmail1").ToString) Then
                            row("Aangevinkt") = False
                            PMmisc.msgBoxInfo("Fout emailadres!", MessageBoxButton.OK, Me)
                        End If
                        If row("FactuurEmail2").ToString <> "" AndAlso Not CheckEmailAdres(row("FactuurEmail2").ToString) Then
                            row("Aangevinkt") = False
                            PMmisc.msgBoxInfo("Fout emailadres!", MessageBoxButton.OK, Me)
                        End If
                        If row("Betalingstermijn").ToString <> "" Then
                            Try
                                Dim dBetalingstermijn As Decimal = CDec(row("Betalingstermijn"))
                            Catch ex As Exception
                                row("Aangevinkt") = False
                                PMmisc.msgBoxInfo("Het veld Betalingstermijn dient een numerieke waarde te bevatten!", MessageBoxButton.OK, Me)
                            End Try
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            For Each row As DataRow In dtExcelKlantFactuurgegevens.Select("KlantNr='" & Replace(sKlantNr, "'", "''") & "'")
                row("Aangevinkt") = False
            Next
        End Try

        ' The counter and the save button are updated after every click, whatever the outcome.
        CountSelectedRelatiesKlantFactuurGegegevens()

    End Sub
    ''' <summary>
    ''' Tel het aantal geselecteerde regels en toon dit aan de gebruiker.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CountSelectedRelatiesKlantFactuurGegegevens()

        Dim iGeselecteerd As Integer = 0
        Dim iTotaal As Integer = 0
        Dim sTekst As String = ""

        txtKlantfactuurTabInfoTekst.Text = ""

        ' Nothing is shown and the button stays unchanged when no import has happened yet.
        If dtExcelKlantFactuurgegevens IsNot Nothing Then
            iTotaal = dtExcelKlantFactuurgegevens.Rows.Count
            Try
                For Each row As DataRow In dtExcelKlantFactuurgegevens.Rows
                    ' A value that CBool cannot convert throws, and the Catch stops counting
                    ' there, so the count may be lower than the real number of checked rows.
                    If CBool(row("Aangevinkt")) Then
                        iGeselecteerd = iGeselecteerd + 1
                    End If
                Next
            Catch ex As Exception

            End Try

            ' No checked rows disables the save button. One row uses the singular wording and more
            ' rows the plural.
            If iGeselecteerd = 0 Then
                sTekst = sTekst & "Aantal regels: " & iTotaal & ", geen regels geselecteerd"
                cmdKlantFactuurGegegevensToevoegenAanDB.IsEnabled = False
            ElseIf iGeselecteerd > 1 Then
                sTekst = sTekst & "Aantal regels: " & iTotaal & ", waarvan " & iGeselecteerd.ToString & " regels geselecteerd"
                cmdKlantFactuurGegegevensToevoegenAanDB.IsEnabled = True
            Else
                sTekst = sTekst & "Aantal regels: " & iTotaal & ", waarvan 1 regel geselecteerd"
                cmdKlantFactuurGegegevensToevoegenAanDB.IsEnabled = True
            End If

            txtKlantfactuurTabInfoTekst.Text = sTekst
        End If

    End Sub
    ''' <summary>
    ''' Sla de geselecteerde klantfactuurgegevens op in de database.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdKlantFactuurGegegevensToevoegenAanDB_Click(sender As Object, e As System.Windows.RoutedEventArgs)

        Dim frmInfo As frmMsgBox
        Dim sKlantnummers As String

        'Controleer eerst de geselecteerde regels
        Try
            ' Checked rows are validated again before import. Failing rows are unchecked and
            ' counted; if any failed, the user gets one message and must click save again, so a
            ' partly valid selection is never imported in the same click.
            Dim rowsGeselecteerd() As DataRow = dtExcelKlantFactuurgegevens.Select("Aangevinkt=True")
            Dim iFouten As Integer = 0
            For Each row As DataRow In rowsGeselecteerd
                If row("FactuurEmail1").ToString <> "" AndAlso Not CheckEmailAdres(row("FactuurEmail1").ToString) Then
                    iFouten = iFouten + 1
                    row("Aangevinkt") = False
                End If
                If row("FactuurEmail2").ToString <> "" AndAlso Not CheckEmailAdres(row("FactuurEmail2").ToString) Then
                    iFouten = iFouten + 1
                    row("Aangevinkt") = False
                End If
                If row("Betalingstermijn").ToString <> "" Then
                    Try
                        Dim dBetalingstermijn As Decimal = CDec(row("Betalingstermijn"))
                    Catch ex As Exception
                        iFouten = iFouten + 1
                        row("Aangevinkt") = False
                    End Try
                End If
            Next
            dtExcelKlantFactuurgegevens.AcceptChanges()

            If iFouten > 0 Then
                PMmisc.msgBoxError("Er zijn onjuiste emailadressen aangetroffen en/of er staan alfanumerieke waarden in het veld 'Betalingstermijn'!" & Environment.NewLine & Environment.NewLine & "Controleer de lijst. De betreffende regels zijn uitgevinkt.", Nothing, Me)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        'Vraag aan de gebruiker of hij zeker is van zijn zaak.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt de geselecteerde klantgegevens te importeren." & Environment.NewLine & Environment.NewLine & "Denk erom, dat hierbij evt. BESTAANDE waarden in de database worden overschreven! Het laatste overigens alléén als het betreffende importveld in het Excel-bestand is opgenomen én als er ook daadwerkelijk een waarde in voorkomt." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then

            frmInfo = New frmMsgBox
            frmInfo.txtProcedureInfo.Text = "Bezig met importeren..."
            frmInfo.Show()
            PMmisc.DoEvents()

            sKlantnummers = ""

            Try
                ' Only rows still checked after the validation above are imported.
                Dim rowsImport() As DataRow = dtExcelKlantFactuurgegevens.Select("Aangevinkt=True")
                Dim iBijgewerkt As Integer = 0
                Dim sFouten As String = ""
                For Each row As DataRow In rowsImport
                    Dim htWhere As New Hashtable
                    ' The update is keyed on RelatieID; a value that CInt cannot convert aborts
                    ' the loop through the outer Catch.
                    htWhere.Add("RelatieID", CInt(row("RelatieID")))
                    sKlantnummers = sKlantnummers & ", " & row("KlantNr").ToString

                    ' Only non-blank values are added to the field set, so a blank Excel cell
                    ' never overwrites an existing database value, as the confirmation message
                    ' promises.
                    Dim htVelden As New Hashtable
                    If row("FactuurEmail1").ToString.Trim <> "" Then
                        htVelden.Add("EmailDigitaleFactuur", row("FactuurEmail1").ToString.Trim)
                    End If
                    If row("FactuurEmail2").ToString.Trim <> "" Then
                        htVelden.Add("EmailDigitaleFactuur2", row("FactuurEmail2").ToString.Trim)
                    End If
                    If row("TAV").ToString.Trim <> "" Then
                        htVelden.Add("FactuurTerAttentieVan", row("TAV").ToString.Trim)
                    End If
                    If row("Aanhef").ToString.Trim <> "" Then
                        htVelden.Add("EmailaanhefDigitaleFactuur", row("Aanhef").ToString.Trim)
                    End If
                    If row("IBAN").ToString.Trim <> "" Then
                        htVelden.Add("Bankrekeningnummer", row("IBAN").ToString.Trim)
                    End If
                    If row("BIC").ToString.Trim <> "" Then
                        htVelden.Add("BIC", row("BIC").ToString.Trim)
                    End If
                    ' IsDigitaalFactureren is written only when the file had that column: Ja gives
                    ' True, Nee gives False, and Entiteit passes Nothing.
                    If bFoundDigitaalFactureren Then
                        If Not CBool(row("DigitaleFactuurEntiteit")) Then
                            If CBool(row("DigitaleFactuurJa")) Then
                                htVelden.Add("IsDigitaalFactureren", True)
                            Else
                                htVelden.Add("IsDigitaalFactureren", False)
                            End If
                        Else
                            htVelden.Add("IsDigitaalFactureren", Nothing)
                        End If
                    End If
                    ' Incasso is likewise written only when the file had the column, as True or
                    ' False.
                    If bFoundAutoIncasso Then
                        If CBool(row("AutoIncasso")) Then
                            htVelden.Add("Incasso", True)
                        Else
                            htVelden.Add("Incasso", False)
                        End If
                    End If
                    If row("Betalingstermijn").ToString.Trim <> "" Then
                        htVelden.Add("Betalingstermijn", CDec(row("Betalingstermijn")))
                    End If

                    ' Each customer is updated separately. A failure is added to the error text
                    ' and the loop continues with the next row.
                    PMdb.UpdateRecords("Klanten", htVelden, htWhere)
                    If PMdb.ErrorCount > 0 Then
                        sFouten = sFouten & Environment.NewLine & "Niet bijgewerkt: klantnummer " & row("KlantNr").ToString & " - " & PMdb.GetErrorText(1)
                    Else
                        iBijgewerkt = iBijgewerkt + 1
                        frmInfo.txtMsg.Text = "De applicatie importeert regel " & iBijgewerkt.ToString
                        PMmisc.DoEvents()
                    End If
                Next

                ' Drops the leading comma, so ", 100, 200" becomes " 100, 200". With no rows the
                ' string is empty, Substring(1) throws, and the Catch reports the import as
                ' aborted.
                sKlantnummers = sKlantnummers.Substring(1)

                ' One history row per import, with the count of updated rows and the list of
                ' customer numbers.
                WriteSpecOpsHistory(ClsStatisticsFunctions.SpecOpsActions.ImportToAcountCard, "Aantal klantenregels bijgewerkt: " & iBijgewerkt.ToString & ", klantnummers: " & sKlantnummers & ".")

                frmInfo.Close()
                PMmisc.msgBoxInfo("Procedure afgerond." & Environment.NewLine & Environment.NewLine & "Aantal klantenregels bijgewerkt: " & iBijgewerkt.ToString & "." & sFouten, MessageBoxButton.OK, Me)

            Catch ex As Exception
                frmInfo.Close()
                PMmisc.msgBoxError("Importprocedure afgebroken!" & Environment.NewLine & Environment.NewLine & "Niet alle geselecteerde regels zijn opgeslagen. Probeert u het opnieuw of neem contact op met de PM helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Controleer of een e-mailadres een geldig formaat heeft.
    ''' </summary>
    ''' <param name="sAdres"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckEmailAdres(ByVal sAdres As String) As Boolean
        Dim sPatroon As String = "^\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*\z"
        Dim oRegex As New Regex(sPatroon)
        If Not oRegex.Match(sAdres.Trim).Success Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Selecteer het item van de ListView waarin het betreffende veld staat.
    ''' </summary>
    Private Sub txtColIBAN_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)

        Try

            ' Walks up the visual tree from the focused text box to its ListViewItem and then to
            ' the ListView, and selects that item. The selection-based handlers then act on the
            ' row being edited; if the tree has no such parents, the exception is swallowed.
            Dim obj As DependencyObject = CType(sender, DependencyObject)
            While obj IsNot Nothing AndAlso TypeOf obj IsNot ListViewItem
                obj = VisualTreeHelper.GetParent(obj)
            End While

            Dim lvItem As ListViewItem = CType(obj, ListViewItem)
            While obj IsNot Nothing AndAlso TypeOf obj IsNot ListView
                obj = VisualTreeHelper.GetParent(obj)
            End While

            Dim lvParent As ListView = CType(obj, ListView)
            lvParent.SelectedItem = lvItem.Content

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Selecteer het item van de ListView waarin het betreffende vinkje staat.
    ''' </summary>
    Private Sub chkAangevinkt_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)

        Try

            ' Same walk as for the IBAN box. Selecting the row on focus is what makes the checkbox
            ' click handler read the clicked row instead of an older selection.
            Dim obj As DependencyObject = CType(sender, DependencyObject)
            While obj IsNot Nothing AndAlso TypeOf obj IsNot ListViewItem
                obj = VisualTreeHelper.GetParent(obj)
            End While

            Dim lvItem As ListViewItem = CType(obj, ListViewItem)
            While obj IsNot Nothing AndAlso TypeOf obj IsNot ListView
                obj = VisualTreeHelper.GetParent(obj)
            End While

            Dim lvParent As ListView = CType(obj, ListView)
            lvParent.SelectedItem = lvItem.Content

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "FEATURES TUIMEL 'REPARATIECODES'"
#Region "Deactiveer factureerbare uren"
    ''' <summary>
    ''' Geef de reparatiecode vrij bij de juiste dagsleutel.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pwdDagsleutel_PasswordChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Recomputed on every keystroke. The run button is enabled only while the typed text
        ' exactly equals the value from BepaalSleuteltje.
        If PMfuncties.BepaalSleuteltje() = pwdDagsleutel.Password Then
            cmdReparatiecodeUitvoeren.IsEnabled = True
        Else
            cmdReparatiecodeUitvoeren.IsEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Deactiveer factureerbare uren, die nog zijn gekoppeld aan autorisaties.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdReparatiecodeUitvoeren_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        ' The repair result is reported only as success or failure; the success message text is
        ' fixed.
        If PMreparaties.Reparatiecode_DeactiveerFactureerUren(PMdb) Then
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("2184 dagregistraties afgeboekt.", MessageBoxButton.OK, Me)
            ' After success, both the button and the key box are disabled, so the repair runs only
            ' once per window.
            cmdReparatiecodeUitvoeren.IsEnabled = False
            pwdDagsleutel.IsEnabled = False
        Else
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Fout bij uitvoering.", MessageBoxButton.OK, Me)
        End If
    End Sub

    Private Sub cmdAG_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
    End Sub
#End Region
#End Region

#Region "FEATURES: controle-functies"
    ''' <summary>
    ''' Controleer of er geen actieve gebruikers in DB aanwezig zijn EN vervolgens dat de gebruiker weet wat hij doet door het AdminWW te vereisen.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Check_Users_en_AdminPWD() As Boolean
        '1. Controleer eerst: zijn er gebruikers?
        Dim iPersoonID As Long = App.PersoonID
        ' Reads through PMdb2 all other staff with a login date that is neither NULL nor empty.
        ' The current person is excluded, so they do not block themselves.
        Dim sSQL As String = " SELECT NaamPersoneel FROM tblPersoneelEigen WHERE (DatumAangemeld Is Not Null) AND (DatumAangemeld<>'') AND PersoonID<>" & iPersoonID
        Dim sGebruikers As String = ""
        Dim rsTMP As Odbc.OdbcDataReader = PMdb2.GetReader(sSQL)
        While rsTMP.Read
            sGebruikers = sGebruikers & Environment.NewLine & Environment.NewLine & "- " & rsTMP("NaamPersoneel").ToString
        End While
        rsTMP.Close()
        ' Any other logged-in user stops the action before the password prompt. The message lists
        ' their names and points to the forced logoff on the general tab.
        If Not sGebruikers = "" Then
            sGebruikers = "Er zijn nog gebruiker(s) actief in de database! U kunt deze handeling slechts uitvoeren als u als enige bent aangemeld, omdat dit tot database-locking conflicten kan leiden. Vraag deze gebruiker(s) zich af te melden of voer de deblokkade na kantooruren uit." & Environment.NewLine & Environment.NewLine & " Indien u dat wenst kunt u de gebruikers geforceerd afmelden: ga hiervoor naar Tab 2 van dit venster ('Algemeen') en gebruik de betreffende knop." & Environment.NewLine & Environment.NewLine & "De volgende gebruiker(s) zijn gedetecteerd:" & Environment.NewLine & sGebruikers
            PMmisc.msgBoxInfo(sGebruikers, MessageBoxButton.OK, Me)
            Return False
        End If

        'Toets Admin password via wachtwoordfunctie
        If PMmisc.CheckAdminPWD() = False Then Return False

        'Alles OK
        Return True

    End Function
#End Region

    ''' <summary>
    ''' Bepaal het wachtwoord van de dag voor het opgegeven type.
    ''' </summary>
    ''' <param name="sType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BepaalWachtwoord(ByVal sType As String) As String
        Dim iDag As Integer = Date.Now.Day
        Dim iMaand As Integer = Date.Now.Month
        Dim iJaar As Integer = Date.Now.Year
        ' Uses the current local date: month × year × day, plus day, minus year, minus month.
        ' Multiplying those small ranges stays within Integer range. The value is the same all day
        ' and changes daily, so scripts made and loaded on the same day share one code.
        Dim lWKcode As Long = ((iMaand * iJaar * iDag) + iDag - iJaar - iMaand)
        ' The type text is appended to the number, so different types get different passwords on
        ' the same day.
        Return lWKcode.ToString & sType
    End Function

    ''' <summary>
    ''' Lees tabel SpecOpsHistory en geef de records weer in de 'Geschiedenis'-lijst van het 'Geschiedenis'-tuimelmenu.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadSpecOpsHistory()

        Dim sQuery As String
        Dim dt As New DataTable

        'sorteer op datum
        sQuery = " SELECT ID, Door, SpecOps, Details, Datum, CONVERT(varchar(10), Datum, 105) AS DatumDatum, CONVERT(varchar(10), Datum, 108) AS DatumTijd FROM tblSpecOpsHistory ORDER BY Datum DESC, DatumTijd DESC"

        PMdb.GetData(sQuery, dt)
        ' Replaces the whole binding, so the list always shows the table's current state after a
        ' write.
        lvwGeschiedenis.DataContext = dt

    End Sub
    ''' <summary>
    ''' Schrijf de SpecOps-actie weg in de historie-tabel.
    ''' </summary>
    ''' <param name="specOpsAction"></param>
    ''' <param name="sDetails"></param>
    ''' <remarks></remarks>
    Private Sub WriteSpecOpsHistory(ByVal specOpsAction As FenriRaSpecOps.ClsStatisticsFunctions.SpecOpsActions, ByVal sDetails As String)

        Dim result As Hashtable

        ' One history row: the local time, the session's staff logon, the enum description as
        ' action text, and the details text. The insert result is not checked.
        result = New Hashtable()
        result.Add("Datum", System.DateTime.Now)
        result.Add("Door", App.PersoneelsID)
        result.Add("SpecOps", FenriRaSpecOps.ClsStatisticsFunctions.GetEnumDescription(specOpsAction))
        result.Add("Details", sDetails)
        PMdb.InsertRecord("tblSpecOpsHistory", result)

        'Verzend SpecOps-actie naar statistiek
        Try
            ' Statistics reporting is best effort: any failure is ignored, so it never blocks the
            ' history write or the refresh below.
            ClsStatisticsFunctions.SendModuleUsageToStatistics(specOpsAction, 0, 0, Nothing)
        Catch ex As Exception

        End Try

        'Vul de lijst opnieuw
        ReadSpecOpsHistory()

    End Sub

#Region "Menu Help/Sluiten"

    Private Sub frmHelp()
        ' Opens the fixed help page for special actions and maintenance through the shared help
        ' routine.
        PMmisc.PM_ShowHelp("https://help.example/pm-record/handleiding/bijzondere-handelingen-en-onderhoud")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    Private Sub frmMain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' Closing this window kills the whole process at once. The software-list thread and any
        ' other windows end with it, and no further closing code runs.
        Process.GetCurrentProcess().Kill()
    End Sub

#End Region

End Class
