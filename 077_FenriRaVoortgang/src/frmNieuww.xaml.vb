Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Style for the annotation text cells, forwards focus to the annotation handler
    ''' </summary>
    Private Function CreateAantekeningTextStyle() As Style
        Dim stijl As New Style(GetType(TextBlock))
        ' Every element given this style gets the handler; setters must be added before the style
        ' is applied, because WPF seals a style once used.
        stijl.Setters.Add(New EventSetter(UIElement.GotFocusEvent, New RoutedEventHandler(AddressOf txtColAantekening_GotFocus)))
        Return stijl
    End Function
End Class
