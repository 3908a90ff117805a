' Exports the progress overview shown in this window to a new Excel workbook through COM interop.
' The sheet gets a title block, then a header row with a deadline column and 13 period columns.
' Below it come four phase rows filled from the time-bar buttons in the grids grdFase1 to
' grdFase4, and then one line per row of priv_PMdtUren. A frmMsgBox reports progress, and
' PMmisc.DoEvents lets it repaint between steps. On success Excel is left open and visible for the
' user; on an error it is quit before its reference is released.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports PM.PMDecl
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports PM.DocProps
Imports PM.DocProp
Imports PM.WordDocManager
Imports PM.PMdal
Imports PM.PMcommon
Imports System.Reflection
Imports System.Windows.Interop
Imports PM.PMBO
Imports PM.ControlExtenders
Imports Microsoft.Win32
Imports FenriRaVoortgang.PMhelpMethods
Imports System.Windows.Threading
Imports System.Windows.Media.Animation
Imports PMreports
Imports PM.Core.ReportArguments
Imports System.ComponentModel.DataAnnotations

Partial Public Class ProgressWindow2
    Inherits Window

    Private Sub cmdExcelUren_Click(sender As Object, e As RoutedEventArgs)
        ' Setting Mouse.OverrideCursor makes the wait cursor apply across the whole application,
        ' not just this window. Every exit path resets it to Nothing.
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
        frmMsg.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"
        frmMsg.Show()

        ' Lets the message box paint before starting Excel, which can take a while and blocks the
        ' UI thread.
        PMmisc.DoEvents()

        Dim xlApp As Excel.Application = Nothing
        Try
            xlApp = New Excel.Application
            ' Workbooks.Add with Type.Missing creates a workbook from the default template, and
            ' everything is then written to its first sheet.
            Dim xlWb = xlApp.Workbooks.Add(Type.Missing)
            Dim xlWbSheet As Excel.Worksheet = xlWb.Sheets(1)
            Dim strTotale As String
            Dim j, i As Integer
            Dim obj As Object

            strTotale = "Overzicht uren gekoppeld aan werkzaamheid"
            xlWbSheet.Cells(1, 1) = strTotale
            'Titel dikgedrukt!
            xlWbSheet.Cells(1, 1).Font.Bold = True
            xlWbSheet.Cells(2, 1) = lblKlant.Text
            ' The date uses the current culture's long day and month names, for example a weekday
            ' name followed by day, month name and year.
            xlWbSheet.Cells(3, 1) = "exportdatum: " + DateTime.Now.Date.ToString("dddd d MMMM yyyy") + ""

            j = 0
            i = 0

            ' Header row 5: i = 1 writes "Deadline" in column B, and i = 2..14 write "Per 1".."Per
            ' 13" in columns C..O, so period n ends up in column 2 + n. The bottom borders drawn
            ' here also form the top edge of the phase block B6:O9.
            For i = 1 To 14
                If i = 1 Then
                    xlWbSheet.Cells(5, 1 + i) = "Deadline"
                Else
                    xlWbSheet.Cells(5, 1 + i) = "Per " + CStr(i - 1)
                End If
                xlWbSheet.Cells(5, 1 + i).Font.Bold = True
                xlWbSheet.Cells(5, 1 + i).Font.Size = 8
                xlWbSheet.Cells(5, 1 + i).Font.ColorIndex = 11
                ' Borders are set through the application's Selection, so each header cell has to
                ' be selected first.
                xlWbSheet.Cells(5, 1 + i).Select()
                With xlApp.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Weight = Excel.XlBorderWeight.xlThin
                End With
            Next i

            ' Phase labels go in column B in reverse order: phase 1 (received) is in row 9 and
            ' phase 4 (sending) is in row 6. This matches the rows the button loop writes to
            ' below.
            xlWbSheet.Cells(9, 2) = lblOntvangen.Text
            xlWbSheet.Cells(9, 2).Font.Size = 8
            xlWbSheet.Cells(9, 2).Interior.ColorIndex = 34
            xlWbSheet.Cells(9, 2).Interior.Pattern = Excel.Constants.xlBoth
            xlWbSheet.Cells(8, 2) = lblBespreken.Text
            xlWbSheet.Cells(8, 2).Font.Size = 8
            xlWbSheet.Cells(8, 2).Interior.ColorIndex = 34
            xlWbSheet.Cells(8, 2).Interior.Pattern = Excel.Constants.xlBoth
            xlWbSheet.Cells(7, 2) = lblBehandelen.Text
            xlWbSheet.Cells(7, 2).Font.Size = 8
            xlWbSheet.Cells(7, 2).Interior.ColorIndex = 34
            xlWbSheet.Cells(7, 2).Interior.Pattern = Excel.Constants.xlBoth
            xlWbSheet.Cells(6, 2) = lblVerzenden.Text
            xlWbSheet.Cells(6, 2).Font.Size = 8
            xlWbSheet.Cells(6, 2).Interior.ColorIndex = 34
            xlWbSheet.Cells(6, 2).Interior.Pattern = Excel.Constants.xlBoth
            'autofit column B
            xlWbSheet.Columns(2).EntireColumn.AutoFit()

            'nu de balken klaarzetten
            'fase binnenkomen = fase 1, etc.
            frmMsg.txtMsg.Text = "Bezig met schrijven van tijdbalken naar sheet..."
            PMmisc.DoEvents()

            Dim objGrid As Grid

            ' Maps the loop index to one of the four phase grids, so objGrid is set for every
            ' value of i from 1 to 4.
            For i = 1 To 4
                objGrid = Nothing

                If i = 1 Then
                    objGrid = grdFase1
                ElseIf i = 2 Then
                    objGrid = grdFase2
                ElseIf i = 3 Then
                    objGrid = grdFase3
                ElseIf i = 4 Then
                    objGrid = grdFase4
                End If

                ' Only Button children are used; any other element in the grid is skipped. A
                ' button only counts if its name matches one of the 13 period names for the
                ' current phase. The suffixes are "Ontv", "Bespreken", "Ger" and "Ver" for phases
                ' 1 to 4.
                For Each obj In objGrid.Children
                    If TypeOf obj Is Button Then
                        Dim btnTimeBar = CType(obj, System.Windows.Controls.Button)
                        If i = 1 Then
                            ' Period j + 1 goes to column 3 + j in the phase's row. For example,
                            ' Per1Ontv fills C9 and Per13Ver fills O6, which lines them up under
                            ' the "Per" headers.
                            For j = 0 To 12
                                If btnTimeBar.Name = "Per" + CStr(j + 1) + "Ontv" Then
                                    ' Disabled buttons leave their cell empty. An enabled button
                                    ' with blank content gets "-" on fill colour 34. An enabled
                                    ' button with "..." as content also leaves the cell empty. Any
                                    ' other content is copied as text on fill colour 11 with font
                                    ' colour 2.
                                    If btnTimeBar.IsEnabled Then
                                        If btnTimeBar.Content.ToString.Trim = "" Then
                                            xlWbSheet.Cells(9, 3 + j) = "-"
                                            xlWbSheet.Cells(9, 3 + j).Interior.ColorIndex = 34
                                            xlWbSheet.Cells(9, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                        End If

                                        ' The two Ifs exclude each other because the first needs
                                        ' trimmed content to be blank and the second needs it to
                                        ' be non-blank. The check runs on the trimmed content, but
                                        ' the untrimmed content is what gets written.
                                        If btnTimeBar.Content.ToString.Trim <> "" And btnTimeBar.Content.ToString.Trim <> "..." Then
                                            xlWbSheet.Cells(9, 3 + j) = btnTimeBar.Content.ToString()
                                            xlWbSheet.Cells(9, 3 + j).Interior.ColorIndex = 11
                                            xlWbSheet.Cells(9, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                            xlWbSheet.Cells(9, 3 + j).Font.ColorIndex = 2
                                            xlWbSheet.Cells(9, 3 + j).Font.Size = 8
                                        End If
                                    End If
                                End If
                            Next j
                        ElseIf i = 2 Then
                            For j = 0 To 12
                                If btnTimeBar.Name = "Per" + CStr(j + 1) + "Bespreken" Then
                                    If btnTimeBar.IsEnabled Then
                                        If btnTimeBar.Content.ToString.Trim = "" Then
                                            xlWbSheet.Cells(8, 3 + j) = "-"
                                            xlWbSheet.Cells(8, 3 + j).Interior.ColorIndex = 34
                                            xlWbSheet.Cells(8, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                        End If
                                        If btnTimeBar.Content.ToString.Trim <> "" And btnTimeBar.Content.ToString.Trim <> "..." Then
                                            xlWbSheet.Cells(8, 3 + j) = btnTimeBar.Content.ToString()
                                            xlWbSheet.Cells(8, 3 + j).Interior.ColorIndex = 11
                                            xlWbSheet.Cells(8, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                            xlWbSheet.Cells(8, 3 + j).Font.ColorIndex = 2
                                            xlWbSheet.Cells(8, 3 + j).Font.Size = 8
                                        End If
                                    End If
                                End If
                            Next j
                        ElseIf i = 3 Then
                            For j = 0 To 12
                                If btnTimeBar.Name = "Per" + CStr(j + 1) + "Ger" Then
                                    If btnTimeBar.IsEnabled Then
                                        If btnTimeBar.Content.ToString.Trim = "" Then
                                            xlWbSheet.Cells(7, 3 + j) = "-"
                                            xlWbSheet.Cells(7, 3 + j).Interior.ColorIndex = 34
                                            xlWbSheet.Cells(7, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                        End If
                                        If btnTimeBar.Content.ToString.Trim <> "" And btnTimeBar.Content.ToString.Trim <> "..." Then
                                            xlWbSheet.Cells(7, 3 + j) = btnTimeBar.Content.ToString()
                                            xlWbSheet.Cells(7, 3 + j).Interior.ColorIndex = 11
                                            xlWbSheet.Cells(7, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                            xlWbSheet.Cells(7, 3 + j).Font.ColorIndex = 2
                                            xlWbSheet.Cells(7, 3 + j).Font.Size = 8
                                        End If
                                    End If
                                End If
                            Next j
                        ElseIf i = 4 Then
                            For j = 0 To 12
                                If btnTimeBar.Name = "Per" + CStr(j + 1) + "Ver" Then
                                    If btnTimeBar.IsEnabled Then
                                        If btnTimeBar.Content.ToString.Trim = "" Then
                                            xlWbSheet.Cells(6, 3 + j) = "-"
                                            xlWbSheet.Cells(6, 3 + j).Interior.ColorIndex = 34
                                            xlWbSheet.Cells(6, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                        End If
                                        If btnTimeBar.Content.ToString.Trim <> "" And btnTimeBar.Content.ToString.Trim <> "..." Then
                                            xlWbSheet.Cells(6, 3 + j) = btnTimeBar.Content.ToString()
                                            xlWbSheet.Cells(6, 3 + j).Interior.ColorIndex = 11
                                            xlWbSheet.Cells(6, 3 + j).Interior.Pattern = Excel.Constants.xlBoth
                                            xlWbSheet.Cells(6, 3 + j).Font.ColorIndex = 2
                                            xlWbSheet.Cells(6, 3 + j).Font.Size = 8
                                        End If
                                    End If
                                End If
                            Next j
                        End If
                    End If
                Next obj
            Next i

            ' Draws only the bottom, left and right outer edges of B6:O9. The top edge already
            ' comes from the header borders on row 5.
            xlWbSheet.Range(xlWbSheet.Cells(6, 2), xlWbSheet.Cells(9, 15)).Select()
            With xlApp.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With xlApp.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With xlApp.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = Excel.XlBorderWeight.xlThin
            End With

            Dim drSel() As DataRow
            Dim dr As DataRow

            ' Select without a filter returns all rows of the hours table. The count check below
            ' uses the table itself.
            drSel = priv_PMdtUren.Select()
            ' With no hour rows, the sheet keeps only the title, header and phase block. Excel is
            ' made visible and the message box and cursor are restored here, because this early
            ' return skips the common cleanup at the end of the method.
            If priv_PMdtUren.Rows.Count = 0 Then
                xlApp.Visible = True
                frmMsg.Close()
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                Exit Sub
            End If
            ' Header row 11 for the hour lines, in columns B to G. It is written only when there
            ' is at least one hour row.
            For i = 1 To 6
                If i = 1 Then
                    xlWbSheet.Cells(11, 1 + i) = "Werkcode"
                ElseIf i = 2 Then
                    xlWbSheet.Cells(11, 1 + i) = "Medew"
                ElseIf i = 3 Then
                    xlWbSheet.Cells(11, 1 + i) = "Controlejaar"
                ElseIf i = 4 Then
                    xlWbSheet.Cells(11, 1 + i) = "Datum"
                ElseIf i = 5 Then
                    xlWbSheet.Cells(11, 1 + i) = "Uren"
                ElseIf i = 6 Then
                    xlWbSheet.Cells(11, 1 + i) = "Toelichting"
                End If
                xlWbSheet.Columns(1 + i).EntireColumn.AutoFit()
                xlWbSheet.Cells(11, 1 + i).Font.Bold = True
                xlWbSheet.Cells(11, 1 + i).Font.Size = 8
                xlWbSheet.Cells(11, 1 + i).Font.ColorIndex = 11
                xlWbSheet.Cells(11, 1 + i).Select()
                With xlApp.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Weight = Excel.XlBorderWeight.xlThin
                End With
            Next i

            ' j starts at 10 and is incremented before each write, and the row used is j + 1. The
            ' first record therefore lands in row 12, directly under the header in row 11. The
            ' progress text shows j - 10, so it counts 1, 2, 3 and so on.
            j = 10
            For Each dr In drSel
                j += 1
                frmMsg.txtMsg.Text = "Bezig met schrijven van urenregel " + (j - 10).ToString() + " naar sheet..."
                PMmisc.DoEvents()

                ' Every value is written as the ToString text of the DataRow item, so a DBNull
                ' becomes an empty string. Columns B to D are formatted as text with "@".
                xlWbSheet.Cells(j + 1, 2) = dr.Item("Werkcode").ToString
                xlWbSheet.Cells(j + 1, 2).NumberFormat = "@"
                xlWbSheet.Cells(j + 1, 2).Font.Size = 8
                xlWbSheet.Cells(j + 1, 3) = dr.Item("PersoneelsID").ToString
                xlWbSheet.Cells(j + 1, 3).NumberFormat = "@"
                xlWbSheet.Cells(j + 1, 3).Font.Size = 8
                xlWbSheet.Cells(j + 1, 4) = dr.Item("Verslagjaar").ToString
                xlWbSheet.Cells(j + 1, 4).NumberFormat = "@"
                xlWbSheet.Cells(j + 1, 4).Font.Size = 8
                ' The date is written as its string form and then given the "dd-mm-yyyy" display
                ' format. The hours total in the next column is shown with two decimals.
                xlWbSheet.Cells(j + 1, 5) = dr.Item("Datum").ToString
                xlWbSheet.Cells(j + 1, 5).NumberFormat = "dd-mm-yyyy;@"
                xlWbSheet.Cells(j + 1, 5).Font.Size = 8
                xlWbSheet.Cells(j + 1, 6) = dr.Item("Totaal").ToString
                xlWbSheet.Cells(j + 1, 6).NumberFormat = "0.00"
                xlWbSheet.Cells(j + 1, 6).Font.Size = 8
                xlWbSheet.Cells(j + 1, 7) = dr.Item("Toelichting").ToString
                xlWbSheet.Cells(j + 1, 7).Font.Size = 8
            Next

            ' Selecting A1 leaves the sheet scrolled to the title when Excel is shown.
            xlWbSheet.Range("A1").Select()

            ' Excel is handed over to the user: it is made visible and only the .NET COM reference
            ' is released. The application itself stays open with the unsaved workbook.
            xlApp.Visible = True
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing


        Catch ex As Exception
            ' If Excel was started, it is closed here. DisplayAlerts is switched off so Quit does
            ' not stop on a save prompt for the new workbook. Errors from Quit are swallowed so
            ' the reference is still released and the error is still reported.
            If xlApp IsNot Nothing Then
                Try
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                Catch
                End Try
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                xlApp = Nothing
            End If
            ' The user sees a Dutch explanation followed by the .NET exception message.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Excel!" + Environment.NewLine + Environment.NewLine + ".NET foutmelding: " + ex.Message, ex.Message, Me)
        End Try

        ' This cleanup runs after both the success path and the error path. The early return for
        ' an empty hours table handles its own cleanup instead.
        frmMsg.Close()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


End Class
