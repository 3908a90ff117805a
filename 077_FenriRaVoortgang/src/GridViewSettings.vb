Imports System.ComponentModel
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Media

Namespace Global.SortableWPFGridView

    ''' <summary>
    ''' Header settings that a GridView takes through GridView.GridViewSettings: the font of the column headers, the margin
    ''' of the header row, and whether a sorted column shows its direction and its place in the sort order.
    ''' </summary>
    Public Class GridViewSettings
        Public Property ColumnHeadersFontSize As Double = 12
        Public Property ColumnHeadersFontWeight As FontWeight = FontWeights.Normal
        Public Property ColumnsPresenterMargin As Thickness
        Public Property ShowSortGlyph As Boolean = True
        Public Property ShowSortOrder As Boolean
    End Class

    ''' <summary>
    ''' Attached properties for a plain GridView. GridViewSettings styles its column headers and makes a click on a header
    ''' sort the list on that column (a second click the other way round; earlier sorts follow as the next keys);
    ''' IsSortingEnabled = False on a header leaves that column unsorted. A column sorts on the path of its
    ''' DisplayMemberBinding, else on its header text.
    ''' </summary>
    Public NotInheritable Class GridView

        Public Shared ReadOnly GridViewSettingsProperty As DependencyProperty = DependencyProperty.RegisterAttached("GridViewSettings",
            GetType(GridViewSettings), GetType(GridView), New PropertyMetadata(Nothing, AddressOf OnGridViewSettingsChanged))

        Public Shared ReadOnly IsSortingEnabledProperty As DependencyProperty = DependencyProperty.RegisterAttached("IsSortingEnabled",
            GetType(Boolean), GetType(GridView), New PropertyMetadata(True))

        Public Shared Function GetGridViewSettings(element As DependencyObject) As GridViewSettings
            Return CType(element.GetValue(GridViewSettingsProperty), GridViewSettings)
        End Function

        Public Shared Sub SetGridViewSettings(element As DependencyObject, value As GridViewSettings)
            element.SetValue(GridViewSettingsProperty, value)
        End Sub

        Public Shared Function GetIsSortingEnabled(element As DependencyObject) As Boolean
            Return CBool(element.GetValue(IsSortingEnabledProperty))
        End Function

        Public Shared Sub SetIsSortingEnabled(element As DependencyObject, value As Boolean)
            element.SetValue(IsSortingEnabledProperty, value)
        End Sub

        Private Shared Sub OnGridViewSettingsChanged(element As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim view As Controls.GridView = TryCast(element, Controls.GridView)
            Dim settings As GridViewSettings = TryCast(e.NewValue, GridViewSettings)
            If view Is Nothing OrElse settings Is Nothing Then Return
            Dim style As New Style(GetType(GridViewColumnHeader))
            style.Setters.Add(New Setter(Control.FontSizeProperty, settings.ColumnHeadersFontSize))
            style.Setters.Add(New Setter(Control.FontWeightProperty, settings.ColumnHeadersFontWeight))
            style.Setters.Add(New EventSetter(FrameworkElement.LoadedEvent, New RoutedEventHandler(
                Sub(sender, args)
                    Dim row As GridViewHeaderRowPresenter = Ancestor(Of GridViewHeaderRowPresenter)(CType(sender, DependencyObject))
                    If row IsNot Nothing Then row.Margin = settings.ColumnsPresenterMargin
                End Sub)))
            style.Setters.Add(New EventSetter(ButtonBase.ClickEvent, New RoutedEventHandler(Sub(sender, args) Sort(view, settings, TryCast(sender, GridViewColumnHeader)))))
            view.ColumnHeaderContainerStyle = style
        End Sub

        Private Shared Sub Sort(view As Controls.GridView, settings As GridViewSettings, header As GridViewColumnHeader)
            If header Is Nothing OrElse header.Column Is Nothing OrElse Not GetIsSortingEnabled(header) Then Return
            Dim list As ListView = Ancestor(Of ListView)(header)
            Dim path As String = SortPath(header.Column)
            If list Is Nothing OrElse String.IsNullOrEmpty(path) Then Return
            Dim sorts As SortDescriptionCollection = list.Items.SortDescriptions
            Dim index As Integer = sorts.ToList().FindIndex(Function(s) s.PropertyName = path)
            Dim direction As ListSortDirection = If(index = 0 AndAlso sorts(0).Direction = ListSortDirection.Ascending, ListSortDirection.Descending, ListSortDirection.Ascending)
            If index >= 0 Then sorts.RemoveAt(index)
            sorts.Insert(0, New SortDescription(path, direction))
            For Each column As GridViewColumn In view.Columns
                Dim place As Integer = sorts.ToList().FindIndex(Function(s) s.PropertyName = SortPath(column))
                Dim mark As String = ""
                If place >= 0 AndAlso settings.ShowSortGlyph Then mark &= If(sorts(place).Direction = ListSortDirection.Ascending, " ▲", " ▼")
                If place >= 0 AndAlso settings.ShowSortOrder Then mark &= " " & (place + 1).ToString
                column.HeaderStringFormat = If(mark = "", Nothing, "{0}" & mark)
            Next
        End Sub

        Private Shared Function SortPath(column As GridViewColumn) As String
            Dim binding As Binding = TryCast(column.DisplayMemberBinding, Binding)
            If binding IsNot Nothing AndAlso binding.Path IsNot Nothing Then Return binding.Path.Path
            Return TryCast(column.Header, String)
        End Function

        Private Shared Function Ancestor(Of T As DependencyObject)(element As DependencyObject) As T
            Do While element IsNot Nothing AndAlso Not TypeOf element Is T
                element = VisualTreeHelper.GetParent(element)
            Loop
            Return CType(element, T)
        End Function

    End Class

End Namespace
