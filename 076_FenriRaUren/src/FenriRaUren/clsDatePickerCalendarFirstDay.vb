Imports System.Windows.Threading

Namespace FenriRaUren

''' <summary>
''' Setting IsMonthYearFirstDay to True on a picker turns it into a month picker that always stores the first day of
''' the chosen month; the counterpart of clsDatePickerCalendarLastDay.
''' </summary>
Public Class clsDatePickerCalendarFirstDay

    Public Shared IsMonthYearPropertyFirstDay As DependencyProperty = DependencyProperty.RegisterAttached("IsMonthYearFirstDay", GetType(Boolean), GetType(clsDatePickerCalendarFirstDay), New PropertyMetadata(AddressOf OnIsMonthYearChanged))

    Public Shared Function GetIsMonthYearFirstDay(ByVal dobj As DependencyObject) As Boolean
        Return CType(dobj.GetValue(IsMonthYearPropertyFirstDay), Boolean)
    End Function

    Public Shared Sub SetIsMonthYearFirstDay(ByVal dobj As DependencyObject, ByVal value As Boolean)
        dobj.SetValue(IsMonthYearPropertyFirstDay, value)
    End Sub

    Private Shared Sub OnIsMonthYearChanged(ByVal dobj As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim datePicker = CType(dobj, DatePicker)
        Application.Current.Dispatcher.BeginInvoke(DispatcherPriority.Loaded, New Action(Of DatePicker, DependencyPropertyChangedEventArgs)(AddressOf SetCalendarEventHandlers), datePicker, New Object() {e})
    End Sub

    Private Shared Sub SetCalendarEventHandlers(ByVal datePicker As DatePicker, ByVal e As DependencyPropertyChangedEventArgs)
        If e.NewValue Is e.OldValue Then Return
        If CBool(e.NewValue) Then
            AddHandler datePicker.CalendarOpened, AddressOf DatePickerOnCalendarOpened
            AddHandler datePicker.CalendarClosed, AddressOf DatePickerOnCalendarClosed
        Else
            RemoveHandler datePicker.CalendarOpened, AddressOf DatePickerOnCalendarOpened
            RemoveHandler datePicker.CalendarClosed, AddressOf DatePickerOnCalendarClosed
        End If
    End Sub

    Private Shared Sub DatePickerOnCalendarOpened(ByVal sender As Object, ByVal routedEventArgs As RoutedEventArgs)
        Dim calendar = GetDatePickerCalendar(sender)
        calendar.DisplayMode = CalendarMode.Year
        AddHandler calendar.DisplayModeChanged, AddressOf CalendarOnDisplayModeChanged
    End Sub

    Private Shared Sub DatePickerOnCalendarClosed(ByVal sender As Object, ByVal routedEventArgs As RoutedEventArgs)
        Dim calendar = GetDatePickerCalendar(sender)
        CType(sender, DatePicker).SelectedDate = calendar.SelectedDate
        RemoveHandler calendar.DisplayModeChanged, AddressOf CalendarOnDisplayModeChanged
    End Sub

    Private Shared Sub CalendarOnDisplayModeChanged(ByVal sender As Object, ByVal e As CalendarModeChangedEventArgs)
        Dim calendar = CType(sender, Calendar)
        If calendar.DisplayMode <> CalendarMode.Month Then Return
        calendar.SelectedDate = New DateTime(calendar.DisplayDate.Year, calendar.DisplayDate.Month, 1)
        ' The calendar sits in the picker's popup; closing the drop-down copies the date into the picker.
        CType(CType(calendar.Parent, Primitives.Popup).TemplatedParent, DatePicker).IsDropDownOpen = False
    End Sub

    Private Shared Function GetDatePickerCalendar(ByVal sender As Object) As Calendar
        Dim dp = CType(sender, DatePicker)
        Return CType(CType(dp.Template.FindName("PART_Popup", dp), Primitives.Popup).Child, Calendar)
    End Function

End Class

End Namespace
