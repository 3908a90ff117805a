' Handles the license credentials and license files. It reads the license number and encrypted
' password from LogOn.xml in the registry settings folder into Application.pub_sLicentieSleutel
' and pub_sLicentiePWD, checks them against the license web service, writes them to XML and
' downloads license files. The XML layout is positional: WriteLicentieSleutelEnPWDnaarXMLFile
' emits a Table element whose first child is the key and whose second is the encrypted password,
' and the Read methods take children 0 and 1. The two Update...Async methods take credentials only
' from those Application fields, so the fields must be filled first or an ArgumentNullException
' follows.
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports BRANODEX.Domain
Imports BRANODEX.LicenseFileService.Base
Imports BRANODEX.Services
Imports BRANODEX.Services.Statistics.Library
Imports PM_Installer9.nl.welralor.licentieservice

Public Class clsCheckLicentie

    ''' <summary>
    ''' Shared helper for Encrypt/Decrypt, error message boxes and DoEvents. The password stored
    ''' through Encrypt is read back through Decrypt on this helper type.
    ''' </summary>
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous()

    ''' <summary>
    ''' Supplies sDefaultPad, the folder that holds LogOn.xml.
    ''' </summary>
    Private ReadOnly PMCheckRegistry As New clsCheckDefaultPadMachineInstellingen

    ''' <summary>
    ''' Makes a single pass over the string, so "a\\b" becomes "a\b", but three backslashes in a row
    ''' shrink only to two.
    ''' </summary>
    Public Function RemoveSlashes(ByVal sPath As String) As String
        Return sPath.Replace("\\", "\")
    End Function

    Public Function IsLicentiePadOpgeslagenJN() As Boolean
        ' RaiseException is set to False here and, unlike in GetLicentieSleutel, is not set back,
        ' so it stays False for later ConfigService users.
        BRANODEX.Configuration.ConfigService.Current.RaiseException = False

        Try
            If String.IsNullOrEmpty(BRANODEX.Configuration.ConfigService.Current.LicensePath) Then
                Return False
            Else
                Return True
            End If
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Any failure while creating the reader or reading the license holder gives "". RaiseException
    ''' is restored to True on both paths.
    ''' </summary>
    Public Function GetLicentieSleutel() As String
        BRANODEX.Configuration.ConfigService.Current.RaiseException = False

        Dim sLicentieSleutel As String
        Try
            Dim licensePath = BRANODEX.Configuration.ConfigService.Current.LicenseFile
            Dim reader As BRANODEX.Services.LicentieReader = New BRANODEX.Services.LicentieReader()
            sLicentieSleutel = reader.Licentiehouder.LicentieNummer
        Catch
            sLicentieSleutel = ""
        End Try

        BRANODEX.Configuration.ConfigService.Current.RaiseException = True
        Return sLicentieSleutel
    End Function

    Public Sub ReadXMLlogOnFileLicentieNummer()
        Dim sFile As String = ""
        ' If the registry lookup fails, sFile stays "", the FileStream constructor throws, and the
        ' empty Catch leaves pub_sLicentieSleutel unchanged.
        If PMCheckRegistry.CheckRegistrySettingDefaultPad = True Then
            sFile = RemoveSlashes(Me.PMCheckRegistry.sDefaultPad & "\" & "LogOn.xml")
        End If

        Try

            'load the document
            Dim doc As XmlDocument = New XmlDocument
            Using fs As FileStream = New FileStream(sFile, FileMode.Open, FileAccess.Read)
                doc.Load(fs)
            End Using

            'get the table
            Dim TableList As XmlNodeList = doc.GetElementsByTagName("Table")

            Dim intCount As Integer
            ' Every Table element overwrites the same field, so with several Table elements the
            ' last one wins. The file as written has a single Table root.
            For intCount = 0 To TableList.Count - 1

                ' Item(0) is the Sleutel element, which the writer emits first.
                Application.pub_sLicentieSleutel = TableList.Item(intCount).ChildNodes.Item(0).InnerText

            Next
        Catch
        End Try

    End Sub

    Public Sub ReadXMLlogOnFileLicentiePWD()
        Dim sFile As String = ""
        If PMCheckRegistry.CheckRegistrySettingDefaultPad = True Then
            sFile = RemoveSlashes(Me.PMCheckRegistry.sDefaultPad & "\" & "LogOn.xml")
        End If

        Try

            'load the document
            Dim doc As XmlDocument = New XmlDocument
            Using fs As FileStream = New FileStream(sFile, FileMode.Open, FileAccess.Read)
                doc.Load(fs)
            End Using

            'get the table
            Dim TableList As XmlNodeList = doc.GetElementsByTagName("Table")

            Dim intCount As Integer
            For intCount = 0 To TableList.Count - 1

                ' Item(1) is the PWD element. If it is absent, Item(1) is Nothing, and the
                ' exception that follows is swallowed, so pub_sLicentiePWD keeps its previous
                ' value.
                Dim sEncPWD As String = TableList.Item(intCount).ChildNodes.Item(1).InnerText

                Application.pub_sLicentiePWD = PMmisc.Decrypt(sEncPWD)

            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The result starts as True, and only the service answers "-1" (unknown key/password pair) and
    ''' "-2" (inactive account) turn it False. Any other answer counts as a successful login. Only
    ''' WebException is caught, so other errors reach the caller.
    ''' </summary>
    Public Function loginOK(ByVal sLicentieSleutel As String, ByVal sLicentiePWD As String) As Boolean
        Dim blnLoginOK As Boolean = True
        Dim sUrl As Object = SettingsInit.LicenseServiceUri.ToString

        Try
            ' Ensure .Net on Windows XP uses TLS 1 / 1.2, depending on server configuration
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            ' Create a new service, the using statement handles the Dispose() and Dispose(disposing As Boolean) 
            '  Details: https://msdn.microsoft.com/en-us/library/system.idisposable.dispose(v=vs.110).aspx#Anchor_1
            Using service As nl.welralor.licentieservice.Service = GetService(sUrl)
                ' The wait form is shown and DoEvents is run so that it paints before the blocking
                ' CheckLicence call starts.
                Dim frm As New frmMsgBox()
                frm.prgBar.Visibility = Windows.Visibility.Hidden
                frm.txtMsg.Text = "De applicatie controleert uw licentie...een ogenblik geduld s.v.p."
                frm.txtProcedureInfo.Text = "Bezig met verbinding maken..."
                frm.Show()
                PMmisc.DoEvents()

                ' Both values are trimmed, so stray spaces from input or from the file do not
                ' cause a "-1".
                Dim strLoginResult As String = service.CheckLicence(sLicentieSleutel.Trim(), sLicentiePWD.Trim())

                frm.Close()

                If strLoginResult = "-1" Then
                    PMmisc.msgBoxError("BRANODEX UpdateManager probeert in te loggen bij de BRANODEX Servers in de Cloud, maar de door u opgegeven combinatie van licentie en wachtwoord is niet bekend!" & System.Environment.NewLine & System.Environment.NewLine & "Probeert u het opnieuw, zoek de juiste gegevens op of neem contact op met WelraLor. Let op: het wachtwoord is hoofdlettergevoelig!", "", Nothing)
                    blnLoginOK = False
                ElseIf strLoginResult = "-2" Then
                    PMmisc.msgBoxError("BRANODEX UpdateManager probeert in te loggen bij de BRANODEX Servers in de Cloud, maar uw account is niet actief! Neem contact op met WelraLor.", "", Nothing)
                    blnLoginOK = False
                End If
            End Using

        Catch ex As Net.WebException
            PMmisc.msgBoxError("BRANODEX UpdateManager probeert in te loggen bij de BRANODEX Servers in de Cloud, maar er kan geen verbinding gemaakt worden met het adres " & sUrl & ". Een werkende internetverbinding is noodzakelijk. Op dit moment worden geen proxyservers ondersteund die niet volledig transparant zijn!", "Melding: " & ex.Message, Nothing)
            blnLoginOK = False
        End Try

        Return blnLoginOK
    End Function

    ''' <summary>
    ''' GetProducts serves only as a reachability probe and its result is discarded. Any exception,
    ''' including a network or TLS failure, gives False.
    ''' </summary>
    Public Function CheckPMWebServicesAccess() As Boolean

        Try
            ' Ensure .Net on Windows XP uses TLS 1 / 1.2, depending on server configuration
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim sUrl As Object = SettingsInit.LicenseServiceUri.ToString
            Using service As nl.welralor.licentieservice.Service = GetService(sUrl)
                Dim prods = service.GetProducts().ToArray()
            End Using

        Catch
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns a new proxy pointed at address, and an empty address throws ArgumentNullException.
    ''' The callers dispose the proxy through Using.
    ''' </summary>
    Private Function GetService(ByVal address As String) As nl.welralor.licentieservice.Service

        If String.IsNullOrEmpty(address) Then
            Throw New ArgumentNullException("address")
        End If

        Dim service As New nl.welralor.licentieservice.Service

        service.Url = address
        Return service
    End Function


    ''' <summary>
    ''' checks if there is a license path or a report path for a license
    ''' </summary>
    ''' <param name="licenseKey">The license key.</param>
    '''<remarks>Returns boolean</remarks>
    Private Function CanUpdateReportLicense(ByVal licenseKey As String) As Boolean

        If String.IsNullOrEmpty(licenseKey) Then
            Throw New ArgumentNullException("licenseKey")
        End If

        Try

            If (String.IsNullOrEmpty(BRANODEX.Configuration.ConfigService.Current.ReportPath)) Then
                Return False
            End If

            If (Not System.IO.Directory.Exists(BRANODEX.Configuration.ConfigService.Current.ReportPath)) Then
                Return False
            End If

            Return True
        Catch
            Return False
        End Try
    End Function


#Region "Write Login"

#Region "Write Licentie en wachtwoord naar XMLFile"

    ''' <summary>
    ''' Because all three arguments must be non-empty, the PWD element is always written. The writer
    ''' creates the file or truncates an existing one.
    ''' </summary>
    Public Sub WriteLicentieSleutelEnPWDnaarXMLFile(ByVal sLicentieSleutel As String, ByVal sLicentiePWD As String, ByVal sFileName As String)

        If String.IsNullOrEmpty(sLicentieSleutel) Then
            Throw New ArgumentNullException("sLicentieSleutel")
        End If

        If String.IsNullOrEmpty(sLicentiePWD) Then
            Throw New ArgumentNullException("sLicentiePWD")
        End If

        If String.IsNullOrEmpty(sFileName) Then
            Throw New ArgumentNullException("sFileName")
        End If

        Using writer As XmlTextWriter = New XmlTextWriter(sFileName, System.Text.Encoding.UTF8)
            ' Passing True writes standalone="yes" in the XML declaration.
            writer.WriteStartDocument(True)
            writer.Formatting = System.Xml.Formatting.Indented
            writer.Indentation = 2

            writer.WriteStartElement("Table")
            writer.WriteStartElement("Sleutel")
            writer.WriteString(sLicentieSleutel)
            writer.WriteEndElement()

            If Not (String.IsNullOrEmpty(sLicentiePWD)) Then
                writer.WriteStartElement("PWD")
                writer.WriteString(PMmisc.Encrypt(sLicentiePWD))
                writer.WriteEndElement()
            End If

            writer.WriteEndDocument()
            writer.Close()
        End Using

    End Sub

#End Region

#End Region

#Region "Download Licentie Files"

    ''' <summary>
    ''' The credentials must already be in the Application fields, normally filled by the two Read
    ''' methods. The two downloads run one after the other on the same client.
    ''' </summary>
    Public Async Function UpdateRecordLicenseAsync() As Task(Of Boolean)

        Dim licenseKey = Application.pub_sLicentieSleutel
        Dim passWord = Application.pub_sLicentiePWD

        If String.IsNullOrEmpty(licenseKey) Then
            Throw New ArgumentNullException("licenseKey")
        End If

        If String.IsNullOrEmpty(passWord) Then
            Throw New ArgumentNullException("passWord")
        End If

        licenseKey = Application.pub_sLicentieSleutel
        passWord = Application.pub_sLicentiePWD
        ' Create a new instance of the LicenseFileService
        Dim licenseService As LicenseFileServiceClient = New LicenseFileServiceClient(SettingsInit.GetLicenseFileServiceUri, licenseKey, passWord)

        ' Download the license file
        Dim RecordLFTName As LicenseFileTypeName = LicenseFileTypeName.PmLicense
        ' The enum name is passed as a string to select the license file type. Here PmLicense is
        ' saved to LicenseFile, and PmRecord is saved below to ClassicPath.
        Dim licenseFileType = Models.LicenseFileType.GetLicenseFileTypeByName(RecordLFTName.ToString)
        Dim fileSave = Await licenseService.DownloadAndSaveLicensefileAsync(BRANODEX.Configuration.ConfigService.Current.LicenseFile, licenseFileType)

        Dim ClassicLFTName As LicenseFileTypeName = LicenseFileTypeName.PmRecord
        licenseFileType = Models.LicenseFileType.GetLicenseFileTypeByName(ClassicLFTName.ToString)
        Dim fileSaveClassic = Await licenseService.DownloadAndSaveLicensefileAsync(BRANODEX.Configuration.ConfigService.Current.ClassicPath, licenseFileType)

        ' Dispose the service
        licenseService.Dispose()

        ' True only when both downloads report success, so a failure in one of them gives False
        ' even if the other file was saved.
        If fileSave = False Or fileSaveClassic = False Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Downloads and saves the report license.
    ''' </summary>
    ''' <returns>Returns boolean</returns>
    Public Async Function UpdateReportLicenseAsync() As Task(Of Boolean)

        Dim licenseKey = Application.pub_sLicentieSleutel
        Dim passWord = Application.pub_sLicentiePWD

        If String.IsNullOrEmpty(licenseKey) Then
            Throw New ArgumentNullException("licenseKey")
        End If

        If String.IsNullOrEmpty(passWord) Then
            Throw New ArgumentNullException("passWord")
        End If

        ' Controleer of er een rapportpad in de configuration is opgenomen
        If (Not CanUpdateReportLicense(licenseKey)) Then
            Return False
        End If

        ' Create a new instance of the LicenseFileService
        Dim licenseService As LicenseFileServiceClient = New LicenseFileServiceClient(SettingsInit.GetLicenseFileServiceUri _
            , licenseKey _
            , passWord)

        Dim RepLFTName As LicenseFileTypeName = LicenseFileTypeName.PmReport
        Dim licenseFileType = Models.LicenseFileType.GetLicenseFileTypeByName(RepLFTName.ToString)

        ' Download the license file
        Dim fileSave = Await licenseService.DownloadAndSaveLicensefileAsync _
            (BRANODEX.Configuration.ConfigService.Current.ReportPath, _
             licenseFileType)

        ' Dispose the service
        licenseService.Dispose()
        ' The result mirrors the value from DownloadAndSaveLicensefileAsync, and exceptions from
        ' that call propagate to the caller.
        If fileSave = False Then
            Return False
        End If

        Return True
    End Function
#End Region

End Class
