''' <summary>
''' For controls in the cells of a list: with Enable set, the row of the control is selected when
''' the control gets the focus.
''' </summary>
Public Class GridFocusBehavior

    Public Shared ReadOnly EnableProperty As DependencyProperty = DependencyProperty.RegisterAttached("Enable", GetType(Boolean), GetType(GridFocusBehavior), New PropertyMetadata(False, AddressOf OnEnableChanged))

    Public Shared Function GetEnable(element As DependencyObject) As Boolean
        Return CBool(element.GetValue(EnableProperty))
    End Function

    Public Shared Sub SetEnable(element As DependencyObject, value As Boolean)
        element.SetValue(EnableProperty, value)
    End Sub

    Private Shared Sub OnEnableChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim element As UIElement = TryCast(d, UIElement)
        If element Is Nothing Then Return
        RemoveHandler element.GotFocus, AddressOf OnGotFocus
        If CBool(e.NewValue) Then AddHandler element.GotFocus, AddressOf OnGotFocus
    End Sub

    Private Shared Sub OnGotFocus(sender As Object, e As RoutedEventArgs)
        Dim obj As DependencyObject = CType(sender, DependencyObject)
        While obj IsNot Nothing AndAlso TypeOf obj IsNot ListViewItem
            obj = VisualTreeHelper.GetParent(obj)
        End While
        If obj IsNot Nothing Then CType(obj, ListViewItem).IsSelected = True
    End Sub

End Class
