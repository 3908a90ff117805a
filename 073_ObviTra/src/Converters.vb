Imports System.Globalization
Imports System.Windows.Data

''' <summary>
''' Zet het pad in de Tag van een item van het personeelsdossier om in het icoon van dat item:
''' een map krijgt het mapicoon, een bestand het icoon van zijn extensie.
''' </summary>
Public Class TreeViewItemPicPathToSource
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        If value Is Nothing OrElse value.ToString = "" Then Return Nothing
        Dim sPad As String = value.ToString
        If System.IO.Directory.Exists(sPad) Then Return BRANODEX.TreeViewImages.GetImageFile(BRANODEX.TreeViewImages.TreeViewIcons.folder)
        Dim sSoort As String = BRANODEX.TreeViewImages.GetImageByType(System.IO.Path.GetExtension(sPad))
        Return BRANODEX.TreeViewImages.GetImageFile(CType([Enum].Parse(GetType(BRANODEX.TreeViewImages.TreeViewIcons), sSoort, True), BRANODEX.TreeViewImages.TreeViewIcons))
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotSupportedException()
    End Function
End Class

''' <summary>
''' Het icoon bij een Ja/Nee-waarde (zoals PDFJN van een lening): met document het PDF-icoon, zonder het icoon van een
''' (nog toe te voegen) document.
''' </summary>
Public Class Ja_NeeConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        Dim bJa As Boolean = value IsNot Nothing AndAlso (value.ToString = "Ja" OrElse value.ToString.Equals("True", StringComparison.OrdinalIgnoreCase))
        Return BRANODEX.TreeViewImages.GetImageFile(If(bJa, BRANODEX.TreeViewImages.TreeViewIcons.adobe, BRANODEX.TreeViewImages.TreeViewIcons.document))
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotSupportedException()
    End Function
End Class

''' <summary>
''' Zichtbaar als de waarde waar is (True, "True" of "Ja"), anders weggelaten.
''' </summary>
Public Class HasLNPConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        Dim bJa As Boolean = value IsNot Nothing AndAlso (value.ToString = "Ja" OrElse value.ToString.Equals("True", StringComparison.OrdinalIgnoreCase))
        Return If(bJa, Visibility.Visible, Visibility.Collapsed)
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotSupportedException()
    End Function
End Class
