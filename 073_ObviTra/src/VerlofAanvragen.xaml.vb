' Draws a leave calendar as a grid of month panels, each a WrapPanel of checkboxes named by month
' code and slot number. InitieerKalenderPerMaand lays one month onto its slots: slots outside the
' month are blanked and disabled, and day slots get the day number as Content and a day-month-year
' string as Tag. VulVerlofSchema resets every month with CleanVerlofSchema and then runs the fill
' passes in a fixed order, starting with VulDagWaardenFeestdagen. That pass reads the Tags back to
' mark public holidays and keeps its query result in the shared _dataTable field. Every pass finds
' its boxes by walking grdMaanden's children, so all of them rely on the naming and Tag layout set
' here.
Imports BRANODEX.File.DocMaker
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Data
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.ComponentModel

Partial Public Class SickLeavePlanningWindow
    Inherits Window

#Region "Form Load"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Reloads the displayed schedule. The clean runs first, and the holiday and planning passes
    ''' follow in that order. When pub_bIsPlanningVerwijderenJN is True, the hours pass and the
    ''' in-request pass are skipped.
    ''' </summary>
    Private Sub VulVerlofSchema()
#Enable Warning IDE1006 ' Naming Styles
        CleanVerlofSchema()
        'De DoEvents functie zorgt ervoor dat de user input van deze form actief blijft terwijl de code wordt uitgevoerd
        PMmisc.DoEvents()
        VulDagWaardenFeestdagen()
        VulDagWaardenPlanning()
        If Not pub_bIsPlanningVerwijderenJN Then
            VulDagWaardenUren()
            VulDagWaardenInAanvraag()
        End If
        ' Recomputes the virtual balance once for each year from pub_iJaar1 through pub_iJaar2,
        ' both included. The loop runs zero times when pub_iJaar2 is below pub_iJaar1.
        For i1 As Integer = pub_iJaar1 To pub_iJaar2
            BerekenVirtueelSaldo(i1)
        Next
    End Sub
#End Region '"Form Load"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Lays one month onto the slots of panel wrap&lt;sWelke&gt;, whose boxes are named
    ''' chkMa&lt;sWelke&gt; plus a slot number up to 42, with slot 1 as Monday. sEersteDag is the
    ''' English weekday name of the month's first day and picks that day's slot; an unknown name
    ''' falls to 7, like Sunday. When bDefaultJN is True and sWelke is "01", numbering starts at
    ''' pub_dBeginDatum's day instead of day 1, so that panel shows only the rest of the month.
    ''' </summary>
    Private Sub InitieerKalenderPerMaand(bDefaultJN As Boolean, sWelke As String, sEersteDag As String, dDate As Date, iMonth As Integer, iYear As Integer)
#Enable Warning IDE1006 ' Naming Styles
        'Volgnummer van de eerste dag van de maand in de week, zondag = 7
        Dim i_WeekLengtePlusEerste As Integer = 0
        Dim i_DagVanMaandVolgnummer1eDag As Integer = 0
        Dim i_AantalDagInMaanden As Integer
        Dim i_startMaand As Integer
        Select Case sEersteDag
            Case "Monday"
                i_WeekLengtePlusEerste = 1
            Case "Tuesday"
                i_WeekLengtePlusEerste = 2
            Case "Wednesday"
                i_WeekLengtePlusEerste = 3
            Case "Thursday"
                i_WeekLengtePlusEerste = 4
            Case "Friday"
                i_WeekLengtePlusEerste = 5
            Case "Saturday"
                i_WeekLengtePlusEerste = 6
            Case Else
                i_WeekLengtePlusEerste = 7
        End Select
        ' Holds one past the last day's slot and is computed before the start-day shift. Example:
        ' a 31-day month starting on Wednesday (3) gives 34, so days fill slots 3 to 33 and slots
        ' 34 to 42 are blanked.
        i_AantalDagInMaanden = CultureInfo.CurrentCulture.Calendar.GetDaysInMonth(iYear, iMonth) + i_WeekLengtePlusEerste
        i_DagVanMaandVolgnummer1eDag = pub_dBeginDatum.Day
        If bDefaultJN Then
            If sWelke = "01" Then
                ' Example: the month starts on Wednesday (3) and pub_dBeginDatum is the 15th. The
                ' first shown slot becomes 3 + 15 - 1 = 17, which is where day 15 falls, and slots
                ' 1 to 16 are blanked.
                i_WeekLengtePlusEerste = i_WeekLengtePlusEerste + i_DagVanMaandVolgnummer1eDag - 1
            End If
        End If
        Dim sCheckboxName As String = "chkMa" & sWelke
        Dim sWrapName As String = "wrap" & sWelke
        Dim grdWrap As Grid = Nothing
        Dim grdName As Grid
        ' Requires a child Grid named grd<sWelke>; without one, grdWrap stays Nothing when the
        ' next loop reads its children.
        For Each ctrl In grdMaanden.Children
            If TypeOf (ctrl) Is Grid Then
                grdName = CType(ctrl, Grid)
                If grdName.Name = "grd" & sWelke Then
                    grdWrap = grdName
                End If
            End If
        Next
        For Each ctrl In grdWrap.Children
            If TypeOf (ctrl) Is WrapPanel Then
                Dim wrapName As WrapPanel = CType(ctrl, WrapPanel)
                If wrapName.Name = sWrapName Then
                    Dim objCheckbox As CheckBox
                    'Disable the boxes before the first day of the month
                    For i_startMaand = 1 To i_WeekLengtePlusEerste - 1
                        ' Every child of the panel is cast to CheckBox, so the panel must hold
                        ' only checkboxes. Blank slots end up checked and disabled, which is why
                        ' CleanVerlofSchema passes over them.
                        For Each objChildCheckBox In wrapName.Children
                            objCheckbox = CType(objChildCheckBox, CheckBox)
                            If objCheckbox.Name = sCheckboxName & CStr(i_startMaand) Then
                                objCheckbox.Content = ""
                                objCheckbox.IsEnabled = False
                                objCheckbox.IsChecked = True
                                objCheckbox.Tag = ""
                                objCheckbox.Opacity = 1
                            End If
                        Next
                    Next
                    'Disable the boxes after the last day of the month
                    For i_startMaand = i_AantalDagInMaanden To 42
                        For Each objChildCheckBox In wrapName.Children
                            objCheckbox = CType(objChildCheckBox, CheckBox)
                            If objCheckbox.Name = sCheckboxName & CStr(i_startMaand) Then
                                objCheckbox.Content = ""
                                objCheckbox.IsEnabled = False
                                objCheckbox.IsChecked = True
                                objCheckbox.Tag = ""
                                objCheckbox.Opacity = 1
                            End If
                        Next
                    Next
                    ' Starts at 0, the day before day 1. For the first panel in default mode it
                    ' starts at the day before pub_dBeginDatum's day, matching the shifted first
                    ' slot.
                    Dim iDagTeller As Integer
                    If bDefaultJN Then
                        If sWelke = "01" Then
                            iDagTeller = i_DagVanMaandVolgnummer1eDag - 1
                        End If
                    End If
                    For i_startMaand = i_WeekLengtePlusEerste To i_AantalDagInMaanden - 1
                        For Each objChildCheckBox In wrapName.Children
                            objCheckbox = CType(objChildCheckBox, CheckBox)
                            If objCheckbox.Name = sCheckboxName & CStr(i_startMaand) Then
                                iDagTeller = iDagTeller + 1
                                objCheckbox.IsEnabled = True
                                Dim sDag As String = CStr(iDagTeller)
                                ' Pads one-digit days to two characters, so " 5" and "15" have the
                                ' same width.
                                If sDag.Length < 2 Then
                                    sDag = " " & sDag
                                End If
                                Dim weekdayColor As New SolidColorBrush(Colors.Black)
                                objCheckbox.Foreground = weekdayColor
                                objCheckbox.Content = sDag
                                ' The Tag holds the date as day-month-year text, including the
                                ' leading space for one-digit days. VulDagWaardenFeestdagen
                                ' parses it back in that order, whatever the culture.
                                objCheckbox.Tag = sDag & "-" & CStr(iMonth) & "-" & CStr(iYear)
                                ' Builds the real date only to choose the styling. Saturdays and
                                ' Sundays get half opacity and a Weekend line above the date in
                                ' their tooltip.
                                Dim datum As Date = New Date(iYear, iMonth, iDagTeller)
                                Select Case datum.DayOfWeek
                                    Case DayOfWeek.Saturday, DayOfWeek.Sunday 'weekend
                                        objCheckbox.Opacity = 0.5
                                        objCheckbox.ToolTip = "Weekend" & Environment.NewLine & objCheckbox.Tag.ToString
                                    Case Else
                                        objCheckbox.Opacity = 1
                                        objCheckbox.ToolTip = CStr(objCheckbox.Tag)
                                End Select
                                ' Each day slot starts unchecked, unlike the blank slots.
                                objCheckbox.IsChecked = False
                            End If
                        Next
                    Next
                End If
            End If
        Next
    End Sub
#Region "Verlof Schema"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Resets only boxes that are both checked and enabled: black text, the PMCheckBoxAgendaStyle
    ''' style, a tooltip equal to the Tag, and then unchecked. Blank slots are disabled and so keep
    ''' their state. A box with IsChecked set to Nothing also fails the test. Opacity is never reset
    ''' here, and unchecked boxes keep whatever tooltip they had.
    ''' </summary>
    Private Sub CleanVerlofSchema()
#Enable Warning IDE1006 ' Naming Styles
        Dim x, y As Object
        Dim gContainer As Grid = Nothing
        Dim wrapMaand As WrapPanel
        Dim objCheckbox As CheckBox
        For Each x In grdMaanden.Children
            If TypeOf (x) Is Grid Then
                gContainer = CType(x, Grid)
                For Each y In gContainer.Children
                    If TypeOf (y) Is WrapPanel Then
                        'alle checkboxes in een maand op nummers
                        wrapMaand = CType(y, WrapPanel)
                        For Each objChildCheckBox In wrapMaand.Children
                            objCheckbox = CType(objChildCheckBox, CheckBox)
                            If objCheckbox.IsChecked And objCheckbox.IsEnabled Then
                                Dim weekdayColor As New SolidColorBrush(Colors.Black)
                                objCheckbox.Foreground = weekdayColor
                                Dim agendaStyle As Style = CType(FindResource("PMCheckBoxAgendaStyle"), Style)
                                objCheckbox.Style = agendaStyle
                                objCheckbox.ToolTip = objCheckbox.Tag
                                objCheckbox.IsChecked = False
                            End If
                        Next
                    End If
                Next
            End If
        Next
        ' Clears the description and shows a searching text in the first-year label while the fill
        ' passes run.
        txtOmschrijving.Text = ""
        lblUrenInAanvraagJaar1.Text = "Zoeken naar gegevens..."
    End Sub
#End Region '"Verlof Schema"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Marks public holidays. It loads the holiday rows whose ID lies between the year before and
    ''' the year after pub_dBeginDatum's year, both included. For each box with a date in its Tag,
    ''' it looks for rows in which any of the ten holiday columns equals that date. A matched box is
    ''' dimmed to half opacity and gets the holiday name on top of its tooltip. If the query throws,
    ''' the pass ends silently and every box keeps its weekday styling.
    ''' </summary>
    Private Sub VulDagWaardenFeestdagen()
#Enable Warning IDE1006 ' Naming Styles
        Dim sSql As String
        Dim sDatum As String = PMFuncties.sGetQueryDatumString(pub_dBeginDatum)
        sSql = " SELECT * FROM DatumTabelFeestdagen WHERE ID BETWEEN " &
                CStr(pub_dBeginDatum.Year - 1) & " AND " & CStr(pub_dBeginDatum.Year + 1) & ""
        ' Replaces whatever table the shared field held before.
        _dataTable = New DataTable
        Try
            _mainDb.GetData(sSql, _dataTable)
        Catch ex As Exception
            Exit Sub
        End Try
        Dim grdWrap As Grid = Nothing
        Dim grdName As Grid
        Dim wrapName As WrapPanel
        Dim objCheckbox As CheckBox
        Dim objDataRow As DataRow
        Dim datum As Date
        For Each ctrl In grdMaanden.Children
            If TypeOf (ctrl) Is Grid Then
                grdName = CType(ctrl, Grid)
                For Each objwrap In grdName.Children
                    If TypeOf (objwrap) Is WrapPanel Then
                        wrapName = CType(objwrap, WrapPanel)
                        For Each objChildCheckBox In wrapName.Children
                            objCheckbox = CType(objChildCheckBox, CheckBox)
                            ' Boxes with no Tag, or with the empty Tag of a blank slot, carry no
                            ' date and are skipped.
                            If Not objCheckbox.Tag Is Nothing Then
                                If objCheckbox.Tag.ToString <> "" Then 'controleert of de checkbox een datum bevat op basis van de calender
                                    datum = clsFuncties.DatumUitDagTag(objCheckbox.Tag)
                                    'Als er geen fouten zijn uitgevoerd action permormeren
                                    If _mainDb.ErrorCount <= 0 Then
                                        ' Column names that start with a digit must be in square
                                        ' brackets in the filter. A row matches once even if
                                        ' several of its columns hold the date, so its names are
                                        ' added in a single pass.
                                        For Each objDataRow In _dataTable.Select("Nieuwjaarsdag='" & datum & "' OR [1ePaasdag]='" & datum & "' OR [2ePaasdag]='" & datum & "' OR Koninginnedag='" & datum & "' OR Bevrijdingsdag='" & datum & "' OR Hemelvaartsdag='" & datum & "' OR [1ePinksterdag]='" & datum & "' OR [2ePinksterdag]='" & datum & "' OR [1eKerstdag]='" & datum & "' OR [2eKerstdag]='" & datum & "'" & "")
                                            'zoekt in de resultaten van de query
                                            objCheckbox.Opacity = 0.5
                                            ' Each column is tested on its own, so a date listed
                                            ' under two holidays gets both names, with the later
                                            ' column's name on top. On a weekend holiday the
                                            ' tooltip becomes three lines: name, Weekend, date.
                                            If CDate(objDataRow.Item("Nieuwjaarsdag")) = datum Then objCheckbox.ToolTip = "Nieuwjaarsdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("1ePaasdag")) = datum Then objCheckbox.ToolTip = "1e Paasdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("2ePaasdag")) = datum Then objCheckbox.ToolTip = "2e Paasdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            ' The Koninginnedag column is shown with the label
                                            ' Koningsdag.
                                            If CDate(objDataRow.Item("Koninginnedag")) = datum Then objCheckbox.ToolTip = "Koningsdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("Bevrijdingsdag")) = datum Then objCheckbox.ToolTip = "Bevrijdingsdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("Hemelvaartsdag")) = datum Then objCheckbox.ToolTip = "Hemelvaartsdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("1ePinksterdag")) = datum Then objCheckbox.ToolTip = "1e Pinksterdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("2ePinksterdag")) = datum Then objCheckbox.ToolTip = "2e Pinksterdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("1eKerstdag")) = datum Then objCheckbox.ToolTip = "1e Kerstdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                            If CDate(objDataRow.Item("2eKerstdag")) = datum Then objCheckbox.ToolTip = "2e Kerstdag" & Environment.NewLine & objCheckbox.ToolTip.ToString
                                        Next
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub
End Class
