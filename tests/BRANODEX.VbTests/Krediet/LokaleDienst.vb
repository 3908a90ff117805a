Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading.Tasks

Namespace Krediet

    ''' <summary>
    ''' A local endpoint that answers one SOAP call with a fixed envelope and keeps the request it got: plain HTTP,
    ''' or HTTPS with a fixed self-signed certificate (the Accept binding asks for transport security).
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

        ''' <summary>
        ''' A self-signed localhost certificate with its key (PKCS#12, password "x", valid 2020-2100). It is fixed, not
        ''' made per run: Mono's TLS (BoringSSL) cannot use the key of about one in a hundred freshly made certificates and
        ''' then closes the connection during the handshake.
        ''' </summary>
        Private Shared Function Certificaat() As X509Certificate2
            Return New X509Certificate2(Convert.FromBase64String(
            "MIIIpgIBAzCCCGAGCSqGSIb3DQEHAaCCCFEEgghNMIIISTCCAycGCSqGSIb3DQEHBqCCAxgwggMUAgEAMIIDDQYJKoZIhvcNAQcBMBwG" &
            "CiqGSIb3DQEMAQMwDgQI1ZkBrppC8ckCAgfQgIIC4L51co3wHdgYVz76RSTJyEb24GsbcnO3OlI1u+ACzSWklZh8PJXsJVKEfRUf7Nv6" &
            "3XHCV/QsLxXyW48h/UXLwactMhYJMk7TLshT279Aj9VvNMywIy/kvhRYLhFBhlRtCcity5TsJ/pIBDDz95GUBpP7AdHeXA6hcHdfgGG9" &
            "u95O0JVQH45p7p6ELu5QLK1dslTEOUZR9wM4WAFzpsu6S91O3xamLBixRnl6gx0tZQL5keinoOud5gENYuFL7UVYnTLEqrv4U8p/cc3C" &
            "tLiUf+Lzr253wvcBsqb7tzA40mTOO6608Fg9g4VMGJYbr/TMxUpsGoDxyW0Uf87/0S0Y3C4DfTfX3gpm+85D7VkkBj2JYK5WPWKten/C" &
            "wn4cbyyzQe8f8AyNEHeqYuF9fcu/+Maa9XONYXQu4Gz3cZAeTReGouwJdA1X4xA7WmTxlSIwrGvGrqtHktklI0kS2xZVchjcnf6sY3u6" &
            "I7JJd3fW9WRgFmJmq2bAlyFdpHq8NCrpzRc4wOVR+WecsDVfuMh/BH7DeEcm3eoCC56hCaSywQTcylJDZ4kI9Z4WpD74esBNYD0soFh+" &
            "BJ4hh1FRxH6WQ00sjNOBqySVtE/P61dSHXc4r22S010yfMTscgz7UTI//OMtwMG3bmzmXXTrncWsZoeuRKHkSNpsRBmYwRNPH6heA2Uv" &
            "mVo4EwWIk0gnKQX0c6ER9RhT9pSZQa1raGXFwWRBW59nqvsk+5lhn7gQp68HZx/2q2iLkj2lgcMYOTiIo+DrTWejTlJ/dV2ZreSDrQ4b" &
            "D/tx889qeOApDCIGbfjt5SGNqhLBltQiU8/SWT3YQb21B4c6yDYtrQ3iQWELRozIbV2HNydLOqm8psJGSH0/o1UVOYZoAw+YpQVWMCgb" &
            "Auv1ipkhT97kR3h3wOn64j/7GfvrA/LhKGy+J+DDhs+bbdXhF0PuXzJKdjgXykxYCzwekLEZGJNEYlcIg4/yzHUwggUaBgkqhkiG9w0B" &
            "BwGgggULBIIFBzCCBQMwggT/BgsqhkiG9w0BDAoBAqCCBO4wggTqMBwGCiqGSIb3DQEMAQMwDgQIctE4vgV3mDACAgfQBIIEyAd6ywqK" &
            "jJajHT80VKCrpGSX27gd0rMa383gMNiFX0mWDrh8SLOmFJcumqvMboQUKTZcRbY8CiP3YTOYb+7n4njvD50zoed/bDo8+lF6ubUgrPi8" &
            "9iSCUAGa1/wfMQVJWVTitIcoi7YzFVdXdE3OFpgAcWX2FucZsuAmr8HxTSo9CBUVKsyNH7stTS6acRQ7ZGOzjVq/hNmnAndxSD01BP2O" &
            "0Xe9RXJGqyWo3dpzejGWpRx3SR5MPL68Yt/wxuoFncotwVyeWqhslte50Vq7iYAHLYk6DWjC5GNDHkc17GWKYxNhuIwqRPtaM2A+JHbk" &
            "Y2hnbqsseQi0/gZwknFnIGPZu8VzGfKMe5gqNyvytu3XkSPKdJ1sYmA35KmBcG4LxUPzkQBHfiQv+H7k8pcJ2xGTP85nBxhSdHeGHdnY" &
            "SskhGdJUoVa1OBkqzcmmgpvS8lsn2xPy20fxff3AUW7TgDUleM1ULdqISI/lmOehMmbF0OB+jU4fi6rQeoE9Xr72RAc9yPPOiwRUTHQr" &
            "h5frBljpEyBNb0OGeCCYjcBB8Ffy4BVkIiP0wJwA25yWTk0sdkcnB17bj7xJMwJqBs1b9sIl8VZy/lxQFFGEVU7cT6XplM5y1+psU77h" &
            "F7nWPTXQwzgtxo1Zd7qq2b8shqCQL2L+RQgxh3VL5p3IVIWNkoV1jjc14JcN7MNv9PD87jilj6pZOUuaWoyTuk7eFUVS0ZEMHSNKqudG" &
            "FV5kD5qm7QAB0KEjOojX3L8f4cAmAmmCuQEIzUCVYjyJ3MtOngDihpvpMGqEcb6y/MDX8P5QPatyUZ6rlufyzx2+koY92ni9AibG0Tum" &
            "BzkFojGqEvdFf6+TI0npJ7MKY/d3X22JmQF66RASmVbWNLyoxLyW5/neCYY54wYyCssFoCUsg3/ieukkonZja1s+//+DxQbJGEPYGIgZ" &
            "RPWxazo8obJUr8Aud3QcSa3tCdAFIhbTa8btN1sTLcegMmBzAafzXhgVDgrjxZcs/o6Ix6fegSdqjFsFswjV4fgkVdTimv0zBjkp4vRJ" &
            "DNYHEtyCfAEHgvpKHmtXoH5zkBPobBGjNPQN1JfIdYb3KxcYlloecpjw9T9twUsrLWOIZanod374u6KRGMKB9wCsLHn6A/bo1GIQZba8" &
            "NJ/wSGssIjBewqEFu4V2yllbzFyPpZPhcugrzdTSdDMeEHXrsCVqP8IdWlSdJyni+pelrvo5ep4GY9dDa7lFA0C1VuNvt0PwijEOLNat" &
            "dzeDQc5qfo5KMTuvSfwoFN4FawX4Sqrxp6IDmc16TC/1ffP6U//gAFIzxwY+7JBWQT7CUZyyDKW11q1Wo8dgAkXHmNNSXKbgiln/aHTp" &
            "886QW/EHL0s8cwyorO6AeXRK3ByYgcN77hmhwkpBNR706clfGqYRsVORiePIkbip6Goh6obkTEUjLPTRSKRSZa6OZhQPKCzcWiq24Mhp" &
            "mR5eZGonc4tiJJ5/BW6jDbFitgo9JYCVNgRdMgA1D/E0n0HlOvJczEoTWhmaV0c0JbjrbgkqJfJvuWCNQFCm4Xup6I/paVfAAs3psZNs" &
            "tKQ6NkCX/FcgMS+3vtEavt07UDOeCwCjZq8CRtzKxQTbeEgYxyDhhLBBIGk2FgmF8TA9MCEwCQYFKw4DAhoFAAQUkZxCTCxxnMGpn4Ly" &
            "syIMCfVnO1QEFFQ1PdKNxSDRykeU9ZaoL+JgMAGYAgIH0A=="), "x")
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
