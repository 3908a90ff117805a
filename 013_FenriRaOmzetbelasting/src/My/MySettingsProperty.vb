Namespace My

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming the module, and
    ''' DebuggerNonUserCode makes the debugger treat the property as non-user code.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")>
        Friend ReadOnly Property Settings() As MySettings
            Get
                ' My.Settings resolves to the shared MySettings.Default instance.
                Return MySettings.Default
            End Get
        End Property

    End Module

End Namespace
