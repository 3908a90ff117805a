' Two WPF binding converters turn a value into a Visibility by parsing its text as a Boolean:
' BooleanToVisibility shows on True and hides on False, and BooleanToHiddenVisibility does the
' reverse. Hidden keeps the element's layout space. Both hand the incoming value back unchanged
' when converting back.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows

Namespace Omzetbelasting.Converters

  Public Class BooleanToVisibility
    Implements IValueConverter
    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
      ' Visible is the fallback: a null value, or text that Boolean.Parse rejects such as "yes",
      ' raises inside the Try, is swallowed and leaves the element shown.
      Dim oReturn As Visibility = Visibility.Visible
      Try
        If Boolean.Parse(value.ToString) = True Then
          oReturn = Visibility.Visible
        Else
          oReturn = Visibility.Hidden
        End If
      Catch ex As Exception

      End Try
      Return oReturn

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
      Return value
    End Function
  End Class

  Public Class BooleanToHiddenVisibility
    Implements IValueConverter
    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
      ' The same fallback holds here, so unparsable input shows the element even though True would
      ' hide it.
      Dim oReturn As Visibility = Visibility.Visible
      Try
        If Boolean.Parse(value.ToString) = False Then
          oReturn = Visibility.Visible
        Else
          oReturn = Visibility.Hidden
        End If
      Catch ex As Exception

      End Try
      Return oReturn

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
      Return value
    End Function
  End Class


End Namespace
