Imports System.ComponentModel
Imports System.Windows.Controls.Primitives

Namespace Global.SortableWPFGridView.ColumnProperties

    ''' <summary>
    ''' GridView.SortKey on a plain GridViewColumn names the field its list sorts on when that column's header is clicked; a
    ''' second click on the same header sorts the other way round.
    ''' </summary>
    Public NotInheritable Class GridView

        Public Shared ReadOnly SortKeyProperty As DependencyProperty = DependencyProperty.RegisterAttached("SortKey",
            GetType(String), GetType(GridView), New PropertyMetadata(Nothing))

        Shared Sub New()
            EventManager.RegisterClassHandler(GetType(ListView), ButtonBase.ClickEvent, New RoutedEventHandler(AddressOf OnHeaderClick))
        End Sub

        Public Shared Function GetSortKey(element As DependencyObject) As String
            Return CStr(element.GetValue(SortKeyProperty))
        End Function

        Public Shared Sub SetSortKey(element As DependencyObject, value As String)
            element.SetValue(SortKeyProperty, value)
        End Sub

        Private Shared Sub OnHeaderClick(sender As Object, e As RoutedEventArgs)
            Dim header As GridViewColumnHeader = TryCast(e.OriginalSource, GridViewColumnHeader)
            If header Is Nothing OrElse header.Column Is Nothing Then Return
            Dim key As String = GetSortKey(header.Column)
            If String.IsNullOrEmpty(key) Then Return
            Dim sorts As SortDescriptionCollection = CType(sender, ListView).Items.SortDescriptions
            Dim direction As ListSortDirection = ListSortDirection.Ascending
            If sorts.Count > 0 AndAlso sorts(0).PropertyName = key AndAlso sorts(0).Direction = ListSortDirection.Ascending Then
                direction = ListSortDirection.Descending
            End If
            sorts.Clear()
            sorts.Add(New SortDescription(key, direction))
        End Sub

    End Class

End Namespace
