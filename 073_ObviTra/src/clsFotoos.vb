' Loads and stores photos as byte arrays in a SQL Server table, where the caller names the table,
' the key column and the photo column. ShowPhoto reads one row's photo column and decodes it into
' a WPF Image control. WritePhoto asks the user for a JPEG through GetPhotoPath, reads the file
' whole and saves it with an UPDATE that passes the bytes as a parameter. Both must first call
' GetSQLconnectionString, which fills the shared strSQLConn field from the configured database
' details. GetBitmap decodes a byte array the same way without using the database.
Imports System.Data.sqlclient
Imports Microsoft.Win32
Imports System.IO
Imports System.Data
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports BRANODEX
Imports BRANODEX.Configuration
Imports System.Windows
Imports System.Windows.MessageBoxButton

Public Class clsFotoos

    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim strSQLConn As String = ""
    Private _iImageBitmap As BitmapImage

    Public Property iImageBitmap As BitmapImage
        Get
            iImageBitmap = _iImageBitmap
        End Get
        Set(value As BitmapImage)
            _iImageBitmap = value
        End Set
    End Property
    ''' <summary>
    ''' Copies the bytes into a memory stream and rewinds it to position 0 so the decoder starts at
    ''' the first byte; the image is decoded between BeginInit and EndInit. Any failure, such as a
    ''' null array or unreadable image data, returns Nothing instead of throwing.
    ''' </summary>
    Public Function GetBitmap(iBitmapArray() As Byte) As BitmapImage
        Try
            Dim bitmap = New BitmapImage
            Dim ms = New MemoryStream
            ms.Write(iBitmapArray, 0, iBitmapArray.Length)
            ms.Seek(0, SeekOrigin.Begin)

            bitmap.BeginInit()
            bitmap.StreamSource = ms
            bitmap.EndInit()
            Return bitmap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub ShowPhoto(iID As Integer, IDfldName As String, sTableName As String, sPhotoFldName As String, img As System.Windows.Controls.Image)

        Dim strSQL As String
        strSQL = "SELECT " & sPhotoFldName & " FROM " & sTableName & " WHERE " & IDfldName & "=" & iID
        If strSQL Is Nothing Then strSQL = ""

        Dim iaPhoto() As Byte
        Dim oSQLconn As SqlConnection = Nothing
        'write the photo from the database to the image control
        Try
            ' If no connection string can be built, the error has already been shown and the image
            ' control keeps its current source.
            If GetSQLconnectionString() = False Then Exit Sub
            oSQLconn = New SqlConnection(strSQLConn)

            oSQLconn.Open()
            Dim oSQLcmd As SqlCommand = New SqlCommand(strSQL, oSQLconn)

            Dim dr As SqlDataReader = oSQLcmd.ExecuteReader()
            ' When several rows match, the last non-null value is kept. A null photo on any row
            ' clears the image and leaves at once, and Finally still disposes the connection.
            While dr.Read()
                If dr(sPhotoFldName & "") Is DBNull.Value Then
                    img.Source = Nothing
                    Exit Sub
                Else
                    iaPhoto = CType(dr(sPhotoFldName & ""), Byte())
                End If
            End While
            dr.Close()
            oSQLconn.Close()

            ' If no row matched, iaPhoto is still Nothing, so the Write below throws and the Catch
            ' clears the image.
            Dim image As BitmapImage = New BitmapImage()    'create a new image from the bytearray
            Dim ms As MemoryStream = New MemoryStream()     'copy the bytes from the array to the stream
            ms.Write(iaPhoto, 0, iaPhoto.Length)
            ms.Seek(0, SeekOrigin.Begin)

            image.BeginInit()                               'load the image to the source of the created image control
            image.StreamSource = ms
            image.EndInit()
            img.Source = image                              'source = bytearray from the stream from the image

        Catch ex As Exception

            img.Source = Nothing
        Finally
            ' Runs on every way out of the Try, including the early Exit Sub calls.
            If oSQLconn IsNot Nothing Then oSQLconn.Dispose()
        End Try


    End Sub

    Public Sub WritePhoto(iID As Integer, IDfldName As String, sTableName As String, sPhotoFldName As String)
        'get the path from the dialog
        Dim sPath As String = GetPhotoPath()
        Dim iPhotoAsByteArray() As Byte = Nothing
        ' An empty path means the dialog was cancelled or nothing was chosen, so no file is read
        ' and the database is not touched.
        If sPath <> "" Then
            'fill array with byte array

            Dim fs As New FileStream(sPath, FileMode.Open, FileAccess.Read)
            Dim br As New BinaryReader(fs)
            ' The file length is converted to Integer, so the whole file is read in one call.
            iPhotoAsByteArray = br.ReadBytes(CInt(fs.Length))
            br.Close()
            fs.Close()
            'preparation of the sql statement
            Dim strSQL As String
            strSQL = "UPDATE " & sTableName &
            " SET " & sPhotoFldName & " =@Photo" &
            " WHERE " & IDfldName & "=" & iID
            If strSQL Is Nothing Then strSQL = ""

            ' If the connection string fails, the error is shown inside GetSQLconnectionString and
            ' the photo is not saved, with no further message.
            If GetSQLconnectionString() = True Then
                Dim oSQLconn As SqlConnection = Nothing
                Try
                    oSQLconn = New SqlConnection(strSQLConn)
                    oSQLconn.Open()
                    Dim oSQLcmd As SqlCommand = New SqlCommand(strSQL, oSQLconn)


                    ' The bytes are sent as a typed image parameter sized to the array, so the
                    ' binary data is never placed in the SQL text.
                    oSQLcmd.Parameters.Add("@Photo", SqlDbType.Image, iPhotoAsByteArray.Length).Value = iPhotoAsByteArray
                    oSQLcmd.ExecuteNonQuery()
                    oSQLconn.Close()

                Catch ex As Exception
                    ' Errors from opening the connection or running the update are shown to the
                    ' user in Dutch with the .NET message and are not raised to the caller.
                    PMmisc.msgBoxError("Fout bij het maken van de verbinding met de database via de SQL parameter connection!" & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken." & System.Environment.NewLine & System.Environment.NewLine & _
                                       ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                Finally
                    If oSQLconn IsNot Nothing Then oSQLconn.Dispose()
                End Try
            End If
        End If


    End Sub

    Public Function GetPhotoPath() As String
        Dim strPath As String
        Dim OpenFileDialog1 As Microsoft.Win32.OpenFileDialog = New Microsoft.Win32.OpenFileDialog()

        OpenFileDialog1.Filter = "JPEG Files|*.jpg"

        ' The dialog result is not checked; on cancel FileName stays empty, which WritePhoto
        ' treats as no selection.
        OpenFileDialog1.ShowDialog()
        strPath = OpenFileDialog1.FileName

        Return strPath
    End Function

    Private Function GetSQLconnectionString() As Boolean
        Try

            ' The flag is compared as text, so integrated Windows authentication is used only when
            ' its string form is exactly "True". Any other value uses the stored user name and
            ' password.
            If ConfigService.Current.DataBaseDetails.IsTrusted.ToString = "True" Then
                'WANNEER WERKEND MET INTEGRATED SECURITY
                strSQLConn = "INTEGRATED SECURITY=SSPI;" &
                    "PERSIST SECURITY INFO=FALSE;" &
                    "INITIAL CATALOG=" & ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" &
                    "DATA SOURCE=" & ConfigService.Current.DataBaseDetails.ServerNaam & ""
            Else
                'Wanneer werken met een SQL login en wachtwoord
                strSQLConn = "INITIAL CATALOG=" & ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" &
                    "DATA SOURCE=" & ConfigService.Current.DataBaseDetails.ServerNaam &
                    ";USER ID=" & ConfigService.Current.DataBaseDetails.GebruikersNaam &
                    ";PASSWORD=" & ConfigService.Current.DataBaseDetails.Wachtwoord & ""
            End If
            ' Both branches end here. The only False result comes from an exception while reading
            ' the configuration, after the error has been shown.
            Return True
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het creëren van de SQL connection string!" & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Return False
        End Try

    End Function

End Class
