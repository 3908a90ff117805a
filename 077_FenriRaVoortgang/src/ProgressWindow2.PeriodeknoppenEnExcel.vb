' Handles the period buttons and the Excel button of the progress window. Each period control's
' mouse handler passes that control to DeadlineAfvinken. ExcelKnopVisibleJN and cmdExcel_Click
' both work from tbCtrl.SelectedIndex (0 to 7). The first sets the button's tooltip and enabled
' state from the active tab's list. The second sends that list to the matching export or report
' routine. WeekLijstNaarExcel writes the day lists of grdWeekKalender into a new Excel sheet
' through COM interop, one column per day, and leaves Excel open for the user.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Data
Imports FenriRaVoortgang.PMmisc
Imports BRANODEX.Domain
Imports PM.PMmisc
Imports System.Data.SqlServerCe
Imports System.Windows.Data
Imports FenriRaVoortgang.xlsMisc
Imports FenriRaVoortgang.EpplusMisc
Imports System.ComponentModel
Imports System.Threading
Imports FenriRaVoortgang.ClsDeadlineSearch
Imports BRANODEX.CompositeControls
Imports BRANODEX.Configuration
Imports BRANODEX.Services
Imports BRANODEX.Services.DialogService
Imports System.Windows.Threading
Imports System.Windows.Media.Animation
Imports PM.Workflows.ActionList
Imports PM.Workflows.ActionListFactory
Imports Microsoft.Office.Interop

Partial Public Class ProgressWindow2
	Inherits System.Windows.Window
	Implements INotifyPropertyChanged

    ''' <summary>
    ''' Each handler below has a single line: it forwards its own period control to DeadlineAfvinken
    ''' together with the event name text. This Ver row covers periods 8 to 13.
    ''' </summary>
    Private Sub Per8Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per8Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per9Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per9Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per10Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per10Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per11Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per11Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per12Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per12Ver, "MouseRightButtonDown")
    End Sub

    Private Sub Per13Ver_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per13Ver, "MouseRightButtonDown")
    End Sub

    ''' <summary>
    ''' The Ger row repeats the same forwarding for periods 1 to 13, so all handling logic for these
    ''' clicks sits in DeadlineAfvinken.
    ''' </summary>
    Private Sub Per1Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per1Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per2Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per2Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per3Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per3Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per4Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per4Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per5Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per5Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per6Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per6Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per7Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per7Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per8Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per8Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per9Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per9Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per10Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per10Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per11Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per11Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per12Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per12Ger, "MouseRightButtonDown")
    End Sub

    Private Sub Per13Ger_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per13Ger, "MouseRightButtonDown")
    End Sub

    ''' <summary>
    ''' Same forwarding for the Bespreken row, periods 1 to 13.
    ''' </summary>
    Private Sub Per1Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per1Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per2Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per2Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per3Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per3Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per4Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per4Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per5Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per5Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per6Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per6Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per7Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per7Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per8Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per8Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per9Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per9Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per10Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per10Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per11Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per11Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per12Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per12Bespreken, "MouseRightButtonDown")
    End Sub

    Private Sub Per13Bespreken_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per13Bespreken, "MouseRightButtonDown")
    End Sub

    ''' <summary>
    ''' Same forwarding for the Ontv row, periods 1 to 13.
    ''' </summary>
    Private Sub Per1Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per1Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per2Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per2Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per3Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per3Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per4Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per4Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per5Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per5Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per6Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per6Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per7Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per7Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per8Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per8Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per9Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per9Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per10Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per10Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per11Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per11Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per12Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per12Ontv, "MouseRightButtonDown")
    End Sub

    Private Sub Per13Ontv_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        DeadlineAfvinken(Per13Ontv, "MouseRightButtonDown")
    End Sub


    ''' <summary>
    ''' Recomputes the Excel button for the active tab. The button is enabled only when that tab's
    ''' list holds at least one item and disabled when the list is empty. Tabs 0, 6 and 7 get the
    ''' export tooltip and tabs 1 to 5 the report tooltip, matching the routine cmdExcel_Click calls
    ''' for the same index. An index outside 0 to 7 leaves both tooltip and state as they were.
    ''' </summary>
    Private Sub ExcelKnopVisibleJN()
        Dim oControle As Object
        Dim iNumberOfItems As Integer
        'IN DIT PROCEDURE WORDT DE EXCELKNOP IN DE TOOLBAR WEL OF NIET ENABLED GEMAAKT,
        'DAT GEBEURT WANNEER ER NIKS GEVONDEN WORDT...
        'TEVENS MOET DE TOOLTIP VAN DE KNOP W.B.V. INDIVIDUELE TABS DYNAMISCH ZIJN
        If tbCtrl.SelectedIndex = 0 Then
            '==> de week-Overzicht
            iNumberOfItems = 0
            ' The week tab has no single list, so the count is summed over every ListView child of
            ' grdWeekKalender. One non-empty day is enough to enable the button, and child
            ' controls of any other type are skipped by the type check.
            For Each oControle In grdWeekKalender.Children
                If TypeOf (oControle) Is ListView Then
                    Dim WeekKalenderListView As ListView
                    WeekKalenderListView = oControle
                    iNumberOfItems = iNumberOfItems + WeekKalenderListView.Items.Count
                End If
            Next

            cmdExcel.ToolTip = "Exporteer de gegevens uit bovenstaande lijst naar MS Excel"
            If iNumberOfItems <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 1 Then
            '==> De deadlines per klant in "Mijn Voortgang"
            cmdExcel.ToolTip = "Genereer een rapport van bovenstaande lijst"
            If lvwKlantenVoortgang.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 2 Then
            '==> De deadlines per Werkzaamheid in "Mijn Voortgang"
            cmdExcel.ToolTip = "Genereer een rapport van bovenstaande lijst"
            If lvwWerkzaamhedenVoortgang.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 3 Then
            '==> De deadlines per Uitvoerder in "Mijn Voortgang"
            cmdExcel.ToolTip = "Genereer een rapport van bovenstaande lijst"
            If lvwUitvoerdersVoortgang.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 4 Then
            '==> De deadlines per Plandatum in "Mijn Voortgang"
            cmdExcel.ToolTip = "Genereer een rapport van bovenstaande lijst"
            If lvwPlandatumsVoortgang.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 5 Then
            '==> De Aantekeningen waarop gezocht werd
            cmdExcel.ToolTip = "Genereer een rapport van bovenstaande lijst"
            If lvwAantekeningenZoeken.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 6 Then
            '==> de Laatst Afgevinkte Items
            cmdExcel.ToolTip = "Exporteer de gegevens uit bovenstaande lijst naar MS Excel"
            If lvwWerkzaamhedenAfgevinkt.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If

        ElseIf tbCtrl.SelectedIndex = 7 Then
            '==> de Achterstallige Deadlines
            cmdExcel.ToolTip = "Exporteer de gegevens uit bovenstaande lijst naar MS Excel"
            If lvwAchterstallig.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Dispatches on the same tab index as ExcelKnopVisibleJN, so the two must stay aligned when
    ''' tabs are added or reordered. Tabs 2 to 4 share one path that differs only in the
    ''' CollectionViewSource resource key. Only that path has a Try here; the other branches call
    ''' their routine directly.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As RoutedEventArgs)
        If tbCtrl.SelectedIndex = 0 Then
            WeekLijstNaarExcel()
        ElseIf tbCtrl.SelectedIndex = 1 Then
            ' VulWerkzaamhedenLijstTab2 is called first, so whatever it sets up is in place before
            ' KlantenSelectieNaarRapport builds the report. Swapping the two calls changes that
            ' order.
            VulWerkzaamhedenLijstTab2()
            KlantenSelectieNaarRapport()
        ElseIf tbCtrl.SelectedIndex = 2 OrElse tbCtrl.SelectedIndex = 3 OrElse tbCtrl.SelectedIndex = 4 Then
            Dim wrkDataview As DataView
            Dim wrkDataTable As DataTable
            Dim bnd As CollectionViewSource
            Dim strGroupSourceResourceKey As String = ""
            Try
                '==> BEPAAL DE KEY VAN DE GROUP-COLLECTIONVIEWSOURCE OBV DE TABINDEX
                If tbCtrl.SelectedIndex = 2 Then
                    '==> DEADLINES PER WERKZAAMHEID
                    strGroupSourceResourceKey = "GroupSourceVoortgang"
                ElseIf tbCtrl.SelectedIndex = 3 Then
                    '==> DEADLINES PER UITVOERDER
                    strGroupSourceResourceKey = "GroupSourceUitvoerders"
                Else
                    '=> DEADLINES PER PlANDATUM
                    strGroupSourceResourceKey = "GroupSourcePlandatums"
                End If

                ' The key is always one of the three fixed strings above, so the If(...,"")
                ' fallback never applies here. A key missing from the resources yields Nothing,
                ' and reading Source on the next line then throws into the Catch.
                bnd = CType(Me.Resources(If(strGroupSourceResourceKey, "") & ""), CollectionViewSource)
                ' Source is treated as a DataView, and any other source type fails the conversion
                ' and ends in the Catch. ToTable copies the rows as the view currently filters and
                ' sorts them, so the report works on a separate table rather than on the bound
                ' data.
                wrkDataview = bnd.Source
                wrkDataTable = wrkDataview.ToTable()
                ' The resource key is passed along, so the report routine receives which of the
                ' three groupings the table came from.
                WerkzaamhedenSelectieNaarRapport(wrkDataTable, strGroupSourceResourceKey)

            Catch ex As Exception
                ' The .NET message appears both in the text and as the second argument. The
                ' exception is not rethrown, so the window stays open and usable after the error
                ' box.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het rapport!" & System.Environment.NewLine &
                                System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        ElseIf tbCtrl.SelectedIndex = 5 Then
            AantekeningenNaarRapport()
        ElseIf tbCtrl.SelectedIndex = 6 Then
            WerkzaamHedenAfgevinktNaarExcel()
        ElseIf tbCtrl.SelectedIndex = 7 Then
            AchterstalligLijstNaarExcel()
        End If
    End Sub


    ''' <summary>
    ''' Exports the week calendar to a new Excel workbook. The title goes on row 2, the export date
    ''' on row 3 and the day names on row 4. Each day's item descriptions follow from row 5 down in
    ''' that day's column, Monday in A through Sunday in G. Excel is left open and visible for the
    ''' user, and the progress form and cursor are restored on both the success and the error path.
    ''' </summary>
    Private Sub WeekLijstNaarExcel()
        '**********************************************************
        Dim lstListView As ListView
        Dim oControle As Object
        Dim iNumberOfItems As Integer = 0
        For Each oControle In grdWeekKalender.Children
            If TypeOf (oControle) Is ListView Then
                Dim WeekKalenderListView As ListView
                WeekKalenderListView = oControle
                iNumberOfItems = iNumberOfItems + WeekKalenderListView.Items.Count
            End If
        Next

        ' This is the same count as ExcelKnopVisibleJN uses for tab 0. Returning here, before the
        ' cursor or the progress form are touched, means nothing needs cleaning up when all days
        ' are empty.
        If iNumberOfItems = 0 Then Exit Sub

        ' Mouse.OverrideCursor applies the wait cursor application-wide, including over the
        ' progress form. Both cursor settings are reset at Afsluiten and again in the Catch.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Dim frmMsg As New frmMsgBox
        frmMsg.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
        frmMsg.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"
        frmMsg.Show()
        PMmisc.DoEvents()

        ' Declared outside the Try and initialised to Nothing so the Catch can tell whether Excel
        ' was started and release it only in that case.
        Dim xlsApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Try

            Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet

            xlsApp = New Microsoft.Office.Interop.Excel.Application
            ' Workbooks.Add creates a new workbook, and only its first sheet is written to.
            xlsSheet = xlsApp.Workbooks.Add().Sheets(1)

            '------------------------------------------------------------------------------------------------------------
            Dim strNow As String
            Dim strRptTitel As String
            ' The title names the week and year from priv_iWeekNummer and priv_iJaar. Depending on
            ' optMonitor or optUitvoerder it adds App.PersoneelsID, or a note that neither
            ' selection applies when neither is checked.
            strRptTitel = "Aflopende deadlines in week " & priv_iWeekNummer.ToString & " van " & priv_iJaar.ToString
            If optMonitor.IsChecked = True Then
                strRptTitel = strRptTitel & " (waarvan " & App.PersoneelsID.ToString & " monitor is)"
            ElseIf optUitvoerder.IsChecked = True Then
                strRptTitel = strRptTitel & " (waarvan " & App.PersoneelsID.ToString & " uitvoerder is)"
            Else
                strRptTitel = strRptTitel & " (betreft alle deadlines - geen selectie op monitor of uitvoerder)"
            End If

            xlsSheet.Cells(2, 1) = strRptTitel
            xlsSheet.Cells(2, 1).Font.Bold = True
            ' The date text uses the current culture's day and month names, giving a full weekday
            ' name, day number, full month name and four-digit year.
            strNow = Date.Now.Date.ToString("dddd d MMMM yyyy")
            xlsSheet.Cells(3, 1) = "exportdatum: " & strNow & ""

            ' Rows 2 and 3 are each merged across columns A to G, the seven day columns, so title
            ' and date span the whole week. Merging goes through Select and Selection and so moves
            ' the sheet's selection; A1 is selected again before Excel is shown.
            xlsSheet.Range(xlsSheet.Cells(2, 1), xlsSheet.Cells(2, 7)).Select()
            xlsApp.Selection.merge()
            xlsSheet.Range(xlsSheet.Cells(3, 1), xlsSheet.Cells(3, 7)).Select()
            xlsApp.Selection.merge()

            '------------------------------------------------------------------------------------------------------------
            Dim iDayNumber As Integer = 0
            ' One counter is reused as the loop variable for every day, and its value after each
            ' loop is not read.
            Dim intActuallyAddedItems As Integer = 0
            For Each oControle In grdWeekKalender.Children
                If TypeOf (oControle) Is ListView Then
                    lstListView = oControle
                    ' iDayNumber counts ListView children in the order grdWeekKalender holds them.
                    ' It drives the progress text and the column width below, while the data
                    ' column comes from matching the list's name.
                    iDayNumber = iDayNumber + 1
                    frmMsg.txtMsg.Text = "Bezig met schrijven van de deadlines van dag " & iDayNumber.ToString & " naar sheet..."
                    PMmisc.DoEvents()
                    ' Each ListView is matched by name to a fixed day, so its column stays the
                    ' same (Monday 1 to Sunday 7) wherever the list sits among the grid's
                    ' children. A ListView whose name matches no day still raises iDayNumber but
                    ' writes nothing.
                    If lstListView.Name = lvwMaandag.Name Then
                        xlsSheet.Cells(4, 1) = lblMaandag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                ' Items are read by selecting each one and casting SelectedItem to
                                ' ClsDummyObjectListView. As a result, the visible selection of
                                ' each day list ends on its last item. An item of any other type
                                ' makes the cast throw and lands in the Catch.
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                ' Item i goes to row 4 + (i + 1). The first item (i = 0) lands on
                                ' row 5 just under the day header, and the third Wednesday item (i
                                ' = 2) lands on row 7 in column 3.
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 1) = strCellContents
                            Next
                        End If
                    End If

                    If lstListView.Name = lvwDinsdag.Name Then
                        xlsSheet.Cells(4, 2) = lblDinsdag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 2) = strCellContents
                            Next
                        End If
                    End If

                    If lstListView.Name = lvwWoensdag.Name Then
                        xlsSheet.Cells(4, 3) = lblWoensdag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 3) = strCellContents
                            Next
                        End If
                    End If

                    If lstListView.Name = lvwDonderdag.Name Then
                        xlsSheet.Cells(4, 4) = lblDonderdag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 4) = strCellContents
                            Next
                        End If
                    End If

                    If lstListView.Name = lvwVrijdag.Name Then
                        xlsSheet.Cells(4, 5) = lblVrijdag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 5) = strCellContents
                            Next
                        End If
                    End If

                    If lstListView.Name = lvwZaterdag.Name Then
                        xlsSheet.Cells(4, 6) = lblZaterdag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 6) = strCellContents
                            Next
                        End If
                    End If

                    If lstListView.Name = lvwZondag.Name Then
                        xlsSheet.Cells(4, 7) = lblZondag.Content.ToString
                        Dim lngNoOfItems2Add As Integer = lstListView.Items.Count
                        If lngNoOfItems2Add <> 0 Then
                            For intActuallyAddedItems = 0 To lngNoOfItems2Add - 1
                                lstListView.SelectedIndex = intActuallyAddedItems
                                Dim strCellContents As String = CType(lstListView.SelectedItem, ClsDummyObjectListView).Omschrijving.ToString
                                xlsSheet.Cells(4 + (intActuallyAddedItems + 1), 7) = strCellContents
                            Next
                        End If
                    End If
                    ' The width is set for column iDayNumber, which is the list's position among
                    ' the grid's children rather than its day column. With seven ListViews this
                    ' covers columns A to G.
                    xlsSheet.Columns(iDayNumber, Reflection.Missing.Value).EntireColumn.ColumnWidth = 30
                End If
            Next

            '==> Headerregels van Listview (dag-lijsten): Vet maken en kleuren
            xlsSheet.Range(xlsSheet.Cells(4, 1), xlsSheet.Cells(4, 7)).Font.Bold = True
            xlsSheet.Range(xlsSheet.Cells(4, 1), xlsSheet.Cells(4, 7)).Font.ColorIndex = 55
            ' Rows 5 to 200 get a fixed height of 100, which covers 196 items per day. Items
            ' written below row 200 keep Excel's default height.
            xlsSheet.Range(xlsSheet.Cells(5, 1), xlsSheet.Cells(200, 7)).Rows.RowHeight = 100
            xlsSheet.Range("A1").Select()
            ' Excel is made visible before the reference is released, so the workbook stays open
            ' for the user after this method lets go of its Application reference.
            xlsApp.Visible = True
            Runtime.InteropServices.Marshal.ReleaseComObject(xlsApp)
            xlsApp = Nothing

        Catch ex As Exception

            ' If Excel was started, it is shown so the partly written sheet stays reachable, and
            ' then the reference is released. Showing it sits in its own empty Try so a second COM
            ' failure cannot prevent the release.
            If xlsApp IsNot Nothing Then
                Try
                    xlsApp.Visible = True
                Catch
                End Try
                Runtime.InteropServices.Marshal.ReleaseComObject(xlsApp)
                xlsApp = Nothing
            End If

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er is een fout opgetreden bij het exporteren van gegevens naar MS Excel!" & System.Environment.NewLine &
                            System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            ' GoTo skips the tabMijnVoortgang_GotFocus call that only the success path runs, and
            ' jumps straight to closing the progress form and resetting the cursor.
            GoTo Afsluiten
        End Try
        ' The focus handler is invoked directly with Nothing for both sender and event args, and
        ' only after a successful export.
        tabMijnVoortgang_GotFocus(Nothing, Nothing)
Afsluiten:
        ' Shared exit for both paths: closes the progress form and clears the application-wide
        ' cursor override.
        frmMsg.Close()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


End Class
