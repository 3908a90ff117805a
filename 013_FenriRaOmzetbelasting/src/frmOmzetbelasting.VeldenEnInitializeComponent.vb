' Declares the window's named controls as fields and loads its XAML layout, after which
' LoadComponent has filled those fields by name from the markup; the fields stay Nothing until
' InitializeComponent has run.
Partial Public Class VatReturnWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged
    Implements System.Windows.Markup.IComponentConnector

    Friend WithEvents txtMessageReferenceSupplierVAT As System.Windows.Controls.TextBox

    Friend WithEvents chkAangifteConsulent As System.Windows.Controls.RadioButton

    Friend WithEvents txtNameContactSupplierDeclarant As System.Windows.Controls.TextBox

    Friend WithEvents txtIdentificationServicebureau As System.Windows.Controls.TextBox

    Friend WithEvents txtNameContactSupplierServicebureau As System.Windows.Controls.TextBox

    Friend WithEvents txtTelephoneNumberContactSupplierServicebureau As System.Windows.Controls.TextBox

    Friend WithEvents cmdControleren As System.Windows.Controls.Button

    Friend WithEvents cmdVerzenden As System.Windows.Controls.Button

    ''' <summary>
    ''' Set on the first InitializeComponent call, so any later call returns early without loading
    ''' the XAML a second time.
    ''' </summary>
    Private _contentLoaded As Boolean

    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        Dim resourceLocater As System.Uri = New System.Uri("/BRANODEX-FlameOmzetbelasting;component/frmomzetbelasting.xaml", System.UriKind.Relative)

        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub
End Class
