Namespace FenriRaUren

''' <summary>
''' A sortable list column that can be hidden: Visible = False narrows it to nothing, and Visible = True gives it back
''' the width it had (or its automatic width when it had none).
''' </summary>
Public Class GridViewColumnVisibility
    Inherits SortableWPFGridView.SortableGridViewColumn

    Public Shared ReadOnly VisibleProperty As DependencyProperty = DependencyProperty.Register("Visible", GetType(Boolean),
        GetType(GridViewColumnVisibility), New PropertyMetadata(True, AddressOf OnVisibleChanged))

    Private priv_dBreedte As Double = Double.NaN

    Public Property Visible As Boolean
        Get
            Return CBool(GetValue(VisibleProperty))
        End Get
        Set(value As Boolean)
            SetValue(VisibleProperty, value)
        End Set
    End Property

    Private Shared Sub OnVisibleChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim kolom As GridViewColumnVisibility = CType(d, GridViewColumnVisibility)
        If CBool(e.NewValue) Then
            kolom.Width = If(kolom.priv_dBreedte > 0, kolom.priv_dBreedte, Double.NaN)
        Else
            kolom.priv_dBreedte = kolom.Width
            kolom.Width = 0
        End If
    End Sub

End Class

End Namespace
