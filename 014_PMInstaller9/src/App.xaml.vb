''' <summary>
''' Start van PM-InstallerR9: vult de gedeelde gegevens (Application) die de vensters en controles lezen en opent daarna UpdateManagerWindow.
''' </summary>
Class App

    Private Sub App_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
        If e.Args.Length > 0 Then
            sOpstartArgs = e.Args(0).ToLower
        End If

        Dim PMCheckRegistry As New clsCheckDefaultPadMachineInstellingen
        If Not PMCheckRegistry.Check_MachineinstellingenXML_Exists Then
            MessageBox.Show("Het machineinstellingenpad kan niet in het register worden gevonden! Mogelijk heeft u de initiële installatie-MSI nog niet uitgevoerd. PM-UpdateManager wordt afgesloten.")
            Shutdown(1)
            Return
        End If

        pub_sURL_Downloadstring = SettingsInit.UpdateManagerDownloadsUri.ToString

        Dim PMCheckConfig As New clsCheckConfig
        PMCheckConfig.GetDOTNETFrameworkVersionFromRegistry()

        Dim PMCheckOffice As New clsCheckOfficeVersions
        pub_iOfficeversie = PMCheckOffice.CheckOfficeVersion
        pub_blnOffice32bitJN = PMCheckOffice.GetBinaryTypeFromWinWord.Contains("Win32")

        ' Licentienummer en wachtwoord uit LogOn.xml (of van de oude UpdateManager 8); het licentiebestand gaat voor.
        Dim PMCheckLicentie As New clsCheckLicentie
        PMCheckConfig.Get_LicentieSleutel_From_OudeUpdatemanager8_Pad()
        PMCheckLicentie.ReadXMLlogOnFileLicentieNummer()
        PMCheckLicentie.ReadXMLlogOnFileLicentiePWD()
        Dim sLicentieSleutel As String = PMCheckLicentie.GetLicentieSleutel
        If sLicentieSleutel <> "" Then
            pub_sLicentieSleutel = sLicentieSleutel
        End If
        PMCheckConfig.VulDefaultConfigPadenUitRegistry()

        Dim PMCheckDB As New ClsCheckDB
        PMCheckDB.getSQLServerVersion()
        pub_sDBversie = PMCheckDB.SCheckDB_VersieNummer

        Dim PMCheckInstallerItems As New clsCheckInstallerItems
        pub_bInstalledItemsFileBestaatJN = PMCheckInstallerItems.CheckInstalledItemsFile(PMCheckRegistry.sDefaultPad & "\PM-Installer\PM-Installed.xml")

        ' Tot hier kunnen meldingen en de licentie-aanmelding al vensters hebben geopend en gesloten; pas het hoofdvenster beëindigt het programma.
        app_iNumberOfOpenedWindows += 1
        Dim frmUpdate As New UpdateManagerWindow
        MainWindow = frmUpdate
        ShutdownMode = ShutdownMode.OnMainWindowClose
        frmUpdate.Show()
    End Sub

End Class
