' Code-behind for a WPF credit report window: menu handlers that switch client, launch TordeLix
' and other tools, and prepare the TordeLix period popup, plus helpers used by the tabs and input
' fields. Several handlers share window state: grdToEnable is chosen when a tab's context menu
' opens and is read by mnuVrijgeven_Click; the scroll offsets saved on a tab's LostFocus are
' restored on its GotFocus. bVorigePeriode switches the window between current and previous
' period, which affects TordeLix launch arguments, zoom windows, tooltips and which tabs are
' enabled. Parent-lookup helpers walk the visual or logical tree from an event sender to its
' ListViewItem, Popup or Grid. CheckElfProef validates numbers by a weighted modulo-11 check and
' leaves its message in a shared field.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Accountancy

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window


    ''' <summary>
    ''' Prepares and opens the TordeLix period popup at the mouse. It fills the year combos for the
    ''' current relation, warns if the basis type on the Algemeen tab differs from the stored
    ''' TordeLix basis, and preselects the stored basis, years and periods.
    ''' </summary>
    Private Sub mnuTordeLixPeriode_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' The popup works on the Temp copies, and the TordeLix values themselves are left
        ' unchanged here.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig
        bGrondslagFiscaalTemp = bTordeLixGrondslagFiscaal

        chkPopupBestaand.IsChecked = True

        txtInfoPopupNieuwKlant.Text = CType(pmWindowHeader.SubTitle, String)

        Try

            ' Runs before the selections further down, which pick values from the combos'
            ' contents. Any exception in this block is swallowed, so the popup still opens with
            ' whatever was filled.
            VulComboosTordeLixJaren(CInt(pub_iRelatieID))


            ' | Controleer of gekozen grondslagtype overeenkomt met TordeLix-grondslag
            Select Case cmbAlgemeenGrondslagType.Text
                ' Only these two texts are compared; any other text, including an empty one, gives
                ' no warning. The warning is informational only, and the popup still opens.
                Case "Fiscaal"
                    If Not bTordeLixGrondslagFiscaal Then
                        PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & cmbAlgemeenGrondslagType.Text & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
                    End If
                Case "Commercieel"
                    If bTordeLixGrondslagFiscaal Then
                        PMmisc.Information("Let op! Het gekozen type grondslag op het tabblad 'Algemeen' (" & cmbAlgemeenGrondslagType.Text & ") wijkt af van de eerder gekozen grondslag van de financiele gegevens uit TordeLix.", Me)
                    End If
            End Select

            ' IIf evaluates both branches and returns Object, hence the cast back to String.
            cmbPopupNieuwKlantGrondslagType.Text = CType(IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel"), String)

            ' Vul de jaar- en periodecombo's
            If iTordeLixJaar <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iTordeLixJaar.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iTordeLixPeriode.ToString)
            End If
            If iTordeLixJaarVorig <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iTordeLixJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iTordeLixPeriodeVorig.ToString)
            End If

        Catch ex As Exception
            ' Niets te doen
        End Try

        ZichtbaarheidPopNieuwTordeLix(False)

        ' With StaysOpen False, WPF closes the popup as soon as the user clicks outside it.
        PopupNieuw.Placement = Primitives.PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False

    End Sub

    ''' <summary>
    ''' Leaves the report for another client. It goes on only if the report is already sent or
    ''' CheckOpslaan returns True; OrElse skips the save check for a sent report. If the picker
    ''' returns False, the client is still changed when the picker had no report ID, no report is
    ''' active and a relation is set.
    ''' </summary>
    Private Sub mnuAndereKlant_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If bVerzonden OrElse CheckOpslaan() Then
            If ShowEnHaalWaardeUitRelatiePicker Then
                WijzigenKlant()
            ElseIf pub_iRelatiePickerRapportID = 0 AndAlso (iActieveRapportage = 0 And pub_iRelatieID <> 0) Then
                WijzigenKlant()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns to the client the application was started with. Nothing happens when that client is
    ''' already loaded with an active report; otherwise the same save check as mnuAndereKlant_Click
    ''' applies first.
    ''' </summary>
    Private Sub mnuOorspronkelijkeKlant_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If pub_iRelatieID = Application.args_iRelatieID And iActieveRapportage <> 0 Then
            ' | Niet nodig
        ElseIf bVerzonden OrElse CheckOpslaan() Then
            pub_iRelatieID = Application.args_iRelatieID
            ' A missing name (Nothing from GetValue) becomes an empty string, not a null.
            pub_sBedrijfsNaam = If(_database.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID), "").ToString
            WijzigenKlant()
        End If
    End Sub

    ''' <summary>
    ''' The last four characters of the menu item's name pick the form: a name ending in 2009 gives
    ''' "frmKrediet2009". The result is stored in sOpstartenAndereKredietrapportage before this
    ''' window closes.
    ''' </summary>
    Private Sub mnuKredietrapportage2009_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim mnuK2009 As MenuItem = CType(sender, MenuItem)
        sOpstartenAndereKredietrapportage = "frmKrediet" & Right(mnuK2009.Name, 4)
        Close()
    End Sub

    ''' <summary>
    ''' Starts the TordeLix executable from this assembly's folder, or shows a message and stops if
    ''' the file is missing. Command-line arguments are only passed while a report is active.
    ''' </summary>
    Private Sub mnuTordeLix_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Ontdek de map waarbinnen deze assembly is geïnstalleerd
        Dim sDirectoryThisAssembly As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' Ontdek welk bestand moet worden opgestart
        Dim sFileToStart As String = sDirectoryThisAssembly & "\" & sBestandsnaamTordeLix

        ' Als de assembly niet aanwezig is op het station waar deze applicatie nu loopt, komt er een foutmelding.
        If Not File.Exists(sFileToStart) Then
            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & sDirectoryThisAssembly & "'." & Environment.NewLine & Environment.NewLine &
                        "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Return
        End If

        Dim Proc As New Process

        ' Stel de assembly en eventuele commandline-argumenten in van de te laden assembly
        Proc.StartInfo.FileName = sFileToStart

        ' Let op: de argumenten JaarID & PeriodeID zijn alleen geldig in de versie NA 14-6-2012.

        If iActieveRapportage <> 0 Then

            ' Chooses the -j/-p pair. In previous-period mode, the previous year and period are
            ' used if both are nonzero; otherwise the current pair if both are nonzero; otherwise
            ' only -j with iRapportageJaar. Example: relation 15, person 3, not previous period,
            ' iTordeLixJaar set but iTordeLixPeriode 0, gives "-r 15 -u 3 -j " followed by
            ' iRapportageJaar.
            Dim sJaarPeriodeID As String = ""
            If bVorigePeriode AndAlso (iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
                sJaarPeriodeID = " -j " & iTordeLixJaarVorig.ToString & " -p " & iTordeLixPeriodeVorig.ToString
            End If
            If sJaarPeriodeID = "" AndAlso (iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Then
                sJaarPeriodeID = " -j " & iTordeLixJaar.ToString & " -p " & iTordeLixPeriode.ToString
            End If
            If sJaarPeriodeID = "" Then
                sJaarPeriodeID = " -j " & iRapportageJaar.ToString
            End If

            Dim sUserID As String = " -u " & Application.PersoonID.ToString
            Proc.StartInfo.Arguments = "-r " & pub_iRelatieID.ToString & sUserID & sJaarPeriodeID
        End If

        Mouse.OverrideCursor = Cursors.Wait
        ' Process.Start returns once the process is launched and does not wait for it to finish.
        Proc.Start()

        ' Shown non-modally, so this handler returns while the startup message is still on screen.
        Dim frmMB As New frmMsgBox
        With frmMB
            .txtMsg.Text = "Opstarten BRANODEX-TordeLix..."
            .txtProcedureInfo.Text = "De applicatie start BRANODEX-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
        End With
        frmMB.Show()
        frmMB.SluitNa(3)

    End Sub

    ''' <summary>
    ''' Passes the KvK number from HaalKvknummer together with the message type and file name fields
    ''' configured for the SBR manager.
    ''' </summary>
    Private Sub mnuSBRManager_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        PMfuncties.OpstartenSBRManager(HaalKvknummer, sBerichtsoortSBRManager, sBestandsnaamSBRManager)
    End Sub

    Private Sub mnuSymbid_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        '27 november 2015, toegevoegd
        If iActieveRapportage <> 0 AndAlso ControlerenSymbid() Then
            MaakExportXmlSymbid()
        End If
    End Sub
    ''' <summary>
    ''' Clears every table's rows in PMdsXbrl.
    ''' </summary>
    Private Sub OpschonenDataSet()
        PMdsXbrl.Clear()

    End Sub
    ''' <summary>
    ''' Walks the visual tree up from the clicked element to its ListViewItem, then on up to the
    ''' ListView, and selects that item's data. If no ListViewItem is found, node is Nothing, the
    ''' second loop does not run and nothing is selected.
    ''' </summary>
    Private Sub SelecteerActieveRij(sender As Object)

        Dim node As DependencyObject = CType(sender, DependencyObject)

        While node IsNot Nothing AndAlso Not TypeOf node Is ListViewItem
            node = VisualTreeHelper.GetParent(node)
        End While

        Dim item As ListViewItem = CType(node, ListViewItem)

        While node IsNot Nothing AndAlso Not TypeOf node Is ListView
            node = VisualTreeHelper.GetParent(node)
        End While

        Dim view As ListView = CType(node, ListView)

        If view IsNot Nothing Then view.SelectedItem = item.Content

    End Sub

    ''' <summary>
    ''' Uses the logical tree, because a popup's content sits in its own visual tree whose root is
    ''' not the Popup itself. The sender itself counts if it is a Popup. Returns Nothing when there
    ''' is no Popup above it.
    ''' </summary>
    Private Function HaalParentPopup(ByVal sender As Object) As Primitives.Popup
        Dim node As DependencyObject = CType(sender, DependencyObject)
        While node IsNot Nothing AndAlso Not TypeOf node Is Primitives.Popup
            node = LogicalTreeHelper.GetParent(node)
        End While
        If TypeOf node Is Primitives.Popup Then Return CType(node, Primitives.Popup) Else Return Nothing
    End Function

    ''' <summary>
    ''' Returns the nearest Grid in the logical tree, the sender included. A nested grid is returned
    ''' rather than the named outer grid, which matters to callers that compare the grid's name.
    ''' </summary>
    Private Function HaalParentGrid(ByVal sender As Object) As Grid
        Dim node As DependencyObject = CType(sender, DependencyObject)
        While node IsNot Nothing AndAlso Not TypeOf node Is Grid
            node = LogicalTreeHelper.GetParent(node)
        End While
        If TypeOf node Is Grid Then Return CType(node, Grid) Else Return Nothing
    End Function

    ''' <summary>
    ''' Searches only the grid's direct children and only TextBoxes, comparing names
    ''' case-insensitively after trimming. element.Name is resolved late-bound on Object. Any
    ''' exception, including a Nothing grid, ends in Nothing.
    ''' </summary>
    Public Function GetObjectFromName(ByRef grd As Grid, ByVal name As String) As Object
        Try
            For Each element As Object In grd.Children
                If TypeOf element Is TextBox AndAlso element.Name.ToUpper.Trim = name.ToUpper.Trim() Then
                    Return element
                End If
            Next

        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns True when sWaarde passes the eleven check, and otherwise puts the reason in
    ''' sTekstCheckElfProef, which is cleared on every call. For any length other than 6 or 9,
    ''' Totaal stays 0 and the check passes once the digit and length tests do.
    ''' </summary>
    Private Function CheckElfProef(ByVal sWaarde As String, ByVal iMaxLengte As Integer) As Boolean

        Dim bElfProefOK As Boolean = True
        sTekstCheckElfProef = ""

        ' | Bijkomende controle - sommatie ora-onora
        If Not IsNumeric(sWaarde) OrElse sWaarde.Trim("0123456789".ToCharArray()) <> "" Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            bElfProefOK = False
        ElseIf sWaarde.Length <> iMaxLengte Then
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
            bElfProefOK = False
        Else
            Dim Totaal As Integer = 0
            Dim cijfer1, cijfer2, cijfer3, cijfer4, cijfer5, cijfer6, cijfer7, cijfer8 As Integer
            cijfer1 = 0 : cijfer2 = 0 : cijfer3 = 0 : cijfer4 = 0 : cijfer5 = 0 : cijfer6 = 0 : cijfer7 = 0
            cijfer8 = 0

            ' | Bereken elfproef
            If iMaxLengte = 6 Then
                Dim cijfer0 As Integer = CInt(CDbl(sWaarde.Substring(0, 1)) * 6)
                cijfer1 = CInt(CDbl(sWaarde.Substring(1, 1)) * 5)
                cijfer2 = CInt(CDbl(sWaarde.Substring(2, 1)) * 4)
                cijfer3 = CInt(CDbl(sWaarde.Substring(3, 1)) * 3)
                cijfer4 = CInt(CDbl(sWaarde.Substring(4, 1)) * 2)
                cijfer5 = CInt(CDbl(sWaarde.Substring(5, 1)) * 1)
                Totaal = CInt(cijfer0 + cijfer1 + cijfer2 + cijfer3 + cijfer4 - cijfer5)
            ElseIf iMaxLengte = 9 Then
                Dim cijfer0 As Integer = CInt(CDbl(sWaarde.Substring(0, 1)) * 9)
                cijfer1 = CInt(CDbl(sWaarde.Substring(1, 1)) * 8)
                cijfer2 = CInt(CDbl(sWaarde.Substring(2, 1)) * 7)
                cijfer3 = CInt(CDbl(sWaarde.Substring(3, 1)) * 6)
                cijfer4 = CInt(CDbl(sWaarde.Substring(4, 1)) * 5)
                cijfer5 = CInt(CDbl(sWaarde.Substring(5, 1)) * 4)
                cijfer6 = CInt(CDbl(sWaarde.Substring(6, 1)) * 3)
                cijfer7 = CInt(CDbl(sWaarde.Substring(7, 1)) * 2)
                cijfer8 = CInt(CDbl(sWaarde.Substring(8, 1)) * 1)
                Totaal = CInt(cijfer0 + cijfer1 + cijfer2 + cijfer3 + cijfer4 + cijfer5 + cijfer6 + cijfer7 - cijfer8)
            End If

            ' | Controleer de elfproef
            If Totaal Mod 11 <> 0 Then
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                bElfProefOK = False
            End If

        End If

        Return bElfProefOK

    End Function

    ''' <summary>
    ''' Unlocks the grid chosen when the tab's context menu opened and marks the report as no longer
    ''' checked. Unlocking Balans or Wenv, or either of their explanation grids, always unlocks the
    ''' Balans group. Only the Wenv grids also unlock the Wenv group, so unlocking Balans leaves
    ''' Wenv locked.
    ''' </summary>
    Private Sub mnuVrijgeven_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        If grdToEnable IsNot Nothing Then
            bGecontroleerd = False
            grdToEnable.IsEnabled = True

            If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or
                grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then

                ' The previous-period checkbox is only offered again for an unsent report that is
                ' not in previous-period mode.
                If Not bVerzonden And Not bVorigePeriode Then chkVorigePeriodeOpnemen.IsEnabled = True
                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True
                cmdToelichtingBalansVervers.IsEnabled = True
                If grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                    grdWenv.IsEnabled = True
                    grdToelichtingWenv.IsEnabled = True
                    cmdToelichtingWenvVervers.IsEnabled = True
                End If
            End If

            If grdToEnable.Name = grdGrondslagen.Name Then
                cmdGrondslagenVervers.IsEnabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Records which tab's grid the context menu applies to. Item 0 of the shared tabContextMenu is
    ''' enabled only when that grid is locked, so unlocking is only offered for a locked tab.
    ''' </summary>
    Private Sub tabAlgemeen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)

        Dim mijnTab As TabItem = CType(sender, TabItem)
        grdToEnable = Nothing
        mijnTab.Focus()

        If mijnTab.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf mijnTab.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf mijnTab.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf mijnTab.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf mijnTab.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf mijnTab.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf mijnTab.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf mijnTab.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        Dim mnu As MenuItem = CType(CType(Me.FindResource("tabContextMenu"), ContextMenu).Items.Item(0), MenuItem)
        If grdToEnable.IsEnabled = True Then
            mnu.IsEnabled = False
        Else
            mnu.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the scroll offset of the tab being left. Only these five tabs have a ScrollViewer
    ''' tracked; the others are ignored.
    ''' </summary>
    Private Sub tabBalans_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Dim mijnTab As TabItem = CType(sender, TabItem)

        If mijnTab.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf mijnTab.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf mijnTab.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf mijnTab.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf mijnTab.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If

    End Sub

    ''' <summary>
    ''' GotFocus bubbles up from every focused child control, so comparing names with currentTabItem
    ''' restores the scroll position only when the user really switches tabs, not on each click
    ''' inside a tab.
    ''' </summary>
    Private Sub tabBalans_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Dim mijnTab As TabItem = CType(sender, TabItem)
        If currentTabItem Is Nothing OrElse mijnTab.Name <> currentTabItem.Name Then
            currentTabItem = mijnTab

            ' Grondslagen and the two explanation tabs still become currentTabItem but have no
            ' stored offset to restore.
            If Not (mijnTab.Name = tabGrondslagen.Name Or mijnTab.Name = tabToelichtingBalans.Name Or mijnTab.Name = tabToelichtingWenv.Name) Then
                Dim mijnScrollViewer As ScrollViewer = Nothing
                Dim dScrollpos As Double = 0
                If mijnTab.Name = tabAlgemeen.Name Then
                    dScrollpos = dScrollAlgemeen : mijnScrollViewer = scrAlgemeen
                ElseIf mijnTab.Name = tabBalans.Name Then
                    dScrollpos = dScrollBalans : mijnScrollViewer = scrBalans
                ElseIf mijnTab.Name = tabWenv.Name Then
                    dScrollpos = dScrollWenv : mijnScrollViewer = scrWenv
                ElseIf mijnTab.Name = tabOverigeToelichtingen.Name Then
                    dScrollpos = dScrollOverigeToelichtingen : mijnScrollViewer = scrOverigeToelichtingen
                ElseIf mijnTab.Name = tabOverigeGegevens.Name Then
                    dScrollpos = dScrollOverigeGegevens : mijnScrollViewer = scrOverigeGegevens
                End If
                If mijnScrollViewer IsNot Nothing Then mijnScrollViewer.ScrollToVerticalOffset(dScrollpos)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens a modal zoom editor for a textbox and copies its text back afterwards. The caption
    ''' comes from the TextBlock named like the box with "txt" replaced by "txtInfo", so txtOmzet
    ''' looks up txtInfoOmzet. A missing TextBlock throws, which is caught, as is an empty caption;
    ''' either falls back to the name without its first three characters.
    ''' </summary>
    Private Sub ToonZoomVenster(ByVal myTextBox As TextBox, Optional ByVal pPopup As Primitives.Popup = Nothing)

        Dim sNaam As String = ""
        Try
            sNaam = CType(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            sNaam = sNaam.Replace(", bedrag en ", ", ")
            sNaam = sNaam.Replace(", aantal en ", ", ")
            sNaam = sNaam.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            sNaam = myTextBox.Name.Substring(3)
        End Try
        If sNaam = "" Then sNaam = myTextBox.Name.Substring(3)

        ' Keeps a parent popup open while focus is in the modal window; it is restored to
        ' closing-on-click-outside afterwards.
        If pPopup IsNot Nothing Then pPopup.StaysOpen = True

        Dim frmZoomVenster As New ZoomWindow
        frmZoomVenster.txtWaarde.Text = myTextBox.Text
        frmZoomVenster.txtInfoNaam.Text = sNaam

        Me.Opacity = 0.8
        frmZoomVenster.ShowDialog()
        Me.Opacity = 1

        ' The editor's text replaces the box's text whatever way the dialog was closed; Select(0,
        ' 0) puts the caret at the start.
        myTextBox.Text = frmZoomVenster.txtWaarde.Text
        myTextBox.Focus()
        myTextBox.Select(0, 0)

        If pPopup IsNot Nothing Then pPopup.StaysOpen = False

    End Sub

    ''' <summary>
    ''' Shows the TordeLix details behind a field in a modal window. The element name is the textbox
    ''' name without its first three characters.
    ''' </summary>
    Private Sub ToonZoomTordeLixVenster(ByVal myTextBox As TextBox)

        ' Zoek van het geselecteerde textbox-control het corresponderende element op
        Dim sElement As String = myTextBox.Name.Substring(3)

        ' Vertaal het BRANODEX-element naar het BB-element
        Dim sBedrag As String = HaalSaldoUitTordeLixElement(sElement)
        ' An empty amount means no TordeLix element could be found for this field, so no
        ' window is shown.
        If sBedrag = "" Then Exit Sub

        ' The window only opens when PMacc has detail rows. It is placed left of and above the
        ' mouse, in screen coordinates. The window binds to a copy of dtDetails, so it does not
        ' share that table with PMacc.
        If PMacc IsNot Nothing AndAlso PMacc.dtDetails IsNot Nothing AndAlso PMacc.dtDetails.Rows.Count <> 0 Then
            Dim pPopup As Primitives.Popup = HaalParentPopup(myTextBox)

            Dim muisPositie As Point = Me.PointToScreen(Mouse.GetPosition(Me))
            Dim frmZoomVenster As New ZoomTordeLixWindow
            frmZoomVenster.Left = muisPositie.X - 795
            frmZoomVenster.Top = muisPositie.Y - 300
            Dim dt As DataTable = PMacc.dtDetails.Copy

            frmZoomVenster.lvwZoomTordeLix.DataContext = dt

            ' | Haal boekhoudjaar en -periode op
            Dim sBoekhoudjaarPeriode As String = ""
            ' SubTitle is an Object; if the cast fails, the title simply has no period suffix.
            Try
                sBoekhoudjaarPeriode = CStr(pmWindowHeader.SubTitle)
            Catch
            End Try

            Dim iBoekhoudjaar As Integer = iTordeLixJaar
            Dim iBoekhoudperiode As Integer = iTordeLixPeriode
            ' In previous-period mode, the previous TordeLix year and period are shown.
            If bVorigePeriode Then
                iBoekhoudjaar = iTordeLixJaarVorig
                iBoekhoudperiode = iTordeLixPeriodeVorig
            End If

            Dim sVerzoekBedrag As String = myTextBox.Text

            frmZoomVenster.Title = "TordeLix gegevens" & CStr(IIf(sBoekhoudjaarPeriode <> "", " van " & sBoekhoudjaarPeriode, ""))
            ' The description and tooltip come from the fields that
            ' ZetToolTipEnOmschrijvingTordeLixElement fills.
            frmZoomVenster.txtInfoElement.Text = sOmschrijvingTordeLixElement ' | Omschrijving
            frmZoomVenster.txtInfoJaarPeriode.Text = iBoekhoudjaar.ToString & " - " & iBoekhoudperiode.ToString ' | Jaar/Periode
            frmZoomVenster.txtZoomTordeLixTotaal.Text = sBedrag ' | Totaal bedrag
            frmZoomVenster.txtZoomTordeLixTotaalBalansWenV.Text = sVerzoekBedrag ' | Bedrag uit wenv/balans
            Dim zichtbaar As Visibility = Visibility.Hidden
            ' The amounts are compared as text. The Balans/Wenv amount is shown only when its text
            ' differs from the TordeLix total.
            If sBedrag <> sVerzoekBedrag Then
                zichtbaar = Visibility.Visible
            End If
            frmZoomVenster.txtZoomTordeLixTotaalBalansWenV.Visibility = zichtbaar
            frmZoomVenster.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = zichtbaar
            ' With no tooltip text, only the list's tooltip is cleared; the total's tooltip is
            ' left as it is.
            If sToolTipTordeLixElement <> "" Then
                frmZoomVenster.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
                frmZoomVenster.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
            Else
                frmZoomVenster.lvwZoomTordeLix.ToolTip = Nothing
            End If

            If pPopup IsNot Nothing Then pPopup.StaysOpen = True

            Me.Opacity = 0.8
            frmZoomVenster.ShowDialog()
            Me.Opacity = 1

            If pPopup IsNot Nothing Then pPopup.StaysOpen = False

        End If

    End Sub

    ''' <summary>
    ''' Sets a tooltip on a Balans or Wenv field showing the other period's value. For popups the
    ''' table is chosen by the popup name containing "balans" (checked first) or "wenv", ignoring
    ''' case. Other textboxes use the name of their nearest grid. Any other popup clears the tooltip
    ''' and stops.
    ''' </summary>
    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(ByVal myTextBox As TextBox)

        myTextBox.ToolTip = Nothing
        Dim dtCurrent As DataTable = Nothing

        ' | Controle: gaat het om een Toelichting of een Cijfer
        Dim pPopup As Primitives.Popup = HaalParentPopup(myTextBox)
        If pPopup IsNot Nothing Then
            ' | Popup-klasse - gaat het om 'toelichting balans' of 'toelichting wenv'?
            If pPopup.Name.ToLower.IndexOf("balans") <> -1 Then
                dtCurrent = virtualPMdtToelichtingBalans
            ElseIf pPopup.Name.ToLower.IndexOf("wenv") <> -1 Then
                dtCurrent = virtualPMdtToelichtingWenv
            Else
                Exit Sub
            End If

        Else
            ' | Gewone textboxen - gaat het om 'balans' of 'wenv'?
            Dim pGrid As Grid = HaalParentGrid(myTextBox)
            If pGrid IsNot Nothing Then
                If pGrid.Name = grdBalans.Name Then
                    dtCurrent = virtualPMdtBalans
                ElseIf pGrid.Name = grdWenv.Name Then
                    dtCurrent = virtualPMdtWenv
                End If
            End If
        End If

        ' Voor tip zorgen:
        If dtCurrent IsNot Nothing AndAlso dtCurrent.Rows.Count > 1 Then

            Dim sVeldnaam As String = myTextBox.Name.Substring(3)

            Dim rowCY As DataRow = Nothing
            If bVorigePeriode Then
                rowCY = dtCurrent.Rows(0)
            Else
                rowCY = dtCurrent.Rows(1)
            End If

            Dim sTip As String = rowCY.Item(sVeldnaam).ToString
            ' A DBNull or empty value turns into an empty string, which is shown as "geen waarde".
            If sTip = "" Then sTip = "geen waarde"

            If bVorigePeriode Then
                sTip = "Huidige periode: " & sTip
            Else
                sTip = "Vorige periode: " & sTip
            End If

            myTextBox.ToolTip = sTip
        End If
    End Sub

    ''' <summary>
    ''' Fills sOmschrijvingTordeLixElement and sToolTipTordeLixElement. Empty subcodes leave both
    ''' empty. Semicolon lists are shown with " | ": subcodes "100;200" with factor -1 give
    ''' "Subcodegroep(en): 100 | 200" and "Type: credit". Any other factor is shown as debet. A
    ''' SoortTelling value not listed leaves "Telling: " without text.
    ''' </summary>
    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(ByVal sSubcodes As String, ByVal sSubcodesNegeren As String, ByVal iOmrekenfactor As Integer, ByVal iSoortTelling As SoortTelling, ByVal sOmschrijving As String)
        Dim sBeschrijving As String = ""
        sOmschrijvingTordeLixElement = ""
        If sSubcodes <> "" Then
            sOmschrijvingTordeLixElement = sOmschrijving
            sBeschrijving = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine & "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")
            If sSubcodesNegeren <> "" Then sBeschrijving &= Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
            sBeschrijving &= Environment.NewLine & "Type: "
            If iOmrekenfactor = -1 Then sBeschrijving &= "credit" Else sBeschrijving &= "debet"
            sBeschrijving &= Environment.NewLine & "Grondslag: "
            If bTordeLixGrondslagFiscaal Then sBeschrijving &= "fiscaal" Else sBeschrijving &= "commercieel"
            sBeschrijving &= Environment.NewLine & "Telling: "
            If iSoortTelling = SoortTelling.NVT Then
                sBeschrijving &= "normaal"
            ElseIf iSoortTelling = SoortTelling.PositiefIndividueel Then
                sBeschrijving &= "afwijkend, alleen subcodes met debet bedragen"
            ElseIf iSoortTelling = SoortTelling.PositiefGroep Then
                sBeschrijving &= "afwijkend, bevat subcodegroep die als geheel debet is"
            ElseIf iSoortTelling = SoortTelling.NegatiefIndividueel Then
                sBeschrijving &= "afwijkend, alleen subcodes met credit bedragen"
            ElseIf iSoortTelling = SoortTelling.NegatiefGroep Then
                sBeschrijving &= "afwijkend, bevat subcodegroep die als geheel credit is"
            End If
        End If
        sToolTipTordeLixElement = sBeschrijving
    End Sub

    ''' <summary>
    ''' In previous-period mode, every tab except Balans and Wenv is disabled; those two are not
    ''' touched here. The checkbox only follows this rule for a report that is neither sent nor
    ''' checked.
    ''' </summary>
    Private Sub ZichtbaarheidTabbladenVorigePeriode()
        Dim bEnabled As Boolean = True
        If bVorigePeriode Then bEnabled = False
        tabAlgemeen.IsEnabled = bEnabled
        tabGrondslagen.IsEnabled = bEnabled
        tabToelichtingBalans.IsEnabled = bEnabled
        tabToelichtingWenv.IsEnabled = bEnabled
        tabOverigeToelichtingen.IsEnabled = bEnabled
        tabOverigeGegevens.IsEnabled = bEnabled
        If Not bVerzonden And Not bGecontroleerd Then chkVorigePeriodeOpnemen.IsEnabled = bEnabled
    End Sub


End Class
End Namespace
