' Loads and stores images in a binary column of any given table, using its own SqlClient
' connection rather than the DataBase wrapper. ShowPhoto reads one row's bytes into a WPF
' BitmapImage, and WritePhoto lets the user pick a JPEG and writes its bytes into the column. Both
' first call GetSQLconnectionString, which fills the shared strSQLConn field from the BRANODEX
' configuration.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Windows.Media.Imaging
Imports BRANODEX

Public Class ClsFotoos

    Dim PMmisc As New Miscelaneous
    ''' <summary>
    ''' Filled by GetSQLconnectionString and empty until that has run.
    ''' </summary>
    Dim strSQLConn As String = ""

    ''' <summary>
    ''' Sets img.Source to the image in the row where IDfldName equals iID, or to Nothing when the
    ''' value is NULL. Any exception, including the one raised when no row matches and Photo stays
    ''' Nothing, also clears the image.
    ''' </summary>
    Sub ShowPhoto(ByVal iID As Long, ByVal IDfldName As String, ByVal sTableName As String, ByVal sPhotoFldName As String, ByVal img As System.Windows.Controls.Image)
        Dim strSelect As String = "SELECT " & sPhotoFldName & " FROM " & sTableName & " WHERE " & IDfldName & "=" & iID & ""
        Try
            If GetSQLconnectionString() = False Then Exit Sub
            Using sqlConn As New SqlConnection(strSQLConn)
            sqlConn.Open()
            Dim objCmd As SqlCommand = New SqlCommand(strSelect, sqlConn)
            Dim objDataReader As SqlDataReader = objCmd.ExecuteReader()
            Dim Photo As Byte() = Nothing
            While objDataReader.Read
                If objDataReader(sPhotoFldName & "") Is DBNull.Value Then
                    img.Source = Nothing
                    objDataReader.Close()
                    sqlConn.Close()
                    Exit Sub
                End If
                ' If several rows match, the last one read wins.
                Photo = objDataReader(sPhotoFldName & "")
            End While
            objDataReader.Close()
            sqlConn.Close()

            Dim Bitmap As BitmapImage = New BitmapImage()
            Dim Stream As MemoryStream = New MemoryStream()
            Stream.Write(Photo, 0, Photo.Length)
            ' Rewinds so the BitmapImage decodes from the first byte.
            Stream.Seek(0, SeekOrigin.Begin)
            Bitmap.BeginInit()
            ' The stream is left open because it is the bitmap's source.
            Bitmap.StreamSource = Stream
            Bitmap.EndInit()
            img.Source = Bitmap
            End Using
        Catch ex As Exception
            img.Source = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when the dialog is cancelled, because the returned FileName is then empty.
    ''' </summary>
    Sub WritePhoto(ByVal iID As Long, ByVal IDfldName As String, ByVal sTableName As String, ByVal sPhotoFldName As String)
        Dim sPhotoPath As String = GetPhotoPath()
        Dim Photo As Byte() = Nothing
        If sPhotoPath <> "" Then
            Dim FStream As FileStream = New FileStream(sPhotoPath, FileMode.Open, FileAccess.Read)
            Dim BReader As BinaryReader = New BinaryReader(FStream)
            ' Reads the whole file in one call; the CInt conversion limits this to files smaller
            ' than 2 GB.
            Photo = BReader.ReadBytes(CInt(FStream.Length))
            BReader.Close()
            FStream.Close()

            Dim strUpdate As String = "UPDATE " & sTableName & " SET " & sPhotoFldName & " =@Photo WHERE " & IDfldName & "=" & iID & ""
            If GetSQLconnectionString() = False Then Exit Sub
            Try
                Using sqlConn As New SqlConnection(strSQLConn)
                sqlConn.Open()
                Dim sqlCmd As SqlCommand = New SqlCommand(strUpdate, sqlConn)
                ' The image bytes go in as a typed parameter, so binary content needs no escaping,
                ' while table, column and ID are joined into the command text.
                sqlCmd.Parameters.Add("@Photo", SqlDbType.Image, Photo.Length()).Value = Photo
                sqlCmd.ExecuteNonQuery()
                sqlConn.Close()
                End Using
            Catch Sqlex As Exception
                PMmisc.msgBoxError("Fout bij het maken van de verbinding met de database via de SQL parameter connection!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & Sqlex.Message, Sqlex.Message, Nothing)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the user cancels; the filter only offers .jpg files.
    ''' </summary>
    Private Function GetPhotoPath() As String
        Dim ofdPhoto As New Microsoft.Win32.OpenFileDialog
        ofdPhoto.Filter = "JPEG Files|*.jpg"
        ofdPhoto.ShowDialog()
        Return ofdPhoto.FileName
    End Function

    ''' <summary>
    ''' Uses Windows authentication when IsTrusted is True and otherwise a SQL login with the
    ''' configured user name and password. If reading the configuration throws, it shows the error
    ''' and returns False so callers stop.
    ''' </summary>
    Private Function GetSQLconnectionString() As Boolean
        Try
            If BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.IsTrusted.ToString = "True" Then
                strSQLConn = "INTEGRATED SECURITY=SSPI;" &
                   "PERSIST SECURITY INFO=FALSE;" &
                   "INITIAL CATALOG=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" &
                   "DATA SOURCE=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam & ""
            Else
                strSQLConn = "INITIAL CATALOG=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" &
                   "DATA SOURCE=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam & ";" &
                   "USER ID=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.GebruikersNaam & ";" &
                   "PASSWORD=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.Wachtwoord & ""
            End If
            Return True
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het creëren van de SQL connection string!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Return False
        End Try
    End Function

End Class
