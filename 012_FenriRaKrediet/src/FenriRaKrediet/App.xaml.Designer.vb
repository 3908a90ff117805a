Namespace FenriRaKrediet
Partial Public Class Application

    Friend ReadOnly Property Info As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        <Global.System.Diagnostics.DebuggerHidden()> _
        Get
            Dim Return_Value As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly)
            Return Return_Value
        End Get
    End Property
End Class
End Namespace
