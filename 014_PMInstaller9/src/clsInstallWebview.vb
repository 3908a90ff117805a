Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Windows
Imports System.IO.Compression

Public Class clsInstallWebview

#Region "Declaration"

    ''' <summary>
    ''' Full path of the downloaded archive. Install sets it and CleanUp deletes it, so CleanUp
    ''' relies on Install having set it first.
    ''' </summary>
    Private _DownloadedFile As String

    Private ReadOnly WebViewInstallerUrl As String = "https://downloads.example/downloads/MicrosoftEdgeWebview2Setup.zip"
    Private ReadOnly WebViewLocalTempFileName As String = "MicrosoftEdgeWebview2Setup.zip"
    ''' <summary>
    ''' Name of the executable expected inside the archive. Extraction goes straight into the
    ''' assembly directory, so the file must sit at the archive's root for UnzippedFile to point at
    ''' it.
    ''' </summary>
    Private ReadOnly WebViewLocalFileName As String = "MicrosoftEdgeWebview2Setup.exe"

    Private Property DownloadedFile() As String
        Get
            Return _DownloadedFile
        End Get
        Set(value As String)
            _DownloadedFile = value
        End Set
    End Property

    Private _UnzippedFile As String

    Private Property UnzippedFile() As String

        Get
            Return _UnzippedFile
        End Get
        Set(value As String)
            _UnzippedFile = value
        End Set
    End Property


#End Region

#Region "Service Methods"

    ''' <summary>
    ''' Returns the error texts of every failed step joined together; an empty string means success.
    ''' A failed download does not stop extraction, which then fails on the missing archive and adds
    ''' its own message.
    ''' </summary>
    Public Function Install() As String
        Dim assemblyPath = AssemblyDirectory
        Dim ret As String = ""

        DownloadedFile = Path.Combine(assemblyPath, WebViewLocalTempFileName)
        UnzippedFile = Path.Combine(assemblyPath, WebViewLocalFileName)

        ret += DownloadFile(WebViewInstallerUrl, DownloadedFile)
        Dim unzipResult As String = UnzipFile(DownloadedFile, assemblyPath)
        ret += unzipResult
        ' The installer runs only when extraction reported no error.
        If unzipResult = "" Then
            ret += installApplication(UnzippedFile, "/install")
        End If

        ' Ter afronding zorgen dat alle restanten worden opgeruimd
        CleanUp()

        Return ret
    End Function

#End Region

#Region "Utility Functions"

    Private Sub CleanUp()
        System.IO.File.Delete(DownloadedFile)
        System.IO.File.Delete(UnzippedFile)
    End Sub

    Private Function installApplication(installPath As String, Arguments As String) As String

        Dim r As String = ""
        Try

            Dim installer As New Process
            installer.StartInfo.FileName = installPath
            installer.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            installer.StartInfo.Arguments = Arguments

            installer.Start()

            ' Blocks until the installer exits. The exit code is not read, so only a failure to
            ' start the process ends up in the returned text.
            installer.WaitForExit()

        Catch x As Exception
            r = x.Message & Environment.NewLine & x.StackTrace
        End Try

        Return r
    End Function

    Private Function DownloadFile(url As String, destination As String) As String

        Dim r As String = ""
        Dim objWebClient As New System.Net.WebClient
        ' Both settings apply to the whole process, so later requests from any code also use TLS
        ' 1.2.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        ServicePointManager.Expect100Continue = False
        Try
            objWebClient.DownloadFile(url, destination)
        Catch x As Exception
            r = x.Message & Environment.NewLine & x.StackTrace
        End Try
        ' The catch does not rethrow, so the client is disposed after both a successful and a
        ' failed download.
        objWebClient.Dispose()

        Return r

    End Function

    Private Function UnzipFile(fullPath As String, destination As String) As String

        Try
            ' This overload throws if a file of the same name already exists in the destination.
            ' An executable left over from an earlier run would therefore make extraction fail.
            ZipFile.ExtractToDirectory(fullPath, destination)
        Catch x As Exception
            ' The text is the Dutch heading, two line breaks, then the message followed directly
            ' by the stack trace; {3} is the line break.
            Return String.Format("Bij het uitpakken van {0} is een fout opgetreden{3}{3}{1}{2}", fullPath, x.Message, x.StackTrace, Environment.NewLine)
        End Try

        Return ""

    End Function

    Public Shared ReadOnly Property AssemblyDirectory() As String
        Get
            ' Folder of the running assembly. The archive and the executable are both written to
            ' and deleted from this folder.
            Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        End Get
    End Property

#End Region

End Class
