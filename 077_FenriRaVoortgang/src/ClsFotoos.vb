' Loads image bytes from one column of a table row picked by integer ID and shows them in a WPF
' Image control. It also stores a JPEG file chosen by the user into that column. Both paths first
' call GetSQLconnectionString. That call fills the shared strSQLConn field from the configuration,
' and it must succeed before a connection is opened. On failure, the display path clears the
' image, while the write path and the connection-string builder show an error message.
Imports BRANODEX
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.IO
Imports System.Drawing
Imports System.Windows.Media.Imaging

Public Class ClsFotoos
    Private ReadOnly PMmisc As New Miscelaneous
    ''' <summary>
    ''' Empty until GetSQLconnectionString runs. It is rebuilt on every call.
    ''' </summary>
    Private strSQLConn As String = ""

    Public Sub ShowPhoto(ByVal iID As Integer, ByVal IDfldName As String, ByVal sTableName As String,
                         ByVal sPhotoFldName As String, ByVal img As System.Windows.Controls.Image)
        Dim strSQL As String

        ' The query text is concatenated from the given names and ID. For example, Foto, tblX, ID
        ' and 5 give "SELECT Foto FROM tblX WHERE ID=5".
        strSQL = "SELECT " & sPhotoFldName & " FROM " & sTableName & " WHERE " & IDfldName & "=" & iID
        Try
            If Not GetSQLconnectionString() Then Exit Sub

            Dim barrImg() As Byte = Nothing
            Using SQLcn As New SqlClient.SqlConnection(strSQLConn)
            SQLcn.Open()
            Dim sqlcmd As New SqlClient.SqlCommand(strSQL, SQLcn)
            Dim SDR As SqlClient.SqlDataReader = sqlcmd.ExecuteReader
            ' If several rows match, the last row's bytes are kept. A DBNull in any row read
            ' clears the image and returns at once.
            While SDR.Read
                If SDR(sPhotoFldName & "") Is DBNull.Value Then
                    img.Source = Nothing
                    SDR.Close()
                    SQLcn.Close()
                    Return
                End If
                barrImg = SDR(sPhotoFldName & "")
            End While
            SDR.Close()
            SQLcn.Close()
            End Using

            ' When no row matched, barrImg is still Nothing, so barrImg.Length throws and the
            ' Catch clears the image.
            Dim bmpImg As New BitmapImage
            Dim ms As New MemoryStream()
            ms.Write(barrImg, 0, barrImg.Length)
            ' The stream is rewound so BitmapImage reads from the first byte rather than from the
            ' end just written.
            ms.Seek(0, SeekOrigin.Begin)
            ' StreamSource must be assigned between BeginInit and EndInit.
            bmpImg.BeginInit()
            bmpImg.StreamSource = ms
            bmpImg.EndInit()
            img.Source = bmpImg
        Catch ex As Exception
            img.Source = Nothing
        End Try
    End Sub

    Public Sub WritePhoto(iID As Integer, ByVal IDfldName As String, ByVal sTableName As String, ByVal sPhotoFldName As String)
        Dim strSQL As String
        ' The result is an empty string if the dialog is cancelled, and then nothing happens.
        Dim exepad As String = GetPhotoPath()
        Dim barrImg() As Byte = Nothing

        If exepad <> "" Then
            Dim fs As New FileStream(exepad, FileMode.Open, FileAccess.Read)
            Dim br As New BinaryReader(fs)
            ' CInt throws for files of 2 GB or more. This line sits outside any Try.
            barrImg = br.ReadBytes(CInt(fs.Length))
            br.Close()
            fs.Close()

            strSQL = "UPDATE " & sTableName & " SET " & sPhotoFldName & " =@Photo WHERE " & IDfldName & "=" & iID

            ' If building the connection fails, the bytes already read are discarded and nothing
            ' is written.
            If Not GetSQLconnectionString() Then Exit Sub

            Dim SQLcn As SqlClient.SqlConnection = Nothing
            Try
                SQLcn = New SqlClient.SqlConnection(strSQLConn)
                SQLcn.Open()
                Dim sqlcmd As New SqlClient.SqlCommand(strSQL, SQLcn)
                ' The bytes go in as an Image-typed parameter sized to their length.
                sqlcmd.Parameters.Add("@Photo", SqlDbType.Image, barrImg.Length).Value = barrImg
                sqlcmd.ExecuteNonQuery()
                SQLcn.Close()
            Catch ex As Exception
                ' Closes the connection only if it was created before the error.
                If SQLcn IsNot Nothing Then SQLcn.Close()
                PMmisc.msgBoxError("Fout bij het maken van de verbinding met de database via de SQL parameter connection!" & Environment.NewLine & Environment.NewLine & _
                                     "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine & _
                                     ".NET foutmelding: " & ex.Message, ex.Message)
            End Try
        End If
    End Sub
    Private Function GetPhotoPath() As String
        Dim dlg As New OpenFileDialog
        dlg.Filter = "JPEG Files|*.jpg"
        dlg.ShowDialog()
        Return dlg.FileName
    End Function
    ''' <summary>
    ''' Returns True after setting strSQLConn. It uses integrated security when IsTrusted reads
    ''' "True", and otherwise the configured user name and password. Any exception shows a message
    ''' and returns False, so callers stop.
    ''' </summary>
    Private Function GetSQLconnectionString() As Boolean
        Try
            If BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.IsTrusted.ToString = "True" Then
                strSQLConn = "INTEGRATED SECURITY=SSPI;PERSIST SECURITY INFO=FALSE;" & _
                             "INITIAL CATALOG=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" & _
                             "DATA SOURCE=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam & ""
            Else
                strSQLConn = "INITIAL CATALOG=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" & _
                             "DATA SOURCE=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam & ";" & _
                             "USER ID=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.GebruikersNaam & ";" & _
                             "PASSWORD=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.Wachtwoord & ""
            End If
            Return True
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het creëren van de SQL connection string!" & Environment.NewLine & Environment.NewLine & _
                               "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message)
            Return False
        End Try
    End Function

End Class
