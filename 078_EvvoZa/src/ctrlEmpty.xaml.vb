Imports System.Windows.Controls

Partial Public Class ctrlEmpty
    Inherits UserControl

    ''' <summary>
    ''' Only builds the XAML layout; no button click handlers are attached here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


    End Sub
End Class
