Namespace My

    ''' <summary>
    ''' My.Application of a WPF program: the running Application, whose Info the program reads.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MyWpfExtension

        Friend ReadOnly Property Application() As Global.FenriRaFacturenExport.Application
            Get
                Return CType(Global.System.Windows.Application.Current, Global.FenriRaFacturenExport.Application)
            End Get
        End Property

    End Module

End Namespace
