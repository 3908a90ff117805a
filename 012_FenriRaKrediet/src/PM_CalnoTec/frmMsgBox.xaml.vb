Namespace PM_CalnoTec
''' <summary>
''' Layout and named fields come from the XAML.
''' </summary>
Public Class frmMsgBox

    ''' <summary>
    ''' Closes this message after the given number of seconds without blocking the UI thread, and
    ''' then resets the wait cursor.
    ''' </summary>
    Public Sub SluitNa(seconden As Integer)
        Dim tmrSluiten As New System.Windows.Threading.DispatcherTimer With {.Interval = TimeSpan.FromSeconds(seconden)}
        AddHandler tmrSluiten.Tick, Sub(s, ev)
                                        tmrSluiten.Stop()
                                        Close()
                                        System.Windows.Input.Mouse.OverrideCursor = Nothing
                                    End Sub
        tmrSluiten.Start()
    End Sub
End Class
End Namespace
