Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    'Vaste module-level declaraties

    'Declaraties t.b.v. relatie, rapportage en TordeLix-koppeling

    'Declaraties t.b.v. datasets. variabelen en virtualPMdatatables van module-level gebruik

    'Declaraties t.b.v. grids van module-level gebruik

    'Declaraties t.b.v. TordeLix

    'Controls
    Friend WithEvents chkVorigePeriodeOpnemen As CheckBox
    Friend WithEvents tabBalans As TabItem
    Friend WithEvents scrBalans As ScrollViewer
    Friend WithEvents grdBalans As Grid
    Friend WithEvents tabWenv As TabItem
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents grdWenv As Grid
    Friend WithEvents tabGrondslagen As TabItem
    Friend WithEvents grdGrondslagen As Grid
    Friend WithEvents grdToelichtingBalans As Grid

    Private Sub mnuTordeLix_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' The tool is expected in the folder of this assembly, not in the working directory.
        Dim sAssemblyHuidigeFolder As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim sPadnaamTordeLix As String = sAssemblyHuidigeFolder & "\" & sBestandsnaamTordeLix

        'Check: bestaat er wel een BRANODEX-TordeLix? Zo nee, mededeling doen.
        If System.IO.File.Exists(sPadnaamTordeLix) = False Then
            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & sAssemblyHuidigeFolder & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Exit Sub
        End If

        Dim RunTordeLix As New System.Diagnostics.Process
        RunTordeLix.StartInfo.FileName = sPadnaamTordeLix

        ' With no active report the tool starts without arguments, so no relation or period is
        ' preselected.
        If iActieveRapportage <> 0 Then
            Dim sParamTordeLix As String = String.Empty
            'Kijk eerst naar vorige en daarna naar huidige balansperiodes
            If bVorigePeriode AndAlso iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then
                'iTordeLixJaarVorig en iTordeLixPeriodeVorig zijn beiden gevuld (= waarde # 0)
                sParamTordeLix = " -j " & iTordeLixJaarVorig.ToString() & " -p " & iTordeLixPeriodeVorig.ToString()
            End If
            If sParamTordeLix = "" AndAlso iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                'Dus iTordeLixJaar en iTordeLixPeriode beiden gevuld (= waarde # 0)
                sParamTordeLix = " -j " & iTordeLixJaar.ToString() & " -p " & iTordeLixPeriode.ToString()
            End If
            If sParamTordeLix = "" Then
                'Dus alleen iRapportageJaar bekend. iTordeLixJaar en iTordeLixPeriode zijn beiden geen waarde (= 0)
                sParamTordeLix = " -j " & iRapportageJaar.ToString()
            End If


            Dim sPersoonlijkeParamTordeLix As String = " -u " & Application.PersoonID.ToString()

            RunTordeLix.StartInfo.Arguments = "-r " & pub_iRelatieID.ToString & sPersoonlijkeParamTordeLix & sParamTordeLix
        End If

        'Start BRANODEX-TordeLix
        Mouse.OverrideCursor = Cursors.Wait
        ' Runs only after the existence check above, so a missing file gets a message instead of
        ' an exception from Process.Start.
        RunTordeLix.Start()
        RunTordeLix.Dispose()

        'Toon voortgangsmelding
        Dim progress As New frmMsgBox
        progress.txtMsg.Text = "Opstarten BRANODEX-TordeLix..."
        progress.txtProcedureInfo.Text = "De applicatie start BRANODEX-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
        progress.Show()
        ' Does not wait for the started process. The message is closed after a fixed 3 seconds.
        progress.SluitNa(3)
    End Sub

    Private Sub mnuSBRManager_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)
    End Sub

    Private Sub OpschonenDataSet()
        PMdsXbrl.Clear()
    End Sub

    Private Sub SelecteerActieveRij(sender As Object)
        '---------------------------------------------------------------------------------------------
        'Deze routine zorgt ervoor dat wanneer je de focus verlaat van een listviewitem, de betreffende 
        'rij in het listview gewoon geselecteerd blijft.
        '---------------------------------------------------------------------------------------------
        Dim obj As DependencyObject = CType(sender, DependencyObject)
        ' If sender is not inside a ListViewItem, obj ends as Nothing. The second walk then finds
        ' no ListView and nothing is selected.
        Do While Not (obj Is Nothing OrElse TypeOf obj Is ListViewItem)
            obj = VisualTreeHelper.GetParent(obj)
        Loop
        Dim ItemToSelect As ListViewItem = CType(obj, ListViewItem)

        ' Continues from the item found, so the ListView is the one that owns that item.
        Do While Not (obj Is Nothing OrElse TypeOf obj Is ListView)
            obj = VisualTreeHelper.GetParent(obj)
        Loop
        Dim lvwToChange As ListView = CType(obj, ListView)

        If Not lvwToChange Is Nothing Then
            ' SelectedItem takes the data item, hence Content and not the container.
            lvwToChange.SelectedItem = ItemToSelect.Content
        End If

    End Sub

    Private Function HaalParentPopup(sender As Object) As Primitives.Popup
        'Doorloop vanaf het element de logische parents tot aan de bovenliggende Popup-control
        Dim obj As DependencyObject = CType(sender, DependencyObject)
        ' Walks the logical tree because the visual parent of popup content is the popup's own
        ' root, not the Popup element. A visual walk would never reach it.
        Do While Not (obj Is Nothing OrElse TypeOf obj Is Primitives.Popup)
            obj = LogicalTreeHelper.GetParent(obj)
        Loop

        Dim PopupToSelect As Primitives.Popup
        If TypeOf obj Is Primitives.Popup Then
            PopupToSelect = CType(obj, Primitives.Popup)
        Else
            PopupToSelect = Nothing
        End If

        Return PopupToSelect
    End Function

    Private Function HaalParentGrid(sender As Object) As Grid
        'Doorloop vanaf het element de logische parents tot aan de bovenliggende Grid-control
        Dim obj As DependencyObject = CType(sender, DependencyObject)
        ' Returns the nearest Grid, starting with sender itself. This can be an inner grid rather
        ' than the tab's main grid.
        Do While Not (obj Is Nothing OrElse TypeOf obj Is Grid)
            obj = LogicalTreeHelper.GetParent(obj)
        Loop

        Dim GridToSelect As Grid
        If TypeOf obj Is Grid Then
            GridToSelect = CType(obj, Grid)
        Else
            GridToSelect = Nothing
        End If

        Return GridToSelect
    End Function

    Public Function GetObjectFromName(ByRef grd As Grid, ByVal name As String)
        Try
            For Each obj As Object In grd.Children
                'Alleen TextBoxes zoeken
                If TypeOf obj Is TextBox AndAlso obj.Name.ToUpper().Trim() = name.ToUpper().Trim() Then
                    Return obj
                End If
            Next
        Catch ex As System.Exception
            'Geen errorhandling voorzien op dit moment
        End Try

        ' Reached when nothing matches or the loop throws.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True only when the value is numeric, exactly iMaxLengte characters long and passes
    ''' the eleven test. On failure sTekstCheckElfProef holds the message to show.
    ''' </summary>
    Private Function CheckElfProef(sWaarde As String, iMaxLengte As Int32) As Boolean
        Dim bReturn As Boolean = True
        ' Cleared first so a passing value leaves no message behind from an earlier call.
        sTekstCheckElfProef = ""
        'Begin met enkele check over correctheid lengte waarde
        If Not IsNumeric(sWaarde) OrElse sWaarde.Trim("0123456789".ToCharArray()) <> "" Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            bReturn = False
        ElseIf sWaarde.Length <> iMaxLengte Then
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
            bReturn = False
        Else
            'Check succesvol, we kunnen de waarde bewerken
            Dim iL1 As Integer = 0
            Dim iL2 As Integer = 0
            Dim iL3 As Integer = 0
            Dim iL4 As Integer = 0
            Dim iL5 As Integer = 0
            Dim iL6 As Integer = 0
            Dim iL7 As Integer = 0
            Dim iL8 As Integer = 0
            Dim iTotaal As Integer = 0
            If iMaxLengte = 6 Then
                ' Weights run from the length down to 2, and the last digit is subtracted rather
                ' than added. Example for 6 digits "123456": 1*6+2*5+3*4+4*3+5*2 = 50, minus 6 =
                ' 44, a multiple of 11, so it passes.
                Dim iV1 As Integer = CDbl(sWaarde.Substring(0, 1)) * 6
                iL1 = CDbl(sWaarde.Substring(1, 1)) * 5
                iL2 = CDbl(sWaarde.Substring(2, 1)) * 4
                iL3 = CDbl(sWaarde.Substring(3, 1)) * 3
                iL4 = CDbl(sWaarde.Substring(4, 1)) * 2
                iL5 = CDbl(sWaarde.Substring(5, 1)) * 1
                iTotaal = iV1 + iL1 + iL2 + iL3 + iL4 - iL5
            ElseIf iMaxLengte = 9 Then
                ' Same rule for 9 digits. "123456782" gives 9+16+21+24+25+24+21+16 = 156, minus 2
                ' = 154 = 14*11, so it passes.
                Dim iV1 As Integer = CDbl(sWaarde.Substring(0, 1)) * 9
                iL1 = CDbl(sWaarde.Substring(1, 1)) * 8
                iL2 = CDbl(sWaarde.Substring(2, 1)) * 7
                iL3 = CDbl(sWaarde.Substring(3, 1)) * 6
                iL4 = CDbl(sWaarde.Substring(4, 1)) * 5
                iL5 = CDbl(sWaarde.Substring(5, 1)) * 4
                iL6 = CDbl(sWaarde.Substring(6, 1)) * 3
                iL7 = CDbl(sWaarde.Substring(7, 1)) * 2
                iL8 = CDbl(sWaarde.Substring(8, 1)) * 1
                iTotaal = iV1 + iL1 + iL2 + iL3 + iL4 + iL5 + iL6 + iL7 - iL8
            End If

            If iTotaal Mod 11 <> 0 Then
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                bReturn = False
            End If

        End If

        Return bReturn
    End Function

    Private Sub mnuVrijgeven_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        If Not grdToEnable Is Nothing Then
            ' Unlocking drops the checked status for the whole report, not just for this grid.
            bGecontroleerd = False
            grdToEnable.IsEnabled = True
            ' Unlocking any balance or W&V sheet also unlocks both balance grids. Only the W&V
            ' sheets additionally unlock the W&V grids, so the balance side is never left locked
            ' while W&V is open for editing.
            If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or _
               grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                ' The previous-period checkbox stays locked once the report has been sent or while
                ' the previous period is being viewed.
                If Not bVerzonden And Not bVorigePeriode Then chkVorigePeriodeOpnemen.IsEnabled = True
                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True
                If grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                    grdWenv.IsEnabled = True
                    grdToelichtingWenv.IsEnabled = True
                End If
            End If
            If grdToEnable.Name = grdToelichtingBalans.Name Then cmdToelichtingBalansVervers.IsEnabled = True
            If grdToEnable.Name = grdToelichtingWenv.Name Then cmdToelichtingWenvVervers.IsEnabled = True
            If grdToEnable.Name = grdGrondslagen.Name Then cmdGrondslagenVervers.IsEnabled = True
        End If
    End Sub

    Private Sub tabAlgemeen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        ' One handler and one shared context menu serve every tab. The grid to unlock is kept in
        ' grdToEnable for mnuVrijgeven_Click.
        Dim tabOpened As TabItem = CType(sender, TabItem)
        grdToEnable = Nothing
        tabOpened.Focus() 'Focus on the tab opening the contextmenu
        'Zet de juiste grid in een module-level variabele
        If tabOpened.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf tabOpened.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf tabOpened.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf tabOpened.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf tabOpened.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf tabOpened.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf tabOpened.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf tabOpened.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        ' Item 0 of the shared menu is "Bewerken inschakelen". It is disabled when the grid is
        ' already editable.
        Dim mnuVrijgeven As MenuItem = CType(CType(Me.FindResource("tabContextMenu"), ContextMenu).Items.Item(0), MenuItem)
        If grdToEnable.IsEnabled Then
            mnuVrijgeven.IsEnabled = False
        Else
            mnuVrijgeven.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' LostFocus is routed too, so this also fires whenever a control inside the tab loses focus.
    ''' The stored offset is always the latest one, which is what the tab restores.
    ''' </summary>
    Private Sub tabBalans_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim tabLoosingFocus As TabItem = CType(sender, TabItem)
        If tabLoosingFocus.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf tabLoosingFocus.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf tabLoosingFocus.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf tabLoosingFocus.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf tabLoosingFocus.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If
    End Sub

    Private Sub tabBalans_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim tabGettingFocus As TabItem = CType(sender, TabItem)
        ' GotFocus bubbles up from every control inside the tab. The scroll position is therefore
        ' restored only when a different tab gets focus; without this check, clicking into a field
        ' would jump the view back.
        If currentTabItem Is Nothing OrElse tabGettingFocus.Name <> currentTabItem.Name Then
            'Focus has changed to a new tabitem. Make sure the scrollviewer resumes the position it was in
            currentTabItem = tabGettingFocus 'Remember the current tab
            If tabGettingFocus.Name = tabGrondslagen.Name Or _
                tabGettingFocus.Name = tabToelichtingBalans.Name Or tabGettingFocus.Name = tabToelichtingWenv.Name Then Exit Sub 'These sheets aren't scrollable
            Dim scrRelevantScrollviewer As ScrollViewer = Nothing
            Dim dRelevantScrollHeight As Double = 0.0
            If tabGettingFocus.Name = tabAlgemeen.Name Then
                dRelevantScrollHeight = dScrollAlgemeen
                scrRelevantScrollviewer = scrAlgemeen
            ElseIf tabGettingFocus.Name = tabBalans.Name Then
                dRelevantScrollHeight = dScrollBalans
                scrRelevantScrollviewer = scrBalans
            ElseIf tabGettingFocus.Name = tabWenv.Name Then
                dRelevantScrollHeight = dScrollWenv
                scrRelevantScrollviewer = scrWenv
            ElseIf tabGettingFocus.Name = tabOverigeToelichtingen.Name Then
                dRelevantScrollHeight = dScrollOverigeToelichtingen
                scrRelevantScrollviewer = scrOverigeToelichtingen
            ElseIf tabGettingFocus.Name = tabOverigeGegevens.Name Then
                dRelevantScrollHeight = dScrollOverigeGegevens
                scrRelevantScrollviewer = scrOverigeGegevens
            End If

            If Not scrRelevantScrollviewer Is Nothing Then
                scrRelevantScrollviewer.ScrollToVerticalOffset(dRelevantScrollHeight)
            End If
        End If

    End Sub

    Private Sub ToonZoomVenster(myTextBox As TextBox, Optional pPopup As Primitives.Popup = Nothing)
        Dim sZoomTitle As String = ""
        Try
            ' The title comes from the TextBlock named like the box with "txt" replaced by
            ' "txtInfo", e.g. txtOmzet reads txtInfoOmzet. Replace changes every "txt" in the
            ' name.
            sZoomTitle = CType(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            ' Shortens combined labels, e.g. "Omzet, bedrag en toelichting" becomes "Omzet,
            ' toelichting".
            sZoomTitle = sZoomTitle.Replace(", bedrag en ", ", ")
            sZoomTitle = sZoomTitle.Replace(", aantal en ", ", ")
            sZoomTitle = sZoomTitle.Replace(", specificatie en ", ", ")
        Catch ex As System.Exception
            ' If no such TextBlock exists, the resulting exception lands here and the name without
            ' its three-character prefix is used.
            sZoomTitle = myTextBox.Name.Substring(3)
        End Try

        'Geen titel gevonden: val terug op de naam van de textbox
        If sZoomTitle = "" Then
            sZoomTitle = myTextBox.Name.Substring(3)
        End If

        'Houd de popup open bij zoom. Het window verdwijnt anders achter het popup-window
        If Not pPopup Is Nothing Then pPopup.StaysOpen = True

        Dim frmZoom As New ZoomWindow
        frmZoom.txtWaarde.Text = myTextBox.Text
        frmZoom.txtInfoNaam.Text = sZoomTitle
        Me.Opacity = 0.8
        frmZoom.ShowDialog()
        Me.Opacity = 1

        ' The text from the dialog is written back unconditionally once it closes.
        myTextBox.Text = frmZoom.txtWaarde.Text
        myTextBox.Focus()
        myTextBox.Select(0, 0)

        'Reset popup
        If Not pPopup Is Nothing Then pPopup.StaysOpen = False

    End Sub

    Private Sub ToonZoomTordeLixVenster(myTextBox As TextBox)
        ' The element code is the textbox name without its three-character prefix. The same
        ' convention names the data column in the tooltip routine.
        Dim sElementcode As String = myTextBox.Name.Substring(3)
        Dim sSaldoTordeLix As String = HaalSaldoUitTordeLixElement(sElementcode)
        ' The zoom opens only when a balance is found and detail rows exist. Otherwise nothing
        ' happens.
        If sSaldoTordeLix <> "" And Not PMacc.dtDetails Is Nothing AndAlso PMacc.dtDetails.Rows.Count <> 0 Then
            '-------------------------------------------------------------------------------------------------
            'Zoomscherm voor TordeLix
            '-------------------------------------------------------------------------------------------------
            'Bepaal de parent popup window, indien aanwezig
            Dim PopupParent As Primitives.Popup = HaalParentPopup(myTextBox)

            ' The window's top-left is placed 795 to the left of and 300 above the mouse point in
            ' screen coordinates.
            Dim zoomposition As Point = Me.PointToScreen(Mouse.GetPosition(Me))

            'Positioneer het zoomvenster ten opzichte van de muispositie
            Dim FrmTordeLix As New ZoomTordeLixWindow
            FrmTordeLix.Left = zoomposition.X - 795
            FrmTordeLix.Top = zoomposition.Y - 300

            ' Copy detaches the shown rows from PMacc.dtDetails, so later loads into that table do
            ' not change the open window.
            Dim dtZoomTordeLix As DataTable = PMacc.dtDetails.Copy
            FrmTordeLix.lvwZoomTordeLix.DataContext = dtZoomTordeLix
            Dim sLijnTitle As String = ""
            Try
                sLijnTitle = CStr(pmWindowHeader.SubTitle)
            Catch ex As System.Exception
            End Try
            Dim iBSjaar As Int32 = iTordeLixJaar
            Dim iBSperiode As Int32 = iTordeLixPeriode
            ' In previous-period mode the previous pair is shown, the same choice used for the
            ' TordeLix start arguments.
            If bVorigePeriode Then
                iBSjaar = iTordeLixJaarVorig
                iBSperiode = iTordeLixPeriodeVorig
            End If
            Dim sBalansWmV As String = myTextBox.Text
            'Geef nu de titel goed vorm
            FrmTordeLix.Title = "TordeLix gegevens" & IIf(sLijnTitle <> "", " van " & sLijnTitle, "")
            FrmTordeLix.txtInfoElement.Text = sOmschrijvingTordeLixElement
            FrmTordeLix.txtInfoJaarPeriode.Text = iBSjaar.ToString() & " - " & iBSperiode.ToString()
            FrmTordeLix.txtZoomTordeLixTotaal.Text = sSaldoTordeLix
            FrmTordeLix.txtZoomTordeLixTotaalBalansWenV.Text = sBalansWmV
            Dim BWmVvisi As Visibility = Visibility.Hidden
            ' The second total is shown only when it differs. The comparison is on text, so the
            ' same amount formatted differently also shows.
            If sSaldoTordeLix <> sBalansWmV Then BWmVvisi = Visibility.Visible
            FrmTordeLix.txtZoomTordeLixTotaalBalansWenV.Visibility = BWmVvisi
            FrmTordeLix.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = BWmVvisi
            If sToolTipTordeLixElement <> "" Then
                FrmTordeLix.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
                FrmTordeLix.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
            Else
                FrmTordeLix.lvwZoomTordeLix.ToolTip = Nothing
            End If

            'Houd de popup open zodat het zoomvenster er niet achter verdwijnt
            If Not PopupParent Is Nothing Then PopupParent.StaysOpen = True

            'Start zoomvenster
            Me.Opacity = 0.8
            FrmTordeLix.ShowDialog()
            Me.Opacity = 1

            'Hier hoeft niets geretourneerd te worden aangezien de velden niet bewerkbaar zijn

            'Zet het gedrag van de popup weer terug
            If Not PopupParent Is Nothing Then PopupParent.StaysOpen = False
        End If
    End Sub

    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(myTextBox As TextBox)
        'Wanneer de muisaanwijzer staat over een textbox, geeft dit een tooltip met de waarde in de tegenoverliggende
        'periode dan de periode van de ingevulde waarde(s). De waarde wordt dus o.b.v. van de Waarde-datatable bepaald
        myTextBox.ToolTip = Nothing

        'Ga uit van standaard grid en de bijbehorende waarde-datatable
        Dim dtToelichtingWaarde As DataTable = Nothing

        'Maar wanneer de textbox in een popup window staat, is hier een afwijkende waarde-datatable
        Dim PopupParent As Primitives.Popup = HaalParentPopup(myTextBox)
        If Not PopupParent Is Nothing Then
            'O.b.v. de ouder popup window kun je de juiste waarde-datatable bepalen
            If PopupParent.Name.ToLower.IndexOf("balans") <> -1 Then
                dtToelichtingWaarde = virtualPMdtToelichtingBalans
            ElseIf PopupParent.Name.ToLower.IndexOf("wenv") <> -1 Then
                dtToelichtingWaarde = virtualPMdtToelichtingWenv
            Else
                Exit Sub
            End If
        Else
            'De textbox zat niet in een popup window en moet dus terugvallen op het standaard grid
            Dim GridParent As Grid = HaalParentGrid(myTextBox)
            If Not GridParent Is Nothing Then
                'O.b.v. het ouder grid kun je de juiste waarde-datatable bepalen
                If GridParent.Name = grdBalans.Name Then
                    dtToelichtingWaarde = virtualPMdtBalans
                ElseIf GridParent.Name = grdWenv.Name Then
                    dtToelichtingWaarde = virtualPMdtWenv
                End If
            End If
        End If

        'Bepaal vervolgens de kolom in de waarde-datatable
        If Not dtToelichtingWaarde Is Nothing AndAlso dtToelichtingWaarde.Rows.Count > 1 Then
            ' The column name is the textbox name without its prefix. It must exist in the table,
            ' or the row indexer throws.
            Dim sKolomVorigeWaarde As String = myTextBox.Name.Substring(3)
            Dim drBasicValidate As DataRow = Nothing
            If bVorigePeriode Then
                'In Vorige Periode modus staat de 'Actuele' waarde in de eerste regel
                drBasicValidate = dtToelichtingWaarde.Rows(0)
            Else
                'Anders staat in Actuele Periode modus de 'Vorige' waarde in de tweede regel
                drBasicValidate = dtToelichtingWaarde.Rows(1)
            End If
            Dim sWaarde As String = drBasicValidate(sKolomVorigeWaarde).ToString
            ' A DBNull cell converts to an empty string and is shown as "geen waarde".
            If sWaarde = "" Then sWaarde = "geen waarde"
            'We hebben nu de juiste waarde, en zullen deze kunnen presenteren
            If bVorigePeriode Then
                sWaarde = "Huidige periode: " & sWaarde
            Else
                sWaarde = "Vorige periode: " & sWaarde
            End If
            myTextBox.ToolTip = sWaarde
        End If
    End Sub

    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes As String, sSubcodesNegeren As String, iOmrekenfactor As Integer, _
                                                           iSoortTelling As Accountancy.SoortTelling, sOmschrijving As String)
        'Creëer op basis van de TordeLix informatie een passende tooltip met
        'uitleg over de wijze van waardetoekenning

        'Doe de initialisaties
        Dim sTip As String = ""
        sOmschrijvingTordeLixElement = ""

        ' Without subcodes both the description and the tooltip end up empty.
        If sSubcodes <> "" Then
            'Er is iets gekoppeld aan het XBRL-element

            'Bouw nu de tooltip
            'Eerst altijd de omschrijving
            sOmschrijvingTordeLixElement = sOmschrijving
            sTip = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine & _
                   "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")

            'Als er subcodes worden genegeerd, deze bijvoegen
            If sSubcodesNegeren <> "" Then
                sTip += Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
            End If

            'Dan de omrekenfactor
            sTip += Environment.NewLine & "Type: "
            ' Only -1 means credit; any other factor is shown as debet.
            If iOmrekenfactor = -1 Then
                sTip += "credit"
            Else
                sTip += "debet"
            End If

            'Dan de grondslag
            sTip += Environment.NewLine & "Grondslag: "
            ' The basis comes from the module-level flag, not from the parameters.
            If bTordeLixGrondslagFiscaal Then
                sTip += "fiscaal"
            Else
                sTip += "commercieel"
            End If

            'En de telling
            sTip += Environment.NewLine & "Telling: "
            ' A counting kind not listed here leaves "Telling:" without text.
            If iSoortTelling = Accountancy.SoortTelling.NVT Then
                sTip += "normaal"
            ElseIf iSoortTelling = Accountancy.SoortTelling.PositiefIndividueel Then
                sTip += "afwijkend, alleen subcodes met debet bedragen"
            ElseIf iSoortTelling = Accountancy.SoortTelling.PositiefGroep Then
                sTip += "afwijkend, bevat subcodegroep die als geheel debet is"
            ElseIf iSoortTelling = Accountancy.SoortTelling.NegatiefIndividueel Then
                sTip += "afwijkend, alleen subcodes met credit bedragen"
            ElseIf iSoortTelling = Accountancy.SoortTelling.NegatiefGroep Then
                sTip += "afwijkend, bevat subcodegroep die als geheel credit is"
            End If
        End If

        'Zet tenslotte de tooltip
        sToolTipTordeLixElement = sTip

    End Sub

    Private Sub ZichtbaarheidTabbladenVorigePeriode()
        'Als een vorige periode wordt bekeken, zet dan de betreffende tabbladen uit
        Dim bSetVisibleTrue As Boolean = True
        If bVorigePeriode Then bSetVisibleTrue = False

        ' The Balans and W&V tabs are not touched here, so in previous-period mode they are the
        ' only tabs left enabled.
        tabAlgemeen.IsEnabled = bSetVisibleTrue
        tabGrondslagen.IsEnabled = bSetVisibleTrue
        tabToelichtingBalans.IsEnabled = bSetVisibleTrue
        tabToelichtingWenv.IsEnabled = bSetVisibleTrue
        tabOverigeToelichtingen.IsEnabled = bSetVisibleTrue
        tabOverigeGegevens.IsEnabled = bSetVisibleTrue

        'Het VorigeOpnemen checkboxje wordt alleen gezet als de kredietrapportage niet is verzonden of gecontroleerd
        If Not bVerzonden And Not bGecontroleerd Then chkVorigePeriodeOpnemen.IsEnabled = bSetVisibleTrue
    End Sub

    Private Sub ZichtbaarheidGrids()
        'Setten van de interactie van de grids op basis van de Gecontroleerd status-indicator
        'Is dit niet gecontroleerd, zet dan alles aan
        Dim bSetEnabledTrue As Boolean = True
        If bGecontroleerd Then
            bSetEnabledTrue = False
        End If
        grdAlgemeen.IsEnabled = bSetEnabledTrue
        grdBalans.IsEnabled = bSetEnabledTrue
        grdWenv.IsEnabled = bSetEnabledTrue
        grdGrondslagen.IsEnabled = bSetEnabledTrue
        grdToelichtingBalans.IsEnabled = bSetEnabledTrue
        grdToelichtingWenv.IsEnabled = bSetEnabledTrue
        grdOverigeToelichtingen.IsEnabled = bSetEnabledTrue
        grdOverigeGegevens.IsEnabled = bSetEnabledTrue
        ' Having sent overrides the checked status: the checkbox is then always locked.
        If bVerzonden Then
            'Als er is verzonden, staat de vorigeOpnemen-functionaliteit uit
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bSetEnabledTrue
        End If
        cmdToelichtingBalansVervers.IsEnabled = bSetEnabledTrue
        cmdToelichtingWenvVervers.IsEnabled = bSetEnabledTrue
        cmdGrondslagenVervers.IsEnabled = bSetEnabledTrue
    End Sub

    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional bToonAlles As Boolean = False)
        'Toon de velden voor de vorige periode in de PopupNieuwKlant alleen als de vorige periode wordt opgenomen
        Dim iVis As Visibility = Visibility.Visible
        ' bToonAlles shows the previous-period fields regardless of bVorigePeriodeOpnemen. Hidden
        ' keeps their space in the layout.
        If Not bToonAlles AndAlso Not bVorigePeriodeOpnemen Then
            iVis = Visibility.Hidden
        End If
        txtInfoPopupNieuwKlantVorig.Visibility = iVis
        cmbPopupNieuwKlantJaarVorig.Visibility = iVis
        cmbPopupNieuwKlantPeriodeVorig.Visibility = iVis
    End Sub

End Class
End Namespace
