Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.IO.Compression
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Services.Protocols
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Data
Imports System.Xaml
Imports System.Threading

''' <summary>
''' WPF window that builds a list of files to fetch per licensed bundle, lets the user tick whole
''' bundles or single files, then downloads, unpacks and registers them. The constructor runs
''' AanvinkenUpdateProgrammas, then Genereren_InstalledItemsDataTable, then VullenListView. That
''' order matters: the list filter reads the install flags and folder paths set by the first step,
''' and the third step copies from the dtItemsToInstall table that the second step fills.
''' DownloadAndInstall works on dtDefinitieveInstallerLijst, writes installed versions back through
''' htTable, saves them as XML and ends the process.
''' </summary>
Public Class UpdateManagerWindow

    ''' <summary>
    ''' Shared helper for message boxes, the help page and the UI pumping calls used during the long
    ''' loops.
    ''' </summary>
    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim PMCheckRegistry As New clsCheckDefaultPadMachineInstellingen
    Dim PMCheckApps As New clsCheckApplicaties
    Dim PMCheckOffice As New clsCheckOfficeVersions
    Dim PMCheckDB As New ClsCheckDB
    Dim PMCheckLicentie As New clsCheckLicentie
    Dim PMCheckConfig As New clsCheckConfig
    Dim PMCheckInstallerItems As New clsCheckInstallerItems
    ''' <summary>
    ''' License flags, set from the license reader in AanvinkenUpdateProgrammas; a licensed bundle
    ''' still needs an existing folder before its install flag is set.
    ''' </summary>
    Dim pub_bLicReport As Boolean = False
    Dim pub_bLicRecord As Boolean = False
    Dim pub_bLicRecordClassic As Boolean = False
    Dim pub_bLicDocMaker As Boolean = False
    Dim pub_bLicOfficeIntegration As Boolean = False
    ''' <summary>
    ''' Install flags mirror the bundle check boxes and decide which Bundle values VullenListView
    ''' puts into its row filter.
    ''' </summary>
    Dim pub_bInstallReport As Boolean = False
    Dim pub_bInstallRecord As Boolean = False
    Dim pub_bInstallRecordClassic As Boolean = False
    Dim pub_bInstallDocMaker As Boolean = False
    Dim pub_bInstallOfficeIntegration As Boolean = False
    ''' <summary>
    ''' Folder that holds both the installer list XML and the installed-versions XML, built from the
    ''' registry default path plus a fixed subfolder name.
    ''' </summary>
    Dim pub_sInstallerFolder As String = ""
    Dim pub_sReportPad As String = ""
    Dim pub_sRecordPad As String = ""
    Dim pub_sRecordClassicPad As String = ""
    Dim pub_sDocmakerPad As String = ""
    ''' <summary>
    ''' Registry key found for the Office integration bundle; while it is Nothing, that bundle is
    ''' not offered even with a license.
    ''' </summary>
    Dim pub_keyOfficeIntegrationRegKey As Microsoft.Win32.RegistryKey = Nothing
    Dim pub_sOfficeIntegrationPad As String = ""
    ''' <summary>
    ''' Per-bundle counts of rows that VullenListView finds ticked for install;
    ''' CountSelectedBestanden shows them in the instruction text.
    ''' </summary>
    Dim Pub_iNweVersiesReport As Integer = 0
    Dim Pub_iNweVersiesRecord As Integer = 0
    Dim Pub_iNweVersiesDocMaker As Integer = 0
    Dim Pub_iNweVersiesOfficeIntegration As Integer = 0
    ''' <summary>
    ''' The list that is shown and acted on: a filtered copy of dtItemsToInstall, rebuilt by
    ''' VullenListView, so manual ticks in it are lost on each rebuild.
    ''' </summary>
    Dim dtDefinitieveInstallerLijst As New DataTable
    ''' <summary>
    ''' Full installer list read from the installer XML, extended with the installed version in
    ''' Current and the initial Install and Show choices.
    ''' </summary>
    Dim dtItemsToInstall As New DataTable("PM-Installer")
    ''' <summary>
    ''' Holds one table of installed items (grdName, Version, InstallDate) that is read from and
    ''' written back to the installed-versions XML.
    ''' </summary>
    Dim dsInstalled As New DataSet
    ''' <summary>
    ''' Maps grdName to its DataRow in the installed table; writing Version through these rows is
    ''' how DownloadAndInstall records new versions before the table is saved.
    ''' </summary>
    Dim htTable As New Hashtable

    ''' <summary>
    ''' Set when the user answers No to the data-collection question; it skips the SQL Server info
    ''' step and is passed to the statistics call.
    ''' </summary>
    Dim pub_bdataCollectionDeniedJN As Boolean = False
    ''' <summary>
    ''' True once the user changes ticks by hand; passed to the statistics call and reset by the
    ''' refresh button.
    ''' </summary>
    Dim pub_bManualUpdateJN As Boolean = False
    ''' <summary>
    ''' Number of ticked rows found by the last CountSelectedBestanden call.
    ''' </summary>
    Dim pub_iCountRegels As Integer = 0
    ''' <summary>
    ''' License and path warnings collected by AanvinkenUpdateProgrammas and shown above the fixed
    ''' instruction text.
    ''' </summary>
    Dim pub_sLicText As String = ""

    ''' <summary>
    ''' Flags and paths come first, then the installer data, then the filtered view built from both.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        AanvinkenUpdateProgrammas()
        Genereren_InstalledItemsDataTable()
        VullenListView()
    End Sub
    ''' <summary>
    ''' For the two conversion startup arguments the window writes the server settings path to the
    ''' database and starts the install at once, without waiting for a click; for any other argument
    ''' it only resets the cursor.
    ''' </summary>
    Private Sub frmUpdate_ContentRendered(sender As Object, e As System.EventArgs)
        Me.BringIntoView()
        Activate()

        If Application.sOpstartArgs = "pm-dbconversiev9" OrElse Application.sOpstartArgs = "pm-dbupdatetoolfacturatie9to10" Then
            PMCheckDB.BSet_ServerInstellingenPad_inDB()
            cmdInstalleren_Click(Nothing, Nothing)
        End If

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Record acts as a master switch. Ticking it also ticks Record Classic and, where their boxes
    ''' are enabled, DocMaker and Office integration. Unticking it clears all four boxes and flags.
    ''' Report is left alone.
    ''' </summary>
    Private Sub chkRecord_Click(sender As Object, e As RoutedEventArgs)
        If chkRecord.IsChecked Then
            chkRecord.IsChecked = True
            pub_bInstallRecord = True
            chkRecordClassic.IsChecked = True
            pub_bInstallRecordClassic = True

            If chkDocMaker.IsEnabled Then
                chkDocMaker.IsChecked = True
                pub_bInstallDocMaker = True
            End If

            If chkOfficeIntegration.IsEnabled Then
                chkOfficeIntegration.IsChecked = True
                pub_bInstallOfficeIntegration = True
            End If

        Else
            chkRecord.IsChecked = False
            chkRecordClassic.IsChecked = False
            chkDocMaker.IsChecked = False
            chkOfficeIntegration.IsChecked = False

            pub_bInstallRecord = False
            pub_bInstallRecordClassic = False
            pub_bInstallDocMaker = False
            pub_bInstallOfficeIntegration = False
        End If

        ' Rebuilding the view filters dtItemsToInstall again, so ticks the user set on single
        ' files are replaced by the computed defaults.
        VullenListView()
    End Sub
    Private Sub chkRecordClassic_Click(sender As Object, e As RoutedEventArgs)
        If chkRecordClassic.IsChecked Then
            pub_bInstallRecordClassic = True
        Else
            pub_bInstallRecordClassic = False
        End If

        VullenListView()
    End Sub
    Private Sub chkDocMaker_Click(sender As Object, e As RoutedEventArgs)
        If chkDocMaker.IsChecked Then
            pub_bInstallDocMaker = True
        Else
            pub_bInstallDocMaker = False
        End If

        VullenListView()
    End Sub
    Private Sub chkOfficeIntegration_Click(sender As Object, e As RoutedEventArgs)
        If chkOfficeIntegration.IsChecked Then
            pub_bInstallOfficeIntegration = True
        Else
            pub_bInstallOfficeIntegration = False
        End If

        VullenListView()
    End Sub
    Private Sub chkReport_Click(sender As Object, e As RoutedEventArgs)
        If chkReport.IsChecked Then
            pub_bInstallReport = True
        Else
            pub_bInstallReport = False
        End If

        VullenListView()
    End Sub
    Private Sub cmdOpenPadRecord_Click(sender As Object, e As RoutedEventArgs)
        OpenFolderLocatieInverkenner(pub_sRecordPad)
    End Sub
    Private Sub cmdOpenPadRecordClassic_Click(sender As Object, e As RoutedEventArgs)
        OpenFolderLocatieInverkenner(pub_sRecordClassicPad)
    End Sub
    Private Sub cmdOpenPadDocMaker_Click(sender As Object, e As RoutedEventArgs)
        OpenFolderLocatieInverkenner(pub_sDocmakerPad)
    End Sub
    ''' <summary>
    ''' The Office integration path is Nothing or empty when the registry gave no path, so the
    ''' folder is opened only when a value is present.
    ''' </summary>
    Private Sub cmdOpenPadOfficeIntegration_Click(sender As Object, e As RoutedEventArgs)
        If pub_sOfficeIntegrationPad <> "" Then
            OpenFolderLocatieInverkenner(pub_sOfficeIntegrationPad)
        End If
    End Sub
    Private Sub cmdOpenPadReport_Click(sender As Object, e As RoutedEventArgs)
        OpenFolderLocatieInverkenner(pub_sReportPad)
    End Sub
    Private Sub lblPadInstallerBestand_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        OpenFolderLocatieInverkenner(lblPadInstallerBestand.Text)
    End Sub
    Private Sub lblPadServerInstellingenBestand_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        OpenFolderLocatieInverkenner(lblPadServerInstellingenBestand.Text)
    End Sub
    Private Sub lblPadMachineInstellingenBestand_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        OpenFolderLocatieInverkenner(lblPadMachineInstellingenBestand.Text)
    End Sub
    Private Sub lblPadGebruikersInstellingenBestand_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        OpenFolderLocatieInverkenner(lblPadGebruikersInstellingenBestand.Text)
    End Sub
    ''' <summary>
    ''' Marks the selection as manual and recounts the ticked rows after a single file's box
    ''' changes.
    ''' </summary>
    Private Sub chkInstall_Click(sender As Object, e As RoutedEventArgs)
        pub_bManualUpdateJN = True
        CountSelectedBestanden()
    End Sub
    ''' <summary>
    ''' Rebuilds everything from scratch: licenses and paths, then the installer and installed data,
    ''' then the view. Manual ticks are discarded.
    ''' </summary>
    Private Sub cmdOpnieuwVullen_Click(sender As Object, e As RoutedEventArgs)
        pub_bManualUpdateJN = False

        AanvinkenUpdateProgrammas()
        Genereren_InstalledItemsDataTable()
        VullenListView()
    End Sub
    Private Sub cmdSelectAll_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            For Each dr As DataRow In dtDefinitieveInstallerLijst.Rows
                ' Only rows with Show true are ticked, so hidden Office integration rows keep
                ' Install false and stay on the record-only path in DownloadAndInstall.
                If CBool(dr("Show")) Then
                    dr("Install") = True
                End If
            Next

        Catch ex As Exception

        End Try

        pub_bManualUpdateJN = True
        CountSelectedBestanden()
    End Sub
    ''' <summary>
    ''' Unlike select-all, this touches every row; hidden rows already carry Install false, so their
    ''' handling does not change.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            For Each dr As DataRow In dtDefinitieveInstallerLijst.Rows
                dr("Install") = False
            Next

        Catch ex As Exception

        End Try

        pub_bManualUpdateJN = True
        CountSelectedBestanden()
    End Sub
    Private Sub cmdInstalleren_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        DownloadAndInstall()
    End Sub
    ''' <summary>
    ''' Opens the Office integration info window modally with its post-update text hidden, and
    ''' raises the shared open-window counter that frmUpdate_Closing reads.
    ''' </summary>
    Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Dim form As New OfficeIntegrationInfo
        form.pub_sOfficeIntegrationPad = pub_sOfficeIntegrationPad
        form.txtNaUpdateOnly.Visibility = Windows.Visibility.Hidden
        Application.app_iNumberOfOpenedWindows = Application.app_iNumberOfOpenedWindows + 1
        form.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens a folder in the shell by passing the path to Process.Start. A path that contains
    ''' {RoamingUser} is replaced as a whole by a fixed subfolder of the roaming application data
    ''' folder; it is not merely substituted. Any failure is shown as an error box naming the path.
    ''' </summary>
    Private Sub OpenFolderLocatieInverkenner(ByVal sLocatie As String)
        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Try
            If sLocatie.Contains("{RoamingUser}") Then
                sLocatie = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\WelraLor"
            End If

            Process.Start(sLocatie)
        Catch ex As Exception
            ' The cursor is reset before the error box so the user does not read it under a wait
            ' cursor.
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij openen van locatie '" & sLocatie & "'!", "Melding: " & ex.Message, Me)
        End Try

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Counts the rows with Install true and writes that count to txtCountSelected. It rebuilds the
    ''' instruction text from the warnings and the per-bundle counters set by VullenListView, and
    ''' enables the install button only when at least one row is ticked. Example: 3 ticked rows give
    ''' a count of 3 and an enabled button; 0 rows disable it.
    ''' </summary>
    Private Sub CountSelectedBestanden()
        Dim sText As String = ""

        pub_iCountRegels = 0

        Try
            ' The filter expression becomes Install=True; rows whose Install is null do not match.
            For Each dr As DataRow In dtDefinitieveInstallerLijst.Select("Install=" & True)
                pub_iCountRegels += 1
            Next
        Catch ex As Exception

        End Try

        sText = "Aantal aangevinkte bestanden in lijst: " & pub_iCountRegels.ToString
        ' Trimming before the two line breaks are added keeps repeated calls from piling up blank
        ' lines after the warnings.
        pub_sLicText = pub_sLicText.Trim

        If pub_sLicText <> "" Then
            pub_sLicText &= Environment.NewLine & Environment.NewLine
        End If

        txtInstructieTekst.Text = pub_sLicText & _
                          "- Aantal nieuwe bestandsversies in bundel 'Record': " & Pub_iNweVersiesRecord.ToString & Environment.NewLine & _
                          "- Aantal nieuwe bestandsversies in bundel 'DocMaker': " & Pub_iNweVersiesDocMaker.ToString & Environment.NewLine & _
                          "- Aantal nieuwe bestandsversies in bundel 'Office Integration': " & Pub_iNweVersiesOfficeIntegration.ToString & Environment.NewLine & _
                          "- Aantal nieuwe bestandsversies in bundel 'Report': " & Pub_iNweVersiesReport.ToString & Environment.NewLine & Environment.NewLine & _
                          "- Standaard toont bovenstaande lijst alle te installeren bestanden per bundel/programma (op basis van uw licentie). Alleen die bestanden zijn geselecteerd (i.c. zullen worden opgehaald) waarvan het versienummer hoger is dan het overeenkomende bestand, dat al op uw werkstation is geïnstalleerd." & Environment.NewLine & Environment.NewLine & _
                          "- Nieuwe te installeren bestanden hebben altijd een huidig versienummer -1." & Environment.NewLine & Environment.NewLine & _
                          "- Indien u slechts de laatst beschikbare bestandsversies per bundel wilt updaten, dan hoeft u niets anders te doen dan op de knop 'Installeren' te drukken." & Environment.NewLine & Environment.NewLine & _
                          "- Indien u specifieke bestanden wilt ophalen c.q. overschrijven (bijv. omdat een bepaald bestand corrupt is geraakt), dan kunt u de betreffende bundel in de lijst openklappen. Zoek het gewenste bestand op en vink dit aan. Alle aangevinkte bestanden zullen worden opgehaald en geïnstalleerd." & Environment.NewLine & Environment.NewLine & _
                          "- U kunt er tevens voor kiezen om per bundel te installeren. Aan de linkerzijde van het venster kunt u specifieke bundels deselecteren of weer aanvinken. Denkt u er wel aan, dat u bij het selecteren van de bundels evt. eerdere, handmatige bestandsselecties in de lijst teniet doet (dit moet u dan opnieuw doen)." & Environment.NewLine & Environment.NewLine & _
                          "- Wilt u alle beschikbare software uit de getoonde lijst installeren/overschrijven, drukt u dan op de knop met het oranje vinkje; hiermee worden álle bestanden in de lijst geselecteerd."

        txtCountSelected.Text = sText

        If pub_iCountRegels = 0 Then
            cmdInstalleren.IsEnabled = False
        Else
            cmdInstalleren.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Assigns value to target and returns it, so the decompress loop can store the byte count and
    ''' test it in one While condition.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
    ''' <summary>
    ''' Tells whether sPad, once made absolute, lies inside sMap. The base gets exactly one trailing
    ''' separator so that a sibling with a longer name does not match. With sMap C:\Prog, the path
    ''' C:\Program\x fails because it does not start with C:\Prog\, and C:\Prog\..\Other\x resolves
    ''' to C:\Other\x and also fails. Case is ignored. Any exception from GetFullPath, including one
    ''' for an empty or invalid path, gives False.
    ''' </summary>
    Private Shared Function IsBinnenMap(ByVal sMap As String, ByVal sPad As String) As Boolean
        Try
            Dim sBasis As String = Path.GetFullPath(sMap).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim sVolledig As String = Path.GetFullPath(sPad)
            Return sVolledig.StartsWith(sBasis, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Turns a Bundle value into the configured folder for that bundle plus subDir, matching the
    ''' listed names case-insensitively. DBNull or an unlisted name leaves the base empty and yields
    ''' a backslash followed by subDir. When a base exists but base\subDir resolves outside it, for
    ''' example with subDir ..\x, the empty string is returned. Example: bundle Report with report
    ''' path D:\Rep and subDir Sjablonen gives D:\Rep\Sjablonen.
    ''' </summary>
    Private Function MakeDirString(ByVal bundle As Object, ByVal subDir As String) As String
        Dim sPad As String = ""

        If bundle IsNot DBNull.Value Then
            Try
                Select Case bundle.ToString.ToUpper
                    Case "RECORD"
                        sPad = pub_sRecordPad

                    Case "RECORDCLASSIC"
                        sPad = pub_sRecordClassicPad

                    Case "REPORT"
                        sPad = pub_sReportPad

                    Case "DOCMAKER"
                        sPad = pub_sDocmakerPad

                    Case "OFFICEINTEGRATION"
                        sPad = pub_sOfficeIntegrationPad
                End Select


            Catch ex As Exception

            End Try
        End If

        If sPad <> "" AndAlso Not IsBinnenMap(sPad, sPad & "\" & subDir) Then
            Return ""
        End If

        Return sPad & "\" & subDir
    End Function
    ''' <summary>
    ''' Reads the license modules and the configured folders and decides per bundle whether it can
    ''' be installed. It enables the matching check boxes and open buttons, and adds a warning to
    ''' pub_sLicText for each licensed bundle whose folder is missing. Afterwards it copies the
    ''' install flags to the check boxes and fills the path labels and tooltips. It must run before
    ''' VullenListView, whose filter reads these flags and the Office integration path.
    ''' </summary>
    Private Sub AanvinkenUpdateProgrammas()
        Dim bLic As New BRANODEX.Services.LicentieReader

        ' Either of two Report modules grants the Report license.
        If bLic.HasModule(BRANODEX.Domain.LicentieID.Report) OrElse bLic.HasModule(BRANODEX.Domain.LicentieID.ReportBasis) Then
            pub_bLicReport = True
        End If

        ' A Record license covers Record Classic too; no separate module is checked for it.
        If bLic.HasModule(BRANODEX.Domain.LicentieID.Record) Then
            pub_bLicRecord = True
            pub_bLicRecordClassic = True
        End If

        If bLic.HasModule(BRANODEX.Domain.LicentieID.DocMaker) Then
            pub_bLicDocMaker = True
        End If

        If bLic.HasModule(BRANODEX.Domain.LicentieID.Officeintegratie) Then
            pub_bLicOfficeIntegration = True
        End If

        pub_sReportPad = BRANODEX.Configuration.ConfigService.Current.ReportPath
        pub_sRecordPad = BRANODEX.Configuration.ConfigService.Current.ProgPath
        pub_sRecordClassicPad = BRANODEX.Configuration.ConfigService.Current.ClassicPath
        pub_sDocmakerPad = BRANODEX.Configuration.ConfigService.Current.DocmakerPath
        ' Only the registry key is looked up here; the folder is read from it further down, and
        ' only when the license is present.
        pub_keyOfficeIntegrationRegKey = PMCheckConfig.ZoekOfficeIntegrationVersionInRegistry()
        ' Reset to Nothing so that a refresh without a license or key keeps no path from an
        ' earlier run; VullenListView tests for Nothing before using it.
        pub_sOfficeIntegrationPad = Nothing
        pub_sLicText = ""

        ' Pattern for each bundle: a license plus a non-empty, existing folder sets the install
        ' flag and enables the controls; a license without a usable folder adds a warning instead;
        ' no license changes nothing.
        If pub_bLicReport Then
            If Not String.IsNullOrEmpty(pub_sReportPad) AndAlso Directory.Exists(pub_sReportPad) Then
                pub_bInstallReport = True
                chkReport.IsEnabled = True
                cmdOpenPadReport.IsEnabled = True
            Else
                pub_sLicText &= Environment.NewLine & Environment.NewLine & "- Er is geen (geldig) pad ingevoerd tbv de PM Report-software of er is geen licentie aanwezig op dit werkstation. Neem contact op met uw systeembeheerder."
            End If
        End If

        If pub_bLicRecord Then
            If Not String.IsNullOrEmpty(pub_sRecordPad) AndAlso Directory.Exists(pub_sRecordPad) Then
                pub_bInstallRecord = True
                chkRecord.IsEnabled = True
                cmdOpenPadRecord.IsEnabled = True
            Else
                pub_sLicText &= Environment.NewLine & Environment.NewLine & "- Er is geen (geldig) pad ingevoerd tbv de PM Record-software. Raadpleeg de configuratieinstellingen."
            End If
        End If

        If pub_bLicRecordClassic Then
            If Not String.IsNullOrEmpty(pub_sRecordClassicPad) AndAlso Directory.Exists(pub_sRecordClassicPad) Then
                pub_bInstallRecordClassic = True
                cmdOpenPadRecordClassic.IsEnabled = True

                ' A Record Classic folder is not enough to run it. When GetAccessClassName returns
                ' None, a warning with the runtime download location is added, but the bundle
                ' stays selected. Unlike the other bundles, its check box is not enabled here.
                If PMCheckOffice.GetAccessClassName = "None" Then
                    pub_sLicText &= Environment.NewLine & Environment.NewLine & _
                                    "- ER IS GEEN MS ACCESS INSTALLATIE OP DEZE MACHINE AANGETROFFEN!" & Environment.NewLine & _
                                    "U kunt PM Record Classic daarom NIET opstarten (bijv. t.b.v. afspraakfacturen of facturering). Indien u niet beschikt over een geldige MS Access-licentie, dan kunt u evt. de gratis runtime versie van MS Access 2003 downloaden. WelraLor heeft deze voor u beschikbaar middels URL: " & Application.pub_sURL_Downloadstring & "rt2003.zip"
                End If

            Else
                pub_sLicText &= Environment.NewLine & Environment.NewLine & "- Er is geen (geldig) pad ingevoerd tbv de PM Record Classic-software. Raadpleeg de configuratieinstellingen."
            End If
        End If

        If pub_bLicDocMaker Then
            If Not String.IsNullOrEmpty(pub_sDocmakerPad) AndAlso Directory.Exists(pub_sDocmakerPad) Then
                pub_bInstallDocMaker = True
                chkDocMaker.IsEnabled = True
                cmdOpenPadDocMaker.IsEnabled = True
            Else
                pub_sLicText &= Environment.NewLine & Environment.NewLine & "- Er is geen (geldig) pad ingevoerd tbv de PM DocMaker-software. Raadpleeg de configuratieinstellingen."
            End If
        End If

        ' Office integration needs both the license and the registry key. There are three
        ' outcomes: an existing folder enables the bundle and shows the info text, a missing path
        ' adds one warning, and a path that does not exist adds another warning that quotes it.
        If pub_bLicOfficeIntegration AndAlso Not IsNothing(pub_keyOfficeIntegrationRegKey) Then
            Try
                ' A failing registry read is ignored; the path then stays Nothing and falls into
                ' the missing-path warning below.
                pub_sOfficeIntegrationPad = PMCheckConfig.ZoekOfficeIntegrationPadInRegistry(pub_keyOfficeIntegrationRegKey)
            Catch

            End Try

            If Not String.IsNullOrEmpty(pub_sOfficeIntegrationPad) AndAlso Directory.Exists(pub_sOfficeIntegrationPad) Then
                pub_bInstallOfficeIntegration = True
                chkOfficeIntegration.IsEnabled = True
                cmdOpenPadOfficeIntegration.IsEnabled = True
                txtOIinfo.Visibility = Windows.Visibility.Visible
            ElseIf String.IsNullOrEmpty(pub_sOfficeIntegrationPad) Then
                pub_sLicText &= Environment.NewLine & Environment.NewLine & _
                                "- In de registry is geen pad aangetroffen tbv de PM OFFICE INTEGRATION-software!" & _
                                Environment.NewLine & "U kunt voor deze bundel (nog) geen updates uitvoeren. Mogelijk heeft u het benodigde installatie-programma niet uitgevoerd."

            Else
                pub_sLicText &= Environment.NewLine & Environment.NewLine & _
                                "- In de registry is het onbestaande pad '" & pub_sOfficeIntegrationPad & "' aangetroffen tbv de PM OFFICE INTEGRATION-software." & _
                                Environment.NewLine & "U kunt voor deze bundel (nog) geen updates uitvoeren. Mogelijk is er een ander, ongeregistreerd pad aanwezig?"

            End If
        End If


        ' The check boxes follow the flags here; after this the click handlers keep the two in
        ' step.
        chkReport.IsChecked = pub_bInstallReport
        chkRecord.IsChecked = pub_bInstallRecord
        chkRecordClassic.IsChecked = pub_bInstallRecordClassic
        chkDocMaker.IsChecked = pub_bInstallDocMaker
        chkOfficeIntegration.IsChecked = pub_bInstallOfficeIntegration

        Dim sTip As String = "Klik om deze bundel al dan niet mee te nemen in de update-procedure." & Environment.NewLine & "(let op: de hele lijst wordt met deze handeling ververst; u verliest dus evt. handmatig aangebrachte of verwijderde 'vinkjes'!)"
        chkReport.ToolTip = sTip
        chkRecord.ToolTip = sTip
        chkRecordClassic.ToolTip = sTip
        chkDocMaker.ToolTip = sTip
        chkOfficeIntegration.ToolTip = sTip

        lblPadReport.Text = pub_sReportPad
        lblPadRecord.Text = pub_sRecordPad
        lblPadRecordClassic.Text = pub_sRecordClassicPad
        lblPadDocMaker.Text = pub_sDocmakerPad
        lblPadOfficeIntegration.Text = pub_sOfficeIntegrationPad

        lblPadReport.ToolTip = pub_sReportPad
        lblPadRecord.ToolTip = pub_sRecordPad
        lblPadRecordClassic.ToolTip = pub_sRecordClassicPad
        lblPadDocMaker.ToolTip = pub_sDocmakerPad
        lblPadOfficeIntegration.ToolTip = pub_sOfficeIntegrationPad
        lblPadServerInstellingenBestand.Text = BRANODEX.Configuration.ConfigService.Current.ServerPath
        lblPadMachineInstellingenBestand.Text = BRANODEX.Configuration.ConfigService.Current.MachinePath

        ' Falls back to the fixed subfolder of the roaming application data folder when no usable
        ' user path is configured.
        If Not String.IsNullOrEmpty(BRANODEX.Configuration.ConfigService.Current.UserPath) AndAlso Directory.Exists(BRANODEX.Configuration.ConfigService.Current.UserPath) Then
            lblPadGebruikersInstellingenBestand.Text = BRANODEX.Configuration.ConfigService.Current.UserPath
        Else
            lblPadGebruikersInstellingenBestand.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\WelraLor"
        End If
    End Sub
    ''' <summary>
    ''' Builds dtItemsToInstall from the installer XML and the installed-versions XML while a
    ''' progress window is shown. Each installer row gets Current from the installed version of the
    ''' same grdName, or -1 when the item is not installed yet. Items new to the installed table are
    ''' added there with Version -1 so that DownloadAndInstall can update them through htTable.
    ''' Install is then decided per row, and Office integration rows are trimmed by the local Office
    ''' version. The process exits if the installer folder cannot be found.
    ''' </summary>
    Private Sub Genereren_InstalledItemsDataTable()
        Dim frmMSG As New frmMsgBox
        frmMSG.txtProcedureInfo.Text = "Versiebeheer"

        frmMSG.txtMsg.Text = "Bezig met genereren van installatielijst..."
        frmMSG.Show()
        PMmisc.DoEvents()

        ' The installer folder is set only when the registry default-path check passes; otherwise
        ' it keeps its previous value, possibly empty.
        If PMCheckRegistry.CheckRegistrySettingDefaultPad() Then
            pub_sInstallerFolder = PMCheckLicentie.RemoveSlashes(PMCheckRegistry.sDefaultPad & "\" & "PM-Installer")
            lblPadInstallerBestand.Text = pub_sInstallerFolder
        End If

        ' The folder is created only when the application flagged the installed-items file as
        ' absent. The short pause gives a slow share time to show the folder before the existence
        ' check below.
        If Not Application.pub_bInstalledItemsFileBestaatJN Then
            Try
                Directory.CreateDirectory(pub_sInstallerFolder)
                Call Thread.Sleep(500)
            Catch ex As Exception

            End Try
        End If

        ' Without the folder nothing can be read or written, so the whole process ends with exit
        ' code 1.
        If Not Directory.Exists(pub_sInstallerFolder) Then
            PMmisc.msgBoxError("PM UpdateManager heeft geprobeerd de folder 'PM-Installer' aan te maken op locatie '" & pub_sInstallerFolder & "'. Windows geeft echter geen resultaat terug. Mogelijk is de reactie van het netwerk erg traag. PM UpdateManager wordt nu afgesloten. Controleer of de betreffende map bestaat en start daarna de versie-update opnieuw op.", "", Me)
            Environment.Exit(1)
        End If

        Dim sFile As String = pub_sInstallerFolder & "\" & "PM-Installed.xml"

        ' The schema is built once; later calls from the refresh button only empty the table so
        ' that ReadXml fills it again.
        If dsInstalled.Tables.Count = 0 Then
            dsInstalled.Tables.Add("PM-Installed")
            dsInstalled.Tables(0).Columns.Add("grdName", System.Type.GetType("System.String"))
            dsInstalled.Tables(0).Columns.Add("Version", System.Type.GetType("System.Int32"))
            dsInstalled.Tables(0).Columns.Add("InstallDate", System.Type.GetType("System.String"))
        Else
            dsInstalled.Tables(0).Clear()
        End If

        ' A missing or unreadable file is ignored, which leaves an empty installed table, so every
        ' item counts as not installed.
        Try
            dsInstalled.ReadXml(sFile)
        Catch ex As Exception

        End Try

        Dim sFileInstaller As String = pub_sInstallerFolder & "\" & "PM-Installer.xml"
        dtItemsToInstall.Clear()

        ' On a second call the first Columns.Add throws because the column already exists; the Try
        ' swallows that and the columns from the first call are reused.
        Try
            dtItemsToInstall.Columns.Add("GroupItem", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Install", System.Type.GetType("System.Boolean"))
            dtItemsToInstall.Columns.Add("grdName", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Bundle", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Source", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Target", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Directory", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Execute", System.Type.GetType("System.Boolean"))
            dtItemsToInstall.Columns.Add("Compressed", System.Type.GetType("System.Boolean"))
            dtItemsToInstall.Columns.Add("Delete", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Overwrite", System.Type.GetType("System.Boolean"))
            dtItemsToInstall.Columns.Add("Version", System.Type.GetType("System.Int32"))
            dtItemsToInstall.Columns.Add("Current", System.Type.GetType("System.Int32"))
            dtItemsToInstall.Columns.Add("OfficeVersion", System.Type.GetType("System.String"))
            dtItemsToInstall.Columns.Add("Show", System.Type.GetType("System.Boolean"))

        Catch ex As Exception

        End Try

        ' The installer XML is read only when GetInstallerFile returns True; otherwise
        ' dtItemsToInstall stays empty and the list shows nothing.
        If PMCheckInstallerItems.GetInstallerFile(pub_sInstallerFolder) Then
            dtItemsToInstall.ReadXml(sFileInstaller)
            Dim iCountRows As Integer = dtItemsToInstall.Rows.Count
        End If

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Dim iTel As Integer = 0
        ' One step per installed row plus one; with an empty installed table the maximum is 1.
        frmMSG.prgBar.Maximum = dsInstalled.Tables(0).Rows.Count + 1

        ' The index is rebuilt on each run; if the installed file holds duplicate grdName values,
        ' the first row wins.
        htTable.Clear()

        For Each row As DataRow In dsInstalled.Tables(0).Rows
            iTel += 1
            Try
                frmMSG.prgBar.Value = iTel
                PMmisc.DoEvents()

                Dim getKey As String = row("grdName").ToString

                If Not (htTable.Contains(getKey)) Then
                    htTable.Add(getKey, row)
                End If
            Catch ex As Exception

            End Try
        Next

        ' GroupItem is copied from Bundle for grouping in the view. Items not yet in htTable get a
        ' new installed row with Version -1 and today's date. They are indexed and skip the
        ' Current assignment, so their Current stays null until the next loop sets it to -1.
        For Each dr As DataRow In dtItemsToInstall.Rows
            Try
                dr("GroupItem") = dr("Bundle").ToString

                Dim sHashTableKey As String = dr("grdName").ToString
                Dim drIndexRow As DataRow = Nothing

                If Not htTable.ContainsKey(sHashTableKey) Then
                    Dim drNewLine As DataRow = dsInstalled.Tables(0).NewRow
                    drNewLine("grdName") = dr("grdName").ToString
                    drNewLine("Version") = -1
                    drNewLine("InstallDate") = System.DateTime.Now.ToString("dd-MM-yyyy")
                    dsInstalled.Tables(0).Rows.Add(drNewLine)

                    Try
                        sHashTableKey = dr("grdName").ToString
                        htTable.Add(sHashTableKey, drNewLine)
                    Catch ex As Exception

                    End Try

                    Continue For
                End If

                ' Current is the version recorded in the installed row with the same grdName.
                drIndexRow = htTable(sHashTableKey)
                dr("Current") = Convert.ToInt32(drIndexRow("Version"))

            Catch ex As Exception

            End Try
        Next

        ' Decides Install per row. A row is ticked when the installed version is lower than the
        ' offered one, but any row with a Version other than -1 and Overwrite false is unticked
        ' again. Example: Current 5, Version 7 and Overwrite true give Install True; the same row
        ' with Overwrite false gives False.
        For Each drItem As DataRow In dtItemsToInstall.Rows
            drItem("Install") = False
            drItem("Show") = True

            ' DBNull.ToString is empty, so this catches the rows skipped above as not yet
            ' installed.
            If drItem.IsNull("Current") AndAlso drItem("Current").ToString.Length = 0 Then
                drItem("Current") = -1
            End If

            If Convert.ToInt32(drItem("Current")) < Convert.ToInt32(drItem("Version")) Then
                drItem("Install") = True
            End If

            If Convert.ToInt32(drItem("Version")) <> -1 AndAlso Not Convert.ToBoolean(drItem("Overwrite")) Then
                drItem("Install") = False
            End If
        Next

        ' Commits the rows read from XML, which are in the Added state. Without this, Delete below
        ' would remove an Added row at once instead of marking it, and that would change the
        ' collection during the For Each.
        dtItemsToInstall.AcceptChanges()

        'Filteren op Office versie-------------------------------------
        For Each drItem As DataRow In dtItemsToInstall.Rows
            ' Applies only to database version PM100 and the OfficeIntegration bundle. Rows with a
            ' Version below 120101 are deleted. Otherwise a row built for Office 2013 is hidden on
            ' a machine below 2013 that is not 365, and a row built for 2010 is hidden on 2013 or
            ' later and on 365. Example: local Office 2016 and a row with OfficeVersion 2010 end
            ' with Show and Install both False.
            If Application.pub_sDBversie = "PM100" AndAlso drItem("Bundle").ToString = "OfficeIntegration" Then
                If Convert.ToInt32(drItem("Version")) < 120101 Then
                    drItem.Delete()

                ElseIf Application.pub_iOfficeversie <> 365 AndAlso Application.pub_iOfficeversie < 2013 AndAlso Convert.ToInt32(drItem("OfficeVersion")) = 2013 Then
                    drItem("Show") = False
                    drItem("Install") = False

                ElseIf Application.pub_iOfficeversie >= 2013 AndAlso Convert.ToInt32(drItem("OfficeVersion")) = 2010 Then
                    drItem("Show") = False
                    drItem("Install") = False

                ElseIf Application.pub_iOfficeversie = 365 AndAlso Convert.ToInt32(drItem("OfficeVersion")) = 2010 Then
                    drItem("Show") = False
                    drItem("Install") = False

                End If
            End If
        Next

        ' Removes the rows marked as deleted above.
        dtItemsToInstall.AcceptChanges()

        frmMSG.Close()

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Rebuilds dtDefinitieveInstallerLijst from dtItemsToInstall using a Bundle filter derived
    ''' from the install flags. It recounts new versions per bundle, finds the highest new Record
    ''' version, and binds the result to the GroupSource view source. Hidden Office integration rows
    ''' get Current set to their Version so they read as up to date.
    ''' </summary>
    Private Sub VullenListView()
        Dim mySource As CollectionViewSource = CType(Me.Resources("GroupSource"), CollectionViewSource)

        ' Built as a chain of Or terms. Example: with Record off and DocMaker and Report on, the
        ' string is " Or Bundle='DocMaker' Or Bundle='Report'", and cutting the four leading
        ' characters leaves "Bundle='DocMaker' Or Bundle='Report'".
        Dim sBundelSelectedValues As String = ""

        If pub_bInstallRecord Then
            sBundelSelectedValues = "Bundle='Record'"
        End If

        ' The Office integration term also needs a path that is not Nothing, not empty and exists
        ' on disk.
        If pub_bInstallOfficeIntegration AndAlso Not pub_sOfficeIntegrationPad Is Nothing AndAlso pub_sOfficeIntegrationPad <> "" AndAlso Directory.Exists(pub_sOfficeIntegrationPad) Then
            sBundelSelectedValues &= " Or Bundle='OfficeIntegration'"
        End If

        If pub_bInstallDocMaker Then
            sBundelSelectedValues &= " Or Bundle='DocMaker'"
        End If

        If pub_bInstallReport Then
            sBundelSelectedValues &= " Or Bundle='Report'"
        End If

        If sBundelSelectedValues.StartsWith(" Or") Then
            sBundelSelectedValues = sBundelSelectedValues.Substring(4)
        End If

        ' With no bundle selected, Select still needs a valid expression; this one names the
        ' Bundle value PietjePuk, which differs from all four bundle names filtered above.
        If sBundelSelectedValues = "" Then
            sBundelSelectedValues = "Bundle='PietjePuk'"
        End If

        '---------------------------------------------------------------
        dtDefinitieveInstallerLijst.Clear()

        ' Same pattern as in Genereren_InstalledItemsDataTable: on a second call the first
        ' Columns.Add throws and the existing columns are reused.
        Try
            dtDefinitieveInstallerLijst.Columns.Add("GroupItem", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Install", System.Type.GetType("System.Boolean"))
            dtDefinitieveInstallerLijst.Columns.Add("grdName", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Bundle", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Source", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Target", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Directory", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Execute", System.Type.GetType("System.Boolean"))
            dtDefinitieveInstallerLijst.Columns.Add("Compressed", System.Type.GetType("System.Boolean"))
            dtDefinitieveInstallerLijst.Columns.Add("Delete", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Overwrite", System.Type.GetType("System.Boolean"))
            dtDefinitieveInstallerLijst.Columns.Add("Version", System.Type.GetType("System.Int32"))
            dtDefinitieveInstallerLijst.Columns.Add("Current", System.Type.GetType("System.Int32"))
            dtDefinitieveInstallerLijst.Columns.Add("OfficeVersion", System.Type.GetType("System.String"))
            dtDefinitieveInstallerLijst.Columns.Add("Show", System.Type.GetType("System.Boolean"))

        Catch ex As Exception

        End Try

        ' -1 means no ticked Record row was found; in that case the highest-version label keeps
        ' its earlier text.
        Dim iHoogsteVersieNummerRecord As Integer = -1
        Dim sHoogsteGrdName As String = ""
        Pub_iNweVersiesReport = 0
        Pub_iNweVersiesRecord = 0
        Pub_iNweVersiesDocMaker = 0
        Pub_iNweVersiesOfficeIntegration = 0

        Try
            ' An error anywhere in the copy loop ends the loop silently, keeping the rows copied
            ' so far.
            For Each drTemp As DataRow In dtItemsToInstall.Select(sBundelSelectedValues)
                Dim drInstall As DataRow = dtDefinitieveInstallerLijst.NewRow
                drInstall("GroupItem") = drTemp("GroupItem").ToString
                drInstall("Install") = CBool(drTemp("Install"))
                drInstall("grdName") = drTemp("grdName").ToString
                drInstall("Bundle") = drTemp("Bundle").ToString
                drInstall("Source") = drTemp("Source").ToString
                drInstall("Target") = drTemp("Target").ToString
                drInstall("Directory") = drTemp("Directory").ToString
                drInstall("Execute") = CBool(drTemp("Execute"))
                drInstall("Compressed") = CBool(drTemp("Compressed"))
                drInstall("Delete") = drTemp("Delete").ToString
                drInstall("Overwrite") = CBool(drTemp("Overwrite"))
                drInstall("Version") = CInt(drTemp("Version"))
                drInstall("Current") = CInt(drTemp("Current"))
                drInstall("OfficeVersion") = drTemp("OfficeVersion").ToString
                drInstall("Show") = CBool(drTemp("Show"))

                ' Only rows already ticked in dtItemsToInstall count as new versions; the highest
                ' Version among them and its grdName are kept for the label.
                If drTemp("Bundle").ToString = "Record" AndAlso CBool(drTemp("Install")) Then
                    Pub_iNweVersiesRecord += 1

                    If iHoogsteVersieNummerRecord < CInt(drTemp("Version")) Then
                        iHoogsteVersieNummerRecord = CInt(drTemp("Version"))
                        sHoogsteGrdName = drTemp("grdName").ToString
                    End If
                End If

                ' With a license, a row built for the other Office generation is hidden, unticked,
                ' and given Current equal to Version. A matching row that is ticked counts as a
                ' new version. Example: on local Office 2010, a row with OfficeVersion 2013 is
                ' hidden, while a ticked 2010 row adds one to the counter.
                If pub_bLicOfficeIntegration AndAlso drTemp("Bundle").ToString = "OfficeIntegration" Then
                    If (Convert.ToInt32(drTemp("OfficeVersion")) = 2010 AndAlso (Application.pub_iOfficeversie = 365 Or Application.pub_iOfficeversie >= 2013)) OrElse _
                       (Convert.ToInt32(drTemp("OfficeVersion")) = 2013 AndAlso Application.pub_iOfficeversie <> 365 AndAlso Application.pub_iOfficeversie < 2013) Then
                        drInstall("Install") = False
                        drInstall("Current") = CInt(drTemp("Version"))
                        drInstall("Show") = False

                    ElseIf ((Convert.ToInt32(drTemp("OfficeVersion")) >= 2013 AndAlso (Application.pub_iOfficeversie = 365 OrElse Application.pub_iOfficeversie >= 2013)) OrElse _
                           (Convert.ToInt32(drTemp("OfficeVersion")) = 2010 AndAlso Application.pub_iOfficeversie <> 365 AndAlso Application.pub_iOfficeversie < 2013)) AndAlso _
                           CBool(drTemp("Install")) Then
                        Pub_iNweVersiesOfficeIntegration += 1
                    End If

                ElseIf Not pub_bLicOfficeIntegration AndAlso drTemp("Bundle").ToString = "OfficeIntegration" Then
                    ' Without a license every Office integration row is hidden the same way, so
                    ' select-all cannot tick it.
                    drInstall("Install") = False
                    drInstall("Current") = CInt(drTemp("Version"))
                    drInstall("Show") = False

                End If

                If drTemp("Bundle").ToString = "DocMaker" AndAlso CBool(drTemp("Install")) Then
                    Pub_iNweVersiesDocMaker += 1
                End If

                If drTemp("Bundle").ToString = "Report" AndAlso CBool(drTemp("Install")) Then
                    Pub_iNweVersiesReport += 1
                End If

                dtDefinitieveInstallerLijst.Rows.Add(drInstall)
            Next

        Catch ex As Exception

        End Try

        ' Sorting on GroupItem keeps the rows of one bundle together for the grouped view.
        dtDefinitieveInstallerLijst.AcceptChanges()
        dtDefinitieveInstallerLijst.DefaultView.Sort = "GroupItem ASC"

        ' An empty list disables select, deselect and install; the CountSelectedBestanden call
        ' below may disable install again when nothing is ticked.
        If dtDefinitieveInstallerLijst.Rows.Count = 0 Then
            cmdSelectAll.IsEnabled = False
            cmdDeSelectAll.IsEnabled = False
            cmdInstalleren.IsEnabled = False
        Else
            cmdSelectAll.IsEnabled = True
            cmdDeSelectAll.IsEnabled = True
            cmdInstalleren.IsEnabled = True
        End If

        If iHoogsteVersieNummerRecord > -1 Then
            lblHoogsteVersieNummerRecord.Text = "Hoogste nieuwe versienummer in bundel: " & iHoogsteVersieNummerRecord.ToString & " (" & sHoogsteGrdName & ")"
        End If

        CountSelectedBestanden()
        ' The view source gets the DefaultView so the sort set above applies to the list.
        mySource.Source = dtDefinitieveInstallerLijst.DefaultView

        lvwInstallerItems.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Installs in four passes over dtDefinitieveInstallerLijst: create the target folders,
    ''' download each ticked file, unpack the ticked compressed files, then delete the files named
    ''' in the Delete column. Every pass resolves the folder the same way: the listed Record files
    ''' and the PM Excel directory go to the Record Classic folder, Office integration goes to the
    ''' data path, and all others go through MakeDirString. Afterwards it saves the installed
    ''' versions, may create a shortcut, sends data, shows a summary and ends the process. Most
    ''' errors become notes in sStatust instead of stopping the run.
    ''' </summary>
    Private Sub DownloadAndInstall()
        ' Only an explicit No sets the denial flag; the flag is read after all files are
        ' processed.
        If PMmisc.msgBoxInfo("PM-UpdateManager gaat nu nieuwe software downloaden en installeren." & Environment.NewLine & Environment.NewLine & _
                             "Om een actueel inzicht te krijgen In het gebruik van onze software, en daardoor onze dienstverlening te kunnen verbeteren, zal er - afhankelijk van uw uitdrukkelijke toestemming - een aantal technische, NIET privacy gevoelige gegevens naar WelraLor Software worden verzonden. Dit betreft gegevens als: datum van updaten, versienummers van Windows, Office en SQL Server, gegevens over 32- Of 64-bits gebruik, al dan niet gebruik van Terminal Server, etc." & Environment.NewLine & Environment.NewLine & _
                             "Deze informatie Is voor ons van belang voor het verder verbeteren van de dienstverlening van de helpdesk en voor toekomstige applicatieontwikkeling." & Environment.NewLine & Environment.NewLine & _
                             "Uiteraard worden deze gegevens door ons vertrouwelijk behandeld; ze worden nooit aan derden ter beschikking gesteld." & Environment.NewLine & Environment.NewLine & _
                             "Bent u akkoord met het ophalen van deze gegevens?", MessageBoxButton.YesNo, Nothing) = Windows.Forms.DialogResult.No Then
            pub_bdataCollectionDeniedJN = True
        End If

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' Set when any Office integration file was downloaded; that path closes this window and
        ' opens the info window instead of showing the summary.
        Dim bFrameworkUpdated As Boolean = False
        Dim iCountUpdate As Integer = 0
        Dim sStatust As String = "Opmerkingen na downloaden en installeren:"
        Dim iSelectedBestanden As Integer = 0
        Dim iHuidigeBestand As Integer = 0

        'frmMsgBox---------------------------------------------------------
        Dim frmMSG As New frmMsgBox
        frmMSG.txtProcedureInfo.Text = "Downloaden en installeren - een ogenblik geduld s.v.p."
        frmMSG.prgBar.Value = 0
        frmMSG.Show()

        'progressbar invullen met 5 taken-----------------------------
        frmMSG.prgBar.Maximum = 5


        'Maken van subfolders (5.1)------------------------------------
        Dim sDir As String = ""

        ' First pass: it only creates missing folders for ticked rows. A folder that cannot be
        ' created ends the whole method before any download, with nothing saved.
        For Each drItems As DataRow In dtDefinitieveInstallerLijst.Rows
            If Not drItems.IsNull("Install") AndAlso Convert.ToBoolean(drItems("Install")) Then
                sDir = ""

                If drItems("Bundle").ToString.ToUpper = "RECORD" Then
                    If drItems("Target").ToString = "PM-Record.mde" OrElse _
                       drItems("Target").ToString = "PM-Record.ico" OrElse _
                       drItems("Target").ToString = "PM-Report.ico" OrElse _
                       drItems("Target").ToString = "PM-Facturering.ico" OrElse _
                       drItems("Target").ToString = "PM-PlanningUrenregistratie.ico" OrElse _
                       drItems("Target").ToString = "PM-Rapporten.mdb" OrElse _
                       drItems("Target").ToString = "VPB.xlt" OrElse _
                       drItems("Target").ToString = "PM-MailMerge.xls" OrElse _
                       drItems("Target").ToString = "PM-MailMergeKinderenPersoneel.xls" OrElse _
                       drItems("Target").ToString = "Overzicht voortgangsbewaking.xls" OrElse _
                       drItems("Target").ToString = "Overzicht.xlt" OrElse _
                       drItems("Directory").ToString = "PM Excel" Then

                        ' Example: a Record row with Target VPB.xlt and Directory Sjablonen
                        ' resolves to the Record Classic folder plus \Sjablonen.
                        sDir = MakeDirString("RECORDCLASSIC", drItems("Directory").ToString)

                        GoTo PadVerkregen
                    End If
                End If

                If drItems("Bundle").ToString.ToUpper = "OFFICEINTEGRATION" Then
                    sDir = BRANODEX.Configuration.ConfigService.Current.DataPath & "\"
                Else
                    sDir = MakeDirString(drItems("Bundle"), drItems("Directory").ToString)
                End If

PadVerkregen:
                iHuidigeBestand += 1
                frmMSG.prgBar.Value = iHuidigeBestand
                frmMSG.txtMsg.Text = "Voorbereiden en verzamelen..."
                PMmisc.DoEvents()

                ' An empty sDir, which MakeDirString returns for a subdirectory that escapes its
                ' base, is skipped here; the location checks in the later passes then reject that
                ' row because IsBinnenMap returns False for an empty base.
                If sDir.Length > 0 AndAlso Not Directory.Exists(sDir) Then
                    Try
                        Directory.CreateDirectory(sDir)

                    Catch ex As Exception
                        Me.Cursor = System.Windows.Input.Cursors.Arrow
                        Mouse.OverrideCursor = Nothing

                        sStatust &= Environment.NewLine & Environment.NewLine & "Fout bij het aanmaken van de submap " & sDir & "!"
                        PMmisc.msgBoxError("Fout bij het aanmaken van de submap " & sDir & "!", ex.Message, Me)
                        Return
                    End Try
                End If
            End If
        Next

        'Bestanden downloaden en uitpakken----------------------------
        Dim facturenweservice As New nl.welralor.licentieservice.Service
        ' The WebClient uses no caching, so each file is fetched fresh instead of being served
        ' from a local cache.
        Dim localDown As New WebClient
        Dim myCachePolicy As New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.NoCacheNoStore)
        localDown.CachePolicy = myCachePolicy
        Dim bLic As New BRANODEX.Services.LicentieReader
        Dim sReadLicentieNummer As String = bLic.Licentiehouder.LicentieNummer
        Dim sReadLicCompany As String = bLic.Licentiehouder.Bedrijf

        ''7.2-Bestanden downloaden--------------------------------------
        Dim sHttpPad As String = ""
        Dim sPadNaarHDmetBestandsnaam As String = ""
        Dim sPadNaarHDmetTargetDirectory As String = ""

        frmMSG.prgBar.Value = 0
        ' From here the bar counts every row in the list, ticked or not.
        iSelectedBestanden = dtDefinitieveInstallerLijst.Rows.Count
        iHuidigeBestand = 0
        frmMSG.prgBar.Maximum = iSelectedBestanden

        For Each drItems As DataRow In dtDefinitieveInstallerLijst.Rows
            iHuidigeBestand += 1
            frmMSG.prgBar.Value = iHuidigeBestand

            If Not drItems.IsNull("Install") Then
                ' A row passes when it is ticked or hidden. A hidden, unticked row is not
                ' downloaded; its offered Version is written to the installed table instead, so on
                ' the next run Current equals Version and the row is not ticked.
                If Convert.ToBoolean(drItems("Install")) OrElse Not Convert.ToBoolean(drItems("Show")) Then

                    If Not Convert.ToBoolean(drItems("Install")) AndAlso Not Convert.ToBoolean(drItems("Show")) Then
                        Dim sGrdName As String = drItems("grdName").ToString

                        If htTable.ContainsKey(sGrdName) Then
                            Dim drByRef As DataRow = htTable(sGrdName)
                            drByRef("Version") = Convert.ToInt32(drItems("Version"))
                            drByRef("InstallDate") = System.DateTime.Now.ToString("dd-MM-yyyy")
                        End If

                        Continue For
                    End If

                    sDir = ""

                    If drItems("Bundle").ToString.ToUpper = "RECORD" Then
                        If drItems("Target").ToString = "PM-Record.mde" OrElse _
                       drItems("Target").ToString = "PM-Record.ico" OrElse _
                       drItems("Target").ToString = "PM-Report.ico" OrElse _
                       drItems("Target").ToString = "PM-Facturering.ico" OrElse _
                       drItems("Target").ToString = "PM-PlanningUrenregistratie.ico" OrElse _
                       drItems("Target").ToString = "PM-Rapporten.mdb" OrElse _
                       drItems("Target").ToString = "VPB.xlt" OrElse _
                       drItems("Target").ToString = "PM-MailMerge.xls" OrElse _
                       drItems("Target").ToString = "PM-MailMergeKinderenPersoneel.xls" OrElse _
                       drItems("Target").ToString = "Overzicht voortgangsbewaking.xls" OrElse _
                       drItems("Target").ToString = "Overzicht.xlt" OrElse _
                       drItems("Directory").ToString = "PM Excel" Then

                            sDir = MakeDirString("RECORDCLASSIC", drItems("Directory").ToString)

                            GoTo Downloading
                        End If
                    End If

                    If drItems("Bundle").ToString.ToUpper = "OFFICEINTEGRATION" Then
                        sDir = BRANODEX.Configuration.ConfigService.Current.DataPath & "\"
                    Else
                        sDir = MakeDirString(drItems("Bundle"), drItems("Directory").ToString)
                    End If

Downloading:
                    ' The download URL is the base download string plus Source; the local names
                    ' are sDir plus Source and sDir plus Target.
                    sHttpPad = Application.pub_sURL_Downloadstring & drItems("Source").ToString
                    sPadNaarHDmetBestandsnaam = sDir & "\" & drItems("Source").ToString
                    sPadNaarHDmetTargetDirectory = sDir & "\" & drItems("Target").ToString

                    ' Both local names must resolve inside sDir; otherwise the row is skipped with
                    ' a note. Example: Source ..\..\x.exe under D:\Rep resolves outside D:\Rep and
                    ' is skipped.
                    If Not IsBinnenMap(sDir, sPadNaarHDmetBestandsnaam) OrElse Not IsBinnenMap(sDir, sPadNaarHDmetTargetDirectory) Then
                        sStatust &= Environment.NewLine & "Ongeldige bestandslocatie voor '" & drItems("Target").ToString & "'; dit bestand is overgeslagen."
                        Continue For
                    End If

                    frmMSG.txtMsg.Text = "Downloading " & drItems("Target").ToString & "..."
                    PMmisc.DoEvents()

                    ' Compressed files are saved under their Source name so the unpack pass can
                    ' find them there and write the Target.
                    If Convert.ToBoolean(drItems("Compressed")) Then
                        sPadNaarHDmetTargetDirectory = sPadNaarHDmetBestandsnaam
                    End If

                    Try
                        System.Net.ServicePointManager.Expect100Continue = False
                        localDown.DownloadFile(sHttpPad, sPadNaarHDmetTargetDirectory)
                    Catch ex As Exception
                        sStatust &= Environment.NewLine & "Fout bij downloaden van bestand: '" & _
                                   sPadNaarHDmetTargetDirectory & "'. De update-procedure is NIET voltooid! Neem contact op met uw systeembeheerder of bel de PM helpdesk. PM UpdateManager wordt gesloten. Melding: " & ex.Message
                        ' A failed download only adds a note. The row keeps Install true, and if
                        ' it is compressed the unpack pass later reports the missing source file.
                        Continue For
                    End Try

                    '7.4-Als Office Integration, dan waarschuwing voor uitvoeren instructies. No UAC---
                    If drItems("Bundle").ToString = "OfficeIntegration" Then
                        ' Set for compressed files too, even though their unpack may still fail.
                        bFrameworkUpdated = True
                    End If

                    ' Uncompressed files are complete once downloaded, so their version is
                    ' recorded and counted now; compressed ones are counted only after unpacking.
                    If Not Convert.ToBoolean(drItems("Compressed")) Then
                        Dim sGrdName As String = drItems("grdName").ToString

                        If htTable.ContainsKey(sGrdName) Then
                            Dim drByRef As DataRow = htTable(sGrdName)
                            drByRef("Version") = Convert.ToInt32(drItems("Version"))
                            drByRef("InstallDate") = System.DateTime.Now.ToString("dd-MM-yyyy")
                        End If

                        iCountUpdate += 1
                    End If
                End If
            End If
        Next

        'uitpakken
        frmMSG.prgBar.Value = 0
        iSelectedBestanden = dtDefinitieveInstallerLijst.Rows.Count
        iHuidigeBestand = 0
        frmMSG.prgBar.Maximum = iSelectedBestanden

        ' Third pass: for each ticked compressed row it gzip-decompresses sDir\Source into
        ' sDir\Target, records the version and deletes the downloaded source. Failures add notes
        ' and, for locked or denied targets, also show a box, and then the loop moves on.
        For Each drItems As DataRow In dtDefinitieveInstallerLijst.Rows
            iHuidigeBestand += 1
            frmMSG.prgBar.Value = iHuidigeBestand

            If Not drItems.IsNull("Install") AndAlso Convert.ToBoolean(drItems("Install")) Then
                If Convert.ToBoolean(drItems("Compressed")) Then
                    sDir = ""

                    If drItems("Bundle").ToString.ToUpper = "RECORD" Then
                        If drItems("Target").ToString = "PM-Record.mde" OrElse _
                           drItems("Target").ToString = "PM-Record.ico" OrElse _
                           drItems("Target").ToString = "PM-Report.ico" OrElse _
                           drItems("Target").ToString = "PM-Facturering.ico" OrElse _
                           drItems("Target").ToString = "PM-PlanningUrenregistratie.ico" OrElse _
                           drItems("Target").ToString = "PM-Rapporten.mdb" OrElse _
                           drItems("Target").ToString = "VPB.xlt" OrElse _
                           drItems("Target").ToString = "PM-MailMerge.xls" OrElse _
                           drItems("Target").ToString = "PM-MailMergeKinderenPersoneel.xls" OrElse _
                           drItems("Target").ToString = "Overzicht voortgangsbewaking.xls" OrElse _
                           drItems("Target").ToString = "Overzicht.xlt" OrElse _
                           drItems("Directory").ToString = "PM Excel" Then

                            sDir = MakeDirString("RECORDCLASSIC", drItems("Directory").ToString)

                            GoTo OpTePakken
                        End If
                    End If

                    If drItems("Bundle").ToString.ToUpper = "OFFICEINTEGRATION" Then
                        sDir = BRANODEX.Configuration.ConfigService.Current.DataPath & "\"
                    Else
                        sDir = MakeDirString(drItems("Bundle"), drItems("Directory").ToString)
                    End If

OpTePakken:
                    Dim sSourceFile As String = ""
                    Dim sTargetFile As String = ""

                    sSourceFile = sDir + "\" + drItems("Source")
                    sTargetFile = sDir + "\" + drItems("Target")

                    If Not IsBinnenMap(sDir, sSourceFile) OrElse Not IsBinnenMap(sDir, sTargetFile) Then
                        sStatust &= Environment.NewLine & Environment.NewLine & "Ongeldige bestandslocatie voor '" & drItems("Target").ToString & "'; dit bestand is overgeslagen."
                        Continue For
                    End If

                    frmMSG.txtMsg.Text = "Uitpakken " & sTargetFile & "..."
                    PMmisc.DoEvents()

                    Dim fiSourceFile As New IO.FileInfo(sSourceFile)

                    ' A missing source, for example after a failed download, leaves the target
                    ' untouched.
                    If Not fiSourceFile.Exists Then
                        sStatust &= Environment.NewLine & Environment.NewLine & "Het bronbestand " & sSourceFile & " ontbreekt; " & sTargetFile & " is niet bijgewerkt."
                        Continue For
                    End If
                    Dim outputFile As FileStream = Nothing
                    Dim inputFile As FileStream = Nothing

                    ' Attributes such as read-only are cleared first so that File.Create can
                    ' overwrite the file. Targets ending in .doc are deleted beforehand, and if
                    ' that delete fails the row is skipped. Example: Brief.doc has length 9 and
                    ' LastIndexOf .doc is 5, which equals 9 - 4, so it is deleted; Brief.docx
                    ' gives 5 against 6 and is kept.
                    If File.Exists(sTargetFile) Then
                        Dim fad As New FileInfo(sTargetFile)

                        Try
                            fad.Attributes = FileAttributes.Normal
                        Catch

                        End Try

                        If sTargetFile.LastIndexOf(".doc") = sTargetFile.Length - 4 Then
                            Try
                                System.IO.File.Delete(sTargetFile)
                            Catch
                                Continue For
                            End Try

                        End If
                    End If

                    Try
                        Try
                            ' File.Create truncates an existing target. An IOException, such as a
                            ' file in use, and an UnauthorizedAccessException each report the
                            ' problem and skip the row, leaving the downloaded source on disk.
                            outputFile = File.Create(sTargetFile)

                        Catch ex As System.IO.IOException
                            Me.Cursor = System.Windows.Input.Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            sStatust &= Environment.NewLine & Environment.NewLine & _
                                        "Het bestand " & sTargetFile & " is nog in gebruik en kan nu niet geïnstalleerd worden. Nadat de installatie is voltooid kunt u het betreffende bestand vrijgeven door alle programm's te sluiten (PM-Record, PM-Report, MS-Word, MS-Outlook, GaldaRio, etc.) en de installatie opnieuw uitvoeren."
                            PMmisc.msgBoxError("Het bestand " & sTargetFile & " is nog in gebruik en kan nu niet geïnstalleerd worden. Nadat de installatie is voltooid kunt u het betreffende bestand vrijgeven door alle programm's te sluiten (PM-Record, PM-Report, MS-Word, MS-Outlook, GaldaRio, etc.) en de installatie opnieuw uitvoeren.", ex.Message, Me)
                            Continue For

                        Catch ex As UnauthorizedAccessException
                            Me.Cursor = System.Windows.Input.Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            sStatust &= Environment.NewLine & Environment.NewLine & _
                                        "Kan geen toegang krijgen tot het bestand " & sTargetFile & ". Zorg, dat het 'alleen lezen'-kenmerk niet is aangevinkt en geef de huidige gebruiker alle rechten op de te installeren software. Om de missende bestanden opnieuw op te halen moet u de installatie opnieuw uitvoeren."
                            PMmisc.msgBoxError("Kan geen toegang krijgen tot het bestand " & sTargetFile & ". Zorg, dat het 'alleen lezen'-kenmerk niet is aangevinkt en geef de huidige gebruiker alle rechten op de te installeren software. Om de missende bestanden opnieuw op te halen moet u de installatie opnieuw uitvoeren.", ex.Message, Me)
                            Continue For

                        Catch ex As Exception
                            sStatust &= Environment.NewLine & Environment.NewLine & ex.Message
                            Continue For
                        End Try

                        ' If the source cannot be opened, the output created above is closed,
                        ' which leaves an empty target.
                        Try
                            inputFile = fiSourceFile.OpenRead
                        Catch ex As Exception
                            sStatust &= Environment.NewLine & Environment.NewLine & ex.Message
                            outputFile.Close()
                            Continue For
                        End Try

                        ' Copies in 1024-byte blocks until Read returns 0.
                        Dim buff(1023) As Byte

                        Using Decompress As New GZipStream(inputFile, CompressionMode.Decompress)
                            Dim count As Integer = 0

                            While InlineAssignHelper(count, Decompress.Read(buff, 0, buff.Length)) > 0
                                outputFile.Write(buff, 0, count)
                            End While

                            Decompress.Close()
                        End Using

                        ' The version is recorded only after a full decompress; an exception in
                        ' the loop jumps to the outer Catch and leaves the installed version
                        ' unchanged.
                        Dim sGrdName As String = drItems("grdName").ToString

                        If htTable.ContainsKey(sGrdName) Then
                            Dim drByRef As DataRow = htTable(sGrdName)
                            drByRef("Version") = Convert.ToInt32(drItems("Version"))
                            drByRef("InstallDate") = System.DateTime.Now.ToString("dd-MM-yyyy")
                        End If

                        iCountUpdate += 1

                    Catch ex As Exception
                        Me.Cursor = System.Windows.Input.Cursors.Arrow
                        Mouse.OverrideCursor = Nothing
                        sStatust &= Environment.NewLine & Environment.NewLine & "Fout bij het uitpakken van component " & sTargetFile & ". Dit component zal opnieuw geïnstalleerd moeten worden."
                        PMmisc.msgBoxError("Fout bij het uitpakken van component " & sTargetFile & ". Dit component zal later opnieuw geïnstalleerd moeten worden. Klik op 'Sluiten' om met de rest van de installatie door te gaan.", ex.Message, Me)
                    End Try

                    ' The two streams are closed in separate Try blocks because either may be
                    ' Nothing or already closed; errors are ignored.
                    Try
                        inputFile.Close()
                    Catch ex As Exception

                    End Try

                    Try
                        outputFile.Close()
                    Catch ex As Exception

                    End Try

                    ' The downloaded archive is removed even when unpacking failed, so the next
                    ' attempt downloads it again.
                    Try
                        System.IO.File.Delete(sSourceFile)
                    Catch ex As Exception
                        sStatust &= Environment.NewLine & Environment.NewLine & ex.Message
                    End Try
                End If
            End If
        Next

        ' Fourth pass: for ticked rows with a Delete value, it deletes sDir\Delete when that path
        ' stays inside sDir. The values classic and flame, in any case, are not treated as file
        ' names.
        For Each drItems As DataRow In dtDefinitieveInstallerLijst.Rows
            If Not drItems.IsNull("Install") AndAlso Convert.ToBoolean(drItems("Install")) Then
                frmMSG.txtMsg.Text = "Opruimen..."
                PMmisc.DoEvents()

                If drItems("Bundle").ToString.ToUpper = "RECORD" Then
                    If drItems("Target").ToString = "PM-Record.mde" OrElse _
                   drItems("Target").ToString = "PM-Record.ico" OrElse _
                   drItems("Target").ToString = "PM-Report.ico" OrElse _
                   drItems("Target").ToString = "PM-Facturering.ico" OrElse _
                   drItems("Target").ToString = "PM-PlanningUrenregistratie.ico" OrElse _
                   drItems("Target").ToString = "PM-Rapporten.mdb" OrElse _
                   drItems("Target").ToString = "VPB.xlt" OrElse _
                   drItems("Target").ToString = "PM-MailMerge.xls" OrElse _
                   drItems("Target").ToString = "PM-MailMergeKinderenPersoneel.xls" OrElse _
                   drItems("Target").ToString = "Overzicht voortgangsbewaking.xls" OrElse _
                   drItems("Target").ToString = "Overzicht.xlt" OrElse _
                   drItems("Directory").ToString = "PM Excel" Then

                        sDir = MakeDirString("RECORDCLASSIC", drItems("Directory").ToString)

                        GoTo Opruimen
                    End If
                End If

                If drItems("Bundle").ToString.ToUpper = "OFFICEINTEGRATION" Then
                    sDir = BRANODEX.Configuration.ConfigService.Current.DataPath & "\"
                Else
                    sDir = MakeDirString(drItems("Bundle"), drItems("Directory").ToString)
                End If

Opruimen:
                If drItems("Delete").ToString <> "" AndAlso drItems("Delete").ToString.ToLower <> "classic" AndAlso drItems("Delete").ToString.ToLower <> "flame" Then
                    Dim sFilesTeVerwijderen As String = ""

                    sFilesTeVerwijderen = sDir & "\" & drItems("Delete").ToString

                    If IsBinnenMap(sDir, sFilesTeVerwijderen) Then
                        Try
                            System.IO.File.Delete(sFilesTeVerwijderen)
                        Catch ex As Exception
                            sStatust &= Environment.NewLine & Environment.NewLine & ex.Message
                        End Try
                    End If
                End If
            End If
        Next

        ''7.6-gebruikers info schrijven---------------------------------------
        Dim sFile As String = pub_sInstallerFolder & "\PM-Installed.xml"
        ' Saves the installed table, which every pass updated through htTable, so the next run
        ' computes Current from these versions.
        schrijfXMLinstalled(dsInstalled.Tables(0), sFile)

        ' Runs at most once per user; see the registry marker in CreateShortCutOnDesktop.
        CreateShortCutOnDesktop()

        ''7.7-Server db schrijven---------------------------------------------
        If Not pub_bdataCollectionDeniedJN Then
            ' Skipped when the user declined; the statistics call below still runs and receives
            ' the denial flag.
            frmMSG.txtMsg.Text = "Data verzenden..."
            PMmisc.DoEvents()

            PMCheckDB.SSQLserverInfo()
        End If

        Dim bStatisctics As New clsStatistics
        bStatisctics.SendUserStatistics(pub_bdataCollectionDeniedJN, pub_bManualUpdateJN, False)

        frmMSG.Close()

        ' When no note was appended, the status heading is dropped from the summary.
        If sStatust.Trim = "Opmerkingen na downloaden en installeren:" Then
            sStatust = ""
        End If

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        '8-OffcieIntegration Feedback---------------------------------------------------
        If bFrameworkUpdated Then
            ' Office integration updates end here. The info window opens in post-update mode, the
            ' open-window counter is raised and this window closes, so the summary, the
            ' old-software uninstall and the process exit below do not run.
            Dim form As New OfficeIntegrationInfo With {.pub_sOfficeIntegrationPad = pub_sOfficeIntegrationPad, _
                                                        .pub_bNaUpdateJN = True}

            form.Show()
            Application.app_iNumberOfOpenedWindows = Application.app_iNumberOfOpenedWindows + 1

            Me.Close()
            Return
        End If

        '9-afsluiten of opnieuw ophalen-------------------------------------------------
        If iCountUpdate Then
            ' Reached when iCountUpdate is non-zero, which VB converts to True; the message
            ' reports the count and the collected notes.
            PMmisc.msgBoxInfo("Downloaden en installeren is succesvol afgerond!" & Environment.NewLine & Environment.NewLine & _
                              "Aantal bestanden geïnstalleerd of geupdated: " & iCountUpdate.ToString & Environment.NewLine & Environment.NewLine & _
                              sStatust & Environment.NewLine & Environment.NewLine & _
                              "PM UpdateManager wordt nu afgesloten.", MessageBoxButton.OK, Me)

        Else
            PMmisc.msgBoxInfo("Downloaden en installeren is succesvol afgerond! U beschikt over de laatste versie van de software." & Environment.NewLine & Environment.NewLine & _
                              sStatust & Environment.NewLine & Environment.NewLine & _
                              "PM UpdateManager wordt nu afgesloten.", MessageBoxButton.OK, Me)

        End If

        ' Only for the v9 conversion argument is the product with this code uninstalled, after the
        ' summary has been shown.
        If Application.sOpstartArgs = "pm-dbconversiev9" Then
            OpruimenOude8Software("{37FB8095-F3C3-4DC3-B415-BCE7A67E9839}")
        End If

        Me.Cursor = System.Windows.Input.Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' Ends the process with exit code 1 whatever the outcome.
        Environment.Exit(1)
    End Sub
    ''' <summary>
    ''' Copies every row of the given table into a clone with the same schema and table name, then
    ''' writes that clone as XML to fl, replacing the file. Select with no filter skips rows marked
    ''' as deleted.
    ''' </summary>
    Private Sub schrijfXMLinstalled(ByVal xml As DataTable, ByVal fl As String)
        Dim xNoCellData As DataTable
        xNoCellData = xml.Clone()
        Dim drRows As DataRow() = xml.Select()

        For inx As Integer = 0 To drRows.Length - 1
            Dim dr As DataRow = xNoCellData.NewRow
            For x As Integer = 0 To dr.ItemArray.Length - 1
                dr(x) = drRows(inx)(x)
            Next
            xNoCellData.Rows.Add(dr)
        Next

        xNoCellData.WriteXml(fl)
        xNoCellData.Dispose()
    End Sub
    ''' <summary>
    ''' Creates a desktop shortcut to the main executable in the program path, at most once per
    ''' user. A registry value under the current user marks that this step has run, and it is
    ''' written afterwards whether or not a shortcut was created. It returns True only when a new
    ''' shortcut was saved; an existing .lnk file, a failure or an existing marker give False.
    ''' </summary>
    Public Function CreateShortCutOnDesktop() As Boolean
        Dim bVal As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER" & "\Software\WelraLor\PM-Record", "OudeSnelkoppelingVerwijderd", Nothing)

        If bVal Is Nothing Then
            Try
                Dim winShell = New IWshRuntimeLibrary.WshShell
                Dim sc As IWshRuntimeLibrary.IWshShortcut = Nothing
                Dim m_path As String = Convert.ToString(winShell.SpecialFolders.Item("Desktop")) & "\PM-Record.lnk"

                If Not File.Exists(m_path) Then
                    sc = CType(winShell.CreateShortcut(m_path), IWshRuntimeLibrary.IWshShortcut)
                    sc.TargetPath = BRANODEX.Configuration.ConfigService.Current.ProgPath & "\PM-Record.exe"

                    ' Window style 1 opens the program in a normal window.
                    sc.WindowStyle = 1
                    sc.Description = "PM-Record"
                    sc.WorkingDirectory = BRANODEX.Configuration.ConfigService.Current.ProgPath


                    sc.Arguments = ""
                    sc.Save()
                    CreateShortCutOnDesktop = True
                Else
                    CreateShortCutOnDesktop = False

                End If

            Catch ex As Exception
                CreateShortCutOnDesktop = False

            End Try
        End If

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER" & "\Software\WelraLor\PM-Record", "OudeSnelkoppelingVerwijderd", "1")

        Return CreateShortCutOnDesktop
    End Function
    ''' <summary>
    ''' Starts msiexec with /quiet /x to remove the installed product with the given code silently.
    ''' It does not wait for completion and ignores start errors.
    ''' </summary>
    Private Sub OpruimenOude8Software(ByVal sGUID As String)
        Try
            Dim psi = New System.Diagnostics.ProcessStartInfo With {.UseShellExecute = True, .FileName = "msiexec.exe", .Arguments = "/quiet /x " & sGUID}
            Dim process As New System.Diagnostics.Process With {.StartInfo = psi}

            process.Start()
        Catch

        End Try
    End Sub

    Private Function getFactuurDossierPath() As String
        Return ""
    End Function
    ''' <summary>
    ''' Opens the installation help page through the shared help routine.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.vendor.example/Table/Installatie/Installatie-release-9/")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Lowers the shared open-window counter. When it reaches 0 and the application was started
    ''' with the v9 conversion argument, the process ends; otherwise the counter is raised again.
    ''' </summary>
    Private Sub frmUpdate_Closing(sender As Object, e As CancelEventArgs)
        Application.app_iNumberOfOpenedWindows = Application.app_iNumberOfOpenedWindows - 1

        If Application.app_iNumberOfOpenedWindows = 0 AndAlso Application.sOpstartArgs = "pm-dbconversiev9" Then
            Environment.Exit(1)
        Else
            Application.app_iNumberOfOpenedWindows = Application.app_iNumberOfOpenedWindows + 1
        End If
    End Sub
End Class
