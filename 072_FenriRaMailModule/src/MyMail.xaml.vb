' Drives a window tab that lists files in the digital client folders under priv_sDigDos that the
' search helper reports as unregistered, and lets the user register a checked subset. Choosing a
' relation fills the shared priv_s fields for Zoekcode, name and root folder and then triggers the
' search. The search replaces virtualPMdtOngeregistreerdeBestanden and binds it to the ListView;
' the check-all, check-none, checkbox and save handlers all work on that table and finish by
' calling CountSelectedRecords, which keeps the count text and button states in step with the
' table. On a successful registration the registered rows are removed from the table. Closing
' stores settings for the next start and ends the process once the last counted window is gone.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Text
Imports Microsoft.Office.Interop
Imports BRANODEX
Imports BRANODEX.Domain.Entities
Imports BRANODEX.Domain.Enumerations
Imports BRANODEX.Services
Imports BRANODEX.Configuration
Imports BRANODEX.CompositeControls
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX.File.DocMaker
Imports System.Windows.Controls
Imports System.Windows.Media
Imports FlameMail = FenriRaMailModule

Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window

    ''' <summary>
    ''' Opens the ZoekRelatie dialog and stores the chosen relation's Zoekcode, name and folder
    ''' (priv_sDigDos &amp; "\" &amp; Zoekcode, e.g. "ABC" gives root\ABC). If that folder exists,
    ''' the search runs at once; otherwise the three fields are cleared and Search stays disabled,
    ''' so a search can never run against a stale root.
    ''' </summary>
    Private Sub cmdZoekRelatieKoppelenAanTab4_Click(sender As Object, e As RoutedEventArgs)


        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' The previous results are cleared before the dialog opens, so the list never shows
        ' another relation's files while a new one is being chosen.
        cmdZoekenTab4OngeregistreerdeBestanden.IsEnabled = False
        txtAantalOngeregistreerdeBestanden.Text = "-"
        virtualPMdtOngeregistreerdeBestanden.Clear()
        lvwOngeregistreerdeBestanden.DataContext = Nothing
        CountSelectedRecords()

        Try

            Dim frmRelatieZoek = New ZoekRelatie()
            frmRelatieZoek.ShowDialog()

            ' An ID of 0 counts as no relation chosen and takes the clearing branch below.
            If frmRelatieZoek.CurrentRelatie.ID <> 0 Then

                priv_sZoekcodeOngeregistreerdeBestanden = frmRelatieZoek.CurrentRelatie.Zoekcode
                priv_sBedrijfsNaamOngeregistreerdeBestanden = frmRelatieZoek.CurrentRelatie.Naam
                priv_sRootFolderOngeregistreerdeBestanden = priv_sDigDos & "\" & priv_sZoekcodeOngeregistreerdeBestanden

                'Bestaat het dossier?
                If Not IO.Directory.Exists(priv_sRootFolderOngeregistreerdeBestanden) Then
                    
                    ' The cursor is reset before the message box so the box is not shown with a
                    ' wait cursor.
                    Me.Cursor = Input.Cursors.Arrow
                    Mouse.OverrideCursor = Nothing

                    PMmisc.msgBoxInfo("Op de naam (zoekcode) van deze klant is geen digitaal dossier aangetroffen!", MessageBoxButton.OK, Me)
                    priv_sZoekcodeOngeregistreerdeBestanden = ""
                    priv_sBedrijfsNaamOngeregistreerdeBestanden = ""
                    priv_sRootFolderOngeregistreerdeBestanden = ""
                    cmdZoekenTab4OngeregistreerdeBestanden.IsEnabled = False

                Else

                    cmdZoekenTab4OngeregistreerdeBestanden.IsEnabled = True
                    ' The search handler is called directly with Nothing arguments; it does not
                    ' read sender or e.
                    cmdZoekenTab4OngeregistreerdeBestanden_Click(Nothing,Nothing)

                End If
            
            Else 

                priv_sZoekcodeOngeregistreerdeBestanden = ""
                priv_sBedrijfsNaamOngeregistreerdeBestanden = ""
                priv_sRootFolderOngeregistreerdeBestanden = ""
                cmdZoekenTab4OngeregistreerdeBestanden.IsEnabled = False

            End If
            
        Catch ex As Exception

        End Try

        ' Runs after the Try block, so the cursor is restored even when the dialog or the folder
        ' check throws.
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Searches the current relation's folder or, after confirmation when optAlleDossiers is
    ''' checked, the whole priv_sDigDos root. The result table replaces the old one and is bound,
    ''' sorted by DocumentPad, and the status text gets the ListView's item count.
    ''' </summary>
    Private Sub cmdZoekenTab4OngeregistreerdeBestanden_Click(sender As Object, e As RoutedEventArgs)

        virtualPMdtOngeregistreerdeBestanden.Clear()
        lvwOngeregistreerdeBestanden.DataContext = Nothing
        txtAantalOngeregistreerdeBestanden.Text = "-"
        txtGeselecteerdInLijstTab4.Text = "-"

        Dim sStatusMelding As String = "Aantal ongeregistreerde bestanden in dossier van " &
       priv_sBedrijfsNaamOngeregistreerdeBestanden & ": "

        Dim bDoorgaan As Boolean = True
        Dim sZoekRoot As String = priv_sRootFolderOngeregistreerdeBestanden

        ' IsChecked is a nullable Boolean; a null value takes the same path as False here.
        If optAlleDossiers.IsChecked Then

            ' A No answer leaves bDoorgaan False, so the list stays cleared and the count shows
            ' "-".
            If PMmisc.msgBoxInfo("U wilt álle ongeregistreerde bestanden in álle digitale dossiers zoeken." & Environment.NewLine &
               Environment.NewLine & "Bij omvangrijke dossiers kan dit een zeer langdurig proces zijn." & Environment.NewLine &
               Environment.NewLine & "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) _
                   = System.Windows.Forms.DialogResult.No Then

                bDoorgaan = False

            Else

                sZoekRoot = priv_sDigDos
                sStatusMelding = "Aantal ongeregistreerde bestanden in alle dossiers: "

            End If

        End If

        If bDoorgaan Then

            Me.Cursor = Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            ' The returned table replaces the field, so every later handler that reads
            ' virtualPMdtOngeregistreerdeBestanden works on these new rows.
            virtualPMdtOngeregistreerdeBestanden = ClsPMDocMakerFileSearch.Dt_OngeregistreerdeBestanden(sZoekRoot, priv_sZoekcodeOngeregistreerdeBestanden)
            App.bProcedureCancel = False

            ' The sort is set on DefaultView, which is what the binding shows, so items appear
            ' ordered by path.
            virtualPMdtOngeregistreerdeBestanden.DefaultView.Sort = "DocumentPad"
            lvwOngeregistreerdeBestanden.DataContext = virtualPMdtOngeregistreerdeBestanden
            txtAantalOngeregistreerdeBestanden.Text = sStatusMelding & lvwOngeregistreerdeBestanden.Items.Count.ToString

        End If

        ' Runs whether or not the search went ahead, so that after a declined search the selection
        ' buttons are disabled to match the empty list.
        CountSelectedRecords()

        'verberg progressbar balk in hoofdscherm tijdens uitvoeren vaste mailacties
        frm.cmdAnnuleren.Visibility = Visibility.Hidden
        frm.Hide()


        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    
    ''' <summary>
    ''' Walks up the visual tree from the clicked checkbox to its ListViewItem and selects that row,
    ''' so the context-menu actions act on the row whose box was clicked. If no ancestor is found,
    ''' lvItem or lv is Nothing, the assignment throws and is caught, and the count is still
    ''' refreshed.
    ''' </summary>
    Private Sub chk1_Click(sender As Object, e As RoutedEventArgs)

        Try
            Dim dep As DependencyObject = DirectCast(sender, DependencyObject)

            While dep IsNot Nothing AndAlso Not (TypeOf dep Is ListViewItem)
                dep = VisualTreeHelper.GetParent(dep)
            End While

            Dim lvItem As ListViewItem = TryCast(dep, ListViewItem)

            ' The walk continues from the ListViewItem, because the ListView sits above it in the
            ' tree.
            While dep IsNot Nothing AndAlso Not (TypeOf dep Is ListView)
                dep = VisualTreeHelper.GetParent(dep)
            End While

            Dim lv As ListView = TryCast(dep, ListView)

            lv.SelectedItem = lvItem.Content

        Catch ex As Exception

        End Try

        CountSelectedRecords()

    End Sub


    ''' <summary>
    ''' Sets Registreren on every row. AcceptChanges then commits the values, so the rows carry no
    ''' pending edits.
    ''' </summary>
    Private Sub cmdSelectAllTab4_Click(sender As Object, e As RoutedEventArgs)

        Try
            For Each row As DataRow In virtualPMdtOngeregistreerdeBestanden.Rows

                'check
                row("Registreren") = True

            Next

            virtualPMdtOngeregistreerdeBestanden.AcceptChanges()

        Catch ex As Exception

        End Try

        CountSelectedRecords()

    End Sub

    ''' <summary>
    ''' Mirror of check-all: clears Registreren on every row and commits.
    ''' </summary>
    Private Sub cmdDeSelectAllTab4_Click(sender As Object, e As RoutedEventArgs)

        Try
            For Each row As DataRow In virtualPMdtOngeregistreerdeBestanden.Rows

                'check
                row("Registreren") = False
            Next

            virtualPMdtOngeregistreerdeBestanden.AcceptChanges()

        Catch ex As Exception

        End Try

        CountSelectedRecords()

    End Sub

    ''' <summary>
    ''' Builds the Dutch singular/plural summary and the button states from the table. Example: 5
    ''' rows with 1 checked gives "5 bestanden in lijst: 1 bestand geselecteerd voor registratie.";
    ''' 1 row with 0 checked gives the third text. Save is enabled only when at least one row is
    ''' checked.
    ''' </summary>
    Private Sub CountSelectedRecords()

        ' The test uses the ListView, not the table, so an unbound or empty list always takes the
        ' reset branch.
        If lvwOngeregistreerdeBestanden.HasItems Then

            Dim iTotaalAantalRecords As Integer = virtualPMdtOngeregistreerdeBestanden.Rows.Count
            Dim iAantalCheckedRecords As Integer = 0

            Try
                ' If the filter fails, the exception is caught and the checked count stays 0,
                ' which disables Save.
                Dim iRowCollection() As DataRow = virtualPMdtOngeregistreerdeBestanden.Select("Registreren='True'")
                Dim row As DataRow
                For Each row In iRowCollection
                    iAantalCheckedRecords = iAantalCheckedRecords + 1
                Next
            Catch ex As Exception

            End Try

            ' Together the four branches cover every case where the list has one row, or more than
            ' one row with any number checked; one row with more than one checked cannot occur.
            If iTotaalAantalRecords <> 1 And iAantalCheckedRecords <> 1 Then

                txtGeselecteerdInLijstTab4.Text = iTotaalAantalRecords.ToString & " bestanden in lijst: " & iAantalCheckedRecords.ToString & " bestanden geselecteerd voor registratie."

            ElseIf iTotaalAantalRecords <> 1 And iAantalCheckedRecords = 1 Then

                txtGeselecteerdInLijstTab4.Text = iTotaalAantalRecords.ToString & " bestanden in lijst: 1 bestand geselecteerd voor registratie."

            ElseIf iTotaalAantalRecords = 1 And iAantalCheckedRecords = 0 Then

                txtGeselecteerdInLijstTab4.Text = "1 bestand in lijst: niet geselecteerd voor registratie."

            ElseIf iTotaalAantalRecords = 1 And iAantalCheckedRecords = 1 Then

                txtGeselecteerdInLijstTab4.Text = "1 bestand in lijst: geselecteerd voor registratie."

            End If


            cmdSelectAllTab4.IsEnabled = True
            cmdDeSelectAllTab4.IsEnabled = True

            If iAantalCheckedRecords > 0 Then

                cmdOpslaanRegistratieTab4.IsEnabled = True

            Else

                cmdOpslaanRegistratieTab4.IsEnabled = False

            End If

        Else

            txtGeselecteerdInLijstTab4.Text = "-"
            cmdOpslaanRegistratieTab4.IsEnabled = False
            cmdSelectAllTab4.IsEnabled = False
            cmdDeSelectAllTab4.IsEnabled = False

        End If
        
    End Sub
   
    ''' <summary>
    ''' Cancels the context menu when the list is empty or has no selected row. Reading virtualID
    ''' from a missing selection throws, and setting Handled stops the menu from opening; lngID
    ''' serves only as this test.
    ''' </summary>
    Private Sub lvwOngeregistreerdeBestanden_ContextMenuOpening(sender As Object, e As Controls.ContextMenuEventArgs)

        Dim mnu As Controls.ContextMenu = CType(FindResource("OngeregistreerdeBestandenContextMenu"), Controls.ContextMenu)

        If Not lvwOngeregistreerdeBestanden.HasItems Then

            e.Handled = True

        ElseIf lvwOngeregistreerdeBestanden.HasItems Then

            Try

                Dim lngID As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "virtualID"))

            Catch ex As Exception

                e.Handled = True

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Opens the selected file from its DocumentPad and DocumentNaam; with no selection, the lookup
    ''' throws and nothing opens.
    ''' </summary>
    Private Sub lvwOngeregistreerdeBestanden_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)

        Try

            Dim sPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "DocumentPad").ToString
            Dim sNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "DocumentNaam").ToString

            ClsPMDocMakerGeneral.OpenBestand(sPad, sNaam)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Context-menu equivalent of the double-click: opens the selected file in the same way.
    ''' </summary>
    Private Sub mnuOpenBestandInViewerTab4_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim sPad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "DocumentPad").ToString
            Dim sNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "DocumentNaam").ToString

            ClsPMDocMakerGeneral.OpenBestand(sPad, sNaam)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the Zoekcode of the selected row, not the current relation's, so it also works in
    ''' all-folders mode. The folder must exist. RelatieID is looked up in tblNAW with single quotes
    ''' doubled for the SQL literal (O'Brien becomes O''Brien).
    ''' </summary>
    Private Sub mnuOpenDossierLocatieTab4_Click(sender As Object, e As RoutedEventArgs)

        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "Zoekcode").ToString
        Dim sKlantDigitaalDossier As String = priv_sDigDos & "\" & sZoekcode
        Dim iRelatieID As Integer = 0

        'Bestaat het dossier?
        If Not IO.Directory.Exists(sKlantDigitaalDossier) Then

            PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!", MessageBoxButton.OK, Me)
            Exit Sub

        End If

        Me.Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim sOpenFileOrFolder As String = ""

        Try

            iRelatieID = CInt(DatabaseHelper.GetValue("RelatieID", "tblNAW", "Zoekcode='" & sZoekcode.Replace("'", "''") & "'"))
            Dim sSelectedSubPath As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "DocumentPad").ToString
            Dim sSelectedFileName As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "DocumentNaam").ToString

            sOpenFileOrFolder = sSelectedSubPath & "\" & sSelectedFileName
            
        Catch ex As Exception

        End Try


        ' Stays empty when the lookup or the row reads threw, in which case nothing is opened.
        If sOpenFileOrFolder <> "" Then

            OpenLocatieInDossier(iRelatieID, sZoekcode, sOpenFileOrFolder)

        End If

    End Sub

    ''' <summary>
    ''' An empty Zoekcode on the row means there is no client to show.
    ''' </summary>
    Private Sub mnuKlantGegevensTab4_Click(sender As Object, e As RoutedEventArgs)

        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOngeregistreerdeBestanden), "Zoekcode").ToString
        
        If sZoekcode = "" Then Exit Sub

        getKlantGegevens(sZoekcode)

    End Sub
    
    ''' <summary>
    ''' Copies the checked rows into a new table for the modal multi-registration form, whose
    ''' default text carries today's date. The button is enabled only when CountSelectedRecords
    ''' found a checked row, so the Select here returns at least one row.
    ''' </summary>
    Private Sub cmdOpslaanRegistratieTab4_Click(sender As Object, e As RoutedEventArgs)

        Dim row As DataRow()
        row = virtualPMdtOngeregistreerdeBestanden.Select("Registreren=True")    

        Dim pmdt As DataTable = row.CopyToDataTable()

        'open formulier registratie
        Dim frmMultiReg As New frmMultiDocRegistratieControl
        frmMultiReg.pub_dtDocs = pmdt
        frmMultiReg.pub_bBlokkeerMetaInvoerJN = False
        frmMultiReg.pub_sStandaardtekst = "Multi-registratie uit dossier d.d. " & Date.Today.ToShortDateString
        frmMultiReg.ShowDialog()

        'registratie uitgevoerd ?
        If frmMultiReg.pub_bSuccesvolJN Then

            'remove registrated files from list

            Try

                For Each rij As DataRow In row

                    rij.Delete()

                Next

            Catch ex As Exception

            End Try

            ' AcceptChanges physically removes the rows marked Deleted, so 10 listed files with 3
            ' registered leave 7 items for the counts below.
            virtualPMdtOngeregistreerdeBestanden.AcceptChanges()

            CountSelectedRecords()

            ' The status text is rebuilt without the company name that the search handler
            ' included.
            If optAlleDossiers.IsChecked Then

                txtAantalOngeregistreerdeBestanden.Text = "Aantal ongeregistreerde bestanden in alle dossiers: " &
                    lvwOngeregistreerdeBestanden.Items.Count.ToString

            Else

                txtAantalOngeregistreerdeBestanden.Text = "Aantal ongeregistreerde bestanden in dossier: " &
                    lvwOngeregistreerdeBestanden.Items.Count.ToString

            End If

            ' The tab 1 combo boxes and the overview list are refilled after a successful
            ' registration.
            VulComboBoxenTab1()
            VulOverzichtsLijst()

        End If
        
    End Sub    

    ''' <summary>
    ''' Starts the external program in ConfigService ProgPath with the arguments from
    ''' CreateArguments, and only if that file exists. The process is not waited on; Using disposes
    ''' only the Process object, and the started program keeps running.
    ''' </summary>
    Private Sub OpenDossierbeheer()

        Dim tegenappExe As String, path2DossierBeheer As String
        Dim sArguments As String

        tegenappExe = "GalmeRen.exe"
        path2DossierBeheer = IO.Path.Combine(ConfigService.Current.ProgPath, tegenappExe)

        If IO.File.Exists(path2DossierBeheer) Then

            sArguments = CreateArguments()

            Dim processInfo As New ProcessStartInfo(path2DossierBeheer, sArguments)
            processInfo.WindowStyle = ProcessWindowStyle.Normal
            processInfo.CreateNoWindow = False
            processInfo.UseShellExecute = True

            Using proc As New Process()
                proc.StartInfo = processInfo
                proc.EnableRaisingEvents = True
                proc.Start()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Overridable, so a derived window can supply other arguments; Trim removes the trailing
    ''' space, giving "-f frmRelatieDossier".
    ''' </summary>
    Protected Overridable Function CreateArguments() As String

        Dim stArguments As New StringBuilder("")
        stArguments.Append(String.Format("-f {0} ", "frmRelatieDossier"))
        Return stArguments.ToString.Trim

    End Function

    ''' <summary>
    ''' Each help handler opens a fixed help page through PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp(ByVal sender As Object, ByVal eventArgs As RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/pm-record/file/handleiding-file/bestanden-opslaan-en-registreren/bestanden-opslaan-in-de-module-bestands-en-postregistratie")
    End Sub

    Private Sub cmdHelpOngergeistreerdeBestanden_Click(sender As Object, e As RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/pm-record/file/handleiding-file/ongeregistreerde-bestanden")
    End Sub

    Private Sub cmdHelpBestandsoverzichten_Click(sender As Object, e As RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/pm-record/file/handleiding-file/bestands-en-postoverzichten")
    End Sub

    ''' <summary>
    ''' Stores priv_sPeriode as AantalDagenTerug before Close, which in turn raises the Closing
    ''' handler.
    ''' </summary>
    Private Sub frmClose(sender As Object, eventArgs As RoutedEventArgs)

        'dossieraantal terug bewaren
        ConfigService.Current.SetVariable(Of String)("PM-Record", "DossierLaden", "AantalDagenTerug", priv_sPeriode)

        Close()

    End Sub

    ''' <summary>
    ''' Disposes PMmail and saves the folder selected in the tree as DefaultBestandsSourcePad for
    ''' the next start. A path with an extension is cut back to its directory, so root\ABC\brief.pdf
    ''' is stored as root\ABC.
    ''' </summary>
    Private Sub frmMyMail_Closing(sender As Object, eventArgs As CancelEventArgs)

        If PMmail IsNot Nothing Then PMmail.Dispose()


        ' Find in the collection the selected folder
        Dim selectedItem As TreeViewItem = TryCast(FileSystemTreeView.SelectedItem, TreeViewItem)

        If selectedItem IsNot Nothing Then

            ' Get the path
            Dim sPath As String = selectedItem.Tag.ToString()

            'als het path een bestand is, dan verwijderen bestandsnaam aan einde
            If IO.Path.GetExtension(sPath) <> "" Then sPath = IO.Path.GetDirectoryName(sPath)

            'standaard bestandenfolder (source) aan registry toevoegen voor volgend opstarten
            ConfigService.Current.SetVariable(Of String)("PM-FlameMailModule", "frmMyMail", "DefaultBestandsSourcePad", sPath)

        End If

        ' App.app_iNumberOfOpenedWindows counts the open windows across the app; when it reaches
        ' zero, Kill ends the process at once without running any further shutdown code.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1

        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        End If

    End Sub


#Region "Initialization"


#End Region

End Class
