' Value converters for WPF bindings. Two of them turn a boolean, or any value whose text parses as
' one, into Visible or Hidden, one of them inverted. A third shows an element only while a
' selection index is not -1, and a fourth formats dates as day-month-year text. In the visibility
' converters, conversion failures are swallowed so the converter's starting value is returned, and
' ConvertBack returns the value unchanged.
Imports System.Windows.Data
Imports System.Windows

Namespace FenriRaKrediet.Kredietrapportage.Converters

Public Class BooleanToHiddenVisibility
    Implements IValueConverter


    ''' <summary>
    ''' Works on the text of the value, so True and "true" both give Visible. Null, or text that is
    ''' not a boolean, throws inside the Try and leaves the default Visible. Hidden keeps the
    ''' element's layout space, unlike Collapsed.
    ''' </summary>
    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        Dim val As Visibility = Visibility.Visible

        Try
            If Boolean.Parse(value.ToString) Then
                val = Visibility.Visible
            Else
                val = Visibility.Hidden
            End If
        Catch ex As Exception

        End Try

        Return val

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        Return value
    End Function

End Class

Public Class BooleanFalseToHiddenVisibility
    Implements IValueConverter


    ''' <summary>
    ''' The inverse of BooleanToHiddenVisibility: False gives Visible and True gives Hidden.
    ''' Unparseable or null input also falls back to Visible.
    ''' </summary>
    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        Dim val As Visibility = Visibility.Visible

        Try
            If Not Boolean.Parse(value.ToString) Then
                val = Visibility.Visible
            Else
                val = Visibility.Hidden
            End If
        Catch ex As Exception

        End Try

        Return val

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        Return value
    End Function

End Class

Public Class SelectedIndexToHiddenVisibility
    Implements IValueConverter


    ''' <summary>
    ''' -1 is the index a selector reports when no item is selected, so the element shows only while
    ''' something is selected. A value that CInt cannot convert leaves it Hidden.
    ''' </summary>
    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        Dim val As Visibility = Visibility.Hidden

        Try
            If CInt(value) <> -1 Then
                val = Visibility.Visible
            Else
                val = Visibility.Hidden
            End If
        Catch ex As Exception

        End Try

        Return val

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        Return value
    End Function

End Class

Public Class DateTimeConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        ' DBNull from a data row becomes an empty string. Otherwise the day and month are written
        ' without leading zeros and the year with four digits, separated by hyphens.
        If value Is DBNull.Value Then
            Convert = String.Empty
        Else
            Convert = CDate(value).ToString("d-M-yyyy")
        End If

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

        ' Parses with the current culture, not the culture argument, so the text must match the
        ' machine's date format.
        Return DateTime.Parse(value.ToString)
    End Function

End Class

End Namespace
