' Lets the user step through the weeks of a year for day approval, using a year combo box, a week
' combo box, previous and next buttons, and a jump to the current week. Each path sets the year
' and week text, then calls GetWeekDatums followed by VulStatussenWeekLijst to reload dates and
' statuses. sLaatsteWeek is the last week number of the selected year, and while priv_bEersteKeer
' is True the selection events skip both reloads.
Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports BRANODEX.Controls.FilteredComboBox
Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Used as the final week when stepping across a year boundary in either direction.
    ''' </summary>
    Private sLaatsteWeek As String
#Region "Week-keuze"

    ''' <summary>
    ''' A new year rebuilds the week list and starts at week 1.
    ''' </summary>
    Private Sub cmbJaar_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        VulWeekLijst()
        Me.WeekComboBox.Text = "1"
        If Not priv_bEersteKeer Then GetWeekDatums()
        If Not priv_bEersteKeer Then VulStatussenWeekLijst()
    End Sub

    Private Sub cmbWeek_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        If Not priv_bEersteKeer Then GetWeekDatums()
        If Not priv_bEersteKeer Then VulStatussenWeekLijst()
    End Sub

    Private Sub btnVorige_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim _jaar As Integer = CInt(CType(cmbJaar.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString())
        Dim _sHuidigeWeek As Integer = 0
        Dim _sHuidigeJaar As Integer = 0
        BRANODEX.Services.DateService.GetWeekNumber(Date.Now, _sHuidigeWeek, _sHuidigeJaar)
        Dim _week As Integer = CInt(Me.WeekComboBox.Text)
        ' The handler is detached so that setting the week text does not trigger
        ' cmbWeek_SelectionChanged and an extra reload; a single reload runs after it is
        ' reattached.
        RemoveHandler WeekComboBox.SelectionChanged, AddressOf cmbWeek_SelectionChanged
        If _week <> 1 Then
            _week = _week - 1
            Me.WeekComboBox.Text = _week
        Else
            _jaar = _jaar - 1
            ' Stepping back stops five years before the current week-year; at that limit the year
            ' and week stay unchanged, but the reload below still runs.
            If _jaar >= (_sHuidigeJaar - 5) Then
                Me.cmbJaar.Text = _jaar
                VulWeekLijst()
                'De laatste week van het vorige jaar moet geselecteerd worden
                Me.WeekComboBox.Text = sLaatsteWeek
            End If
        End If
        AddHandler WeekComboBox.SelectionChanged, AddressOf cmbWeek_SelectionChanged
        GetWeekDatums()
        VulStatussenWeekLijst()
    End Sub

    Private Sub btnVolgende_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim _jaar As Integer = CInt(CType(cmbJaar.SelectedItem, System.Windows.Controls.ComboBoxItem).Content.ToString())
        Dim _sHuidigeWeek As Integer = 0
        Dim _sHuidigeJaar As Integer = 0
        BRANODEX.Services.DateService.GetWeekNumber(Date.Now, _sHuidigeWeek, _sHuidigeJaar)

        Dim _week As Integer = CInt(Me.WeekComboBox.Text)
        RemoveHandler WeekComboBox.SelectionChanged, AddressOf cmbWeek_SelectionChanged
        If _week <> CInt(sLaatsteWeek) Then
            _week = _week + 1
            Me.WeekComboBox.Text = _week
        Else
            _jaar = _jaar + 1
            ' Stepping forward allows at most one year past the current week-year; from the last
            ' week of year Y, the next click shows week 1 of Y+1.
            If _jaar <= _sHuidigeJaar + 1 Then
                Me.cmbJaar.Text = _jaar
                VulWeekLijst()
                Me.WeekComboBox.Text = "1"
            End If
        End If
        AddHandler WeekComboBox.SelectionChanged, AddressOf cmbWeek_SelectionChanged
        GetWeekDatums()
        VulStatussenWeekLijst()
    End Sub
#End Region

    Private Sub cmdTerugNaarHuidigeWeek_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim sHuidigeJaar As Integer = 0
        Dim sHuidigeWeek As Integer = 0
        ' Both week and year come from one call, so they describe the same week-year.
        BRANODEX.Services.DateService.GetWeekNumber(Date.Now, sHuidigeWeek, sHuidigeJaar)
        Me.cmbJaar.Text = sHuidigeJaar.ToString
        Me.WeekComboBox.Text = sHuidigeWeek.ToString
        GetWeekDatums()
        VulStatussenWeekLijst()
    End Sub

    ''' <summary>
    ''' While True, selection changes skip the reloads.
    ''' </summary>
    Private priv_bEersteKeer As Boolean

End Class
End Namespace
