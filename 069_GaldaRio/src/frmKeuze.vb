Option Strict Off

Imports BRANODEX.Configuration.Configurations
Imports BRANODEX.Services.Services

Partial Public Class frmKeuze
    Inherits System.Windows.Forms.Form

    Private m_Keuze As Integer = 0
    Private NieuweAdministratie As Boolean = False

    ''' <summary>
    ''' InitializeComponent must come before any code that reads a control field, because each field
    ''' is Nothing until it creates the control.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Managed members are released only when disposing is True, because during finalization they
    ''' may already have been collected. The base call runs on both paths so the form's own
    ''' resources are always freed.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the designer added no component that needs disposing,
            ' so the check prevents a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs last, after the components are disposed, so the form releases its own
        ' resources only once nothing it holds still needs them.
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer

#Region " Windows Form Designer generated code "

#End Region
End Class
