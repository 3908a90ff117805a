Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Security.Authentication
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading.Tasks

Namespace Krediet

    ''' <summary>
    ''' A local endpoint that answers one SOAP call with a fixed envelope and keeps the request it got: plain HTTP,
    ''' or HTTPS with a self-signed certificate made here (the Accept binding asks for transport security).
    ''' </summary>
    Friend NotInheritable Class LokaleDienst
        Implements IDisposable
        Private ReadOnly luisteraar As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly taak As Task(Of String)
        Friend ReadOnly Adres As String

        Friend Sub New(antwoordBody As String, Optional beveiligd As Boolean = False)
            luisteraar.Start()
            Adres = If(beveiligd, "https", "http") & "://localhost:" & CType(luisteraar.LocalEndpoint, IPEndPoint).Port & "/dienst"
            Dim envelop = "<s:Envelope xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/""><s:Body>" & antwoordBody & "</s:Body></s:Envelope>"
            taak = Task.Run(Function() Beantwoord(envelop, beveiligd))
        End Sub

        Private Function Beantwoord(envelop As String, beveiligd As Boolean) As String
            Using client = luisteraar.AcceptTcpClient()
                Dim stroom As Stream = client.GetStream()
                If beveiligd Then
                    Dim ssl As New SslStream(stroom)
                    ssl.AuthenticateAsServer(Certificaat(), False, SslProtocols.Tls12, False)
                    stroom = ssl
                End If
                Dim kop As New StringBuilder
                Do Until kop.ToString().EndsWith(vbCrLf & vbCrLf)
                    kop.Append(ChrW(stroom.ReadByte()))
                Loop
                Dim lengte = CInt(kop.ToString().Split({vbCrLf}, StringSplitOptions.None).First(Function(r) r.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase)).Substring(15).Trim())
                Dim inhoud(lengte - 1) As Byte, gelezen = 0
                Do While gelezen < lengte
                    gelezen += stroom.Read(inhoud, gelezen, lengte - gelezen)
                Loop
                Dim antwoord = Encoding.UTF8.GetBytes(envelop)
                Dim regels = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf & "Content-Length: " & antwoord.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stroom.Write(regels, 0, regels.Length)
                stroom.Write(antwoord, 0, antwoord.Length)
                stroom.Flush()
                Return kop.ToString() & Encoding.UTF8.GetString(inhoud)
            End Using
        End Function

        ''' <summary>Self-signed localhost certificate with its key, built with Mono's own Mono.Security (the tests run under Mono).</summary>
        Private Shared Function Certificaat() As X509Certificate2
            Dim rsa As New RSACryptoServiceProvider(2048)
            Dim ms = Assembly.Load("Mono.Security, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756")
            Dim bouwer As Object = Activator.CreateInstance(ms.GetType("Mono.Security.X509.X509CertificateBuilder"), CByte(3))
            bouwer.SerialNumber = New Byte() {1} : bouwer.IssuerName = "CN=localhost" : bouwer.SubjectName = "CN=localhost"
            bouwer.NotBefore = Date.Now.AddDays(-1) : bouwer.NotAfter = Date.Now.AddDays(1) : bouwer.SubjectPublicKey = rsa : bouwer.Hash = "SHA256"
            Dim p12 As Object = Activator.CreateInstance(ms.GetType("Mono.Security.X509.PKCS12"))
            p12.Password = "x"
            p12.AddCertificate(Activator.CreateInstance(ms.GetType("Mono.Security.X509.X509Certificate"), bouwer.Sign(CType(rsa, AsymmetricAlgorithm))))
            p12.AddPkcs8ShroudedKeyBag(CType(rsa, AsymmetricAlgorithm))
            Return New X509Certificate2(CType(p12.GetBytes(), Byte()), "x")
        End Function

        ''' <summary>The HTTP request head and body the endpoint received.</summary>
        Friend Function Verzoek() As String
            Return taak.Result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            luisteraar.Stop()
        End Sub
    End Class
End Namespace
