' Event handlers and Excel exports for two tabs of the progress window: the afgevinkt list (tab
' index 6) and the overdue list (tab index 7). Selecting an afgevinkt row fills the time bars, and
' clearing the selection resets the period bar. The overdue tab is switched on and off with a
' checkbox, filled through the year combo and the search button, and can be exported. Both exports
' show a status form, build a new Excel workbook while Excel stays hidden, and make it visible
' only at the end. If an export fails, SluitVerborgenExcel quits and releases that hidden
' instance.
Imports BRANODEX.Configuration.SettingsProviders

Imports System.Data
Imports System.ComponentModel

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Threading

Partial Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Tab afgevinkt"
    Private Sub lvwWerkzaamhedenAfgevinkt_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Only reacts while tab index 6 is active, so selection changes raised while another tab
        ' is shown are ignored.
        If tbCtrl.SelectedIndex = 6 Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing
            ' SelectedIndex is -1 when nothing is selected, for example after the list is cleared.
            ' In that case the period bar is reset instead of being filled.
            If lvwWerkzaamhedenAfgevinkt.SelectedIndex <> -1 Then
                VulTijdBalkenFromTab2and3and4(lvwWerkzaamhedenAfgevinkt)
            Else
                CleanPeriodeBalk()
            End If
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    Private Sub WerkzaamHedenAfgevinktNaarExcel()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"
        frmMsgBox.Show()
        ' The status form is shown before Excel is started, and PMmisc.DoEvents follows each
        ' change to its text.
        PMmisc.DoEvents()

        ' Declared outside the Try so the Catch can hand the instance to SluitVerborgenExcel. It
        ' is still Nothing if the Application constructor itself failed.
        Dim xlBook As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            xlBook = New Microsoft.Office.Interop.Excel.Application
            Dim sh1 As Microsoft.Office.Interop.Excel.Worksheet = xlBook.Workbooks.Add.Sheets(1)

            Dim msg As String = "Voortgangsrapportage afgehandelde deadlines door: " & App.PersoneelsID & ""
            sh1.Cells(1, 1) = msg
            sh1.Cells(1, 1).Font.Bold = True
            sh1.Cells(2, 1) = "afhandeldatum: " & Date.Now.Date.ToString("dddd d MMMM yyyy") & ""

            Dim count As Integer = 0
            Dim icustTypeGroup As Integer = 0

            Dim rowvalue As String = ""
            Dim xlAfgevinkt As Object = Nothing

            ' Writes header row 4. Column C gets "Deadline" and columns D to P get "Per 1" to "Per
            ' 13", so xlLoop = 2 writes "Per 1" in column 4. Each header cell is selected first
            ' because the bottom border is taken from xlBook.Selection.
            For xlLoop = 1 To 14

                If xlLoop = 1 Then
                    sh1.Cells(4, 2 + xlLoop) = "Deadline"
                Else
                    sh1.Cells(4, 2 + xlLoop) = "Per " & xlLoop - 1 & ""
                End If

                sh1.Cells(4, 2 + xlLoop).Font.Bold = True
                sh1.Cells(4, 2 + xlLoop).Font.Size = 8
                sh1.Cells(4, 2 + xlLoop).Font.ColorIndex = 11
                sh1.Cells(4, 2 + xlLoop).Select()

                xlAfgevinkt = xlBook.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                xlAfgevinkt.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlAfgevinkt.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

            Next

            ' Select with no filter returns every row of the afgevinkt table in table order.
            Dim rows() As DataRow = priv_PMdtLijstAfgevinkt.Select

            For Each sourcerow As DataRow In rows
                count = count + 1

                ' count rises once per row, plus one more whenever GroupItem differs from the
                ' previous row, which leaves an empty line between groups. For groups A, A, B the
                ' rows land on sheet rows 5, 6 and 8.
                If rowvalue <> "" And rowvalue <> sourcerow.Item("GroupItem").ToString Then
                    count = count + 1
                End If

                rowvalue = sourcerow.Item("GroupItem").ToString

                frmMsgBox.txtMsg.Text = "Bezig met schrijven van regel " & count.ToString & " naar sheet..."
                PMmisc.DoEvents()

                ' Column B holds the GroupItem and column C the Fase. Both are filled on every
                ' row, not only on the first row of a group.
                sh1.Cells(4 + count, 2) = sourcerow.Item("GroupItem").ToString
                sh1.Cells(4 + count, 2).Font.Bold = True
                sh1.Cells(4 + count, 2).Font.Size = 8
                sh1.Cells(4 + count, 2).Font.ColorIndex = 11
                sh1.Columns(2).EntireColumn.AutoFit()
                sh1.Cells(4 + count, 2).Interior.ColorIndex = 34
                sh1.Cells(4 + count, 2).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth

                sh1.Cells(4 + count, 3) = sourcerow.Item("Fase").ToString
                sh1.Cells(4 + count, 3).Font.Size = 8
                sh1.Columns(3).EntireColumn.AutoFit()
                sh1.Cells(4 + count, 3).Interior.ColorIndex = 34
                sh1.Cells(4 + count, 3).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth

                ' The thirteen periods fill columns D to P (3 + xlLoop). The cell text comes from
                ' PerNDatum, and the PerN flag decides the highlight.
                For xlLoop = 1 To 13

                    Dim weekNm As String = "Per" & xlLoop & "Datum"

                    sh1.Cells(4 + count, 3 + xlLoop) = sourcerow.Item(weekNm & "").ToString
                    ' Formatting is layered, and each later test overrides the earlier one. Any
                    ' non-empty text gets fill index 34. Text other than "-" gets fill index 11
                    ' with font index 2. A PerN value of "y" gets fill index 40, font index 11 and
                    ' a box border on all four edges.
                    If sourcerow.Item(weekNm & "").ToString.Trim <> "" Then
                        sh1.Cells(4 + count, 3 + xlLoop).Interior.ColorIndex = 34
                        sh1.Cells(4 + count, 3 + xlLoop).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    End If

                    If sourcerow.Item(weekNm & "").ToString.Trim <> "" And sourcerow.Item(weekNm & "").ToString.Trim <> "-" Then
                        Dim datum As String = sourcerow.Item(weekNm & "").ToString
                        sh1.Cells(4 + count, 3 + xlLoop).Interior.ColorIndex = 11
                        sh1.Cells(4 + count, 3 + xlLoop).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        sh1.Cells(4 + count, 3 + xlLoop).Font.ColorIndex = 2
                    End If

                    If sourcerow.Item("Per" & xlLoop).ToString.Trim = "y" Then

                        sh1.Cells(4 + count, 3 + xlLoop).Interior.ColorIndex = 40
                        sh1.Cells(4 + count, 3 + xlLoop).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        sh1.Cells(4 + count, 3 + xlLoop).Font.ColorIndex = 11
                        ' The cell must be selected here because the four borders below are read
                        ' from xlBook.Selection.
                        sh1.Cells(4 + count, 3 + xlLoop).Select()

                        Dim xlArea As Object = Nothing

                        xlArea = xlBook.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        xlArea.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        xlArea.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                        xlArea = xlBook.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                        xlArea.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        xlArea.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                        xlArea = xlBook.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                        xlArea.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        xlArea.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                        xlArea = xlBook.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                        xlArea.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        xlArea.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                    End If

                    sh1.Cells(4 + count, 3 + xlLoop).Font.Bold = True
                    sh1.Cells(4 + count, 3 + xlLoop).Font.Size = 8
                    sh1.Cells(4 + count, 3 + xlLoop).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    sh1.Columns(3 + xlLoop).EntireColumn.AutoFit()
                Next

            Next

            ' Freezing at row 5 keeps the title and the header rows 1 to 4 in view while
            ' scrolling.
            xlBook.Rows("5:5").Select()
            xlBook.ActiveWindow.FreezePanes = True

            sh1.Range("A1").Select()

            ' Excel becomes visible only after every row is written. A failure before this point
            ' would otherwise leave a hidden Excel process behind.
            xlBook.Visible = True

            ' Only the Application reference is released, and Quit is not called, so the visible
            ' workbook stays open for the user.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBook)
            xlBook = Nothing
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Excel!" & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
            SluitVerborgenExcel(xlBook)
        End Try

        ' Reached after both a successful and a failed export, so the status form always closes
        ' and the cursor is restored.
        frmMsgBox.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
#End Region

#Region "Tab Achterstallig"

    ''' <summary>
    ''' False disables the selection controls, sets the info text to "-", greys the labels and
    ''' empties the overdue table if one exists. True re-enables the controls, turns the labels
    ''' black and switches to tab index 7.
    ''' </summary>
    Private Sub EnableTabAchterstallig(bool As Boolean)

        Dim Color As SolidColorBrush
        If Not bool Then
            stackSelectieMedewerkerType.IsEnabled = False
            cmbJarenAchterstallig.IsEnabled = False
            cmbWerkzaamhedenAchterstallig.IsEnabled = False
            stackMaxResultaat.IsEnabled = False
            txtInfoAchterstallig.Text = "-"
            Color = New SolidColorBrush(Colors.LightGray)
            If priv_virtualPMdtAchterstallig IsNot Nothing Then
                priv_virtualPMdtAchterstallig.Clear()
            End If
        Else
            stackSelectieMedewerkerType.IsEnabled = True
            cmbJarenAchterstallig.IsEnabled = True
            cmbWerkzaamhedenAchterstallig.IsEnabled = True
            stackMaxResultaat.IsEnabled = True
            Color = New SolidColorBrush(Colors.Black)
            tbCtrl.SelectedIndex = 7
        End If

        lblSelectieMedewerkerType.Foreground = Color
        lblJarenAchterstallig.Foreground = Color
        lblWerkzaamhedenAchterstallig.Foreground = Color

    End Sub

    Private Sub chkActiveerDeactiveerAchterstalliglijst_Click(sender As Object, e As RoutedEventArgs)
        ' IsChecked is a nullable Boolean, and a Nothing value takes the Else branch like False.
        If chkAchterstalliglijst.IsChecked Then
            EnableTabAchterstallig(True)
            ' Calls the year handler directly with Nothing arguments. This fills the werkzaamheden
            ' combo for the year already selected as soon as the tab is switched on.
            CmbJarenAchterstallig_SelectionChanged(Nothing, Nothing)

        Else
            EnableTabAchterstallig(False)
        End If
    End Sub

    Private Sub tabVoortgangAchterstallig_GotFocus(sender As Object, e As RoutedEventArgs)

        ' Each time the tab gets focus, the period bar is cleared and the list selection is reset,
        ' so no stale bar remains from another tab.
        CleanPeriodeBalk()
        ExcelKnopVisibleJN()
        lvwAchterstallig.SelectedIndex = -1

    End Sub

    Private Sub CmbJarenAchterstallig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' The selected item must be a ComboBoxItem whose content is a whole number. With no
        ' selection the Content access throws, and CInt throws on any non-numeric text.
        Dim JaarAchterstallig As Integer = CInt(CType(cmbJarenAchterstallig.SelectedItem, ComboBoxItem).Content.ToString())
        GetWerkzaamheden(cmbWerkzaamhedenAchterstallig, JaarAchterstallig, 0)

    End Sub

    Private Sub cmdZoekenAchterstallig_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        ' The wait cursor wraps the data load, and the Arrow cursor and override are cleared only
        ' after GetDataAchterstallig returns.
        GetDataAchterstallig()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Exports the overdue list (tab 7) in the order it is shown, the latest deadline first: a title, the export date,
    ''' a header row and one row per overdue phase.
    ''' </summary>
    Private Sub AchterstalligLijstNaarExcel()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"
        frmMsgBox.Show()
        PMmisc.DoEvents()

        Dim xlBook As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            xlBook = New Microsoft.Office.Interop.Excel.Application
            Dim sh1 As Microsoft.Office.Interop.Excel.Worksheet = xlBook.Workbooks.Add.Sheets(1)

            ' The title carries txtInfoAchterstallig's current text in brackets next to
            ' App.PersoneelsID.
            sh1.Cells(1, 1) = "Achterstallige deadlines van " & App.PersoneelsID & " (" & txtInfoAchterstallig.Text & ")"
            sh1.Cells(1, 1).Font.Bold = True
            sh1.Cells(2, 1) = "exportdatum: " & Date.Now.Date.ToString("dddd d MMMM yyyy") & ""

            ' sKolommen and sKoppen are parallel arrays. Entry i pairs a source column with the
            ' header written in sheet column i + 1, so both must keep the same length and order.
            ' For example, index 1 reads "Achterstallig" under the header "Dagen te laat" in
            ' column B.
            Dim sKolommen() As String = {"Datum", "Achterstallig", "Deadline", "Werkcode", "Cat", "Fase", "Zoekcode", "Uitvoerder1", "Uitvoerder2"}
            Dim sKoppen() As String = {"Deadline", "Dagen te laat", "Periode", "Werkcode", "Categorie", "Fase", "Klant", "Uitvoerder 1", "Uitvoerder 2"}
            For iKolom As Integer = 0 To sKolommen.Length - 1
                sh1.Cells(4, iKolom + 1) = sKoppen(iKolom)
                sh1.Cells(4, iKolom + 1).Font.Bold = True
            Next

            ' The default view carries the sort of the list (Datum DESC), so the sheet follows the screen.
            Dim iRij As Integer = 4
            ' iRij starts at 4, so the first data row is sheet row 5. The status text shows iRij -
            ' 4 as the running line number.
            For Each rowView As DataRowView In priv_virtualPMdtAchterstallig.DefaultView
                iRij += 1
                frmMsgBox.txtMsg.Text = "Bezig met schrijven van regel " & (iRij - 4).ToString & " naar sheet..."
                PMmisc.DoEvents()
                For iKolom As Integer = 0 To sKolommen.Length - 1
                    ' Each value is taken from the DataRowView by column name, so every name in
                    ' sKolommen must exist in the overdue table.
                    sh1.Cells(iRij, iKolom + 1) = rowView(sKolommen(iKolom))
                Next
            Next
            ' Columns are auto-fitted once after all rows are written, rather than once per cell.
            sh1.Columns.AutoFit()

            xlBook.Visible = True
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Excel!" & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
            SluitVerborgenExcel(xlBook)
        End Try

        frmMsgBox.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub


    ''' <summary>Closes and releases the hidden Excel that a failed export leaves behind.</summary>
    Private Shared Sub SluitVerborgenExcel(xlBook As Microsoft.Office.Interop.Excel.Application)
        ' xlBook is Nothing when the Application constructor failed, and then there is nothing to
        ' quit or release.
        If xlBook Is Nothing Then Return
        Try
            ' Turning off DisplayAlerts stops Quit from asking whether to save the unsaved new
            ' workbook.
            xlBook.DisplayAlerts = False
            xlBook.Quit()
        Catch
        End Try
        System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBook)
    End Sub

#End Region

End Class
