' Code-behind for a WPF credit-report window whose tabs hold Balans, Wenv, Grondslagen, note and
' other-data grids; it handles menu actions, locking and releasing tab contents, per-tab scroll
' memory, zoom dialogs and tooltips. Most methods read and write window-wide state declared
' elsewhere, such as bVorigePeriode, bVerzonden, bGecontroleerd, grdToEnable and the TordeLix year
' and period fields. The order of handlers matters: the tab context-menu handler must set
' grdToEnable before mnuVrijgeven_Click uses it, and ZetToolTipEnOmschrijvingTordeLixElement must
' store a description before ToonZoomTordeLixVenster shows it. Tree-walking helpers find the
' ListViewItem, Popup or Grid around a control, so handlers can tell which row or table it belongs
' to.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window

#Region "Module specifieke declaraties"

    ''' <summary>
    ''' Source of the detail rows shown by ToonZoomTordeLixVenster; while this is Nothing or has no
    ''' detail rows, that zoom window never opens.
    ''' </summary>
    Private PMacc As BRANODEX.Accountancy


    ' Verticale scrollbar posisie

#End Region

#Region "Controls"

    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader
    Friend WithEvents tabAlgemeen As TabItem
    Friend WithEvents scrAlgemeen As ScrollViewer
    Friend WithEvents grdAlgemeen As Grid
    ''' <summary>
    ''' Its enabled state is set in three places (release, previous-period tab rules and grid
    ''' locking), each also keeping it off once the report is sent.
    ''' </summary>
    Friend WithEvents chkVorigePeriodeOpnemen As CheckBox
    Friend WithEvents tabWenv As TabItem
    Friend WithEvents scrWenv As ScrollViewer
    Friend WithEvents grdWenv As Grid
    Friend WithEvents tabGrondslagen As TabItem
    Friend WithEvents grdGrondslagen As Grid
    Friend WithEvents cmdGrondslagenVervers As Button
    Friend WithEvents tabToelichtingBalans As TabItem
    Friend WithEvents cmdToelichtingBalansVervers As Button
    Friend WithEvents grdToelichtingBalans As Grid
    Friend WithEvents tabToelichtingWenv As TabItem
    Friend WithEvents cmdToelichtingWenvVervers As Button
    Friend WithEvents grdToelichtingWenv As Grid
    Friend WithEvents tabOverigeGegevens As TabItem
    Friend WithEvents scrOverigeGegevens As ScrollViewer
    Friend WithEvents grdOverigeGegevens As Grid
    Friend WithEvents tabOverigeToelichtingen As TabItem
    Friend WithEvents scrOverigeToelichtingen As ScrollViewer
    Friend WithEvents grdOverigeToelichtingen As Grid
    ''' <summary>
    ''' These three previous-period controls of the new-client popup are always shown or hidden
    ''' together by ZichtbaarheidPopNieuwTordeLix.
    ''' </summary>
    Friend WithEvents txtInfoPopupNieuwKlantVorig As TextBlock
    Friend WithEvents cmbPopupNieuwKlantJaarVorig As ComboBox
    Friend WithEvents cmbPopupNieuwKlantPeriodeVorig As ComboBox

#End Region

#Region "Menu-items click events"

    Private Sub mnuOorspronkelijkeKlant_Click(sender As Object, e As RoutedEventArgs)

        ' Does nothing when the original client is already loaded with an active report; otherwise
        ' it switches only if the report is sent or CheckOpslaan returns True.
        If Not (pub_iRelatieID = Application.args_iRelatieID And iActieveRapportage <> 0) Then
            If bVerzonden OrElse CheckOpslaan() Then
                pub_iRelatieID = Application.args_iRelatieID
                ' The company name is fetched before WijzigenKlant runs, so the switch sees the
                ' new RelatieID and name together.
                pub_sBedrijfsNaam = _database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID).ToString
                WijzigenKlant()
            End If
        End If
    End Sub
    Private Sub mnuKredietrapportage2009_Click(sender As Object, e As RoutedEventArgs)

        Dim o As MenuItem = CType(sender, MenuItem)
        ' The form name is built from the last four characters of the clicked item's name, so
        ' mnuKredietrapportage2009 yields frmKrediet2009; it stays in
        ' sOpstartenAndereKredietrapportage after this window closes.
        sOpstartenAndereKredietrapportage = String.Concat("frmKrediet", Right(o.Name, 4))
        Me.Close()
    End Sub
    Private Sub mnuTordeLix_Click(sender As Object, e As RoutedEventArgs)

        ' The external program is expected in the same folder as the running assembly.
        Dim sFolder As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        Dim sBestandPlusFolder As String = sFolder & "\" & sBestandsnaamTordeLix

        ' When the executable is missing, the user is told and the method returns before the wait
        ' cursor is set, so no cursor reset is needed.
        If Not File.Exists(sBestandPlusFolder) Then
            PMmisc.Information(String.Concat("Het programma ", sBestandsnaamTordeLix, " kan niet worden gevonden in de map '", sFolder, "'.", Environment.NewLine,
                            Environment.NewLine, "U kunt het programma installeren via PM-UpdateManager."), Me)
            Exit Sub
        End If

        Dim p As New Process()
        p.StartInfo.FileName = sBestandPlusFolder


        ' Without an active report the program starts without arguments.
        If iActieveRapportage <> 0 Then

            Dim sJaarPeriodeString As String = ""
            ' Previous-period year and period win when previous-period mode is on and both are
            ' nonzero; then the current pair if both are nonzero; otherwise only the report year.
            ' With relatie 42, persoon 7, no previous values, current year Y and period 3, the
            ' arguments become "-r 42 -u 7 -j Y -p 3".
            If bVorigePeriode AndAlso (iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
                sJaarPeriodeString = " -j " & iTordeLixJaarVorig.ToString & " -p " & iTordeLixPeriodeVorig.ToString
            End If
            If sJaarPeriodeString = "" AndAlso (iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Then
                sJaarPeriodeString = " -j " & iTordeLixJaar.ToString() & " -p " & iTordeLixPeriode.ToString
            End If
            If sJaarPeriodeString = "" Then
                sJaarPeriodeString = " -j " & iRapportageJaar.ToString
            End If
            Dim sPersoonString As String = " -u " & Application.PersoonID.ToString
            p.StartInfo.Arguments = "-r " & pub_iRelatieID.ToString & sPersoonString & sJaarPeriodeString
        End If

        Mouse.OverrideCursor = Cursors.Wait
        p.Start()

        Dim f As New frmMsgBox
        f.txtMsg.Text = "Opstarten PM-TordeLix..."
        f.txtProcedureInfo.Text = "De applicatie start PM-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
        f.Show()

        ' The message box closes after three seconds with the wait cursor set; the cursor is
        ' reset when the message box closes.
        f.SluitNa(3)

    End Sub
    Private Sub mnuSBRManager_Click(sender As Object, e As RoutedEventArgs)

        ' Passes the KvK number from HaalKvknummer together with the message type and executable
        ' name kept for the SBR manager.
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)

    End Sub
    Private Sub mnuSymbid_Click(sender As Object, e As RoutedEventArgs)

        ' The Symbid export is built only for an active report that first passes
        ' ControlerenSymbid.
        If iActieveRapportage <> 0 Then
            If ControlerenSymbid() Then
                MaakExportXmlSymbid()
            End If
        End If
    End Sub

#End Region

    Private Sub OpschonenDataSet()

        ' Empties the XBRL data set so later loading starts from no rows.
        PMdsXbrl.Clear()
    End Sub
    Private Sub SelecteerActieveRij(sender As Object)

        Dim currentObject As DependencyObject = sender
        ' Walks up the visual tree from the clicked element to the enclosing row, then keeps
        ' climbing from that row to its ListView.
        Do While currentObject IsNot Nothing AndAlso Not TypeOf currentObject Is ListViewItem
            currentObject = VisualTreeHelper.GetParent(currentObject)
        Loop

        Dim clickedItem As ListViewItem = currentObject

        Do While currentObject IsNot Nothing AndAlso Not TypeOf currentObject Is ListView
            currentObject = VisualTreeHelper.GetParent(currentObject)
        Loop

        Dim theListView As ListView = currentObject

        ' If no ListViewItem is found the first loop ends at Nothing, the second loop does
        ' nothing, and no selection is made.
        If theListView IsNot Nothing Then
            theListView.SelectedItem = clickedItem.Content
        End If
    End Sub
    Private Function HaalParentPopup(sender As Object) As Primitives.Popup

        Dim currentObject As DependencyObject = sender
        ' Uses the logical tree because content inside a WPF Popup has a separate visual root;
        ' only the logical parent chain leads back to the Popup itself.
        Do While currentObject IsNot Nothing AndAlso Not TypeOf currentObject Is Primitives.Popup
            currentObject = LogicalTreeHelper.GetParent(currentObject)
        Loop
        If TypeOf currentObject Is Primitives.Popup Then
            Return currentObject
        Else
            Return Nothing
        End If
    End Function
    Private Function HaalParentGrid(sender As Object) As Grid

        Dim currentObject As DependencyObject = sender
        ' Returns the nearest enclosing Grid, which may be an inner layout grid rather than a
        ' tab's main grid.
        Do While currentObject IsNot Nothing AndAlso Not TypeOf currentObject Is Grid
            currentObject = LogicalTreeHelper.GetParent(currentObject)
        Loop
        If TypeOf currentObject Is Grid Then
            Return currentObject
        Else
            Return Nothing
        End If
    End Function

    Public Function GetObjectFromName(ByRef grd As Grid, name As String) As Object

        ' Returns <item> from <name> (case insensitive)
        Try
            ' Only direct children of grd are searched and only TextBoxes count; names are
            ' compared ignoring case and surrounding spaces, and the first match wins.
            For Each o As Object In grd.Children
                If TypeOf o Is TextBox Then
                    If o.Name.ToUpper().Trim() = name.ToUpper().Trim() Then
                        Return o
                    End If
                End If
            Next
        Catch ex As Exception
            'Do Nothing
        End Try

        ' Reached when nothing matches or when the search throws, for example when grd is Nothing.
        Return Nothing


    End Function
    Private Function CheckElfProef(sWaarde As String, iMaxLengte As Integer) As Boolean

        ' Elfproef ivm check RSIN of btw-nummer
        ' Controleert de geldigheid van een RSIN/O.B. Een RSIN/O.B. is alleen geldig als elke ingevulde positie een cijfer bevat (een positie mag niet leeg zijn) en de elfproefsom deelbaar is door 11.

        CheckElfProef = True
        ' Callers read sTekstCheckElfProef for the message to show; it is reset first so an
        ' earlier failure text cannot remain after a pass.
        sTekstCheckElfProef = ""

        ' IsNumeric also accepts forms such as signs or decimals, so the character loop that
        ' follows still rejects anything other than the digits 0 to 9. An empty string fails here.
        If Not IsNumeric(sWaarde) Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            Return False
        End If
        For Each c As Char In sWaarde
            If c < "0"c OrElse c > "9"c Then
                sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
                Return False
            End If
        Next
        If sWaarde.Length <> iMaxLengte Then
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString() & " cijfers. Wijzig dit eerst."
            Return False
        End If

        Dim iPositie1 As Integer = 0
        Dim iPositie2 As Integer = 0
        Dim iPositie3 As Integer = 0
        Dim iPositie4 As Integer = 0
        Dim iPositie5 As Integer = 0
        Dim iPositie6 As Integer = 0
        Dim iPositie7 As Integer = 0
        Dim iPositie8 As Integer = 0
        Dim iPositie9 As Integer = 0
        Dim iTotaal As Integer = 0

        ' Each digit is weighted by its distance from the end, and the last digit is subtracted
        ' instead of added. For 9 digits "123456782": 9+16+21+24+25+24+21+16 = 156, minus 2 gives
        ' 154 = 11 × 14, so it passes. For 6 digits "123456": 6+10+12+12+10 = 50, minus 6 gives
        ' 44, which also passes.
        If iMaxLengte = 6 Then
            ' RSIN heeft lengte 9, BTW-nummer lengte 6
            iPositie1 = sWaarde.Substring(0, 1) * 6
            iPositie2 = sWaarde.Substring(1, 1) * 5
            iPositie3 = sWaarde.Substring(2, 1) * 4
            iPositie4 = sWaarde.Substring(3, 1) * 3
            iPositie5 = sWaarde.Substring(4, 1) * 2
            iPositie6 = sWaarde.Substring(5, 1) * 1
            iTotaal = iPositie1 + iPositie2 + iPositie3 + iPositie4 + iPositie5 - iPositie6

        ElseIf iMaxLengte = 9 Then
            ' RSIN heeft lengte 9, BTW-nummer lengte 6
            iPositie1 = sWaarde.Substring(0, 1) * 9
            iPositie2 = sWaarde.Substring(1, 1) * 8
            iPositie3 = sWaarde.Substring(2, 1) * 7
            iPositie4 = sWaarde.Substring(3, 1) * 6
            iPositie5 = sWaarde.Substring(4, 1) * 5
            iPositie6 = sWaarde.Substring(5, 1) * 4
            iPositie7 = sWaarde.Substring(6, 1) * 3
            iPositie8 = sWaarde.Substring(7, 1) * 2
            iPositie9 = sWaarde.Substring(8, 1) * 1
            iTotaal = iPositie1 + iPositie2 + iPositie3 + iPositie4 + iPositie5 + iPositie6 + iPositie7 + iPositie8 - iPositie9

        End If

        ' For a length other than 6 or 9, iTotaal stays 0, and since 0 Mod 11 is 0, the result
        ' stays True.
        If iTotaal Mod 11 <> 0 Then
            sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString() & " posities in."
            CheckElfProef = False
        End If
    End Function

    Private Sub mnuVrijgeven_Click(sender As Object, e As RoutedEventArgs)

        ' grdToEnable is set by the tab context-menu handler; without a selected tab there is
        ' nothing to release.
        If grdToEnable Is Nothing Then
            Exit Sub
        End If

        ' Releasing any part clears the checked state, so ZichtbaarheidGrids would no longer lock
        ' the grids.
        bGecontroleerd = False

        grdToEnable.IsEnabled = True

        ' Balans and its notes are released together, and a Wenv tab also releases Wenv and its
        ' notes. Releasing only Balans or its notes leaves Wenv locked.
        If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
            ' Als de toelichting is geselecteerd, de andere onderdelen ook aanzetten
            If Not bVerzonden And Not bVorigePeriode Then
                chkVorigePeriodeOpnemen.IsEnabled = True
            End If
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            cmdToelichtingBalansVervers.IsEnabled = True
            If grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                grdWenv.IsEnabled = True
                grdToelichtingWenv.IsEnabled = True
                cmdToelichtingWenvVervers.IsEnabled = True
            End If
        End If

        ' The Grondslagen grid has its own refresh button, which is released with it; the other
        ' tabs release only their grid.
        If grdToEnable.Name = grdGrondslagen.Name Then
            cmdGrondslagenVervers.IsEnabled = True
        End If
    End Sub

    Private Sub tabAlgemeen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        Dim myTabItem As TabItem = sender
        grdToEnable = Nothing
        ' Focus is moved to the right-clicked tab so the menu acts on it rather than on the
        ' previously active tab.
        myTabItem.Focus()

        If myTabItem.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf myTabItem.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf myTabItem.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf myTabItem.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf myTabItem.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf myTabItem.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf myTabItem.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf myTabItem.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        ' The first item of the tab context menu is offered only when the chosen grid is locked;
        ' it is greyed out for a grid that is already editable.
        Dim mnu As MenuItem = CType(CType(FindResource("tabContextMenu"), ContextMenu).Items(0), MenuItem)
        If grdToEnable.IsEnabled Then
            mnu.IsEnabled = False
        Else
            mnu.IsEnabled = True
        End If

    End Sub

    Private Sub tabBalans_LostFocus(sender As Object, e As RoutedEventArgs)

        ' Scroll posities bewaren voor latere/nieuwe activatie tab
        Dim myTabItem As TabItem = sender

        ' Only tabs with a ScrollViewer are remembered; Grondslagen and the two note tabs keep no
        ' scroll position.
        If myTabItem.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf myTabItem.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf myTabItem.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf myTabItem.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf myTabItem.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If
    End Sub

    Private Sub tabBalans_GotFocus(sender As Object, e As RoutedEventArgs)


        Dim myTabItem As TabItem = sender

        ' GotFocus bubbles up from every control inside the tab, so the restore runs only when a
        ' different tab gains focus; otherwise clicking a field would jump back to the saved
        ' offset.
        If currentTabItem Is Nothing OrElse myTabItem.Name <> currentTabItem.Name Then
            currentTabItem = myTabItem

            If Not (myTabItem.Name = tabGrondslagen.Name Or myTabItem.Name = tabToelichtingBalans.Name Or myTabItem.Name = tabToelichtingWenv.Name) Then
                Dim offset As Double = 0
                Dim scroller As ScrollViewer = Nothing

                If myTabItem.Name = tabAlgemeen.Name Then
                    offset = dScrollAlgemeen
                    scroller = scrAlgemeen
                ElseIf myTabItem.Name = tabBalans.Name Then
                    offset = dScrollBalans
                    scroller = scrBalans
                ElseIf myTabItem.Name = tabWenv.Name Then
                    offset = dScrollWenv
                    scroller = scrWenv
                ElseIf myTabItem.Name = tabOverigeToelichtingen.Name Then
                    offset = dScrollOverigeToelichtingen
                    scroller = scrOverigeToelichtingen
                ElseIf myTabItem.Name = tabOverigeGegevens.Name Then
                    offset = dScrollOverigeGegevens
                    scroller = scrOverigeGegevens
                End If

                If scroller IsNot Nothing Then
                    scroller.ScrollToVerticalOffset(offset)
                End If
            End If

        End If
    End Sub

    Private Sub ToonZoomVenster(myTextBox As TextBox, Optional pPopup As Primitives.Popup = Nothing)

        Dim sElementNaam As String = ""
        Try
            ' The label is found by the naming rule txtX → txtInfoX; its text is shortened by
            ' dropping the middle parts such as ", bedrag en ". If the label is missing, the
            ' access throws and the name after its three-letter prefix is used instead.
            sElementNaam = CType(FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            sElementNaam = sElementNaam.Replace(", bedrag en ", ", ")
            sElementNaam = sElementNaam.Replace(", aantal en ", ", ")
            sElementNaam = sElementNaam.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            sElementNaam = myTextBox.Name.Substring(3)
        End Try

        ' An empty label also falls back to the control name without its prefix.
        If sElementNaam = "" Then
            sElementNaam = myTextBox.Name.Substring(3)
        End If

        ' Popup staysopen = true gezet zodat de popup niet spontaan sluit wanneer je tijdens de invoer van de zoomwaarde
        ' ergens anders actief wordt.
        If pPopup IsNot Nothing Then
            pPopup.StaysOpen = True
        End If

        Dim f As New ZoomWindow
        f.txtWaarde.Text = myTextBox.Text
        f.txtInfoNaam.Text = sElementNaam
        ' The main window is dimmed while the modal zoom dialog is open and restored after it
        ' closes.
        Me.Opacity = 0.8
        f.ShowDialog()
        Me.Opacity = 1

        ' Whatever the dialog's text box holds when it closes is written back, and the caret is
        ' put at the start of the field.
        myTextBox.Text = f.txtWaarde.Text
        myTextBox.Focus()
        myTextBox.Select(0, 0)

        If pPopup IsNot Nothing Then
            pPopup.StaysOpen = False
        End If

    End Sub
    Private Sub ToonZoomTordeLixVenster(myTextBox As TextBox)

        Dim bIsVorigePeriode As Boolean = False
        ' The element name is the control name after its three-letter prefix; a "VorigePeriode"
        ' marker is removed and remembered, so a previous-period field maps to the same element as
        ' its current-period twin.
        Dim sElement As String = myTextBox.Name.Substring(3)
        If sElement.Contains("VorigePeriode") Then
            sElement = sElement.Replace("VorigePeriode", "")
            bIsVorigePeriode = True
        End If

        Dim sTordeLixTotaal As String = HaalSaldoUitTordeLixElement(sElement, bIsVorigePeriode)

        ' The dialog opens only when a total was found and PMacc has detail rows.
        If sTordeLixTotaal <> "" AndAlso PMacc IsNot Nothing AndAlso PMacc.dtDetails IsNot Nothing AndAlso PMacc.dtDetails.Rows.Count <> 0 Then

            Dim popup As Primitives.Popup = HaalParentPopup(myTextBox)

            Dim pos As Point
            pos = Me.PointToScreen(Mouse.GetPosition(Me))

            Dim f As New ZoomTordeLixWindow
            ' The dialog gets a copy of the detail table, so its bindings do not act on the shared
            ' PMacc table.
            f.lvwZoomTordeLix.DataContext = PMacc.dtDetails.Copy
            Dim sInstellingNaam As String = ""
            Try
                sInstellingNaam = pmWindowHeader.SubTitle
            Catch ex As Exception
            End Try
            Dim iJaar As Integer = iTordeLixJaar
            Dim iPeriode As Integer = iTordeLixPeriode
            ' Previous-period year and period are shown when either the whole window is in
            ' previous-period mode or the field itself is a previous-period field.
            If bVorigePeriode Or bIsVorigePeriode Then
                iJaar = iTordeLixJaarVorig
                iPeriode = iTordeLixPeriodeVorig
            End If
            Dim sBalanceWenvTotaal As String = myTextBox.Text

            f.Title = "TordeLix gegevens" & IIf(sInstellingNaam <> "", " van " & sInstellingNaam, "")
            ' Uses the description and tooltip last stored by
            ' ZetToolTipEnOmschrijvingTordeLixElement.
            f.txtInfoElement.Text = sOmschrijvingTordeLixElement
            f.txtInfoJaarPeriode.Text = iJaar.ToString & " - " & iPeriode.ToString

            f.txtZoomTordeLixTotaal.Text = sTordeLixTotaal
            f.txtZoomTordeLixTotaalBalansWenV.Text = sBalanceWenvTotaal

            Dim vis As Visibility = System.Windows.Visibility.Hidden
            ' The balance/Wenv total and its label appear only when it differs as text from the
            ' TordeLix total, showing a mismatch between the two.
            If sTordeLixTotaal <> sBalanceWenvTotaal Then
                vis = System.Windows.Visibility.Visible
            End If
            f.txtZoomTordeLixTotaalBalansWenV.Visibility = vis
            f.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = vis

            If sToolTipTordeLixElement <> "" Then
                f.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
                f.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
            Else
                f.lvwZoomTordeLix.ToolTip = Nothing
            End If

            If popup IsNot Nothing Then
                popup.StaysOpen = True
            End If
            Me.Opacity = 0.8
            f.ShowDialog()
            Me.Opacity = 1
            If popup IsNot Nothing Then
                popup.StaysOpen = False
            End If
        End If
    End Sub
    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(myTextBox As TextBox)

        ' The old tooltip is cleared first, so a field whose other-period value cannot be found
        ' shows none.
        myTextBox.ToolTip = Nothing

        Dim dtToelichting As DataTable = Nothing

        Dim myPopup As Primitives.Popup = HaalParentPopup(myTextBox)
        If myPopup IsNot Nothing Then
            ' Inside a popup, the popup name decides the table by a case-insensitive match on
            ' "balans" or "wenv"; any other popup gets no tooltip.
            If myPopup.Name.ToLower.IndexOf("balans") <> -1 Then
                dtToelichting = virtualPMdtToelichtingBalans
            ElseIf myPopup.Name.ToLower.IndexOf("wenv") <> -1 Then
                dtToelichting = virtualPMdtToelichtingWenv
            Else
                Exit Sub
            End If
        Else
            ' Outside a popup, only a field whose nearest Grid is grdBalans or grdWenv gets a
            ' tooltip.
            Dim myGrid As Grid = HaalParentGrid(myTextBox)
            If myGrid IsNot Nothing Then
                If myGrid.Name = grdBalans.Name Then
                    dtToelichting = virtualPMdtBalans
                ElseIf myGrid.Name = grdWenv.Name Then
                    dtToelichting = virtualPMdtWenv
                End If
            End If
        End If

        If dtToelichting IsNot Nothing Then
            ' Row 0 holds the current period and row 1 the previous one, so the tooltip needs both
            ' rows and shows the period not being edited. For txtOmzet in grdBalans with
            ' bVorigePeriode False, it reads column "Omzet" of row 1 and shows "Vorige periode:
            ' …".
            If dtToelichting.Rows.Count > 1 Then
                Dim sFieldName As String = myTextBox.Name.Substring(3)
                Dim r As DataRow = Nothing
                If bVorigePeriode Then
                    r = dtToelichting.Rows.Item(0)
                Else
                    r = dtToelichting.Rows.Item(1)
                End If
                Dim sWaarde As String = r.Item(sFieldName).ToString
                If sWaarde = "" Then
                    sWaarde = "geen waarde"
                End If
                If bVorigePeriode Then
                    sWaarde = "Huidige periode: " & sWaarde
                Else
                    sWaarde = "Vorige periode: " & sWaarde
                End If
                myTextBox.ToolTip = sWaarde
            End If
        End If
    End Sub
    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes As String, sSubcodesNegeren As String, iOmrekenfactor As Integer, iSoortTelling As BRANODEX.Accountancy.SoortTelling, sOmschrijving As String)

        Dim sTekst As String = ""
        sOmschrijvingTordeLixElement = ""
        ' With no subcodes, both the description and the tooltip end up empty, and
        ' ToonZoomTordeLixVenster then clears the list tooltip.
        If sSubcodes <> "" Then
            sOmschrijvingTordeLixElement = sOmschrijving

            sTekst = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine
            ' Semicolon-separated codes are shown with bars, so "100;200" reads "Subcodegroep(en):
            ' 100 | 200".
            sTekst += "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")
            If sSubcodesNegeren <> "" Then
                sTekst += Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
            End If
            sTekst += Environment.NewLine & "Type: "
            ' An Omrekenfactor of -1 is labelled credit; every other value is labelled debet.
            If iOmrekenfactor = -1 Then
                sTekst += "credit"
            Else
                sTekst += "debet"
            End If
            sTekst += Environment.NewLine & "Grondslag: "
            If bTordeLixGrondslagFiscaal Then
                sTekst += "fiscaal"
            Else
                sTekst += "commercieel"
            End If
            sTekst += Environment.NewLine & "Telling: "
            ' Any SoortTelling value outside these five leaves "Telling: " without text.
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NVT Then
                sTekst += "normaal"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel Then
                sTekst += "afwijkend, alleen subcodes met debet bedragen"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep Then
                sTekst += "afwijkend, bevat subcodegroep die als geheel debet is"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel Then
                sTekst += "afwijkend, alleen subcodes met credit bedragen"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep Then
                sTekst += "afwijkend, bevat subcodegroep die als geheel credit is"
            End If

        End If
        sToolTipTordeLixElement = sTekst

    End Sub
    Private Sub ZichtbaarheidTabbladenVorigePeriode()

        ' Bepaal welke tabbladen enabled moeten zijn
        ' Geval 1: Vorige Periode is aangevinkt op Algemene gegevens (bVorigePeriode = True)
        ' In dat geval blijven alleen de tabbladen Balans en Resultatenrekening enabled

        ' Geval 2: Vorige Periode is uitgevinkt op tabblad algemene gegevens (bVorigePeriode = False)
        ' In dat geval zijn alle tabbladen enabled
        Dim bZichtbaar As Boolean = True
        ' Tabs Balans and Wenv are not touched here, so they stay usable in both cases.
        If bVorigePeriode Then
            bZichtbaar = False
        End If
        tabAlgemeen.IsEnabled = bZichtbaar
        tabGrondslagen.IsEnabled = bZichtbaar
        tabToelichtingBalans.IsEnabled = bZichtbaar
        tabToelichtingWenv.IsEnabled = bZichtbaar
        tabOverigeToelichtingen.IsEnabled = bZichtbaar
        tabOverigeGegevens.IsEnabled = bZichtbaar
        ' The checkbox follows the tab rule only while the report is neither sent nor checked;
        ' otherwise its current state is kept.
        If Not bVerzonden And Not bGecontroleerd Then
            chkVorigePeriodeOpnemen.IsEnabled = bZichtbaar
        End If
    End Sub
    Private Sub ZichtbaarheidGrids()

        Dim bEnabled As Boolean = True

        ' A checked report locks every grid and refresh button, while the tabs themselves stay
        ' selectable; mnuVrijgeven_Click can unlock them again.
        If bGecontroleerd Then
            bEnabled = False
        End If

        grdAlgemeen.IsEnabled = bEnabled
        grdBalans.IsEnabled = bEnabled
        grdWenv.IsEnabled = bEnabled
        grdGrondslagen.IsEnabled = bEnabled
        grdToelichtingBalans.IsEnabled = bEnabled
        grdToelichtingWenv.IsEnabled = bEnabled
        grdOverigeToelichtingen.IsEnabled = bEnabled
        grdOverigeGegevens.IsEnabled = bEnabled
        ' A sent report keeps the previous-period checkbox off even when the grids are editable.
        If bVerzonden Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bEnabled
        End If
        cmdToelichtingBalansVervers.IsEnabled = bEnabled
        cmdToelichtingWenvVervers.IsEnabled = bEnabled
        cmdGrondslagenVervers.IsEnabled = bEnabled

    End Sub
    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional bToonAlles As Boolean = False)

        Dim vis As Visibility = System.Windows.Visibility.Visible
        ' Hidden, unlike Collapsed, keeps the space of these controls, so the popup layout does
        ' not shift when they appear.
        If bToonAlles = False AndAlso bVorigePeriodeOpnemen = False Then
            vis = System.Windows.Visibility.Hidden
        End If
        txtInfoPopupNieuwKlantVorig.Visibility = vis
        cmbPopupNieuwKlantJaarVorig.Visibility = vis
        cmbPopupNieuwKlantPeriodeVorig.Visibility = vis

    End Sub

End Class
End Namespace
