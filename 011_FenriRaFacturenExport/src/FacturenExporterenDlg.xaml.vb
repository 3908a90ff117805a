' Drives an invoice export window with two tabs. The first tab lets the user pick a period range
' by year and week, month or quarter, check that the range is valid, and total the invoices marked
' for export. The second tab handles choosing a financial package and binding the export table.
' State is shared through fields set elsewhere in the class: blnExport, iFinPakket, iFinPakketDb,
' PMdtFacturen and PMdtExport. ZetObjectenTabExporteren reads the stored package and then calls
' GetorSetFinancieelPakket(True) to check the matching radio button. A later radio click calls it
' without arguments, which reads the choice back and refreshes PMdtExport.
Imports System
Imports System.IO
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Media.Media3D
Imports System.Windows.Threading
Imports BRANODEX
Imports System.ComponentModel

Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

#Region "Properties"
#End Region

#Region "Controls"
#End Region

#Region "Private Functions & Subroutines"

    ''' <summary>
    ''' Validates the period range only when chkViaJaar is checked; date mode passes unchecked. It
    ''' returns True when valid, or shows the message and returns False by way of ErrExit.
    ''' </summary>
    Private Function InvoerCheck() As Boolean
        Dim strMessage As String
        Dim strWeekVanTemp As String
        Dim strWeekTotTemp As String

        If chkViaJaar.IsChecked.GetValueOrDefault = True Then
            ' Any of the four empty fails at once, so the numeric conversion below only sees
            ' filled fields.
            If cmbJaarVan.Text = ("") Or cmbJaarTot.Text = ("") Or cmbWeekVan.Text = ("") Or cmbWeekTot.Text = ("") Then
                strMessage = "U heeft geen periode-reeks aangegeven. Doet u dit eerst."
                GoTo ErrExit
            End If
            'cmbWeekVan
            If cmbWeekVan.Text.Length = 1 Then
                ' The period is padded to two digits so year and period concatenate to a
                ' comparable number. For example, 2023 week 52 gives 202352 and 2024 week 1 gives
                ' 202401, which compares correctly. Without padding, 2024 week 1 would give 20241,
                ' which is smaller than 202352.
                strWeekVanTemp = "0" & cmbWeekVan.Text
            Else
                strWeekVanTemp = cmbWeekVan.Text
            End If
            Dim strPeriodeVan As String
            strPeriodeVan = cmbJaarVan.Text & strWeekVanTemp

            If cmbWeekTot.Text.Length = 1 Then
                strWeekTotTemp = "0" & cmbWeekTot.Text
            Else
                strWeekTotTemp = cmbWeekTot.Text
            End If

            Dim strPeriodeTot As String
            strPeriodeTot = cmbJaarTot.Text & strWeekTotTemp


            ' An equal start and end (a single period) is accepted; only a start after the end
            ' falls to ErrExit.
            If CLng(strPeriodeVan) <= CLng(strPeriodeTot) Then
            Else
                strMessage = "U heeft een incorrecte periode-reeks aangegeven: de eindperiode ligt voor de beginperiode! Probeert u het opnieuw."
                GoTo ErrExit
            End If

        ElseIf chkViaDatum.IsChecked.GetValueOrDefault = True Then
        End If

        InvoerCheck = True
        Exit Function
ErrExit:
        PMmisc.msgBoxError(strMessage, "", Me)
        InvoerCheck = False
    End Function
    ''' <summary>
    ''' Keeps a from/to combo pair in order by index. If either has no selection (-1), nothing
    ''' changes. With bDesc False the two indices swap: from 5 and to 2 become from 2 and to 5. With
    ''' bDesc True only the to combo moves, so to takes index 5 and from stays 5.
    ''' </summary>
    Private Sub CheckVolgordeVanTot(ByVal ctrlVan As ComboBox, ByVal ctrlTot As ComboBox, Optional ByVal bDesc As Boolean = False)
        Dim iVan As Integer
        Dim iTot As Integer
        iVan = ctrlVan.SelectedIndex
        iTot = ctrlTot.SelectedIndex
        If iVan = -1 Or iTot = -1 Then
        Else
            If iTot < iVan Then
                If Not bDesc = True Then
                    ctrlVan.SelectedIndex = iTot
                End If
                ctrlTot.SelectedIndex = iVan
            End If
        End If
    End Sub
    ''' <summary>
    ''' The two visibilities are set independently, so a caller can show one group and hide the
    ''' other, or set both the same.
    ''' </summary>
    Private Sub ZichtbaarheidDatumJaar(ByVal pJaarZichtbaar As System.Windows.Visibility, ByVal pDatumZichtbaar As System.Windows.Visibility)
        dpDatumVan.Visibility = pDatumZichtbaar
        dpDatumTot.Visibility = pDatumZichtbaar
        txtInfoDatum.Visibility = pDatumZichtbaar

        chkWeek.Visibility = pJaarZichtbaar
        chkMaand.Visibility = pJaarZichtbaar
        chkKwartaal.Visibility = pJaarZichtbaar
        cmbJaarVan.Visibility = pJaarZichtbaar
        cmbJaarTot.Visibility = pJaarZichtbaar
        cmbWeekVan.Visibility = pJaarZichtbaar
        cmbWeekTot.Visibility = pJaarZichtbaar
        txtInfoJaarTot.Visibility = pJaarZichtbaar
        txtInfoJaarVan.Visibility = pJaarZichtbaar
        txtInfoWeekTot.Visibility = pJaarZichtbaar
        txtInfoWeekVan.Visibility = pJaarZichtbaar
        btnVolgende.Visibility = pJaarZichtbaar
        btnVolgendeTM.Visibility = pJaarZichtbaar
        btnVorige.Visibility = pJaarZichtbaar
        btnVorigeTM.Visibility = pJaarZichtbaar
        txtInfoJaar.Visibility = pJaarZichtbaar
    End Sub
    ''' <summary>
    ''' The first checked box among week, month and quarter decides the label. If none is checked,
    ''' both labels become empty.
    ''' </summary>
    Private Sub ZetPeriodeLabels()
        Dim strWeekIs As String

        strWeekIs = ""
        If chkWeek.IsChecked.GetValueOrDefault = True Then
            strWeekIs = "Week"
        Else
            If chkMaand.IsChecked.GetValueOrDefault = True Then
                strWeekIs = "Maand"
            Else
                If chkKwartaal.IsChecked.GetValueOrDefault = True Then
                    strWeekIs = "Kwartaal"
                End If
            End If
        End If
        txtInfoWeekVan.Text = strWeekIs
        txtInfoWeekTot.Text = strWeekIs
    End Sub
    ''' <summary>
    ''' Rebuilds both period lists for the chosen period type. Week mode fills each list from its
    ''' own year and only when that year is filled in. The end defaults to sLaatsteWeek, so a range
    ''' spans the whole year.
    ''' </summary>
    Private Sub VulWeekMaandKwartaalLijsten()
        Dim i As Integer
        Dim iMax As Integer
        Dim cmbBoxItem As ComboBoxItem
        Dim cmbBoxItem2 As ComboBoxItem

        cmbWeekVan.Items.Clear()
        cmbWeekTot.Items.Clear()
        If chkWeek.IsChecked.GetValueOrDefault = True Then
            If cmbJaarVan.Text <> "" Then
                VulWeekLijst(cmbJaarVan, cmbWeekVan)
                cmbWeekVan.Text = "1"
            End If
            If cmbJaarTot.Text <> "" Then
                VulWeekLijst(cmbJaarTot, cmbWeekTot)
                cmbWeekTot.Text = sLaatsteWeek
            End If
        Else
            If chkMaand.IsChecked.GetValueOrDefault = True Then
                ' Month gives 12 entries and quarter gives 4. If neither box is checked, iMax
                ' stays 0, the loop adds nothing and the end text becomes "0".
                iMax = 12
            Else
                If chkKwartaal.IsChecked.GetValueOrDefault = True Then
                    iMax = 4
                End If
            End If
            For i = 1 To iMax
                ' Each combo gets its own ComboBoxItem, because a WPF element can have only one
                ' parent and cannot be added to both lists.
                cmbBoxItem = New ComboBoxItem
                cmbBoxItem2 = New ComboBoxItem
                cmbBoxItem.Content = i
                cmbBoxItem2.Content = i
                cmbWeekVan.Items.Add(cmbBoxItem)
                cmbWeekTot.Items.Add(cmbBoxItem2)
            Next
            cmbWeekVan.Text = "1"
            cmbWeekTot.Text = iMax.ToString
        End If

    End Sub
    ''' <summary>
    ''' Counts the rows in PMdtFacturen with ExportJN=1 and sums their Netto, BTW and Bruto. The
    ''' sums are shown in the current culture's currency format.
    ''' </summary>
    Private Sub Tab1BerekenTotalen()
        Dim sSQL As String
        Dim row As DataRow
        Dim cBedrag As Double
        Dim cBTW As Double
        Dim cTotaal As Double
        Dim lAantal As Long

        Dim dTotaalNetto As Double
        Dim dTotaalBTW As Double
        Dim dTotaalBruto As Double

        lAantal = 0
        dTotaalNetto = 0.0
        dTotaalBTW = 0.0
        dTotaalBruto = 0.0
        ' An empty list skips the loop, so the labels then show 0 invoices and zero amounts.
        If lvwTab1FacturenLijst.HasItems = True Then
            sSQL = "ExportJN=1"
            For Each row In PMdtFacturen.Select(sSQL)
                lAantal = lAantal + 1
                ' A row is counted before its amounts are converted. If BTW fails to convert, its
                ' Netto is already summed, while its BTW and Bruto are skipped.
                Try
                    cBedrag = Convert.ToDouble(row("Netto"))
                    dTotaalNetto = dTotaalNetto + cBedrag
                    cBTW = Convert.ToDouble(row("BTW"))
                    dTotaalBTW = dTotaalBTW + cBTW
                    cTotaal = Convert.ToDouble(row("Bruto"))
                    dTotaalBruto = dTotaalBruto + cTotaal
                Catch ex As Exception

                End Try

            Next row
        End If
        txtInfoTab1Aantal.Text = "Aantal gemarkeerde facturen voor export: " & lAantal.ToString
        txtInfoTab1Bedragen.Text = "Netto: " & dTotaalNetto.ToString("c") & " | BTW: " & dTotaalBTW.ToString("c") & " | Bruto: " & dTotaalBruto.ToString("c")

    End Sub

    ''' <summary>
    ''' Switches between selection and export state from blnExport. Export state hides the mark
    ''' buttons, shows the released image, enables the export tab and narrows the "Export J/N"
    ''' column to 0. Selection state reverses all of that and recalculates the totals.
    ''' </summary>
    Private Sub SealenExportFacturen()
        Dim iWidth As Long

        Dim grd As GridView
        Dim grdC As GridViewColumn

        If blnExport = True Then
            iWidth = 0
            cmdTab1Mark.Visibility = Visibility.Hidden
            cmdTab1DeMark.Visibility = Visibility.Hidden
            cmdTab1FiatterenExport.Visibility = Visibility.Hidden
            imgGeblokkeerd.Visibility = Visibility.Collapsed
            imgVrij.Visibility = Visibility.Visible
            tabExporteren.IsEnabled = True
        Else
            iWidth = 80
            cmdTab1Mark.Visibility = Visibility.Visible
            cmdTab1DeMark.Visibility = Visibility.Visible
            cmdTab1FiatterenExport.Visibility = Visibility.Visible
            imgVrij.Visibility = Visibility.Collapsed
            imgGeblokkeerd.Visibility = Visibility.Visible
            tabExporteren.IsEnabled = False
            Tab1BerekenTotalen()
        End If
        ' The column is found by its literal header text, so renaming that header leaves the width
        ' unchanged.
        grd = TryCast(lvwTab1FacturenLijst.View, GridView)
        For Each grdC In grd.Columns
            If grdC.Header = "Export J/N" Then
                grdC.Width = iWidth
            End If
        Next
        If blnExport = True Then
            tabExporteren.Focus()
        Else
            tabSelecteren.Focus()
        End If

        Try
            ' Packages 42 and 45 scroll the package panel to its end, so their options stay in
            ' view.
            If iFinPakket = 42 Or iFinPakket = 45 Then
                scrTab2FinancieelPakket.ScrollToEnd()
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Event Handlers Tab2"

    ''' <summary>
    ''' Clears the grid binding first, so the old export rows are not shown while the package choice
    ''' is re-read and the data rebuilt.
    ''' </summary>
    Private Sub chkTab2Pakket19_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        PMmisc.DoEvents()
        viewTab2Export.Source = Nothing
        GetorSetFinancieelPakket()
    End Sub

    Private Sub cmdExporteren_Click(sender As Object, e As RoutedEventArgs)
        ' The busy cursor stays on for the whole export and is reset after ExportFacturen returns.
        PMmisc.SetCursor(Me, True)
        ExportFacturen()
        PMmisc.SetCursor(Me, False)
    End Sub

    ''' <summary>
    ''' Rebuilds PMdtExport from the current settings behind a progress window. DoEvents lets that
    ''' window render before the work blocks the UI thread.
    ''' </summary>
    Private Sub cmdActualiseer_Click(sender As Object, e As RoutedEventArgs)
        Dim msgBoxWindow As frmMsgBox

        PMmisc.SetCursor(Me, True)
        msgBoxWindow = New frmMsgBox
        msgBoxWindow.txtMsg.Text = "Actualiseren van lijst..."
        msgBoxWindow.txtProcedureInfo.Text = "De applicatie actualiseert de lijst op basis van de huidige instellingen. Een ogenblik geduld s.v.p."
        msgBoxWindow.Show()
        PMmisc.DoEvents()
        viewTab2Export.Source = Nothing

        ' Settings must be stored before ActualiseerInstellingenPMdtExport runs, so the rebuild
        ' uses them.
        SetExportSettings()
        If ActualiseerInstellingenPMdtExport(False) = True Then
            ' The selection handler is detached while the source is re-bound, so the rebinding
            ' does not raise SelectionChanged. It is attached again afterwards.
            RemoveHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
            viewTab2Export.Source = PMdtExport
            AddHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
            PMmisc.DoEvents()
        End If
        ' The progress window closes and the cursor resets whether or not the rebuild succeeded.
        msgBoxWindow.Close()
        PMmisc.SetCursor(Me, False)
    End Sub

    ''' <summary>
    ''' Both period-basis options call the same routine with the same arguments.
    ''' </summary>
    Private Sub chkTab2BoekperiodeFactuurdatum_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ZichtbaarheidTab2PeriodeBasis(False, False)
    End Sub
    Private Sub chkTab2BoekperiodeJaarPeriode_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ZichtbaarheidTab2PeriodeBasis(False, False)
    End Sub
    ''' <summary>
    ''' Walks up the visual tree from the focused BTW-code box to its ListViewItem, then on to the
    ''' owning ListView. It selects that row's data item, so the edited row is the selected row. If
    ''' either ancestor is missing, the exception is swallowed and the selection is left unchanged.
    ''' </summary>
    Private Sub txtColTab2BTWCode_GotFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim current As DependencyObject = sender
            While current IsNot Nothing AndAlso Not TypeOf current Is ListViewItem
                current = VisualTreeHelper.GetParent(current)
            End While
            Dim item As ListViewItem = current

            While current IsNot Nothing AndAlso Not TypeOf current Is ListView
                current = VisualTreeHelper.GetParent(current)
            End While
            Dim view As ListView = current
            view.SelectedItem = item.Content
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Uses the Windows Forms folder picker rooted at the desktop. It starts at the current export
    ''' path only if that folder exists.
    ''' </summary>
    Private Sub cmdTab2GetBestandspad_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim dialog As System.Windows.Forms.FolderBrowserDialog
        Dim sDir As String

        dialog = New System.Windows.Forms.FolderBrowserDialog
        sDir = ""
        If IO.Directory.Exists(txtTab2PadExport.Text) Then
            sDir = txtTab2PadExport.Text()
        End If
        dialog.RootFolder = Environment.SpecialFolder.Desktop
        If sDir <> "" Then dialog.SelectedPath = sDir
        dialog.Description = ("Selecteer het gewenste map voor het exportbestand...")
        dialog.ShowNewFolderButton = False

        ' On cancel the path text is left as it was.
        If (dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            sDir = dialog.SelectedPath
            Me.txtTab2PadExport.Text() = sDir
        End If
    End Sub

    Private Sub lvwTab2Export_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Maps the package stored under FinPakket to an internal code. Known names from tblFinPakket
    ''' map to codes 40 through 45. Any other package uses its database id as the code.
    ''' </summary>
    Private Sub ZetObjectenTabExporteren()
        Dim sPakket As String

        Try
            iFinPakketDb = CLng(PMdb.GetValue("FinPakket", "Fakturering"))
            ' LCase makes the name match case-insensitive.
            sPakket = LCase(PMdb.GetValue("Finpakket", "tblFinPakket", "Finpak_id=" & iFinPakketDb))
            If sPakket = "quickbooks" Then
                iFinPakket = 40
            ElseIf sPakket = "exact online" Then
                iFinPakket = 41
            ElseIf sPakket = "twinfield" Then
                iFinPakket = 42
            ElseIf sPakket = "microstar" Then
                iFinPakket = 43
            ElseIf sPakket = "asperion" Then
                iFinPakket = 44
            ElseIf sPakket = "unit4" Then
                iFinPakket = 45
            Else
                iFinPakket = iFinPakketDb
            End If
        Catch ex As Exception

        End Try
        ' Set mode only checks the matching radio and image; it does not rebuild the export data.
        GetorSetFinancieelPakket(True)

    End Sub

    ''' <summary>
    ''' With bSet True, checks the radio whose name ends in iFinPakket. With bSet False, reads the
    ''' first checked radio into iFinPakket and iFinPakketDb. Both modes then show the matching
    ''' image and update the controls. Only read mode rebuilds and rebinds PMdtExport behind a
    ''' progress window.
    ''' </summary>
    Private Sub GetorSetFinancieelPakket(Optional ByVal bSet As Boolean = False)
        PMmisc.SetCursor(Me, True)
        Dim msgBoxWindow As New frmMsgBox
        If bSet = False Then
            msgBoxWindow.txtMsg.Text = "Actualiseren van data..."
            msgBoxWindow.txtProcedureInfo.Text = "De applicatie actualiseert alle data op basis van het gekozen financieel pakket. Een ogenblik geduld s.v.p."
            msgBoxWindow.Show()
            PMmisc.DoEvents()
        End If
        For Each chkRadioButton In stpTab2FinancieelPakket.Children
            If TypeOf chkRadioButton Is RadioButton Then
                If bSet = True Then
                    If chkRadioButton.name = "chkTab2Pakket" & iFinPakket.ToString Then
                        chkRadioButton.ischecked = True
                        ' The loop stops at the match, so radios after it keep their state.
                        Exit For
                    Else
                        chkRadioButton.ischecked = False
                    End If
                Else
                    If chkRadioButton.ischecked = True Then
                        Try
                            ' The code is whatever follows the 13-character prefix
                            ' "chkTab2Pakket". For example, "chkTab2Pakket42" gives 42.
                            iFinPakket = CInt(Right(chkRadioButton.name, Len(chkRadioButton.name) - 13))
                            If iFinPakket = 40 Or iFinPakket = 41 Or iFinPakket = 42 Or iFinPakket = 43 Or iFinPakket = 44 Or iFinPakket = 45 Then
                                Dim sPakket As String
                                sPakket = ""
                                If iFinPakket = 40 Then
                                    sPakket = "quickbooks"
                                ElseIf iFinPakket = 41 Then
                                    sPakket = "exact online"
                                ElseIf iFinPakket = 42 Then
                                    sPakket = "twinfield"
                                ElseIf iFinPakket = 43 Then
                                    sPakket = "microstar"
                                ElseIf iFinPakket = 44 Then
                                    sPakket = "asperion"
                                ElseIf iFinPakket = 45 Then
                                    sPakket = "unit4"

                                End If
                                Dim lFinpakkID As Long
                                Try
                                    ' For the named packages the database id is looked up by name.
                                    ' If the lookup fails, the internal code itself is used as the
                                    ' id.
                                    lFinpakkID = CLng(PMdb.GetValue("Finpak_id", "tblFinPakket", "Finpakket='" & sPakket & "'"))
                                    iFinPakketDb = lFinpakkID
                                Catch ex As Exception
                                    iFinPakketDb = iFinPakket
                                End Try
                            Else
                                ' Codes outside 40 through 45 are already database ids, so they
                                ' are copied across unchanged.
                                iFinPakketDb = iFinPakket
                            End If
                        Catch ex As Exception

                        End Try
                        Exit For
                    End If
                End If
            End If
        Next
        Dim chkImage
        ' Only the image named imgTab2Pakket plus the current code is shown; every other child is
        ' hidden.
        For Each chkImage In grdTab2FinancieelPakketImage.Children
            If chkImage.name = "imgTab2Pakket" & iFinPakket.ToString Then
                chkImage.visibility = Visibility.Visible
            Else
                chkImage.visibility = Visibility.Hidden
            End If
        Next

        ' EnableFinpakketControls runs after iFinPakket is settled, so it sees the final code.
        EnableFinpakketControls()
        PMmisc.DoEvents()
        If bSet = False Then
            If ActualiseerInstellingenPMdtExport(False) Then
                RemoveHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
                viewTab2Export.Source = PMdtExport
                AddHandler lvwTab2Export.SelectionChanged, AddressOf lvwTab2Export_SelectionChanged
                PMmisc.DoEvents()
            End If
            msgBoxWindow.Close()
        End If
        PMmisc.SetCursor(Me, False)
    End Sub


#End Region

End Class
