' WPF helpers for screens that work with dates, photos and bound values. An attached property
' turns a DatePicker into a month picker. Its calendar opens in year view, and picking a month
' closes the drop-down with that month's last day selected. clsFotoos moves photo bytes between a
' file, a SQL Server column and an Image control, and rebuilds its connection string from
' configuration before each connection. The remaining classes are IValueConverter implementations
' that map bound numbers, text and Booleans to brushes, visibility, column widths and font
' weights.
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows
Imports System.Windows.Threading

Namespace FenriRaUren
Partial Public Class ClsDatatables

End Class

''' <summary>
''' Attached-property helper: setting the property to True hooks the picker's CalendarOpened and
''' CalendarClosed events, which switch the calendar to year view and turn a clicked month into that
''' month's last day.
''' </summary>
Public Class clsDatePickerCalendarLastDay

    ''' <summary>
    ''' In XAML the property is used under the name IsMonthYearLastDay. WPF calls
    ''' OnIsMonthYearChanged only when the effective value actually changes, so setting True twice
    ''' does not add the handlers twice.
    ''' </summary>
    Public Shared IsMonthYearPropertyLastDay As DependencyProperty = DependencyProperty.RegisterAttached("IsMonthYearLastDay", GetType(Boolean), GetType(clsDatePickerCalendarFirstDay), New PropertyMetadata(AddressOf OnIsMonthYearChanged))

    Public Shared Function GetIsMonthYearLastDay(ByVal dobj As DependencyObject) As Boolean
        Return CType(dobj.GetValue(IsMonthYearPropertyLastDay), Boolean)
    End Function

    Public Shared Sub SetIsMonthYearLastDay(ByVal dobj As DependencyObject, ByVal value As Boolean)
        dobj.SetValue(IsMonthYearPropertyLastDay, value)
    End Sub

    ''' <summary>
    ''' The target is cast to the project's date picker type, so attaching the property to any other
    ''' element throws here. The handler wiring is queued on the dispatcher at Loaded priority
    ''' rather than run inside the property-change callback.
    ''' </summary>
    Private Shared Sub OnIsMonthYearChanged(ByVal dobj As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim datePicker = CType(dobj, BRANODEX.datepicker)
        Application.Current.Dispatcher.BeginInvoke(DispatcherPriority.Loaded, New Action(Of DatePicker, DependencyPropertyChangedEventArgs)(AddressOf SetCalendarEventHandlers), datePicker, New Object() {e})
    End Sub

    Private Shared Sub SetCalendarEventHandlers(ByVal datePicker As DatePicker, ByVal e As DependencyPropertyChangedEventArgs)
        ' Leaves the handlers untouched when the old and new value are the same object.
        If e.NewValue Is e.OldValue Then Return

        ' True subscribes both calendar events and False unsubscribes them. Removing a handler
        ' that was never added does nothing.
        If CBool(e.NewValue) Then
            AddHandler datePicker.CalendarOpened, AddressOf DatePickerOnCalendarOpened
            AddHandler datePicker.CalendarClosed, AddressOf DatePickerOnCalendarClosed
        Else
            RemoveHandler datePicker.CalendarOpened, AddressOf DatePickerOnCalendarOpened
            RemoveHandler datePicker.CalendarClosed, AddressOf DatePickerOnCalendarClosed
        End If
    End Sub

    ''' <summary>
    ''' Each time the drop-down opens, the calendar is forced into Year mode so the user sees months
    ''' rather than days. DisplayModeChanged is hooked for this opening only and is unhooked again
    ''' in DatePickerOnCalendarClosed, so there is one subscription per open drop-down.
    ''' </summary>
    Private Shared Sub DatePickerOnCalendarOpened(ByVal sender As Object, ByVal routedEventArgs As RoutedEventArgs)
        Dim calendar = GetDatePickerCalendar(sender)
        calendar.DisplayMode = CalendarMode.Year
        AddHandler calendar.DisplayModeChanged, AddressOf CalendarOnDisplayModeChanged
    End Sub

    Private Shared Sub DatePickerOnCalendarClosed(ByVal sender As Object, ByVal routedEventArgs As RoutedEventArgs)
        Dim datePicker = CType(sender, BRANODEX.DatePicker)

        ' The popup's calendar holds the last-day date set in CalendarOnDisplayModeChanged; it is
        ' copied to the picker's SelectedDate before the handler is unhooked.
        Dim calendar = GetDatePickerCalendar(sender)
        CType(datePicker, DatePicker).SelectedDate = calendar.SelectedDate

        RemoveHandler calendar.DisplayModeChanged, AddressOf CalendarOnDisplayModeChanged
    End Sub

    ''' <summary>
    ''' Clicking a month in Year view makes the calendar switch to Month view, and that switch is
    ''' treated as the signal that a month was chosen.
    ''' </summary>
    Private Shared Sub CalendarOnDisplayModeChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.CalendarModeChangedEventArgs)
        Dim calendar = CType(sender, Calendar)
        ' Other mode changes, such as going from Year to Decade view, are ignored.
        If calendar.DisplayMode <> CalendarMode.Month Then Return

        ' DisplayDate is used because it points at the month just clicked. For example, clicking
        ' February 2024 gives 29 February 2024 and clicking April 2023 gives 30 April 2023.
        calendar.SelectedDate = GetSelectedCalendarDate(calendar.DisplayDate)
        ' Closing the drop-down raises CalendarClosed, which leads to DatePickerOnCalendarClosed
        ' copying the date and removing this handler.
        CType(GetCalendarsDatePicker(calendar), DatePicker).IsDropDownOpen = False
    End Sub

    ''' <summary>
    ''' The calendar is the Child of the template part named PART_Popup, so the picker's template
    ''' must already be applied. If the template has no such part, FindName returns Nothing and
    ''' reading Child fails.
    ''' </summary>
    Private Shared Function GetDatePickerCalendar(ByVal sender As Object) As Calendar
        Dim dp = CType(sender, BRANODEX.DatePicker)
        Return CType(CType(dp.Template.FindName("PART_Popup", dp), Primitives.Popup).Child, System.Windows.Controls.Calendar)
    End Function


    ''' <summary>
    ''' Climbs the logical Parent chain one element per recursive call until it finds an element
    ''' named PART_Root, whose TemplatedParent is the owning picker. If the chain runs out before
    ''' that name appears, the Nothing parent makes the Name check fail.
    ''' </summary>
    Private Shared Function GetCalendarsDatePicker(ByVal child As FrameworkElement) As BRANODEX.datepicker
        Dim parent = CType(child.Parent, FrameworkElement)
        If parent.Name = "PART_Root" Then
            Return CType(parent.TemplatedParent, BRANODEX.datepicker)
        Else
            Return GetCalendarsDatePicker(parent)
        End If
    End Function

    ''' <summary>
    ''' Keeps the year and month, sets the day to Date.DaysInMonth and drops the time. For example,
    ''' 15 April 2023 10:30 becomes 30 April 2023 00:00, and Nothing stays Nothing.
    ''' </summary>
    Private Shared Function GetSelectedCalendarDate(ByVal selectedDate As DateTime?) As DateTime?
        If selectedDate Is Nothing Then
            Return Nothing
        Else
            Return New DateTime(selectedDate.Value.Year, selectedDate.Value.Month, Date.DaysInMonth(selectedDate.Value.Year, selectedDate.Value.Month))
        End If
    End Function
End Class

''' <summary>
''' Stores and shows photos kept as byte arrays in a caller-named table and column, identified by a
''' caller-named ID field and a numeric ID.
''' </summary>
Public Class clsFotoos
    ''' <summary>
    ''' Used only to show error message boxes.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Empty until GetSQLconnectionString fills it; each database method calls that function before
    ''' opening a connection.
    ''' </summary>
    Private strSQLConn As String = ""
    Public Property iImageBitmap As Windows.Media.Imaging.BitmapImage

    ''' <summary>
    ''' Copies the bytes into a memory stream, rewinds it and lets the BitmapImage decode it between
    ''' BeginInit and EndInit. A Nothing array or undecodable data makes it return Nothing instead
    ''' of throwing. The stream is not closed here, because the image keeps it as its StreamSource.
    ''' </summary>
    Public Function GetBitmap(ByVal iBitmapArray() As Byte) As Windows.Media.Imaging.BitmapImage
        '
        ' Haalt de BitmapImage op uit de array
        '
        Try
            Dim iImage As New Windows.Media.Imaging.BitmapImage
            Dim ms As New System.IO.MemoryStream

            ms.Write(iBitmapArray, 0, iBitmapArray.Length)
            ' Write leaves the position at the end of the stream, so without this rewind the
            ' decoder would find no data.
            ms.Seek(0, IO.SeekOrigin.Begin)

            iImage.BeginInit()
            iImage.StreamSource = ms
            iImage.EndInit()

            Return iImage

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the query text from the given names and ID, for example SELECT Foto FROM T WHERE
    ''' ID=12, then shows the result in img. A DBNull column, no matching row or any error leaves
    ''' img with no source.
    ''' </summary>
    Public Sub ShowPhoto(ByVal iID As Long, ByVal IDfldName As String, ByVal sTableName As String, ByVal sPhotoFldName As String, ByVal img As System.Windows.Controls.Image)
        '
        ' Toont de foto in het meegegeven Image object
        '
        Dim sqlQuery As String = "SELECT " & sPhotoFldName & " FROM " & sTableName & " WHERE " & IDfldName & "=" & iID
        Dim sqlConnect As System.Data.SqlClient.SqlConnection = Nothing
        Dim reader As System.Data.SqlClient.SqlDataReader = Nothing
        Try
            ' If the connection string cannot be built, the error was already shown there and img
            ' is left untouched.
            If Not GetSQLconnectionString() Then Return
            sqlConnect = New System.Data.SqlClient.SqlConnection(strSQLConn)
            sqlConnect.Open()
            ' Controleer eerste of er wel een bitmap aanwezig is. Zoniet, verlaat de procedure
            Dim sqlcmd As New System.Data.SqlClient.SqlCommand(sqlQuery, sqlConnect)
            reader = sqlcmd.ExecuteReader
            Dim bArray() As Byte = Nothing
            ' A DBNull in any row clears the image and returns at once, with Finally still closing
            ' the reader and the connection. Otherwise the bytes of the last row read are kept.
            While reader.Read
                If reader.Item(sPhotoFldName) Is System.DBNull.Value Then
                    img.Source = Nothing
                    Return
                Else
                    bArray = DirectCast(reader.Item(sPhotoFldName), Byte())
                End If
            End While
            ' Closed before decoding so the connection is not held during image work. The repeated
            ' Close in Finally on an already closed reader does nothing.
            reader.Close()
            sqlConnect.Close()
            '
            ' ArrayImage
            '
            Dim iImage As New Windows.Media.Imaging.BitmapImage
            Dim ms As New System.IO.MemoryStream

            ' When no row matched, bArray is still Nothing and this line throws, so the Catch
            ' clears img.Source.
            ms.Write(bArray, 0, bArray.Length)
            ms.Seek(0, IO.SeekOrigin.Begin)

            iImage.BeginInit()
            iImage.StreamSource = ms
            iImage.EndInit()
            img.Source = iImage
        Catch ex As Exception
            img.Source = Nothing
            Return
        Finally
            If reader IsNot Nothing Then reader.Close()
            If sqlConnect IsNot Nothing Then sqlConnect.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a JPEG file, reads all of its bytes and writes them to the photo column of the row
    ''' with the given ID. A cancelled dialog gives an empty path, and then nothing is read or
    ''' written.
    ''' </summary>
    Public Sub WritePhoto(ByVal iID As Long, ByVal IDfldName As String, ByVal sTableName As String, ByVal sPhotoFldName As String)
        Dim sPhotoPath As String = GetPhotoPath()
        Dim ImageBytes() As Byte = Nothing
        If sPhotoPath <> "" Then
            Dim PhotoStream As New System.IO.FileStream(sPhotoPath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim reader As New System.IO.BinaryReader(PhotoStream)
            ' PhotoStream.Length is a Long, which is narrowed to the Integer count that ReadBytes
            ' takes.
            ImageBytes = reader.ReadBytes(PhotoStream.Length)
            reader.Close()
            PhotoStream.Close()
            '
            ' Schrijven van bitmap naar database
            '
            Dim sqlQuery As String = "UPDATE " & sTableName & " SET " & sPhotoFldName & " =@Photo" & " WHERE " & IDfldName & "=" & iID
            ' This check runs after the file has been read, so the bytes are simply dropped when
            ' the configuration cannot be read.
            If Not GetSQLconnectionString() Then Return
            Dim sqlConnect As System.Data.SqlClient.SqlConnection = Nothing
            Try
                sqlConnect = New System.Data.SqlClient.SqlConnection(strSQLConn)
                sqlConnect.Open()
                Dim sqlcmd As New System.Data.SqlClient.SqlCommand(sqlQuery, sqlConnect)
                ' Declared as SqlDbType.Image with a size equal to the number of bytes read.
                Dim sqlphoto As System.Data.Sqlclient.SqlParameter = sqlcmd.Parameters.Add("@Photo", System.Data.SqlDbType.Image, ImageBytes.Length)
                sqlphoto.Value = ImageBytes
                sqlcmd.ExecuteNonQuery()
                sqlConnect.Close()
            Catch ex As Exception
                ' Failures to open the connection or run the UPDATE are only reported in a message
                ' box, and the method returns normally.
                PMmisc.msgBoxError("Fout bij het maken van de verbinding met de database via de SQL parameter connection!" & _
                                    Environment.NewLine & Environment.NewLine & _
                                    "De procedure is afgebroken." & _
                                    Environment.NewLine & Environment.NewLine & _
                                    ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Finally
                If sqlConnect IsNot Nothing Then sqlConnect.Dispose()
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Only .jpg files are offered. The result of ShowDialog is ignored, so a cancelled dialog
    ''' returns the dialog's empty FileName.
    ''' </summary>
    Private Function GetPhotoPath() As String
        Dim FileName As String = ""
        Dim pOD1 As New Microsoft.Win32.OpenFileDialog
        pOD1.Filter = "JPEG Files|*.jpg"
        pOD1.ShowDialog()
        FileName = pOD1.FileName
        Return FileName
    End Function

    ''' <summary>
    ''' Fills strSQLConn from the configuration service. Integrated security is used when IsTrusted
    ''' prints as True; otherwise the configured user name and password are used. Any exception
    ''' while reading the configuration is shown to the user and returns False, which makes callers
    ''' stop before connecting.
    ''' </summary>
    Private Function GetSQLconnectionString() As Boolean
        Try
            If BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.IsTrusted.ToString = "True" Then
                strSQLConn = "INTEGRATED SECURITY=SSPI;" & _
                    "PERSIST SECURITY INFO=FALSE;" & _
                    "INITIAL CATALOG=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" & _
                    "DATA SOURCE=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam
            Else
                strSQLConn = "INITIAL CATALOG=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.DataBaseNaam & ";" & _
                    "DATA SOURCE=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.ServerNaam & ";" & _
                    "USER ID=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.GebruikersNaam & ";" & _
                    "PASSWORD=" & BRANODEX.Configuration.ConfigService.Current.DataBaseDetails.Wachtwoord
            End If
            Return True
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het creëren van de SQL connection string!" & _
                                Environment.NewLine & Environment.NewLine & _
                                "De procedure is afgebroken." & _
                                Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Return False
        End Try
    End Function
End Class

''' <summary>
''' Turns a bound value's text into a brush: a lone dash gives black, a negative number gives dark
''' red, any other number gives black, and unparsable text gives Nothing.
''' </summary>
Public Class clsBrushConverters
    Implements System.Windows.Data.IValueConverter


    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        ' Answers only when the binding target is a Brush; every other target type gets Nothing.
        If Not targetType Is GetType(System.Windows.Media.Brush) Then
            Return Nothing
        End If

        Dim myValue As String = value.ToString
        If myValue = "-" Then Return System.Windows.Media.Brushes.Black
        Dim myDouble As Double

        ' Spaces are removed only when a sign is present, so + 5 becomes +5 and - 3 becomes -3,
        ' both of which parse.
        If myValue.Contains("+") Then myValue = myValue.Replace(" ", "")

        'Controleer eerste of er een negatief getal aanwezig is
        '
        If myValue.Contains("-") Then myValue = myValue.Replace(" ", "")

        'Selecteer de kleur
        '
        Try
            ' Double.Parse uses the current thread culture, not the culture argument passed to
            ' Convert. For example, -3 gives DarkRed and +5 gives Black.
            myDouble = Double.Parse(myValue)
            If myDouble < 0 Then
                Return Windows.Media.Brushes.DarkRed
            Else
                Return Windows.Media.Brushes.Black
            End If

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        Throw New NotSupportedException

    End Function

End Class
''' <summary>
''' Maps the five colour names Wit, Blauw, Rood, Geel and Groen to brushes built from the same
''' strings the Fill methods below use. Any other text gives Nothing, and an exception is swallowed
''' so the function also ends with Nothing.
''' </summary>
Public Class clsValueToBrushConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If Not targetType Is GetType(System.Windows.Media.Brush) Then
            Return Nothing
        End If
        Try
            Dim t_Color As String = value.ToString
            Dim oBrushConverter As New System.Windows.Media.BrushConverter
            If t_Color = "Wit" Then Return TryCast(oBrushConverter.ConvertFrom("WhiteSmoke"), System.Windows.Media.Brush)
            If t_Color = "Blauw" Then Return TryCast(oBrushConverter.ConvertFrom("#FF2980B9"), System.Windows.Media.Brush)
            If t_Color = "Rood" Then Return TryCast(oBrushConverter.ConvertFrom("#FFE74C3C"), System.Windows.Media.Brush)
            If t_Color = "Geel" Then Return TryCast(oBrushConverter.ConvertFrom("#FFF39C12"), System.Windows.Media.Brush)
            If t_Color = "Groen" Then Return TryCast(oBrushConverter.ConvertFrom("#FF27AE60"), System.Windows.Media.Brush)
            Return Nothing
        Catch
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        Throw New NotSupportedException

    End Function

    ''' <summary>
    ''' The checks run in order and the first match wins. With contract hours of 8, entered hours of
    ''' 6 give yellow, 8 give green, 10 give blue and 0 give red. With contract hours of 0, entered
    ''' hours of 0 give white, 3 give blue and -1 give red. When no check matches, for example with
    ''' a NaN contract value, the rectangle keeps its current fill.
    ''' </summary>
    Public Sub BepaalRectangleKleur(ByVal myRectangle As System.Windows.Shapes.Rectangle, ByVal iContractUren As Double, ByVal iOpgevoerdeUren As Double)

        '   Rectangle_Wit = Uren niet opgegeven
        '   Rectangle_Rood = Ingegeven uren lager dan contracturen
        '   Rectangle_Geel = Ingegeven uren hoger dan contracturen
        '   Rectangle_Groen = Ingegeven uren gelijk met contracturen
        '   Rectangle_Blauw = Contract uren=0 ingegeven uren > 0
        '
        If iContractUren = 0 AndAlso iOpgevoerdeUren = 0 Then FillWhite(myRectangle) : Return
        If iContractUren = 0 And iOpgevoerdeUren > 0 Then FillBlue(myRectangle) : Return
        If iContractUren = 0 And iOpgevoerdeUren < 0 Then FillRed(myRectangle) : Return
        If iContractUren <> 0 And iOpgevoerdeUren = 0 Then FillRed(myRectangle) : Return
        If iContractUren <> 0 And iOpgevoerdeUren <> 0 AndAlso iContractUren > iOpgevoerdeUren Then FillYellow(myRectangle) : Return
        If iContractUren <> 0 And iOpgevoerdeUren <> 0 AndAlso iContractUren = iOpgevoerdeUren Then FillGreen(myRectangle) : Return
        If iContractUren <> 0 And iOpgevoerdeUren <> 0 AndAlso iContractUren < iOpgevoerdeUren Then FillBlue(myRectangle) : Return
    End Sub
    ''' <summary>
    ''' Each Fill method builds a new BrushConverter and a new brush on every call, rather than
    ''' sharing one.
    ''' </summary>
    Private Sub FillWhite(ByVal rectangle As System.Windows.Shapes.Rectangle)
        Dim oBrushConverter As New System.Windows.Media.BrushConverter
        rectangle.Fill = TryCast(oBrushConverter.ConvertFrom("WhiteSmoke"), System.Windows.Media.Brush)
    End Sub
    Private Sub FillRed(ByVal rectangle As System.Windows.Shapes.Rectangle)
        Dim oBrushConverter As New System.Windows.Media.BrushConverter
        rectangle.Fill = TryCast(oBrushConverter.ConvertFrom("#FFE74C3C"), System.Windows.Media.Brush)
    End Sub
    Private Sub FillYellow(ByVal rectangle As System.Windows.Shapes.Rectangle)
        Dim oBrushConverter As New System.Windows.Media.BrushConverter
        rectangle.Fill = TryCast(oBrushConverter.ConvertFrom("#FFF39C12"), System.Windows.Media.Brush)
    End Sub
    Private Sub FillGreen(ByVal rectangle As System.Windows.Shapes.Rectangle)
        Dim oBrushConverter As New System.Windows.Media.BrushConverter
        rectangle.Fill = TryCast(oBrushConverter.ConvertFrom("#FF27AE60"), System.Windows.Media.Brush)
    End Sub
    Private Sub FillBlue(ByVal rectangle As System.Windows.Shapes.Rectangle)
        Dim oBrushConverter As New System.Windows.Media.BrushConverter
        rectangle.Fill = TryCast(oBrushConverter.ConvertFrom("#FF2980B9"), System.Windows.Media.Brush)
    End Sub

End Class
''' <summary>
''' The value's text is converted implicitly to Boolean, so only True or False text works. True
''' gives a brush from a hex string and False gives DarkGreen. Any conversion failure returns the
''' Boolean False rather than a brush.
''' </summary>
Public Class clsBooleanToBrushConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If Not targetType Is GetType(System.Windows.Media.Brush) Then
            Return Nothing
        End If
        Try
            Dim t_Value As Boolean = value.ToString
            Dim oBrushConverter As New System.Windows.Media.BrushConverter
            Return If(t_Value, TryCast(oBrushConverter.ConvertFrom("#FF1F4467"), System.Windows.Media.Brush), Windows.Media.Brushes.DarkGreen)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        Throw New NotSupportedException

    End Function

End Class

''' <summary>
''' True gives Visible and False gives Hidden, which keeps the element's layout space. Text that is
''' not a Boolean leaves the default Visible. ConvertBack hands the value back unchanged.
''' </summary>
Public Class clsBooleanToVisibilityConverterStuks
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim theVisibility As Visibility = Visibility.Visible
        '
        ' True = zichtbaar 
        ' False = onzichtbaar
        '
        Try
            If Boolean.Parse(value.ToString) Then
                theVisibility = Visibility.Visible
            Else
                theVisibility = Visibility.Hidden
            End If
        Catch ex As Exception

        End Try
        Return theVisibility
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function

End Class
''' <summary>
''' The inverse of the previous converter: True gives Hidden and False gives Visible, and unparsable
''' text still gives Visible.
''' </summary>
Public Class clsBooleanToVisibilityConverterAantal
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim theVisibility As Visibility = Visibility.Visible
        '
        ' True = onzichtbaar 
        ' False = zichtbaar
        '
        Try
            If Boolean.Parse(value.ToString) Then
                theVisibility = Visibility.Hidden
            Else
                theVisibility = Visibility.Visible
            End If
        Catch ex As Exception

        End Try
        Return theVisibility
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function

End Class

''' <summary>
''' A value that CInt turns into 0 is hidden and any other number is shown. Because CInt rounds, 0.4
''' also gives Hidden. A value that CInt cannot convert leaves the default Visible.
''' </summary>
Public Class clsBooleanToVisibilityConverter0waardeNaarStreepje
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim theVisibility As Visibility = Visibility.Visible
        '
        ' True = zichtbaar 
        ' False = onzichtbaar
        '
        Try
            If CInt(value) = 0 Then
                theVisibility = Visibility.Hidden
            Else
                theVisibility = Visibility.Visible
            End If
        Catch ex As Exception

        End Try
        Return theVisibility
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function

End Class


''' <summary>
''' Works out a GridView column width from the bound ListView.
''' </summary>
Public Class clsWidthConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal type As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If value Is Nothing Then
            Return Nothing
        End If

        ' The value sent to this converter from the binding is the listView control.
        Dim listView As ListView = TryCast(value, ListView)

        Dim gridView As GridView = TryCast(listView.View, GridView)

        Dim defaultMinimum As Integer = 0

        ' Check to see whether the parameter was specified in the XAML and cannot be converted to an integer.
        If parameter IsNot Nothing AndAlso Not Integer.TryParse(parameter.ToString(), defaultMinimum) Then
            Dim percentage As String = parameter.ToString()
            Dim parsedPercentage As Double = Double.Parse(percentage.Substring(0, percentage.Length - 1))

            ' If parsed successfully, return the percentage of the viewable listView.
            Return listView.ActualWidth * parsedPercentage / 100
        Else
            Dim otherColumnsWidth As Double = 0.0

            ' Calculate the total width of all columns except the last column.
            For i As Integer = 0 To gridView.Columns.Count - 2
                otherColumnsWidth += gridView.Columns(i).ActualWidth
            Next

            Dim docsWidth As Double = listView.ActualWidth - otherColumnsWidth

            ' Return the calculated value.
            If docsWidth > defaultMinimum Then
                Return docsWidth
            Else
                Return defaultMinimum
            End If
        End If
    End Function

    Public Function ConvertBack(ByVal o As Object, ByVal type As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotSupportedException
    End Function
End Class

''' <summary>
''' Only the exact text " Totalen:", with its leading space, gives Bold; any other text gives
''' Normal. Both results are returned as strings, not FontWeight values. An exception returns the
''' Boolean False.
''' </summary>
Public Class clsFontWeightConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If Not targetType Is GetType(System.Windows.FontWeight) Then
            Return Nothing
        End If
        Try
            Dim t_Value As String = value.ToString
            Return If(t_Value = " Totalen:", "Bold", "Normal")

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        ' Unlike the other converters, this ConvertBack throws NotImplementedException rather than
        ' NotSupportedException.
        Throw New NotImplementedException()

    End Function


End Class

End Namespace
