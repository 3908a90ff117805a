' Exports the per-period client progress list to a new Excel workbook through COM interop, with a
' progress box open while it works. Creating the workbook can be retried once under the en-US
' culture, and two specific COM error codes end the export with a message instead. Rows 1 to 4
' hold a title and column headers, and the first four header labels are taken from the first row
' of lvwKlantenPerPeriodeTab2. Each row of PMdtLijstTab2 then becomes one worksheet row, starting
' at row 5. On success, Excel is made visible and left open for the user; if the export is aborted
' or fails after Excel was created, the hidden instance is quit.
Imports PM.Shared.PMSettings
Imports PM.Shared.Gebruiker
Imports PM.Shared.Overeenkomst
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports System.Threading
Imports System.Globalization
Imports System.Windows.Media.Animation
Imports System.Runtime.InteropServices
Imports BRANODEX.Configuration
Imports BRANODEX.Services
Imports BRANODEX.CompositeControls.Show

Imports FenriRaVoortgang.WerkCodeReminders.DomainAdapter.DomainAdapter

Partial Public Class ProgressReportWindow
    Inherits Window

    Private Sub PeriodeNaarExcel()

        ' An empty list returns at once, before the cursor, culture or progress box are touched,
        ' so nothing needs restoring on this path.
        If lvwKlantenPerPeriodeTab2.Items.Count = 0 Then
            Exit Sub
        End If

        ' The wait cursor is set on the window and as the global override, and both are reset
        ' together in the closing steps.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' The progress box stays open for the whole export, and its text is updated for each data
        ' row written.
        Dim nwMsg As New frmMsgBox

        nwMsg.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
        nwMsg.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"

        nwMsg.Show()
        ' Called after each change to the progress box text and before the long COM work that
        ' follows.
        PMmisc.DoEvents()

        Dim myCultureInfo As CultureInfo

        ' The culture is captured before the retry loop can switch it to en-US, so the closing
        ' steps can put back the original.
        myCultureInfo = Thread.CurrentThread.CurrentCulture

        Dim oExcel As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim oBooks As Microsoft.Office.Interop.Excel.Workbook = Nothing

        Try
            ' The Excel instance is held outside the Try so the cleanup after End Try can still
            ' reach it when an exception interrupts the export.
            oExcel = New Microsoft.Office.Interop.Excel.Application

            Dim myProgpath As String = ConfigService.Current.ProgPath
            Dim afgebroken As Boolean = False
            Dim cultuurGewisseld As Boolean = False

            ' Workbooks.Add is retried in a loop. Two listed COM error codes abort the export
            ' after informing the user. Any other COMException switches the thread culture to
            ' en-US and tries once more.
            While True
                ' This check has an empty body and does not affect the loop.
                If Thread.CurrentThread.CurrentCulture.ToString = "nl-NL" Then
                End If
                Try
                    oBooks = oExcel.Workbooks.Add()
                    Exit While
                Catch unknownException As COMException
                    If unknownException.ErrorCode = -2146827284 Then
                        PMmisc.msgBoxError("Voor het genereren van het overzicht heeft de applicatie een Excel-sjabloon nodig: 'Voortgangsbewaking.xlt'" + Environment.NewLine + Environment.NewLine + _
              "Dit sjabloon wordt door Contoso meegeleverd via PM-UpdateManager en geplaatst in de map '" + myProgpath + "'." + Environment.NewLine + Environment.NewLine + _
              "Mogelijk is het bestand niet gedownload. Neem contact op met de systeembeheerder of bel de PM-Helpdesk." + Environment.NewLine + Environment.NewLine + _
            "De procedure is afgebroken." + Environment.NewLine + Environment.NewLine + ".NET foutmelding: " + unknownException.Message, unknownException.Message, Nothing)

                        afgebroken = True
                        Exit While
                    ElseIf unknownException.ErrorCode = -2147417851 Then
                        LoggingService.Current.Log(unknownException)
                        Dialog.Error("Er is een technische fout opgetreden.", unknownException.ToString, Nothing)

                        afgebroken = True
                        Exit While
                    Else
                        If cultuurGewisseld Then
                            ' Only one culture switch is allowed. A second unlisted COMException
                            ' is rethrown to the outer Catch, which logs it and shows the
                            ' technical-error dialog.
                            Throw
                        End If
                        cultuurGewisseld = True
                        ' Only this thread's culture changes. The original value is restored both
                        ' at the end of a successful run and in the closing steps.
                        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

                    End If
                Catch ex As Exception

                    ' A non-COM exception leaves the loop with afgebroken still False, so
                    ' execution continues to the worksheet code below.
                    Exit While
                End Try
            End While

            If afgebroken Then
                ' Exit Try jumps past the outer Catch straight to the cleanup, which quits the
                ' hidden Excel instance because oExcel is still set.
                Exit Try
            End If

            Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = CType(oBooks.Sheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            ' Excel stays hidden while the sheet is built and is shown only after all formatting
            ' is done.
            oExcel.Visible = False

            Dim nummerperiode As Integer

            Dim WorkCode As String

            Dim jaar As Integer

            ' Year and period are read from the text of the selected combo items. Text that is not
            ' numeric makes CType throw, and the outer Catch reports the error.
            jaar = CType(CType(cmbJaarTab2.SelectedItem, ComboBoxItem).Content.ToString, Integer)
            nummerperiode = CType(CType(cmbPeriodeTab2.SelectedItem, ComboBoxItem).Content.ToString, Integer)

            WorkCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodesTab2), "DisplayText").ToString

            ' The title goes into cell A1, for example "Voortgangsrapportage werkcode X - jaar: J
            ' - periode: P" for the chosen work code, year and period.
            Dim lijstText As String = _
            "Voortgangsrapportage werkcode " & WorkCode & " - jaar: " & jaar & " - periode: " & nummerperiode

            oSheet.Cells(1, 1) = lijstText
            ' Cell D4 is emptied before column D is auto-fitted, so the column width depends only
            ' on its data cells.
            oSheet.Cells(4, 4) = ""
            oSheet.Columns(4).EntireColumn.AutoFit()
            ' Selecting index 0 makes the first list row the selected row, and the four DeadLine
            ' reads below take their header labels from it.
            lvwKlantenPerPeriodeTab2.SelectedIndex = 0
            PopUpTijdBalkKlant.IsOpen = False

            Dim strDeadline1 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlantenPerPeriodeTab2), "DeadLine1").ToString
            Dim strDeadline2 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlantenPerPeriodeTab2), "DeadLine2").ToString
            Dim strDeadline3 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlantenPerPeriodeTab2), "DeadLine3").ToString
            Dim strDeadline4 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlantenPerPeriodeTab2), "DeadLine4").ToString

            Dim text As String = ""
            Dim col As Integer = 0
            Dim i As Integer = 0

            ' Writes the six header cells in row 3, columns E to J: four deadline labels, then two
            ' fixed labels. Row 4 below each header cell gets the same font and border settings.
            For i = 1 To 6
                If i = 1 Then
                    text = strDeadline1
                ElseIf i = 2 Then
                    text = strDeadline2
                ElseIf i = 3 Then
                    text = strDeadline3
                ElseIf i = 4 Then
                    text = strDeadline4
                ElseIf i = 5 Then
                    text = "Uitvoerder 1"
                ElseIf i = 6 Then
                    text = "Uitvoerder 2"

                End If

                ' col always equals i here, so col + 4 maps i = 1 to column E (5) and i = 6 to
                ' column J (10).
                col = col + 1

                oSheet.Cells(3, col + 4) = text

                ' Orientation 45 tilts the header text by 45 degrees.
                oSheet.Cells(3, col + 4).Orientation = 45
                oSheet.Cells(3, col + 4).Font.Bold = True
                oSheet.Cells(3, col + 4).Font.Size = 8
                oSheet.Cells(3, col + 4).Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                oSheet.Cells(4, col + 4).Font.Bold = True
                oSheet.Cells(4, col + 4).Font.Size = 8
                oSheet.Cells(4, col + 4).Font.ColorIndex = 11
                oSheet.Cells(4, col + 4).Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                If col Mod 2 = 1 Then
                    oSheet.Cells(3, col + 4).Interior.ColorIndex = 37
                    oSheet.Cells(3, col + 4).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    oSheet.Cells(4, col + 4).Interior.ColorIndex = 37
                    oSheet.Cells(4, col + 4).Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                End If

            Next i

            Dim rowcurrent As Integer = 0
            Dim drow As DataRow

            ' The data comes from PMdtLijstTab2, not from the list view. Select() with no filter
            ' returns all of its rows, and each one becomes worksheet row 4 + rowcurrent, so the
            ' first is row 5.
            For Each drow In PMdtLijstTab2.Select

                rowcurrent = rowcurrent + 1

                nwMsg.txtMsg.Text = "Bezig met schrijven van regel " + rowcurrent.ToString + " naar sheet..."
                PMmisc.DoEvents()

                oSheet.Cells(4 + rowcurrent, 2) = drow("ZoekCode").ToString
                oSheet.Cells(4 + rowcurrent, 2).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 2).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 2).Font.ColorIndex = 11
                ' Column B is auto-fitted again after every row, so its final width fits the
                ' widest value written.
                oSheet.Columns(2).EntireColumn.AutoFit()

                ' The bottom border is set through oExcel.Selection, so the Select call must come
                ' first. Otherwise the border would go to whatever cell was selected before.
                oSheet.Cells(4 + rowcurrent, 2).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
                Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                oSheet.Cells(4 + rowcurrent, 3) = drow("BedrijfsNaam").ToString
                oSheet.Cells(4 + rowcurrent, 3).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 3).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 3).Font.ColorIndex = 11
                oSheet.Columns(3).EntireColumn.AutoFit()

                oSheet.Cells(4 + rowcurrent, 3).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
              Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin


                ' A DBNull plan date leaves column D empty for that row, but the bottom border
                ' below is still drawn.
                If drow("PlanDatum") IsNot DBNull.Value Then
                    ' Only day and month are written, in dd-MM form, so the year does not appear
                    ' in the sheet.
                    oSheet.Cells(4 + rowcurrent, 4) = CDate(drow("PlanDatum")).ToString("dd-MM")
                    oSheet.Cells(4 + rowcurrent, 4).Font.Bold = True
                    oSheet.Cells(4 + rowcurrent, 4).Font.Size = 8
                    oSheet.Cells(4 + rowcurrent, 4).Font.ColorIndex = 11
                    oSheet.Columns(4).EntireColumn.AutoFit()

                End If

                oSheet.Cells(4 + rowcurrent, 4).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                ' The same two-step parse is repeated for each of the four deadline status columns
                ' (E to H), reusing these two variables.
                Dim datedeadline As New Date
                Dim strdatedeadline As String = ""

                Try
                    Try
                        ' The first attempt converts the field value to Date directly. A string
                        ' that cannot be converted, or DBNull, throws and moves to the fallback.
                        datedeadline = drow("DeadLine1Status")
                    Catch ex1 As Exception
                        ' The fallback reads the text as month at characters 0-1, day at 3-4 and
                        ' year at 6-9, then rebuilds it as day/month/year. For example,
                        ' "ab/cd/efgh" becomes "cd/ab/efgh", and CDate parses it under the
                        ' thread's current culture.
                        Dim month As String = drow("DeadLine1Status").ToString.Substring(0, 2)
                        Dim day As String = drow("DeadLine1Status").ToString.Substring(3, 2)
                        Dim year As String = drow("DeadLine1Status").ToString.Substring(6, 4)
                        datedeadline = CDate(day + "/" + month + "/" + year)
                    End Try
                    ' A parsed date is written in the current culture's default date-and-time
                    ' format, which can include the time.
                    strdatedeadline = datedeadline.ToString
                Catch ex2 As Exception
                    ' Any failure in the fallback, such as a string shorter than ten characters
                    ' (DBNull gives an empty string) or an unparsable date, gives "-" in the cell.
                    strdatedeadline = "-"
                End Try

                Dim range = CType(oSheet.Cells(4 + rowcurrent, 5), Microsoft.Office.Interop.Excel.Range)
                ' The value is written through WriteToExcelRange instead of the direct Cells
                ' assignment used for the text columns.
                WriteToExcelRange(range, strdatedeadline)

                oSheet.Cells(4 + rowcurrent, 5).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 5).Font.Bold = True
                ' Status cells are centred, unlike the left-side text columns.
                oSheet.Cells(4 + rowcurrent, 5).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                oSheet.Cells(4 + rowcurrent, 5).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
          Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                Try
                    Try
                        datedeadline = drow("DeadLine2Status")
                    Catch ex1 As Exception
                        Dim month As String = drow("DeadLine2Status").ToString.Substring(0, 2)
                        Dim day As String = drow("DeadLine2Status").ToString.Substring(3, 2)
                        Dim year As String = drow("DeadLine2Status").ToString.Substring(6, 4)
                        datedeadline = CDate(day + "/" + month + "/" + year)
                    End Try
                    strdatedeadline = datedeadline.ToString
                Catch ex2 As Exception
                    strdatedeadline = "-"
                End Try
                Dim range2 = CType(oSheet.Cells(4 + rowcurrent, 6), Microsoft.Office.Interop.Excel.Range)
                WriteToExcelRange(range2, strdatedeadline)

                oSheet.Cells(4 + rowcurrent, 6).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 6).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 6).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                oSheet.Cells(4 + rowcurrent, 6).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
                Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                Try
                    Try
                        datedeadline = drow("DeadLine3Status")
                    Catch ex1 As Exception
                        Dim month As String = drow("DeadLine3Status").ToString.Substring(0, 2)
                        Dim day As String = drow("DeadLine3Status").ToString.Substring(3, 2)
                        Dim year As String = drow("DeadLine3Status").ToString.Substring(6, 4)
                        datedeadline = CDate(day + "/" + month + "/" + year)
                    End Try
                    strdatedeadline = datedeadline.ToString
                Catch ex2 As Exception
                    strdatedeadline = "-"
                End Try
                Dim range3 = CType(oSheet.Cells(4 + rowcurrent, 7), Microsoft.Office.Interop.Excel.Range)
                WriteToExcelRange(range3, strdatedeadline)
                oSheet.Cells(4 + rowcurrent, 7).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 7).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 7).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter


                oSheet.Cells(4 + rowcurrent, 7).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
                Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin

                Try
                    Try
                        datedeadline = drow("DeadLine4Status")
                    Catch ex1 As Exception
                        Dim month As String = drow("DeadLine4Status").ToString.Substring(0, 2)
                        Dim day As String = drow("DeadLine4Status").ToString.Substring(3, 2)
                        Dim year As String = drow("DeadLine4Status").ToString.Substring(6, 4)
                        datedeadline = CDate(day + "/" + month + "/" + year)
                    End Try
                    strdatedeadline = datedeadline.ToString
                Catch ex2 As Exception
                    strdatedeadline = "-"
                End Try
                Dim range4 = CType(oSheet.Cells(4 + rowcurrent, 8), Microsoft.Office.Interop.Excel.Range)
                WriteToExcelRange(range4, strdatedeadline)
                oSheet.Cells(4 + rowcurrent, 8).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 8).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 8).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

                oSheet.Cells(4 + rowcurrent, 8).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
                Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin


                oSheet.Cells(4 + rowcurrent, 9) = drow("Uitvoerder1").ToString
                oSheet.Cells(4 + rowcurrent, 9).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 9).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 9).Font.ColorIndex = 11

                oSheet.Cells(4 + rowcurrent, 9).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
              Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin


                oSheet.Cells(4 + rowcurrent, 10) = drow("Uitvoerder2").ToString
                oSheet.Cells(4 + rowcurrent, 10).Font.Bold = True
                oSheet.Cells(4 + rowcurrent, 10).Font.Size = 8
                oSheet.Cells(4 + rowcurrent, 10).Font.ColorIndex = 11

                oSheet.Cells(4 + rowcurrent, 10).Select()

                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = _
              Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).Weight = _
                Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin


            Next drow

            ' After the rows are written, columns E to J are auto-fitted, and each column from row
            ' 4 to the last data row gets left and right borders. Odd i (columns E, G, I) also
            ' gets the fill.
            For i = 1 To 6

                oSheet.Columns(i + 4).EntireColumn.AutoFit()
                ' With no data rows, rowcurrent stays 0 and the range covers only row 4.
                oExcel.Range(oSheet.Cells(4, i + 4), oSheet.Cells(4 + rowcurrent, i + 4)).Select()
                If i Mod 2 = 1 Then
                    With oExcel.Selection.Interior
                        .ColorIndex = 37
                        .Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    End With
                End If


                With oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                End With
                With oExcel.Selection.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                End With
            Next i

            ' Selecting row 5 and then freezing panes keeps rows 1 to 4 (title and headers) in
            ' view while scrolling. A2 is then selected so the sheet opens near the top.
            oExcel.Rows("5:5").Select()
            oExcel.ActiveWindow.FreezePanes = True
            oSheet.Cells(2, 1).Select()

            ' Excel is shown only once the sheet is complete.
            oExcel.Visible = True

            ' The reference is released and oExcel cleared, so the cleanup below skips Quit and
            ' the now-visible Excel stays open for the user.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oExcel)
            oExcel = Nothing

            Thread.CurrentThread.CurrentCulture = myCultureInfo

        Catch ex As Exception
            ' A failure is logged and shown as a technical-error dialog. Execution then continues
            ' into the cleanup, which quits any Excel instance still referenced.
            LoggingService.Current.Log(ex)
            Dialog.Error("Er is een technische fout opgetreden.", ex.ToString, Nothing)
        End Try
        ' A hidden Excel that the export leaves behind is closed.
        If oExcel IsNot Nothing Then
            ' DisplayAlerts is turned off so Quit does not stop on a save prompt for the unsaved
            ' workbook. Any error from Quit is ignored so the COM reference is still released.
            Try
                oExcel.DisplayAlerts = False
                oExcel.Quit()
            Catch
            End Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oExcel)
            oExcel = Nothing
        End If


        ' Runs on every path, including aborts and reported errors, so the progress box is closed,
        ' the original culture and the normal cursor restored.
        Thread.CurrentThread.CurrentCulture = myCultureInfo
        ' The progress box is closed only after the culture is restored, and before the cursor is
        ' reset.
        nwMsg.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub



End Class
