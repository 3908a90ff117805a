' Builds a leave-booking calendar by filling each month's check boxes with day numbers, then marks
' public holidays on them. InitieerKalenderPerMaand lays out one month: it blanks the slots before
' and after the month and gives each real day a label, a day-month-year Tag and a tooltip.
' VulDagWaardenFeestdagen must run after the months are laid out, because it reads those Tags
' back. It compares them to a holiday table held in the shared PMdt field.
Imports System.Globalization
Imports System.Windows.Controls
Imports System.Windows.Media
Imports BRANODEX

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' The month is looked up in grdMaanden as a child Grid named "grd" plus sWelke. Inside it, a
    ''' WrapPanel named "wrap" plus sWelke holds check boxes named "chkMa" plus sWelke plus a slot
    ''' number from 1 to 42. Every child of that panel is cast to CheckBox.
    ''' </summary>
    Private Sub InitieerKalenderPerMaand(ByVal bDefaultJN As Boolean, ByVal sWelke As String,
                                            ByVal sEersteDag As String, ByVal dDate As Date,
                                            ByVal iMonth As Integer, ByVal iYear As Integer)
        Dim iDayStart As Integer = 0
        Dim iDayStop As Integer

        ' The first weekday maps to the slot of day 1: Monday gives 1 and Saturday gives 6. Sunday
        ' and any unmatched text both give 7.
        Select Case sEersteDag
            Case "Monday" : iDayStart = 1
            Case "Tuesday" : iDayStart = 2
            Case "Wednesday" : iDayStart = 3
            Case "Thursday" : iDayStart = 4
            Case "Friday" : iDayStart = 5
            Case "Saturday" : iDayStart = 6
            Case Else : iDayStart = 7
        End Select
        ' iDayStop is one past the last day's slot. For example, a 31-day month starting on
        ' Wednesday gets iDayStart 3 and iDayStop 34. Slots 1 and 2 are blanked, slots 3 to 33
        ' hold days 1 to 31, and slots 34 to 42 are blanked.
        iDayStop = CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(iYear, iMonth) + iDayStart
        Dim sCheckBoxName As String = "chkMa" & sWelke
        Dim sWrapName As String = "wrap" & sWelke

        Dim monthGrid As Grid = Nothing
        For Each grd In grdMaanden.Children
            If TypeOf (grd) Is Grid Then
                Dim MyGrid As Grid = grd
                If MyGrid.Name = "grd" & sWelke Then
                    monthGrid = MyGrid
                End If
            End If
        Next
        For Each wrp In monthGrid.Children
            If TypeOf (wrp) Is WrapPanel Then
                Dim MyWrap As WrapPanel = wrp
                If MyWrap.Name = sWrapName Then
                    ' Leading slots are disabled, checked and given an empty Tag. The empty Tag is
                    ' what makes the holiday pass skip them.
                    For x = 1 To iDayStart - 1
                        For Each chk In MyWrap.Children
                            Dim MyCheckBox As CheckBox = chk
                            If MyCheckBox.Name = sCheckBoxName & x Then
                                MyCheckBox.Content = ""
                                MyCheckBox.IsEnabled = False
                                MyCheckBox.IsChecked = True
                                MyCheckBox.Tag = ""
                                MyCheckBox.Opacity = 1
                            End If
                        Next
                    Next
                    ' Trailing slots get the same blank treatment, from iDayStop up to the fixed
                    ' last slot, 42.
                    For x = iDayStop To 42
                        For Each chk In MyWrap.Children
                            Dim MyCheckBox As CheckBox = chk
                            If MyCheckBox.Name = sCheckBoxName & x Then
                                MyCheckBox.Content = ""
                                MyCheckBox.IsEnabled = False
                                MyCheckBox.IsChecked = True
                                MyCheckBox.Tag = ""
                                MyCheckBox.Opacity = 1
                            End If
                        Next
                    Next
                    ' beldag counts real days as the slots advance, so slot iDayStart becomes day
                    ' 1.
                    Dim beldag As Integer = 0
                    For x = iDayStart To iDayStop - 1
                        For Each chk In MyWrap.Children
                            Dim MyCheckBox As CheckBox = chk
                            If MyCheckBox.Name = sCheckBoxName & x Then
                                beldag = beldag + 1
                                MyCheckBox.IsEnabled = True
                                Dim p As String = CStr(beldag)
                                ' Single-digit days get a leading space so every label is two
                                ' characters wide, for example " 5".
                                If p.Length < 2 Then p = " " & p
                                Dim myBlack As New SolidColorBrush(Colors.Black)
                                MyCheckBox.Foreground = myBlack
                                MyCheckBox.Content = p
                                ' The Tag holds the day as text in day-month-year order. The holiday
                                ' pass parses the same text again in that order.
                                MyCheckBox.Tag = p & "-" & CStr(iMonth) & "-" & CStr(iYear)
                                Dim da As Date = New Date(iYear, iMonth, beldag)
                                Select Case da.DayOfWeek
                                    ' DayOfWeek counts Sunday as 0 and Saturday as 6. Weekend days
                                    ' are shown at half opacity, with "Weekend" above the date in
                                    ' the tooltip.
                                    Case Is = 6, 0 'DayOfWeek starts by sunday
                                        MyCheckBox.Opacity = 0.5
                                        MyCheckBox.ToolTip = "Weekend" + Environment.NewLine + MyCheckBox.Tag.ToString
                                    Case Else
                                        MyCheckBox.Opacity = 1
                                        MyCheckBox.ToolTip = MyCheckBox.Tag.ToString
                                End Select

                                ' Real days start unchecked, while padding slots stay checked and
                                ' disabled.
                                MyCheckBox.IsChecked = False
                            End If
                        Next
                    Next
                End If
            End If
        Next
    End Sub

    Private Sub VulDagWaardenFeestdagen()
        Dim sSQLfd As String
        ' Fetches the holiday rows whose ID lies within one of pub_iJaar on either side, so the
        ' query covers pub_iJaar - 1 to pub_iJaar + 1.
        sSQLfd = " SELECT * FROM DatumTabelFeestdagen WHERE ID BETWEEN " & pub_iJaar - 1 & " AND " & pub_iJaar + 1 & ""

        PMdt = New DataTable
        ' If the query throws, the method returns quietly and the calendar keeps its weekend
        ' marking without holiday marks.
        Try
            PMdb.GetData(sSQLfd, PMdt)
        Catch ex As Exception
            Dim o = ex
            Return
        End Try

        Dim monthGrid As Grid = Nothing
        ' Unlike the month setup, this pass walks every Grid in grdMaanden and every WrapPanel
        ' inside each one, regardless of name.
        For Each grd In grdMaanden.Children
            If TypeOf (grd) Is Grid Then
                monthGrid = grd
                For Each wrp In monthGrid.Children
                    If TypeOf (wrp) Is WrapPanel Then
                        Dim MyWrap As WrapPanel = wrp
                        For Each chk In MyWrap.Children
                            Dim MyCheckBox As CheckBox = chk
                            ' Slots with a null or empty Tag are the blank padding and are
                            ' skipped.
                            If Not MyCheckBox.Tag Is Nothing AndAlso MyCheckBox.Tag.ToString <> "" Then
                                ' The Tag text written by InitieerKalenderPerMaand is turned back
                                ' into a date for the comparison.
                                Dim dDate As Date = clsFuncties.DatumUitDagTag(MyCheckBox.Tag)
                                If PMdb.ErrorCount <= 0 Then
                                    ' The filter matches a row when any of the ten holiday columns
                                    ' equals the date. The date is inserted as text, so the row
                                    ' filter must read it in the same format.
                                    For Each da As DataRow In PMdt.Select("Nieuwjaarsdag='" & dDate & "' OR [1ePaasdag]='" & dDate & "' OR [2ePaasdag]='" & dDate &
                                                                          "' OR Koninginnedag='" & dDate & "' OR Bevrijdingsdag='" & dDate & "' OR Hemelvaartsdag='" & dDate &
                                                                          "' OR [1ePinksterdag]='" & dDate & "' OR [2ePinksterdag]='" & dDate & "' OR [1eKerstdag]='" & dDate & "' OR [2eKerstdag]='" & dDate & "'")
                                        ' A holiday gets the same half opacity as a weekend.
                                        MyCheckBox.Opacity = 0.5
                                        ' Each matching column puts its name above the existing
                                        ' tooltip. A day matched by several columns stacks several
                                        ' names, with the last one checked on top.
                                        If CDate(da("Nieuwjaarsdag")) = dDate Then MyCheckBox.ToolTip = "Nieuwjaarsdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("1ePaasdag")) = dDate Then MyCheckBox.ToolTip = "1e Paasdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("2ePaasdag")) = dDate Then MyCheckBox.ToolTip = "2e Paasdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        ' The Koninginnedag column is shown with the label
                                        ' "Koningsdag".
                                        If CDate(da("Koninginnedag")) = dDate Then MyCheckBox.ToolTip = "Koningsdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("Bevrijdingsdag")) = dDate Then MyCheckBox.ToolTip = "Bevrijdingsdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("Hemelvaartsdag")) = dDate Then MyCheckBox.ToolTip = "Hemelvaartsdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("1ePinksterdag")) = dDate Then MyCheckBox.ToolTip = "1e Pinksterdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("2ePinksterdag")) = dDate Then MyCheckBox.ToolTip = "2e Pinksterdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("1eKerstdag")) = dDate Then MyCheckBox.ToolTip = "1e Kerstdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                        If CDate(da("2eKerstdag")) = dDate Then MyCheckBox.ToolTip = "2e Kerstdag" + Environment.NewLine + MyCheckBox.ToolTip.ToString
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub

End Class
