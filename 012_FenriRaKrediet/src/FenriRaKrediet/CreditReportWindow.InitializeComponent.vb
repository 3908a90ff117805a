' Loads this window's XAML markup through Application.LoadComponent at most once, then calls
' VeldenVerbinden after the markup is loaded.
Imports System.ComponentModel

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow : Inherits System.Windows.Window
    Implements INotifyPropertyChanged, System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Set on the first InitializeComponent call, so later calls return early instead of loading
    ''' the markup again.
    ''' </summary>
    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/BRANODEX-CalnoTec;component/fenrirakrediet/frmkrediet2016.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
        VeldenVerbinden()
    End Sub

End Class
End Namespace
