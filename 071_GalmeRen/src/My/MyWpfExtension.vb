Namespace My

    ''' <summary>
    ''' My.Application of a WPF program: the running App, whose Info the program reads.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MyWpfExtension

        Friend ReadOnly Property Application() As Global.GalmeRen.App
            Get
                Return CType(Global.System.Windows.Application.Current, Global.GalmeRen.App)
            End Get
        End Property

    End Module

End Namespace
