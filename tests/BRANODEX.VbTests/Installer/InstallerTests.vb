Imports System.CodeDom.Compiler
Imports System.Collections.Concurrent
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Xml.Linq
Imports BRANODEX.Services.Statistics
Imports Microsoft.Win32
Imports PM_Installer9
Imports Xunit

Namespace Installer

    ''' <summary>
    ''' PM-InstallerR9's classes outside its WPF windows (WPF does not load under Mono). Each test body runs in an AppDomain of
    ''' its own whose machine registry (Mono reads MONO_REGISTRY_PATH per domain) is a temp folder, so the real
    ''' SOFTWARE\WelraLor keys are never touched. Downloads come from a local HttpListener; the fixed addresses of the
    ''' WebView2 setup and the statistics service are routed there with WebRequest.RegisterPrefix.
    ''' </summary>
    Public Class InstallerTests

        <Fact>
        Public Sub InstallerListIsDownloadedFromTheDownloadLocation()
            Using server As New LocalServer()
                server.Files("BRANODEX-Installer.xml") = Encoding.UTF8.GetBytes("<DocumentElement />")
                Dim map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
                Application.pub_sURL_Downloadstring = server.Uri.ToString

                Assert.True(New clsCheckInstallerItems().GetInstallerFile(map))
                Assert.Equal("<DocumentElement />", File.ReadAllText(map & "\BRANODEX-Installer.xml"))
                server.Files.Clear()
                Assert.False(New clsCheckInstallerItems().GetInstallerFile(map))
                File.Delete(map & "\BRANODEX-Installer.xml") ' without MONO_IOMAP a file beside map
                Directory.Delete(map, True)
            End Using
        End Sub

        <Fact>
        Public Sub MissingInstalledListIsCopiedFromTheDefaultPath()
            Assert.Equal({"True", "<PM-Installed />", "True", "True", "False", "HKEY_LOCAL_MACHINE"}, CType(InEigenDomein(AddressOf KopieerInstallatielijst), String()))
        End Sub

        Private Shared Sub KopieerInstallatielijst()
            Dim map As String = CStr(AppDomain.CurrentDomain.GetData("map"))
            Directory.CreateDirectory(map)
            Using welraLor As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\\WelraLor") ' as the code names it
                welraLor.SetValue("MachineInstellingen", Path.Combine(map, "machine"))
                welraLor.SetValue("DefaultPath", Path.Combine(map, "standaard"))
            End Using
            Directory.CreateDirectory(Path.Combine(map, "standaard", "BRANODEX-Installer")) ' the folder it names under MONO_IOMAP
            Dim bron As String = Path.Combine(map, "standaard") & "\BRANODEX-Installer\BRANODEX-Installed.xml" ' one file name without MONO_IOMAP
            File.WriteAllText(bron, "<PM-Installed />")
            Dim items As New clsCheckInstallerItems
            Dim doel As String = Path.Combine(map, "PM-Installed.xml")

            Dim gekopieerd As Boolean = items.CheckInstalledItemsFile(doel)
            File.Delete(bron)
            AppDomain.CurrentDomain.SetData("uitkomst", {gekopieerd.ToString, File.ReadAllText(doel), Directory.Exists(Path.Combine(map, "machine") & "\BRANODEX-Installer").ToString,
                                                         items.CheckInstalledItemsFile(doel).ToString, items.CheckInstalledItemsFile(Path.Combine(map, "ander.xml")).ToString,
                                                         CStr(Registry.LocalMachine.OpenSubKey("Software\\WelraLor").GetValue("RegKeyLevel"))}) ' the level the first run stores
        End Sub

        <Fact>
        Public Sub LicenceNumberComesFromLogOnXmlAndNotFromATamperedLicenceFile()
            Dim uitkomst = CType(InEigenDomein(AddressOf LeesLicentie), String())

            Assert.Equal({"L-1001", "geheim", "", "True"}, uitkomst)
        End Sub

        Private Shared Sub LeesLicentie()
            Dim map As String = ZetMachineInstellingen(("LicensePath", "{0}"))
            Dim licentie As New clsCheckLicentie
            licentie.WriteLicentieSleutelEnPWDnaarXMLFile("L-1001", "geheim", map & "\LogOn.xml")
            Dim opgeslagen As String = XDocument.Parse(File.ReadAllText(map & "\LogOn.xml")).Root.Element("PWD").Value
            licentie.ReadXMLlogOnFileLicentieNummer()
            licentie.ReadXMLlogOnFileLicentiePWD()
            File.Delete(map & "\LogOn.xml")
            File.WriteAllText(Path.Combine(map, "BRANODEX-License.xml"), "<dsLicentie><Client><LicenseNumber>L-2002</LicenseNumber><Name>Kantoor</Name><StartDate>2024-01-01T00:00:00</StartDate><EndDate>2099-01-01T00:00:00</EndDate><Key>onjuist</Key></Client></dsLicentie>")
            Dim uitLicentiebestand As String = licentie.GetLicentieSleutel()
            AppDomain.CurrentDomain.SetData("uitkomst", {Application.pub_sLicentieSleutel, If(opgeslagen <> "geheim", Application.pub_sLicentiePWD, "leesbaar"), uitLicentiebestand, BRANODEX.Configuration.ConfigService.Current.RaiseException.ToString})
        End Sub

        <Fact>
        Public Sub OfficeVersionAndAddinPathComeFromTheRegistry()
            Assert.Equal({"365", "2013", "/opt/oi", "C:\Addin"}, CType(InEigenDomein(AddressOf LeesOffice), String()))
        End Sub

        Private Shared Sub LeesOffice()
            Const Licensing As String = "Software\Microsoft\Office\16.0\Common\Licensing\LicensingNext"
            Dim office As New clsCheckOfficeVersions
            Registry.ClassesRoot.CreateSubKey("Word.Application\CurVer").SetValue("", "Word.Application.16")
            Registry.CurrentUser.CreateSubKey(Licensing).SetValue("NumberOfOffice365ActivationTasks", 1)
            Dim office16 As Integer = office.CheckOfficeVersion
            Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Office\16.0")
            Registry.ClassesRoot.CreateSubKey("Word.Application\CurVer").SetValue("", "Word.Application.15")
            Dim addin As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Office\Word\Addins\WelraLor.Office.Word2013")
            addin.SetValue("Manifest", "file:///opt/oi/WelraLor.Office.Word2013.vsto|vstolocal")
            Dim manifestPad As String = New clsCheckConfig().ZoekOfficeIntegrationPadInRegistry(addin)
            addin.SetValue("Path", "C:\Addin\")
            AppDomain.CurrentDomain.SetData("uitkomst", {office16.ToString, office.CheckOfficeVersion.ToString, manifestPad, New clsCheckConfig().ZoekOfficeIntegrationPadInRegistry(addin)})
        End Sub

        <Fact>
        Public Sub OdbcConnectionStringAndQueryDatesFollowTheRecordSettings()
            Assert.Equal({"Driver={SQL Server};Server=SRV;Trusted_Connection=Yes;Database=PM;",
                          "Driver={SQL Server};Server=SRV;Trusted_Connection=No;Database=PM;UID=sa;PWD=pw;",
                          "31-12-2024", "12-31-2024"}, CType(InEigenDomein(AddressOf LeesDatabase), String()))
        End Sub

        Private Shared Sub LeesDatabase()
            Dim record As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\\WelraLor\PM-Record\Data") ' as ClsCheckDB names it: Mono keeps one handler per spelling
            For Each waarde In {("RegKeyLevel", "HKEY_LOCAL_MACHINE"), ("Server", "SRV"), ("Database", "PM"), ("Trusted", "YES"), ("UID", "sa"), ("PWD", "pw")}
                record.SetValue(waarde.Item1, waarde.Item2)
            Next
            Dim db As New ClsCheckDB
            Dim vertrouwd As String = db.SGetODBCConnectionString
            record.SetValue("Trusted", "no")
            Dim metWachtwoord As String = db.SGetODBCConnectionString
            Application.pub_sDatumSyntax = "DD-MM-YYYY"
            Dim europees As String = db.SGetQueryDatumString(New Date(2024, 12, 31))
            Application.pub_sDatumSyntax = "MM-DD-YYYY"
            AppDomain.CurrentDomain.SetData("uitkomst", {vertrouwd, metWachtwoord, europees, db.SGetQueryDatumString(New Date(2024, 12, 31))})
        End Sub

        <Fact>
        Public Sub FirstRunReadsTheRecordSettingsFromTheMachineKey()
            Assert.Equal({"Driver={SQL Server};Server=SRV;Trusted_Connection=Yes;Database=PM;", "PM"}, CType(InEigenDomein(AddressOf LeesDatabaseZonderNiveau), String()))
        End Sub

        Private Shared Sub LeesDatabaseZonderNiveau()
            Dim record As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\\WelraLor\PM-Record\Data") ' no RegKeyLevel yet, as on a first run
            For Each waarde In {("Server", "SRV"), ("Database", "PM"), ("Trusted", "YES")}
                record.SetValue(waarde.Item1, waarde.Item2)
            Next
            Dim db As New ClsCheckDB
            Dim verbinding As String = db.SGetODBCConnectionString
            record.DeleteValue("RegKeyLevel")
            AppDomain.CurrentDomain.SetData("uitkomst", {verbinding, db.SCheck_PM_DB})
        End Sub

        <Fact>
        Public Sub WebView2SetupIsDownloadedUnpackedStartedAndCleanedUp()
            Using server As New LocalServer()
                Dim map As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
                Using zip As New MemoryStream()
                    Using archief As New ZipArchive(zip, ZipArchiveMode.Create, True)
                        Using setup As Stream = archief.CreateEntry("MicrosoftEdgeWebview2Setup.exe").Open()
                            Dim exe As Byte() = Programma(map)
                            setup.Write(exe, 0, exe.Length)
                        End Using
                    End Using
                    server.Files("downloads/MicrosoftEdgeWebview2Setup.zip") = zip.ToArray()
                End Using

                Dim fouten = CStr(InEigenDomein(AddressOf InstalleerWebView, {server.Uri.ToString, "https://downloads.example/"}))

                Assert.Equal("", fouten)
                Assert.Equal("/install", File.ReadAllText(Path.Combine(map, "gestart.txt")).Trim())
                Assert.False(File.Exists(Path.Combine(clsInstallWebview.AssemblyDirectory, "MicrosoftEdgeWebview2Setup.zip")) OrElse File.Exists(Path.Combine(clsInstallWebview.AssemblyDirectory, "MicrosoftEdgeWebview2Setup.exe")))
                Directory.Delete(map, True)
            End Using
        End Sub

        Private Shared Sub InstalleerWebView()
            AppDomain.CurrentDomain.SetData("uitkomst", New clsInstallWebview().Install())
        End Sub

        <Fact>
        Public Sub UpdateStatisticsAreSentAsTokenWithoutDetailsWhenCollectionIsDenied()
            Using server As New LocalServer()
                server.Soap = True
                InEigenDomein(AddressOf StuurStatistieken, {server.Uri.ToString, "https://localhost:44321/"}, Function() server.Received.Count = 2)
                Dim verzonden As String = server.Received.Last()

                Dim token = TokenService.decryptToken(Of StatisticsTokenPmUdateManager)(verzonden.Substring("SetUpdateManagerusageRecord ".Length))
                Assert.Equal(("tijd-1", "L-1001", True, CStr(Nothing)), (token.ServerTimeToken, token.PmUpdateManagerUsageRecord.LicentieNummer, token.PmUpdateManagerUsageRecord.dataCollectionDenied, token.PmUpdateManagerUsageRecord.Hostnaam))
            End Using
        End Sub

        Private Shared Sub StuurStatistieken()
            ZetMachineInstellingen(("PM.Statistiek.Environment", "development"))
            Application.pub_sLicentieSleutel = "L-1001"
            Call New clsStatistics().SendUserStatistics(True, False)
        End Sub

#Region "Hulpmiddelen"

        ''' <summary>
        ''' Runs body in an AppDomain whose machine registry is a temp folder; requests to the prefix args(1) go to the local
        ''' server args(0). The domain stays until wacht holds (10 s at most); body hands its result back as domain data "uitkomst".
        ''' </summary>
        Private Shared Function InEigenDomein(ByVal body As CrossAppDomainDelegate, Optional ByVal args() As String = Nothing, Optional ByVal wacht As Func(Of Boolean) = Nothing) As Object
            Dim map As String = Path.Combine(Path.GetTempPath(), "BRANODEX.VbTests." & Guid.NewGuid.ToString("N"))
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(map, "registry"))
            Dim domein As AppDomain = AppDomain.CreateDomain("Installer", Nothing, AppDomain.CurrentDomain.SetupInformation)
            Try
                domein.SetData("map", map)
                domein.SetData("args", If(args, {}))
                domein.DoCallBack(AddressOf Routeer)
                domein.DoCallBack(body)
                For i As Integer = 1 To 100
                    If wacht Is Nothing OrElse wacht() Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Return domein.GetData("uitkomst")
            Finally
                AppDomain.Unload(domein)
                Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Nothing)
                If Directory.Exists(map) Then Directory.Delete(map, True)
            End Try
        End Function

        Private Shared Sub Routeer()
            Dim args = CType(AppDomain.CurrentDomain.GetData("args"), String())
            If args.Length = 2 Then WebRequest.RegisterPrefix(args(1), New Doorverwijzing(args(0), args(1)))
        End Sub

        ''' <summary>MachineInstellingen.xml in the domain's map, named by SOFTWARE\WelraLor of the domain's registry.</summary>
        Private Shared Function ZetMachineInstellingen(ParamArray instellingen() As (Key As String, Value As String)) As String
            Dim map As String = CStr(AppDomain.CurrentDomain.GetData("map"))
            Directory.CreateDirectory(map)
            Using welraLor As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\WelraLor")
                welraLor.SetValue("MachineInstellingen", map)
                welraLor.Flush() ' to disk, for the code's other spellings ("SOFTWARE\WelraLor\") that Mono keeps apart
            End Using
            Call New XElement("configuration", New XElement("appSettings",
                instellingen.Select(Function(s) New XElement("add", New XAttribute("key", s.Key), New XAttribute("value", String.Format(s.Value, map)))))).Save(Path.Combine(map, "MachineInstellingen.xml"))
            Return map
        End Function

        ''' <summary>A program that writes the arguments it was started with to gestart.txt in map.</summary>
        Private Shared Function Programma(ByVal map As String) As Byte()
            Dim exe As String = Path.Combine(map, "setup.exe")
            Dim gemaakt = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(New CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = exe},
                "class P { static void Main(string[] a) { System.IO.File.WriteAllLines(@""" & map & "/gestart.txt"", a); } }")
            Assert.False(gemaakt.Errors.HasErrors)
            Return File.ReadAllBytes(exe)
        End Function

        Private Class Doorverwijzing
            Implements IWebRequestCreate
            Private ReadOnly _naar, _van As String
            Public Sub New(ByVal naar As String, ByVal van As String)
                _naar = naar
                _van = van
            End Sub
            Public Function Create(ByVal uri As Uri) As WebRequest Implements IWebRequestCreate.Create
                Return WebRequest.CreateDefault(New Uri(_naar & uri.AbsoluteUri.Substring(_van.Length)))
            End Function
        End Class

        ''' <summary>
        ''' Serves Files by path; with Soap it answers the statistics service's SOAP actions (GetServerTimeToken gives
        ''' "tijd-1") and keeps "Action value" of each call in Received.
        ''' </summary>
        Private NotInheritable Class LocalServer
            Implements IDisposable
            Private ReadOnly _listener As New HttpListener()
            Public ReadOnly Files As New ConcurrentDictionary(Of String, Byte())
            Public ReadOnly Received As New ConcurrentQueue(Of String)
            Public ReadOnly Uri As Uri
            Public Soap As Boolean

            Public Sub New()
                Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
                probe.Start()
                Uri = New Uri($"http://127.0.0.1:{CType(probe.LocalEndpoint, IPEndPoint).Port}/")
                probe.Stop()
                _listener.Prefixes.Add(Uri.ToString)
                _listener.Start()
                _listener.BeginGetContext(AddressOf Answer, Nothing)
            End Sub

            Private Sub Answer(ByVal result As IAsyncResult)
                Dim context As HttpListenerContext
                Try
                    context = _listener.EndGetContext(result)
                Catch ex As ObjectDisposedException
                    Return
                End Try
                _listener.BeginGetContext(AddressOf Answer, Nothing)
                Dim body As Byte() = Nothing
                If Soap Then
                    Dim tempuri As XNamespace = "http://tempuri.org/", soapNs As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
                    Dim action As String = context.Request.Headers("SOAPAction").Trim(""""c).Substring("http://tempuri.org/IPmStatisticsService/".Length)
                    Received.Enqueue(action & " " & XDocument.Load(context.Request.InputStream).Descendants(tempuri + "value").Single().Value)
                    body = Encoding.UTF8.GetBytes(New XElement(soapNs + "Envelope", New XElement(soapNs + "Body", New XElement(tempuri + (action & "Response"),
                        If(action = "GetServerTimeToken", New XElement(tempuri + "GetServerTimeTokenResult", "tijd-1"), Nothing)))).ToString())
                    context.Response.ContentType = "text/xml; charset=utf-8"
                ElseIf Not Files.TryGetValue(context.Request.Url.AbsolutePath.TrimStart("/"c), body) Then
                    context.Response.StatusCode = 404
                End If
                If body IsNot Nothing Then context.Response.OutputStream.Write(body, 0, body.Length)
                context.Response.Close()
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                _listener.Close()
            End Sub
        End Class

#End Region

    End Class

End Namespace
