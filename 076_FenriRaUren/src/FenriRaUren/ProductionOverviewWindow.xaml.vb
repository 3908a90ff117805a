' Sets up a window where the user picks a start and end day by year, week and single day. When
' first rendered it loads the department list, sets both week pickers to the current week, applies
' a stored customer-type setting and marks today in the end calendar. Year and week choices flow
' into VulWeekKalenders, which looks up each week's first date and has InitieerWeekKalender
' relabel the day check boxes. Their tags hold dd-MM-yyyy strings. Check-box clicks, navigation
' buttons and shortcut buttons all write the chosen day into txtDatumVan or txtDatumTot and then
' compare the two through SetColorOfText, which colours the end date and turns cmdVerversen on or
' off.
Imports System.Data.Odbc
Imports Microsoft.Reporting.WinForms
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

#Region "Code Form"
#End Region

#Region "Code Algemeen"

    ''' <summary>
    ''' Order matters here: the department table must exist before the single-department check at
    ''' the end, and both calendars must be drawn before cmdEindDatum_Click looks for today's check
    ''' box among their tags.
    ''' </summary>
    Private Sub frmOnderhandenWerk_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
        VulAfdelingLijst()
        cmbWeekVan.Text = priv_iHuidigeWeek.ToString
        cmbWeekTot.Text = priv_iHuidigeWeek.ToString
        VulWeekKalenders(True, True)
        Try
            ' The stored value is read as a string with default "0" and converted to Integer. A
            ' value that cannot be converted lands in the Catch, which selects both customer
            ' kinds.
            Select Case CType(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "KlantenType", "0"), Integer)
                Case KlantenType.Beide
                    priv_KlantenTypeValue = KlantenType.Beide
                    chkKlantenOrganisaties.IsChecked = True
                    chkKLantenParticulieren.IsChecked = True
                Case KlantenType.Organisaties
                    priv_KlantenTypeValue = KlantenType.Organisaties
                    chkKlantenOrganisaties.IsChecked = True
                    chkKLantenParticulieren.IsChecked = False
                ' Any value that matches neither Beide nor Organisaties, including the default,
                ' ends up here as private persons only.
                Case Else
                    priv_KlantenTypeValue = KlantenType.Particulieren
                    chkKlantenOrganisaties.IsChecked = False
                    chkKLantenParticulieren.IsChecked = True
            End Select
        Catch ex As Exception
            priv_KlantenTypeValue = KlantenType.Beide
            chkKlantenOrganisaties.IsChecked = True
            chkKLantenParticulieren.IsChecked = True
        End Try

        VulCriteriaLijstjes()

        ' Called directly with Nothing arguments, which the handler never reads, to tick today in
        ' the end-week calendar and set txtDatumTot.
        cmdEindDatum_Click(Nothing, Nothing)

        ' With exactly one department the department picker is already hidden by VulAfdelingLijst,
        ' so the person filter is locked to the logged-in person as well.
        If PMdtAfdelingenProductieoverzichten.Rows.Count = 1 Then
            cmbPersoonFilter.SelectedValue = App.PersoonID
            cmbPersoonFilter.IsEnabled = False
            cmbAfdeling.IsEnabled = False
        End If

        cmbJaarVan.Focus()
    End Sub

    ''' <summary>
    ''' Shrinks the expander to a 24 by 24 square when it closes. The Expanded handler below
    ''' restores 340 by 55.
    ''' </summary>
    Private Sub expParticulierOfOrganisatie_Collapsed(sender As Object, e As RoutedEventArgs)
        If expParticulierOfOrganisatie.IsExpanded = False Then
            expParticulierOfOrganisatie.Width = 24
            expParticulierOfOrganisatie.Height = 24
        End If
    End Sub

    Private Sub expParticulierOfOrganisatie_Expanded(sender As Object, e As RoutedEventArgs)
        If expParticulierOfOrganisatie.IsExpanded = True Then
            expParticulierOfOrganisatie.Width = 340
            expParticulierOfOrganisatie.Height = 55
        End If
    End Sub

    Private Sub VulAfdelingLijst()

        'We maken een lijst met de afdelingen klaar voor de keuzelijst
        Try
            ' Copy gives this window its own DataTable, so sorting its DefaultView by Naam does
            ' not change the parent form's table view.
            PMdtAfdelingenProductieoverzichten = parentFormUren.PMdtAfdelingen.Copy
            PMdtAfdelingenProductieoverzichten.DefaultView.Sort = "Naam"
            cmbAfdeling.DataContext = PMdtAfdelingenProductieoverzichten.DefaultView
            cmbAfdeling.SelectedValuePath = PMdtAfdelingenProductieoverzichten.Columns("AfdelingID").ToString
            cmbAfdeling.SelectedIndex = 0
            ' Fewer than two rows leaves nothing to choose, so the label and combo box are hidden
            ' but stay in the layout.
            If PMdtAfdelingenProductieoverzichten.Rows.Count < 2 Then
                lblAfdeling.Visibility = Windows.Visibility.Hidden
                cmbAfdeling.Visibility = Windows.Visibility.Hidden
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Code Kalenders"

    ''' <summary>
    ''' Hooks chkWeekVan1_Click to each check box inside the grid's wrap panels. Every wrap-panel
    ''' child must be a CheckBox, or DirectCast throws.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes(ByVal grd As Grid)
        Dim obj As [Object]
        For Each t As Object In grd.Children
            For Each obj In grd.Children
                If TypeOf obj Is WrapPanel Then
                    Dim wrap As WrapPanel = DirectCast(obj, WrapPanel)
                    For Each k As Object In wrap.Children
                        AddHandler DirectCast(k, CheckBox).Click, AddressOf chkWeekVan1_Click
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills both year combos from the earliest registration year up to priv_iJaar. For example, an
    ''' earliest year three below priv_iJaar gives four items in each combo.
    ''' </summary>
    Private Sub VulJaarLijst()

        Dim sSQL As String = " SELECT MIN(YEAR(Datum)) AS Jaar FROM tblDagregistraties"

        Dim PMdtJaren As New DataTable
        PMdb.GetData(sSQL, PMdtJaren)

        Dim iVanJaar As Integer = 0
        For Each rij As DataRow In PMdtJaren.Rows
            ' MIN over an empty table returns one row with a NULL, which keeps iVanJaar at 0 and
            ' triggers the fallback below.
            If Not IsDBNull(rij!Jaar) Then iVanJaar = rij!Jaar
        Next

        If iVanJaar = 0 Then iVanJaar = priv_iJaar
        For icount As Integer = iVanJaar To priv_iJaar
            ' Each combo gets its own ComboBoxItem because a WPF element can have only one parent,
            ' so one item cannot sit in both lists.
            Dim cbi As ComboBoxItem = New ComboBoxItem()
            cbi.Content = icount
            cmbJaarVan.Items.Add(cbi)

            Dim cbi2 As ComboBoxItem = New ComboBoxItem()
            cbi2.Content = icount
            cmbJaarTot.Items.Add(cbi2)
        Next
        cmbJaarVan.Text = priv_iJaar.ToString()
        cmbJaarTot.Text = priv_iJaar.ToString()
    End Sub

    ''' <summary>
    ''' Builds week items 1 to N for the year chosen in cboJaar, where N is the highest week stored
    ''' for that year. N is kept in priv_sLaatsteWeek, which the previous-week buttons reuse to jump
    ''' to a year's last week.
    ''' </summary>
    Private Sub VulWeekLijst(ByVal cboJaar As ComboBox, ByVal cboWeek As ComboBox)
        Dim sSQL As String
        Dim drXWeken As OdbcDataReader

        Try

            Dim iJaar As Integer = CType(CType(cboJaar.SelectedItem, ComboBoxItem).Content.ToString, Integer)

            sSQL = "SELECT Max(Week) AS MaxWeek FROM DatumTabel13 WHERE " _
                        & "Jaar=" & iJaar & ""

            drXWeken = PMdb2.GetReader(sSQL)

            While drXWeken.Read
                priv_sLaatsteWeek = drXWeken("MaxWeek").ToString
            End While

            drXWeken.Close()

            ' A NULL maximum, meaning the year has no weeks in the table, reads as an empty string
            ' and falls back to 52 weeks.
            If priv_sLaatsteWeek = "" Then priv_sLaatsteWeek = "52"

            cboWeek.Items.Clear()

            For i As Integer = 1 To CType(priv_sLaatsteWeek, Integer)
                Dim cbi As ComboBoxItem = New ComboBoxItem()
                cbi.Content = i
                cboWeek.Items.Add(cbi)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Jumps the start side to the week holding 1 January of priv_iJaar. The DateService fills week
    ''' and jaar by reference, and jaar can differ from priv_iJaar when that day belongs to a week
    ''' of the previous year.
    ''' </summary>
    Private Sub cmdStartDatum_Click(sender As Object, e As RoutedEventArgs)
        Dim dBeginDatum As DateTime = CType("01-01-" & priv_iJaar.ToString(), Date)
        Dim week As Integer = 0
        Dim jaar As Integer = 0

        BRANODEX.Services.DateService.GetWeekNumber(dBeginDatum, week, jaar)

        cmbJaarVan.Text = jaar.ToString()
        cmbWeekVan.Text = week.ToString()

        Dim obj As [Object]
        For Each obj In grdWeekVan.Children
            If TypeOf obj Is WrapPanel Then
                Dim wrap As WrapPanel = DirectCast(obj, WrapPanel)
                For Each k As CheckBox In wrap.Children
                    ' Only the box whose tag equals "01-01-" plus the year is ticked. If that day
                    ' is not in the displayed week, nothing is ticked and txtDatumVan keeps its
                    ' old value.
                    If k.Tag.ToString = "01-01-" & priv_iJaar.ToString Then
                        Dim brush As New SolidColorBrush(Colors.White)
                        k.Foreground = brush
                        k.IsChecked = True
                        txtDatumVan.Text = k.Tag.ToString
                    Else
                        k.IsChecked = False
                        k.Foreground = New SolidColorBrush(Colors.Black)
                    End If

                Next
            End If

        Next

        Try
            ' The parse can fail on text that is not a date, and the Catch then leaves the colour
            ' and button state unchanged.
            If CType(txtDatumVan.Text, DateTime) > CType(txtDatumTot.Text, DateTime) Then
                SetColorOfText(txtDatumTot, -1)
            Else
                SetColorOfText(txtDatumTot, 1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdStartDatumHuidigeWeek_Click(sender As Object, e As RoutedEventArgs)
        Dim jaar As Integer = priv_iJaar
        Dim week As Integer = priv_iHuidigeWeek

        cmbJaarVan.Text = jaar.ToString()
        cmbWeekVan.Text = week.ToString()

        cmbJaarTot.Text = jaar.ToString()
        cmbWeekTot.Text = week.ToString()
        ' Both combos are set to the current week, but only the start calendar is redrawn here.
        VulWeekKalenders(True, False)
    End Sub

    ''' <summary>
    ''' Puts the end side on the current week and ticks today's box. Boxes with no tag yet are
    ''' skipped so Tag.ToString cannot fail.
    ''' </summary>
    Private Sub cmdEindDatum_Click(sender As Object, e As RoutedEventArgs)
        Dim jaar As Integer = priv_iJaar
        Dim begindatum As DateTime = DateTime.Now()
        Dim week As Integer = priv_iHuidigeWeek

        cmbJaarTot.Text = jaar.ToString()
        cmbWeekTot.Text = week.ToString()

        Dim obj As [Object]
        For Each obj In grdWeekTot.Children
            If TypeOf obj Is WrapPanel Then
                Dim wrap As WrapPanel = DirectCast(obj, WrapPanel)

                For Each k As CheckBox In wrap.Children
                    If k.Tag IsNot Nothing Then
                        ' Today is formatted as dd-MM-yyyy to match the tags written by
                        ' InitieerWeekKalender, with two-digit day and month.
                        If k.Tag.ToString.Trim = String.Format("{0:dd-MM-yyyy}", begindatum) Then
                            Dim brush As New SolidColorBrush(Colors.White)
                            k.Foreground = brush
                            k.IsChecked = True
                            txtDatumTot.Text = k.Tag.ToString
                        Else
                            k.IsChecked = False
                            k.Foreground = New SolidColorBrush(Colors.Black)
                        End If
                    End If

                Next
            End If

        Next

        Try
            If CType(txtDatumTot.Text, DateTime) < CType(txtDatumVan.Text, DateTime) Then
                SetColorOfText(txtDatumTot, -1)
            Else
                SetColorOfText(txtDatumTot, 1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbJaarVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWeekLijst(cmbJaarVan, cmbWeekVan)
        ' A new start year resets the start week to 1 before redrawing, because the week list was
        ' just rebuilt for that year.
        cmbWeekVan.Text = "1"
        VulWeekKalenders(True, False)
    End Sub

    Private Sub cmbJaarTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWeekLijst(cmbJaarTot, cmbWeekTot)
        cmbWeekTot.Text = "1"
        VulWeekKalenders(False, True)
    End Sub

    Private Sub cmbWeekVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWeekKalenders(True, False)
    End Sub

    Private Sub cmbWeekTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulWeekKalenders(False, True)
    End Sub

    ''' <summary>
    ''' Steps the start week back by one. From week 1 it moves to the last week of the previous
    ''' year, but only if that year is no more than eight below priv_iJaar. Below that limit nothing
    ''' changes except the redraw.
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarVan.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim iCurrentJaarText As Integer = priv_iJaar
        Dim iCurrentText As Integer = CType(cmbWeekVan.Text, Integer)

        If iCurrentText <> 1 Then
            iCurrentText -= 1
            cmbWeekVan.Text = iCurrentText
        Else
            iJaar -= 1
            If (iJaar >= iCurrentJaarText - 8) Then
                cmbJaarVan.Text = iJaar
                ' The week list is rebuilt first so priv_sLaatsteWeek holds the new year's last
                ' week before it is written into the combo.
                VulWeekLijst(cmbJaarVan, cmbWeekVan)
                cmbWeekVan.Text = priv_sLaatsteWeek
            End If
        End If

        VulWeekKalenders(True, False)
    End Sub

    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarVan.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim iCurrentJaarText As Integer = priv_iJaar
        Dim iCurrentText As Integer = CType(cmbWeekVan.Text, Integer)

        ' Items are numbered 1 to N, so Items.Count is the last week. Past it the year advances,
        ' but never beyond priv_iJaar.
        If iCurrentText <> cmbWeekVan.Items.Count Then
            iCurrentText += 1
            cmbWeekVan.Text = iCurrentText
        Else
            iJaar += 1

            If (iJaar <= iCurrentJaarText) Then
                cmbJaarVan.Text = iJaar
                VulWeekLijst(cmbJaarVan, cmbWeekVan)
                cmbWeekVan.Text = "1"
            End If
        End If

        VulWeekKalenders(True, False)
    End Sub

    ''' <summary>
    ''' Same stepping rules as btnVorige_Click, applied to the end year and week combos.
    ''' </summary>
    Private Sub btnVorigeTM_Click(sender As Object, e As RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarTot.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim iCurrentJaarText As Integer = priv_iJaar
        Dim iCurrentText As Integer = CType(cmbWeekTot.Text, Integer)

        If iCurrentText <> 1 Then
            iCurrentText -= 1
            cmbWeekTot.Text = iCurrentText
        Else
            iJaar -= 1

            If (iJaar >= iCurrentJaarText - 8) Then
                cmbJaarTot.Text = iJaar
                VulWeekLijst(cmbJaarTot, cmbWeekTot)
                cmbWeekTot.Text = priv_sLaatsteWeek
            End If
        End If

        VulWeekKalenders(False, True)
    End Sub

    ''' <summary>
    ''' Same stepping rules as btnVolgende_Click, applied to the end side. Stepping past the last
    ''' week of priv_iJaar only redraws.
    ''' </summary>
    Private Sub btnVolgendeTM_Click(sender As Object, e As RoutedEventArgs)
        Dim iJaar As Integer = CType(CType(cmbJaarTot.SelectedItem, ComboBoxItem).Content.ToString, Integer)
        Dim iCurrentJaarText As Integer = priv_iJaar
        Dim iCurrentText As Integer = CType(cmbWeekTot.Text, Integer)

        If iCurrentText <> cmbWeekTot.Items.Count Then
            iCurrentText += 1
            cmbWeekTot.Text = iCurrentText
        Else
            iJaar += 1

            If iJaar <= iCurrentJaarText Then
                cmbJaarTot.Text = iJaar
                VulWeekLijst(cmbJaarTot, cmbWeekTot)
                cmbWeekTot.Text = "1"
            End If
        End If

        VulWeekKalenders(False, True)
    End Sub

    ''' <summary>
    ''' Pending UI work is flushed first so the combos' selected items reflect the latest change
    ''' before they are read. If any combo has no selected item, the cast throws and both calendars
    ''' stay as they were.
    ''' </summary>
    Private Sub VulWeekKalenders(bWeekVan As Boolean, bWeekTot As Boolean)
        PMmisc.DoEvents()
        Try
            Dim cbi = DirectCast(cmbJaarVan.SelectedItem, ComboBoxItem)
            priv_iJaarVan = CType(cbi.Content.ToString(), Integer)

            cbi = DirectCast(cmbJaarTot.SelectedItem, ComboBoxItem)
            priv_iJaarTot = CType(cbi.Content.ToString(), Integer)

            cbi = DirectCast(cmbWeekVan.SelectedItem, ComboBoxItem)
            priv_iWeekVan = CType(cbi.Content.ToString(), Integer)

            cbi = DirectCast(cmbWeekTot.SelectedItem, ComboBoxItem)
            priv_iWeekTot = CType(cbi.Content.ToString(), Integer)

            If bWeekVan Then
                ' Column Van of DatumTabel13 gives the first date of the chosen year and week.
                ' That date becomes day 0 of the start calendar.
                Dim dDate As Date = CType(PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & priv_iJaarVan & " AND Week=" & priv_iWeekVan & ""), Date)
                InitieerWeekKalender(grdWeekVan, dDate)
            End If


            If bWeekTot Then
                Dim dDate As Date = CType(PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & priv_iJaarTot & " AND Week=" & priv_iWeekTot & ""), Date)
                InitieerWeekKalender(grdWeekTot, dDate)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Relabels every check box in the grid's wrap panels as consecutive days from dDate. nr keeps
    ''' counting across panels, so the boxes are numbered in child order.
    ''' </summary>
    Private Sub InitieerWeekKalender(grd As Grid, dDate As DateTime)
        Dim obj As [Object]
        Dim nr As Integer = -1
        Dim lDatum As DateTime
        Dim chk As CheckBox
        For Each obj In grd.Children
            If TypeOf obj Is WrapPanel Then
                Dim wrap As WrapPanel = DirectCast(obj, WrapPanel)
                For Each k As CheckBox In wrap.Children
                    chk = k
                    nr += 1

                    lDatum = dDate.AddDays(nr)
                    chk.IsEnabled = True
                    Dim sDag As String
                    Dim sMaand As String
                    ' Day and month are padded after Content is set, so the box shows the day
                    ' number without a leading zero. For example, day 5 of month 3 shows "5" while
                    ' its Tag becomes "05-03-" followed by the year.
                    sDag = lDatum.Day

                    chk.Content = sDag
                    If sDag.Length < 2 Then
                        sDag = "0" & sDag
                    End If
                    sMaand = lDatum.Month
                    If sMaand.Length < 2 Then
                        sMaand = "0" & sMaand
                    End If
                    chk.Foreground = New SolidColorBrush(Colors.Black)
                    chk.Tag = sDag & "-" & sMaand & "-" & lDatum.Year
                    chk.ToolTip = chk.Tag.ToString()
                    chk.IsChecked = False
                    ' The start calendar ticks its first day (nr 0) and puts it in txtDatumVan.
                    ' Any other wrap panel ticks its seventh day (nr 6) and puts it in
                    ' txtDatumTot, so a default range covers whole weeks.
                    If wrap.Name = "wrapWeekVan" Then
                        If nr = 0 Then
                            Dim brush As New SolidColorBrush(Colors.White)
                            chk.Foreground = brush

                            chk.IsChecked = True
                            txtDatumVan.Text = chk.Tag.ToString()
                        End If
                    ElseIf nr = 6 Then
                        chk.Foreground = New SolidColorBrush(Colors.White)

                        chk.IsChecked = True
                        txtDatumTot.Text = chk.Tag.ToString()
                    End If
                Next
            End If
        Next
        ' Unlike the other comparisons this one has no Try, so a parse failure reaches the caller,
        ' where VulWeekKalenders catches it.
        If CType(txtDatumVan.Text, DateTime) > CType(txtDatumTot.Text, DateTime) Then
            SetColorOfText(txtDatumTot, -1)
        Else
            SetColorOfText(txtDatumTot, 1)
        End If
    End Sub

    ''' <summary>
    ''' Makes each wrap panel act like a single choice. The clicked box turns white when checked,
    ''' and every other box in its panel is unchecked and turned black. Clicking a box that was
    ''' already checked leaves it unchecked, yet its date is still copied.
    ''' </summary>
    Private Sub chkWeekVan1_Click(sender As Object, e As RoutedEventArgs)
        PMmisc.DoEvents()
        Dim chk As CheckBox = TryCast(e.OriginalSource, CheckBox)
        If chk.IsChecked = True Then
            Dim brush As New SolidColorBrush(Colors.White)
            chk.Foreground = brush
        End If

        ' GetParentObject finds the panel that holds the clicked box. The panel's name decides
        ' whether the start or end text block gets the date.
        Dim wrap As WrapPanel = TryCast(GetParentObject(chk), WrapPanel)
        For Each k As CheckBox In wrap.Children
            ' IsNot compares the tag objects by reference. Each box received its own tag string in
            ' InitieerWeekKalender, so only the clicked box is skipped.
            If k.Tag IsNot chk.Tag Then
                k.IsChecked = False

                k.Foreground = New SolidColorBrush(Colors.Black)
            End If
        Next

        If wrap.Name = "wrapWeekVan" Then
            txtDatumVan.Text = chk.Tag.ToString()
        End If

        If wrap.Name = "wrapWeekTot" Then
            txtDatumTot.Text = chk.Tag.ToString()
        End If

        Try
            If CType(txtDatumVan.Text, DateTime) > CType(txtDatumTot.Text, DateTime) Then
                SetColorOfText(txtDatumTot, -1)
            Else
                SetColorOfText(txtDatumTot, 1)
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Code Tekstkleur wijzigen"

    ''' <summary>
    ''' A negative iValue means the end lies before the start. The text then gets the first brush
    ''' and the refresh button is disabled, while any other value restores the second brush and
    ''' enables it.
    ''' </summary>
    Private Sub SetColorOfText(UrenAnaloogBox As TextBlock, iValue As Double)
        Dim bc As New BrushConverter()
        If iValue < 0 Then
            UrenAnaloogBox.Foreground = TryCast(bc.ConvertFrom("#FF97315A"), Brush)
            cmdVerversen.IsEnabled = False
        Else
            UrenAnaloogBox.Foreground = TryCast(bc.ConvertFrom("#FF1F4467"), Brush)
            cmdVerversen.IsEnabled = True
        End If
        ' Set on every call, whichever branch ran, so any change of the chosen dates raises this
        ' flag.
        priv_bFillBasisQueryJN = True
    End Sub
#End Region

#Region "Code Klasse"
    ''' <summary>
    ''' Walks one step up the element tree. Content elements are tried first, since VisualTreeHelper
    ''' accepts only visuals, then the logical parent of framework elements, and last the visual
    ''' parent. A null child returns Nothing.
    ''' </summary>
    Public Shared Function GetParentObject(child As DependencyObject) As DependencyObject
        If child Is Nothing Then
            Return Nothing
        End If

        ' handle content elements separately
        Dim contentElement As ContentElement = TryCast(child, ContentElement)
        If contentElement IsNot Nothing Then
            ' ContentOperations.GetParent gives the content parent. If that is empty, the logical
            ' Parent of a FrameworkContentElement is used instead.
            Dim parent As DependencyObject = ContentOperations.GetParent(contentElement)
            If parent IsNot Nothing Then
                Return parent
            End If

            Dim fce As FrameworkContentElement = TryCast(contentElement, FrameworkContentElement)
            Return If(fce IsNot Nothing, fce.Parent, Nothing)
        End If

        ' also try searching for parent in framework elements (such as DockPanel, etc)
        Dim frameworkElement As FrameworkElement = TryCast(child, FrameworkElement)
        If frameworkElement IsNot Nothing Then
            ' The logical Parent is preferred. When it is Nothing, as for elements created from
            ' templates, the visual tree is asked instead.
            Dim parent As DependencyObject = frameworkElement.Parent
            If parent IsNot Nothing Then
                Return parent
            End If
        End If

        ' if it's not a ContentElement, rely on VisualTreeHelper
        Return VisualTreeHelper.GetParent(child)
    End Function
#End Region

End Class
End Namespace
