' Gathers installation and environment facts and fills in missing configuration paths. Status
' methods read properties of ConfigService.Current and turn the exceptions they raise into Dutch
' message text. Registry helpers find an Office add-in key, read the installed .NET 4.x release
' and get the Windows product name. VulDefaultConfigPadenUitRegistry reads vendor registry keys to
' find a base folder, then sets each server, machine, user, classic and licence path that
' ConfigService still reports as empty, asking for a licence login when needed. Several members
' read or write shared Application globals, so Get_LicentieSleutel_From_OudeUpdatemanager8_Pad has
' to run before the licence step if its key and password are to spare the user the login dialog.
Imports System.Reflection
Imports Microsoft.Win32
Imports BRANODEX.Configuration

Public Class clsCheckConfig
    ''' <summary>
    ''' Created in the constructor and used only by VulDefaultConfigPadenUitRegistry, which gets a
    ''' server settings path from it.
    ''' </summary>
    Private ReadOnly PMCheckDB As ClsCheckDB
    ''' <summary>
    ''' Used only in the licence step of VulDefaultConfigPadenUitRegistry, to check the login and to
    ''' update the licence.
    ''' </summary>
    Private ReadOnly PMCheckLicentie As clsCheckLicentie

    Sub New()
        PMCheckDB = New ClsCheckDB
        PMCheckLicentie = New clsCheckLicentie
    End Sub

    ''' <summary>
    ''' Geeft de fouteninformatie indien er een fout in de credentials aanwezig is
    ''' </summary>
    ''' <returns></returns>
    Public Function sGetCredentialsErrorDetails() As String
        Dim credentials As BRANODEX.Base.Credentials
        Dim Info As String = ""
        Try
            Try
                ' Reading Credentials is the check itself: ConfigService reports each kind of
                ' problem as its own exception type, and the value read is not used.
                credentials = ConfigService.Current.Credentials
                Info = ""
            Catch ex As ConfigService.DataBaseException
                If ex.Message = "Oud" Then
                    Info = "Niet geconverteerde database"
                Else
                    Info = "Geen of onjuiste database"
                End If
            Catch ex As ConfigService.DataBaseConnectionException
                Info = "Geen database verbinding mogelijk"
            Catch ex As ConfigService.InitializeException
                Info = "Initialisatiefout in de ConfigService:"
                ' Each path that ConfigService recorded as an error is added on a new line under
                ' the heading, so the result grows by one line per bad path.
                For Each pad In ConfigService.Current.Errors
                    Info &= Environment.NewLine & "Ontbrekende of ongeldige padverwijzing: " & pad
                Next
            Catch ex As Exception
                Info = "Er zijn onvoldoende configuratie-instellingen vastgelegd"
            End Try
        Catch ex As Exception
            Info = "Onverwacht"
        End Try

        ' An empty string means the credentials were read without error.
        Return Info
    End Function

    Public Function CheckDBnaamInConfigService() As String
        Dim DBnaam As String

        ' This stops ConfigService from throwing on missing settings, so an absent database name
        ' reads as empty. The flag is not reset here.
        ConfigService.Current.RaiseException = False
        DBnaam = ConfigService.Current.DatabaseNaam
        ' Nothing and an empty name both become "", so callers need only one test.
        If String.IsNullOrEmpty(DBnaam) Then
            CheckDBnaamInConfigService = ""
        Else
            CheckDBnaamInConfigService = DBnaam
        End If
    End Function

    ''' <summary>
    ''' Only a connection failure returns text, which is the exception's own message. Any other
    ''' failure, including a database error, returns "" in the same way as success.
    ''' </summary>
    Public Function CheckDBconnectieViaConfigService() As String
        Dim credentials As BRANODEX.Base.Credentials
        Dim Info As String = ""
        Try
            credentials = ConfigService.Current.Credentials
        Catch ex As ConfigService.DataBaseException

        Catch ex As ConfigService.DataBaseConnectionException
            Info = ex.Message
        Catch ex As Exception

        End Try

        Return Info
    End Function


    Public Function ZoekOfficeIntegrationVersionInRegistry() As RegistryKey

        Dim oRegistryKey As RegistryKey = Nothing
        ' Search order is version first, then product. For example, all three products are tried
        ' for 2013 before any product is tried for 2010. The first key found is returned open, and
        ' the caller owns it.
        Dim OfficeVersions() = New Integer() {2013, 2010, 2007}
        Dim OfficeProducts() = New String() {"Outlook", "Excel", "Word"}

        Try

            For Each OfficeProductVersion In OfficeVersions
                For Each OfficeProduct In OfficeProducts

                    ' For Excel and 2010 this gives "SOFTWARE\Microsoft\Office\Excel\Addins\"
                    ' followed by the vendor prefix and "Excel2010".
                    Dim strSubKey As String = $"SOFTWARE\Microsoft\Office\{OfficeProduct}\Addins\WelraLor.Office.{OfficeProduct}{OfficeProductVersion}"

                    ' On a 64-bit OS the 64-bit view of HKLM is tried before the 32-bit view. On a
                    ' 32-bit OS only the default view is tried. HKCU is tried last in both cases.
                    If Environment.Is64BitOperatingSystem Then
                        If TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Registry64, strSubKey, oRegistryKey) Then
                            Return oRegistryKey
                        ElseIf TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Registry32, strSubKey, oRegistryKey) Then
                            Return oRegistryKey
                        End If
                    Else
                        If TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Default, strSubKey, oRegistryKey) Then
                            Return oRegistryKey
                        End If
                    End If

                    If TryOpenRegistryKey(RegistryHive.CurrentUser, RegistryView.Default, strSubKey, oRegistryKey) Then
                        Return oRegistryKey
                    End If

                Next
            Next

            ' This second naming scheme is tried only after every versioned key has failed. Its
            ' HKLM search starts with the 32-bit view on 64-bit systems and then uses the default
            ' view.
            For Each OfficeProduct In OfficeProducts
                Dim strSubKey As String = $"SOFTWARE\Microsoft\Office\{OfficeProduct}\Addins\BRANODEX-{OfficeProduct}-Integratie"

                If Environment.Is64BitOperatingSystem Then
                    If TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Registry32, strSubKey, oRegistryKey) Then
                        Return oRegistryKey
                    End If
                End If

                If TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Default, strSubKey, oRegistryKey) Then
                    Return oRegistryKey
                End If

                If TryOpenRegistryKey(RegistryHive.CurrentUser, RegistryView.Default, strSubKey, oRegistryKey) Then
                    Return oRegistryKey
                End If
            Next

            ' This third scheme repeats the same hive and view order as the previous loop, with
            ' the "-Connect" suffix.
            For Each OfficeProduct In OfficeProducts
                Dim strSubKey As String = $"SOFTWARE\Microsoft\Office\{OfficeProduct}\Addins\BRANODEX-{OfficeProduct}-Connect"

                If Environment.Is64BitOperatingSystem Then
                    If TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Registry32, strSubKey, oRegistryKey) Then
                        Return oRegistryKey
                    End If
                End If

                If TryOpenRegistryKey(RegistryHive.LocalMachine, RegistryView.Default, strSubKey, oRegistryKey) Then
                    Return oRegistryKey
                End If

                If TryOpenRegistryKey(RegistryHive.CurrentUser, RegistryView.Default, strSubKey, oRegistryKey) Then
                    Return oRegistryKey
                End If
            Next
        Catch ex As Exception
            ' Any registry error is shown to the user and the search stops, so the method then
            ' returns Nothing as if no key had been found.
            System.Windows.MessageBox.Show(ex.Message)
        End Try

        Return Nothing


    End Function
    ''' <summary>
    ''' Opens the base key for the given hive and view and passes the subkey back through ByRef. The
    ''' base key is disposed, and the subkey is left open for the caller. The method returns True
    ''' only when the subkey exists.
    ''' </summary>
    Private Shared Function TryOpenRegistryKey(registryHive As RegistryHive, registryView As RegistryView, name As String, ByRef registryKey As RegistryKey) As Boolean
        Using registryBaseKey As RegistryKey = RegistryKey.OpenBaseKey(registryHive, registryView)
            registryKey = registryBaseKey.OpenSubKey(name)
            registryBaseKey.Close()
        End Using

        Return registryKey IsNot Nothing

    End Function

    ''' <summary>
    ''' Finds the add-in folder from an open add-in key, which must not be Nothing. A "Path" value
    ''' is preferred over "Manifest". The result is "" when neither yields a path.
    ''' </summary>
    Function ZoekOfficeIntegrationPadInRegistry(ByVal registryKey As RegistryKey) As String

        If registryKey Is Nothing Then Throw New ArgumentNullException(NameOf(registryKey))

        Dim path As String = String.Empty

        If registryKey.GetValueNames().Contains("Path") Then

            path = DirectCast(registryKey.GetValue("Path"), String)

        Else
            If registryKey.GetValueNames().Contains("Manifest") Then

                Dim manifest As String = DirectCast(registryKey.GetValue("Manifest"), String)
                If Not String.IsNullOrEmpty(manifest) AndAlso manifest.IndexOf("|"c) > 0 Then
                    Dim pathUrl As String = manifest.Substring(0, manifest.IndexOf("|"c))
                    Dim uri As New Uri(pathUrl)
                    path = System.IO.Path.GetDirectoryName(uri.LocalPath)
                End If

            End If
        End If

        ' All trailing backslashes are removed, so "C:\Addin\" and "C:\Addin\\" both become
        ' "C:\Addin".
        If Not String.IsNullOrEmpty(path) AndAlso path.EndsWith("\") Then
            path = path.TrimEnd("\"c)
        End If

        Return path
    End Function




    ''' <summary>
    ''' Walks the public SystemInformation properties by reflection until it reaches
    ''' TerminalServerSession. Only parameterless properties are read, and any error leaves the
    ''' result False.
    ''' </summary>
    Public ReadOnly Property b_Is_This_A_TerminalServer_SessionJN() As Boolean
        Get
            Dim bReturn As Boolean = False
            Try
                Dim objPropValue As Object
                For Each sysInfoProperty As PropertyInfo In GetType(System.Windows.Forms.SystemInformation).GetProperties
                    If sysInfoProperty.GetIndexParameters.Length = 0 Then
                        ' The properties are shared, so the Me argument is ignored by reflection.
                        objPropValue = sysInfoProperty.GetValue(Me, Nothing)
                        If Not objPropValue Is Nothing Then
                            If sysInfoProperty.Name = "TerminalServerSession" Then
                                bReturn = CBool(objPropValue)
                                Exit For
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            Return bReturn
        End Get
    End Property
    ''' <summary>
    ''' Builds a report that begins with two blank lines and a Dutch heading, then lists user,
    ''' machine, domain and OS details. The Network and TerminalServerSession values are added at
    ''' the end when reflection can read them.
    ''' </summary>
    Public ReadOnly Property SSystemInfo As String
        Get
            'Returns various pieces of system information
            Dim sReturn As String = ""
            Dim oOS As OperatingSystem
            Dim oWinVer As Version

            oOS = Environment.OSVersion
            oWinVer = oOS.Version

            sReturn &= Environment.NewLine & Environment.NewLine & "Algemene systeeminformatie" _
                    & Environment.NewLine & " - PC gebruikersnaam: " & Environment.UserName _
                    & Environment.NewLine & " - Computernaam: " & Environment.MachineName _
                    & Environment.NewLine & " - Domeinnaam: " & Environment.UserDomainName _
                    & Environment.NewLine & " - Windows Version: " & GetWindowsFriendlyName() _
                    & Environment.NewLine & " - OS Version: " & oOS.VersionString _
                    & Environment.NewLine & " - OS Platform: " & oOS.Platform.ToString _
                    & Environment.NewLine & " - SystemDirectory: " & Environment.SystemDirectory

            Try
                Dim sysInfoProperty As System.Reflection.PropertyInfo
                Dim objPropValue As Object
                For Each sysInfoProperty In GetType(System.Windows.Forms.SystemInformation).GetProperties
                    If sysInfoProperty.GetIndexParameters.Length = 0 Then
                        objPropValue = sysInfoProperty.GetValue(Me, Nothing)
                        If Not objPropValue Is Nothing Then
                            ' A line is appended for each of the two names, in the order
                            ' GetProperties returns them.
                            If sysInfoProperty.Name = "Network" Or sysInfoProperty.Name = "TerminalServerSession" Then
                                sReturn &= Environment.NewLine & " - " & sysInfoProperty.Name & ": " & objPropValue.ToString()
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            Return sReturn
        End Get
    End Property
    Public Sub Get_LicentieSleutel_From_OudeUpdatemanager8_Pad()
        Dim sRegPad As String

        sRegPad = "SOFTWARE\WelraLor"

        Try
            Dim CheckLoginRegistryKey As RegistryKey
            Dim DateDir As String = ""
            Dim RegLodgingHistoryDirObject As Object
            CheckLoginRegistryKey = Registry.LocalMachine.OpenSubKey(sRegPad, False)
            ' A missing SOFTWARE\WelraLor key gives Nothing here, and the resulting exception is
            ' swallowed. The licence globals are then left unchanged.
            RegLodgingHistoryDirObject = CheckLoginRegistryKey.GetValue("DefaultPath")
            DateDir = Convert.ToString(RegLodgingHistoryDirObject)
            If Not String.IsNullOrEmpty(DateDir) Then
                Dim sLicentieDBPad = DateDir & "\BRANODEX-UpdateManager\pmuser.dat"
                If System.IO.File.Exists(sLicentieDBPad) Then
                    Dim Licentie() As String = System.IO.File.ReadAllLines(sLicentieDBPad)
                    ' A file with only one line sets the key and leaves the password global
                    ' unchanged.
                    If Licentie.Length > 0 Then Application.pub_sLicentieSleutel = Licentie(0)
                    If Licentie.Length > 1 Then Application.pub_sLicentiePWD = Licentie(1)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetDOTNETFrameworkVersionFromRegistry() As String

        ''https://docs.microsoft.com/en-us/dotnet/framework/migration-guide/how-to-determine-which-versions-are-installed
        Dim installedVersion As String
        ' The 32-bit view of HKLM is used to read the .NET 4.x "Release" DWORD under NDP\v4\Full.
        Using baseKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
            Using subKey As RegistryKey = baseKey.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")

                ' When the key or its Release value is missing, a Dutch "not detected" message is
                ' returned instead of a version.
                If subKey IsNot Nothing AndAlso subKey.GetValue("Release") IsNot Nothing Then
                    installedVersion = CheckFor45DotVersion(CInt(subKey.GetValue("Release")))
                Else
                    installedVersion = "Versie 4.5 of later is niet gedetecteerd."
                End If
            End Using
        End Using

        Return installedVersion
    End Function
    ''' <summary>
    ''' Maps a Release number to a coarse label. Values of 528040 or more return "&gt;= 4.8" and
    ''' also set the global blnFrameWork48JN flag. Lower values return "&lt; 4.8" and leave the flag
    ''' untouched, so it is never cleared here.
    ''' </summary>
    Private Shared Function CheckFor45DotVersion(releaseKey As Integer) As String
        If releaseKey >= 528040 Then
            Application.blnFrameWork48JN = True
            Return ">= 4.8"
            ' Windows10November2019Update	528040
            ' Windows10May2020Update	528049
            ' Windows10October2020Update	528372
            ' Windows11	528449
        Else
            Return "< 4.8"
        End If
    End Function
    ''' <summary>
    ''' Reads one value from HKLM. A missing key and any exception both return "", and the Finally
    ''' block closes the key on every path.
    ''' </summary>
    Function HKLM_GetString(ByVal path As String, ByVal key As String) As String
        Dim rk As RegistryKey = Nothing
        Try
            rk = Registry.LocalMachine.OpenSubKey(path)
            If rk Is Nothing Then Return ""
            Return CStr(rk.GetValue(key))
        Catch ex As Exception
            Return ""
        Finally
            If rk IsNot Nothing Then rk.Close()
        End Try
    End Function
    Function GetWindowsFriendlyName() As String
        Dim sResult As String

        sResult = HKLM_GetString("SOFTWARE\Microsoft\Windows NT\CurrentVersion", "ProductName")

        ' When the value is missing, CStr gives Nothing. VB string comparison treats Nothing as
        ' equal to "", so this branch is skipped and "" is returned.
        If sResult <> "" Then
            Return sResult
        End If

        Return ""
    End Function
    Public Sub removePasswordFromGebruikersInstellingen()
        Try
            ' Removes the stored licence password variable from the General section. Errors, such
            ' as the variable not being there, are ignored.
            ConfigService.Current.RemoveVariable("General", "General", "LicentiePWD")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds a base folder from the vendor registry keys. It then fills each ConfigService path
    ''' that is still empty, in this order: server, machine, user, classic and licence. The licence
    ''' step can show a login dialog or end the process. The keys are always closed in Finally, and
    ''' RaiseException is set back to True at the end.
    ''' </summary>
    Public Sub VulDefaultConfigPadenUitRegistry()
        Dim sRecordRegKey As String = "Software\\WelraLor\BRANODEX-Record\Data"
        Dim sDocRegKey As String = "Software\\WelraLor\BRANODEX-DocMaker"
        Dim keyWelraLor As RegistryKey = Nothing
        Dim keyWelraLor_PMRecord As RegistryKey = Nothing
        Dim keyWelraLor_PMDocMaker As RegistryKey = Nothing
        Dim sMachinepad As String = ""
        Dim sDefaultPath As String

        Try
            Dim ServerDir As String = ""

            ' The keys are opened writable because RegKeyLevel may be written back below. If the
            ' Record key is missing, the GetValue call below throws and the empty outer Catch
            ' skips the rest of the method.
            keyWelraLor = Registry.LocalMachine.OpenSubKey("Software\\WelraLor", True)
            keyWelraLor_PMRecord = Registry.LocalMachine.OpenSubKey(sRecordRegKey, True)
            keyWelraLor_PMDocMaker = Registry.LocalMachine.OpenSubKey(sDocRegKey, True)

            Dim sLevel As String = DirectCast(keyWelraLor_PMRecord.GetValue("RegKeyLevel", ""), String)
            ' A missing RegKeyLevel is stored as HKEY_LOCAL_MACHINE, so later runs find the same
            ' level.
            If String.IsNullOrEmpty(sLevel) Then
                keyWelraLor_PMRecord.SetValue("RegKeyLevel", "HKEY_LOCAL_MACHINE")
                sLevel = "HKEY_LOCAL_MACHINE"
            End If
            ' When RegKeyLevel is not HKEY_LOCAL_MACHINE, the HKCU keys are tried first.
            If Not sLevel = "HKEY_LOCAL_MACHINE" Then
                ' The HKLM keys are closed before the variables are reassigned to HKCU keys, so no
                ' handle is left open.
                keyWelraLor?.Close()
                keyWelraLor_PMRecord?.Close()
                keyWelraLor_PMDocMaker?.Close()
                keyWelraLor = Registry.CurrentUser.OpenSubKey("Software\\WelraLor", True)
                keyWelraLor_PMRecord = Registry.CurrentUser.OpenSubKey(sRecordRegKey, True)
                keyWelraLor_PMDocMaker = Registry.CurrentUser.OpenSubKey(sDocRegKey, True)

                If keyWelraLor IsNot Nothing Then ServerDir = Convert.ToString(keyWelraLor.GetValue("DefaultPath"))
                If String.IsNullOrEmpty(ServerDir) Then
                    keyWelraLor?.Close()
                    keyWelraLor = Registry.LocalMachine.OpenSubKey("Software\\WelraLor", True)
                End If

                ' When HKCU gives no DefaultPath, all three keys go back to HKLM. This makes HKLM
                ' the source for DefaultPath and the Record values below.
                If String.IsNullOrEmpty(ServerDir) Then
                    keyWelraLor?.Close()
                    keyWelraLor_PMRecord?.Close()
                    keyWelraLor_PMDocMaker?.Close()
                    keyWelraLor = Registry.LocalMachine.OpenSubKey("Software\\WelraLor", True)
                    keyWelraLor_PMRecord = Registry.LocalMachine.OpenSubKey(sRecordRegKey, True)
                    keyWelraLor_PMDocMaker = Registry.LocalMachine.OpenSubKey(sDocRegKey, True)
                End If

            End If
            Try

                Dim regkey2 As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\WelraLor\")
                ' Falls back to C:\BRANODEX when MachineInstellingen is absent. This value is used
                ' only when DefaultPath is empty.
                sMachinepad = regkey2.GetValue("MachineInstellingen", "C:\BRANODEX").ToString
                regkey2.Close()
            Catch ex As Exception
            End Try
            ' DefaultPath is read again from whichever vendor key is now open, either HKCU or
            ' HKLM, and this replaces the earlier value.
            ServerDir = Convert.ToString(keyWelraLor.GetValue("DefaultPath"))

            If String.IsNullOrEmpty(ServerDir) Then
                ' Collapses doubled separators, so "C:\\BRANODEX" becomes "C:\BRANODEX".
                ServerDir = sMachinepad.Replace("\\", "\")
            End If

            'Server paden
            ConfigService.Current.RaiseException = False
            Try
                If String.IsNullOrEmpty(ConfigService.Current.ServerPath) Then
                    ' The path returned by PMCheckDB, with doubled separators collapsed, becomes
                    ' the first argument to MakeConfigBase. An empty path is skipped.
                    sDefaultPath = PMCheckDB.SGet_ServerInstellingenPad_uitDB.Replace("\\", "\")
                    Try
                        If Not String.IsNullOrEmpty(sDefaultPath) Then
                            ConfigService.Current.MakeConfigBase(sDefaultPath, Nothing)
                        End If
                    Catch ex As Exception
                    End Try


                End If

            Catch ex As Exception
            End Try
            'Machine paden
            If String.IsNullOrEmpty(ConfigService.Current.MachinePath) Then
                ' This call is not in its own Try block, so a failure here goes to the outer Catch
                ' and skips the user, classic and licence steps.
                ConfigService.Current.MakeConfigBase(Nothing, Nothing)
            End If

            'Gebruikers paden
            Try
                ' User folders are built under ServerDir. For example "D:\Data" gives
                ' "D:\Data\BRANODEX-RecordR9". A folder is created only when ServerDir is
                ' non-empty, and creation errors are ignored.
                If String.IsNullOrEmpty(ConfigService.Current.ProgPath) Then
                    sDefaultPath = ServerDir
                    ConfigService.Current.SetPad(ConfigLevel.User, StandardLocation.ProgPath, sDefaultPath & "\BRANODEX-RecordR9")
                    ' The path is stored in ConfigService even if creating the folder fails. With
                    ' an empty ServerDir, the stored path is just "\BRANODEX-RecordR9".
                    Try
                        If Not String.IsNullOrEmpty(sDefaultPath) AndAlso
                            Not System.IO.Directory.Exists(sDefaultPath & "\BRANODEX-RecordR9") Then
                            System.IO.Directory.CreateDirectory(sDefaultPath & "\BRANODEX-RecordR9")
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' Same pattern as ProgPath, using the "\Basismap" subfolder of ServerDir.
                If String.IsNullOrEmpty(ConfigService.Current.DataPath) Then
                    sDefaultPath = ServerDir
                    ConfigService.Current.SetPad(ConfigLevel.User, StandardLocation.DataPath, sDefaultPath & "\Basismap")
                    Try
                        If Not String.IsNullOrEmpty(sDefaultPath) AndAlso
                            Not System.IO.Directory.Exists(sDefaultPath & "\Basismap") Then
                            System.IO.Directory.CreateDirectory(sDefaultPath & "\Basismap")
                        End If
                    Catch ex As Exception
                    End Try

                End If
                ' Same pattern again, using the "\Logging" subfolder of ServerDir.
                If String.IsNullOrEmpty(ConfigService.Current.LogPath) Then
                    sDefaultPath = ServerDir
                    ConfigService.Current.SetPad(ConfigLevel.User, StandardLocation.LogPath, sDefaultPath & "\Logging")
                    Try
                        If Not String.IsNullOrEmpty(sDefaultPath) AndAlso
                            Not System.IO.Directory.Exists(sDefaultPath & "\Logging") Then
                            System.IO.Directory.CreateDirectory(sDefaultPath & "\Logging")
                        End If
                    Catch ex As Exception
                    End Try

                End If
            Catch ex As Exception
            End Try
            Try
                If String.IsNullOrEmpty(ConfigService.Current.ClassicPath) Then
                    ' Convert.ToString turns a missing value into "". So PadPMRecord is preferred,
                    ' DataPad is the fallback, and "" is stored when both are missing.
                    sDefaultPath = Convert.ToString(keyWelraLor_PMRecord.GetValue("PadPMRecord")).Replace("\\", "\")
                    If sDefaultPath = "" Then
                        sDefaultPath = Convert.ToString(keyWelraLor_PMRecord.GetValue("DataPad")).Replace("\\", "\")
                    End If
                    ConfigService.Current.SetPad(ConfigLevel.User, StandardLocation.ClassicPath, sDefaultPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If String.IsNullOrEmpty(ConfigService.Current.LicensePath) Then
                    ' The licence folder is the vendor folder under CommonApplicationData. The
                    ' whole licence step runs only when LicensePath was empty.
                    sDefaultPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\WelraLor"
                    ConfigService.Current.SetPad(ConfigLevel.User, StandardLocation.LicensePath, sDefaultPath.Replace("\\", "\"))
                    ' OrElse short-circuits, so loginOK is called only when both the key and the
                    ' password globals are non-empty. The dialog appears when either one is
                    ' missing or the login fails.
                    If Application.pub_sLicentieSleutel = "" OrElse Application.pub_sLicentiePWD = "" OrElse
                        PMCheckLicentie.loginOK(Application.pub_sLicentieSleutel, Application.pub_sLicentiePWD) = False Then
                        Dim frmPopUpLicentieLogOn As New frmPopUpLicentieLogOn
                        frmPopUpLicentieLogOn.ShowDialog()

                        If frmPopUpLicentieLogOn.IsCanceled Then
                            Dim oPopupInfo As New frmMsgBox
                            oPopupInfo.txtProcedureInfo.Text = "Afsluiten"
                            oPopupInfo.txtMsg.Text = "U hebt geannuleerd, BRANODEX UpdateManager wordt afgesloten...."
                            oPopupInfo.Show()

                            ' The non-modal message is shown, the thread waits one second, and
                            ' then the whole process ends with exit code 1.
                            System.Threading.Thread.Sleep(1000)
                            Environment.Exit(1)

                        End If
                    End If
                    Try
                        ' The async licence update runs on a pool thread and the caller blocks
                        ' until it finishes. Running it through Task.Run keeps the awaited
                        ' continuations off the calling thread's context, and any failure is
                        ' ignored.
                        Task.Run(Async Function() Await PMCheckLicentie.UpdateRecordLicenseAsync()).GetAwaiter().GetResult()
                    Catch

                    End Try

                End If
            Catch
            End Try


        Catch

        Finally
            ' The null-conditional Close handles keys that were never opened or were Nothing
            ' because the subkey did not exist.
            keyWelraLor?.Close()
            keyWelraLor_PMRecord?.Close()
            keyWelraLor_PMDocMaker?.Close()
        End Try

        ' This restores the ConfigService default that was switched off for probing. It also runs
        ' when the outer Catch ended the method early.
        ConfigService.Current.RaiseException = True

    End Sub

End Class
