' Part of a WPF credit-report window that handles its toolbar menu, its tab context menu, per-tab
' scroll memory, zoom dialogs, tooltips and the rules for which tabs, grids and buttons are
' enabled. The menu handlers can switch back to the startup client, close the window so another
' report form can be opened, start the external TordeLix and SBR programs with arguments built
' from the current client and period, or run the Symbid export. Enabling is driven by the shared
' flags bVorigePeriode, bGecontroleerd and bVerzonden, which the Zichtbaarheid routines apply in
' bulk. A grid locked after checking can be unlocked by hand: opening a tab's context menu stores
' that tab's grid in grdToEnable, and the Vrijgeven menu item then enables it. Text boxes are
' mapped to data columns and caption blocks by stripping the three-character prefix from their
' names.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

#Region "Properties"
    ''' <summary>
    ''' Supplies the dtDetails table whose copy is shown in the TordeLix zoom dialog; it may be
    ''' Nothing, which suppresses that dialog.
    ''' </summary>
    Private PMacc As BRANODEX.Accountancy
    ''' <summary>
    ''' Used for database lookups such as reading the company name of a client.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase
    Private PMfuncties As clsFuncties
    ''' <summary>
    ''' Last tab that received focus, so a saved scroll offset is restored only when the user moves
    ''' to a different tab.
    ''' </summary>
    Private currentTabItem As TabItem
    ''' <summary>
    ''' Grid chosen when a tab's context menu opens, later enabled by the Vrijgeven menu item; it is
    ''' reset to Nothing each time a context menu opens.
    ''' </summary>
    Private grdToEnable As Grid
#End Region

    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader
    Friend WithEvents tabAlgemeen As System.Windows.Controls.TabItem
    Friend WithEvents scrAlgemeen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdAlgemeen As System.Windows.Controls.Grid
    Friend WithEvents chkVorigePeriodeOpnemen As System.Windows.Controls.CheckBox
    Friend WithEvents tabGrondslagen As System.Windows.Controls.TabItem
    Friend WithEvents grdGrondslagen As System.Windows.Controls.Grid
    Friend WithEvents tabToelichtingWenv As System.Windows.Controls.TabItem
    Friend WithEvents cmdToelichtingWenvVervers As System.Windows.Controls.Button
    Friend WithEvents grdToelichtingWenv As System.Windows.Controls.Grid

#Region "Toolbar functions"
    Private Sub mnuOorspronkelijkeKlant_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Go back to original client
        If Not (pub_iRelatieID = Application.args_iRelatieID And iActieveRapportage <> 0) Then

            ' OrElse means a report that has already been sent never triggers the save check;
            ' otherwise CheckOpslaan must return True before the client changes.
            If bVerzonden = True OrElse CheckOpslaan() Then
                pub_iRelatieID = Application.args_iRelatieID
                pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                WijzigenKlant()
            End If

        End If

    End Sub

    Private Sub mnuKredietrapportage2009_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Open other krediet rapportage
        Dim sMenuItem = CType(sender, MenuItem)
        ' The last four characters of the sender's name select the form, e.g. a menu item named
        ' mnuKredietrapportage2009 yields frmKrediet2009, which is stored before this window
        ' closes.
        Dim sTarget = Right(sMenuItem.Name, 4)
        sOpstartenAndereKredietrapportage = "frmKrediet" & sTarget
        Me.Close()

    End Sub

    Private Sub mnuTordeLix_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Open TordeLix
        Dim sAppDir = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' The executable is looked up next to this assembly, not on the search path.
        Dim sTordeLixNaam As String = sAppDir & "\" & sBestandsnaamTordeLix
        If Not IO.File.Exists(sTordeLixNaam) Then

            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & sAppDir & "'." & Environment.NewLine & Environment.NewLine & _
            "U kunt het programma installeren via PM-UpdateManager.", Me)
            Exit Sub

        End If

        Dim prcTordeLix As New Process

        prcTordeLix.StartInfo.FileName = sTordeLixNaam

        ' Without an active report, TordeLix starts with no arguments.
        If iActieveRapportage Then
            Dim sJaarPeriode As String = ""

            'Eerst controleren of vorige periode is gekozen. Zo ja, dan wordt de vorige
            'periode in TordeLix opgevoerd
            If bVorigePeriode AndAlso (iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
                ' Year and period are chosen in priority order: previous-period values when that
                ' mode is on and both are known, then the current TordeLix year and period, then
                ' only the report year. For example, relation 42, user 7, year 2020 and period 12
                ' give the arguments "-r 42 -u 7 -j 2020 -p 12".
                sJaarPeriode = " -j " & iTordeLixJaarVorig.ToString & " -p " & iTordeLixPeriodeVorig.ToString
            End If

            'Als nog niet is besloten om de vorige periode te openen, dan kijken we of TordeLix-data
            'van de huidige jaarrekening reeds bekend zijn.
            If (sJaarPeriode = "") AndAlso (iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Then
                sJaarPeriode = " -j " & iTordeLixJaar.ToString & " -p " & iTordeLixPeriode.ToString
            End If

            'Als er nog niets bekend is, dan geven we het jaar mee. 
            If (sJaarPeriode = "") Then
                sJaarPeriode = " -j " & iRapportageJaar.ToString
            End If

            Dim strUserparam = " -u " & Application.PersoonID.ToString
            prcTordeLix.StartInfo.Arguments = "-r " & pub_iRelatieID.ToString & strUserparam & sJaarPeriode

        End If

        Mouse.OverrideCursor = Cursors.Wait
        prcTordeLix.Start()

        ' Melding aan gebruiker
        Dim myMsgBoxForm As New frmMsgBox
        myMsgBoxForm.txtMsg.Text = "Opstarten PM-TordeLix..."
        myMsgBoxForm.txtProcedureInfo.Text = "De applicatie start PM-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
        myMsgBoxForm.Show()
        ' Closes the notice after three seconds without blocking this thread. The wait cursor is
        ' cleared only afterwards.
        myMsgBoxForm.SluitNa(3)

    End Sub

    Private Sub mnuSBRManager_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Passes the company registration number from HaalKvknummer together with the configured
        ' message type and program file name.
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)

    End Sub

    ''' <summary>
    ''' The export runs only with an active report and after ControlerenSymbid approves; AndAlso
    ''' keeps the check from running without a report.
    ''' </summary>
    Private Sub mnuSymbid_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        'Krediet-34-A003: nieuw menu-item 

        If iActieveRapportage AndAlso ControlerenSymbid() Then
            MaakExportXmlSymbid()
        End If

    End Sub

    Private Sub OpschonenDataSet()

        PMdsXbrl.Clear()

    End Sub

    ''' <summary>
    ''' Walks the visual tree up from the clicked element to its ListViewItem and then on to the
    ''' owning ListView, and makes that item the selection. When no ListViewItem is found, both
    ''' walks end at Nothing and the selection is left unchanged.
    ''' </summary>
    Private Sub SelecteerActieveRij(ByVal sender As Object)

        Dim pObject As DependencyObject = sender
        Do While pObject IsNot Nothing AndAlso Not (TypeOf pObject Is ListViewItem)
            pObject = VisualTreeHelper.GetParent(pObject)
        Loop

        Dim pListViewItem = DirectCast(pObject, ListViewItem)

        Do While pObject IsNot Nothing AndAlso Not (TypeOf pObject Is System.Windows.Controls.ListView)
            pObject = VisualTreeHelper.GetParent(pObject)
        Loop

        Dim pListView = DirectCast(pObject, System.Windows.Controls.ListView)
        If pListView IsNot Nothing Then
            pListView.SelectedItem = pListViewItem.Content
        End If

    End Sub

    ''' <summary>
    ''' Walks the logical tree from the element itself upwards and returns the first Popup, or
    ''' Nothing when none is found; the element itself counts if it is a Popup.
    ''' </summary>
    Private Function HaalParentPopup(ByVal sender As Object) As Primitives.Popup

        'Toelichting: zoek de parent Popup
        Dim pParentPopup As DependencyObject = sender
        Do While pParentPopup IsNot Nothing AndAlso Not (TypeOf pParentPopup Is Primitives.Popup)
            pParentPopup = LogicalTreeHelper.GetParent(pParentPopup)
        Loop

        Dim myPopup As Primitives.Popup
        If TypeOf pParentPopup Is Primitives.Popup Then
            myPopup = DirectCast(pParentPopup, Primitives.Popup)
        Else
            myPopup = Nothing
        End If
        Return myPopup

    End Function

    ''' <summary>
    ''' Same logical-tree walk as HaalParentPopup, returning the nearest enclosing Grid or Nothing.
    ''' </summary>
    Private Function HaalParentGrid(ByVal sender As Object) As Grid

        'Toelichting: zoek de parent Grid
        Dim pParentGrid As DependencyObject = sender
        Do While pParentGrid IsNot Nothing AndAlso Not (TypeOf pParentGrid Is Grid)
            pParentGrid = LogicalTreeHelper.GetParent(pParentGrid)
        Loop

        Dim myGrid As Grid
        If TypeOf pParentGrid Is Grid Then
            myGrid = DirectCast(pParentGrid, Grid)
        Else
            myGrid = Nothing
        End If
        Return myGrid

    End Function

    ''' <summary>
    ''' Looks only at direct children of the grid, and only at TextBoxes, comparing names
    ''' case-insensitively after trimming; any exception is swallowed and Nothing is returned.
    ''' </summary>
    Public Function GetObjectFromName(ByRef grd As Grid, ByVal name As String) As Object

        ' Return the object with the given name in a Grid
        Try
            For Each obj In grd.Children
                If TypeOf obj Is TextBox Then
                    If obj.Name.ToUpper.Trim = name.ToUpper.Trim Then
                        Return obj
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns False and leaves the reason in sTekstCheckElfProef when the value is not all digits,
    ''' has the wrong length or fails the check. Both IsNumeric and the regex must pass, so signs,
    ''' decimals and spaces are rejected.
    ''' </summary>
    Private Function CheckElfProef(ByVal sWaarde As String, ByVal iMaxLengte As Integer) As Boolean

        'Toelichting: m.b.v. de elfproef wordt gecontroleerd of het ingegeven
        '             Kamer Van Koophandel- of RSIN-nummer valide is.
        Dim isSucces = True
        sTekstCheckElfProef = ""

        If Not IsNumeric(sWaarde) OrElse Not System.Text.RegularExpressions.Regex.IsMatch(sWaarde, "\A[0-9]+\z") Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            isSucces = False
        Else
            If sWaarde.Length <> iMaxLengte Then
                sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
                isSucces = False
            End If
        End If

        'Alleen verder gaan als er geen fouten zijn gevonden
        If isSucces Then

            Dim n1 = 0, n2 = 0, n3 = 0, n4 = 0, n5 = 0, n6 = 0, n7 = 0, n8 = 0, n9 = 0
            Dim curNummerFactor As Integer

            'Bij RSIN-nummers wordt er anders gerekend als bij KVK-nummers
            If iMaxLengte = 6 Then
                '6-cijferig nummer
                n1 = CDbl(sWaarde.Substring(0, 1)) * 6
                n2 = CDbl(sWaarde.Substring(1, 1)) * 5
                n3 = CDbl(sWaarde.Substring(2, 1)) * 4
                n4 = CDbl(sWaarde.Substring(3, 1)) * 3
                n5 = CDbl(sWaarde.Substring(4, 1)) * 2
                n6 = CDbl(sWaarde.Substring(5, 1)) * 1
                curNummerFactor = n1 + n2 + n3 + n4 + n5 - n6

            ElseIf iMaxLengte = 9 Then
                '9-cijferig nummer
                n1 = CDbl(sWaarde.Substring(0, 1)) * 9
                n2 = CDbl(sWaarde.Substring(1, 1)) * 8
                n3 = CDbl(sWaarde.Substring(2, 1)) * 7
                n4 = CDbl(sWaarde.Substring(3, 1)) * 6
                n5 = CDbl(sWaarde.Substring(4, 1)) * 5
                n6 = CDbl(sWaarde.Substring(5, 1)) * 4
                n7 = CDbl(sWaarde.Substring(6, 1)) * 3
                n8 = CDbl(sWaarde.Substring(7, 1)) * 2
                n9 = CDbl(sWaarde.Substring(8, 1)) * 1
                curNummerFactor = n1 + n2 + n3 + n4 + n5 + n6 + n7 + n8 - n9

            End If


            ' The remainder is used as a Boolean, so any nonzero remainder marks the number
            ' invalid.
            If curNummerFactor Mod 11 Then
                'Ongeldige waarde
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                isSucces = False
            End If
        End If

        Return isSucces

    End Function

    ''' <summary>
    ''' Acts on the grid stored by tabAlgemeen_ContextMenuOpening and clears bGecontroleerd.
    ''' Unlocking any balance or profit-and-loss grid also unlocks the balance pair and its refresh
    ''' button, and the profit-and-loss pair is unlocked only from its own tabs.
    ''' </summary>
    Private Sub mnuVrijgeven_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Vrijgeven kredietrapportage grids
        If Not grdToEnable Is Nothing Then
            bGecontroleerd = False
            grdToEnable.IsEnabled = True

            If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then

                ' The previous-period checkbox is re-enabled only for a report that is neither
                ' sent nor in previous-period mode.
                If bVerzonden = False And bVorigePeriode = False Then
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
            If grdToEnable.Name = grdGrondslagen.Name Then
                cmdGrondslagenVervers.IsEnabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps the tab to its grid and enables the first item of the shared tabContextMenu resource
    ''' only when that grid is currently disabled, so unlocking is offered only for locked grids.
    ''' </summary>
    Private Sub tabAlgemeen_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        Dim tabSender As TabItem = CType(sender, TabItem)
        grdToEnable = Nothing
        tabSender.Focus()

        ' Bepaal de te vrijgeven grid
        If tabSender.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf tabSender.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf tabSender.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf tabSender.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf tabSender.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf tabSender.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf tabSender.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf tabSender.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        ' Enable context menu item
        Dim cmSender As ContextMenu = CType(Me.FindResource("tabContextMenu"), ContextMenu)
        Dim cmiSender As MenuItem = CType(cmSender.Items.Item(0), MenuItem)
        If grdToEnable.IsEnabled = True Then
            cmiSender.IsEnabled = False
        Else
            cmiSender.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' LostFocus is a bubbling routed event, so the offset is saved whenever focus leaves the tab
    ''' or any control inside it. The Grondslagen and explanation tabs keep no offset.
    ''' </summary>
    Private Sub tabBalans_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Huidige scroll positie bewaren in variabele
        Dim tabSender As TabItem = CType(sender, TabItem)

        If tabSender.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf tabSender.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf tabSender.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf tabSender.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf tabSender.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If
    End Sub

    Private Sub tabBalans_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        'Toelichting: bij het wisselen van tabblad wordt de bewaarde scroll positie van het tabblad hersteld.
        Dim tabSender As TabItem = CType(sender, TabItem)

        ' GotFocus also bubbles from child controls; comparing with currentTabItem restores the
        ' offset only on a real tab switch, so scrolling inside the same tab is not undone.
        If currentTabItem Is Nothing OrElse tabSender.Name <> currentTabItem.Name Then
            currentTabItem = tabSender
            If Not (tabSender.Name = tabGrondslagen.Name Or tabSender.Name = tabToelichtingBalans.Name Or tabSender.Name = tabToelichtingWenv.Name) Then

                Dim scrObj As ScrollViewer = Nothing
                Dim scrValue As Double = 0
                If tabSender.Name = tabAlgemeen.Name Then
                    scrValue = dScrollAlgemeen
                    scrObj = scrAlgemeen
                ElseIf tabSender.Name = tabBalans.Name Then
                    scrValue = dScrollBalans
                    scrObj = scrBalans
                ElseIf tabSender.Name = tabWenv.Name Then
                    scrValue = dScrollWenv
                    scrObj = scrWenv
                ElseIf tabSender.Name = tabOverigeToelichtingen.Name Then
                    scrValue = dScrollOverigeToelichtingen
                    scrObj = scrOverigeToelichtingen
                ElseIf tabSender.Name = tabOverigeGegevens.Name Then
                    scrValue = dScrollOverigeGegevens
                    scrObj = scrOverigeGegevens
                End If
                If Not scrObj Is Nothing Then
                    scrObj.ScrollToVerticalOffset(scrValue)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens a modal editor for a text box's value and writes the edited text back on return,
    ''' however the dialog was closed.
    ''' </summary>
    Private Sub ToonZoomVenster(ByVal myTextBox As TextBox, Optional ByVal pPopup As Primitives.Popup = Nothing)

        Dim sTitle As String = ""
        Try
            ' The caption comes from the TextBlock named after the box with "txt" replaced by
            ' "txtInfo", e.g. txtOmzet gives txtInfoOmzet. If that lookup fails or is empty, the
            ' name without its first three characters is used.
            sTitle = CType(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            sTitle = sTitle.Replace(", bedrag en ", ", ")
            sTitle = sTitle.Replace(", aantal en ", ", ")
            sTitle = sTitle.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            ' Substring(3) throws if the name has fewer than three characters, and this Catch does
            ' not cover that.
            sTitle = myTextBox.Name.Substring(3)
        End Try

        'zonodig, teminste een titel tonen
        If sTitle = "" Then sTitle = myTextBox.Name.Substring(3)

        'ervoor zorgen dat de parent popup niet sluit tijdens het tonen van het Zoomvenster
        If Not pPopup Is Nothing Then pPopup.StaysOpen = True

        Dim btnForm As New ZoomWindow
        btnForm.txtWaarde.Text = myTextBox.Text
        btnForm.txtInfoNaam.Text = sTitle

        ' Doen we voor de vorm van de zaak
        Me.Opacity = 0.8
        btnForm.ShowDialog()
        Me.Opacity = 1.0

        myTextBox.Text = btnForm.txtWaarde.Text

        'focus en select forceren
        myTextBox.Focus()
        ' Select(0, 0) puts the caret at the start with nothing selected after focus returns.
        myTextBox.Select(0, 0)

        'terugzetten naar gewone situatie
        If Not pPopup Is Nothing Then pPopup.StaysOpen = False

        Return

    End Sub

    ''' <summary>
    ''' Shows the TordeLix detail rows behind a value only when HaalSaldoUitTordeLixElement returns
    ''' a non-empty balance and PMacc has at least one detail row.
    ''' </summary>
    Private Sub ToonZoomTordeLixVenster(ByVal myTextBox As TextBox)
        Dim bVorigeJaar As Boolean = False
        Dim sTordeLixElement = myTextBox.Name.Substring(3)
        If sTordeLixElement.Contains("VorigePeriode") Then
            ' A name such as txtOmzetVorigePeriode becomes the element Omzet with the
            ' previous-year flag set.
            sTordeLixElement = sTordeLixElement.Replace("VorigePeriode", "")
            bVorigeJaar = True
        End If

        Dim curWaarde = HaalSaldoUitTordeLixElement(sTordeLixElement, bVorigeJaar)

        If curWaarde <> "" AndAlso Not PMacc Is Nothing AndAlso Not PMacc.dtDetails Is Nothing AndAlso PMacc.dtDetails.Rows.Count <> 0 Then
            Dim myPopup As Primitives.Popup = HaalParentPopup(myTextBox)

            ' Screen Position op muis
            Dim cpos As Point = Mouse.GetPosition(Me)
            Dim pPoint As Point = Me.PointToScreen(cpos)


            ' Zoomformulier TordeLix
            Dim frmZoomTordeLix As New ZoomTordeLixWindow
            ' The dialog is bound to a copy, so changes made in it do not reach PMacc.dtDetails.
            Dim dtCopy = PMacc.dtDetails.Copy()
            frmZoomTordeLix.lvwZoomTordeLix.DataContext = dtCopy

            ' Teksten samenstellen
            Dim sNaam = ""
            Try
                sNaam = CType(pmWindowHeader.SubTitle, String)
            Catch ex As Exception
            End Try

            ' Jaar en periode
            Dim iJaar = iTordeLixJaar
            Dim iPeriode = iTordeLixPeriode
            ' The previous year and period are shown when the window is in previous-period mode or
            ' the box belongs to a previous-period field.
            If bVorigePeriode Or bVorigeJaar Then
                iJaar = iTordeLixJaarVorig
                iPeriode = iTordeLixPeriodeVorig
            End If

            ' Compared as strings, so the report's own total appears whenever its text differs
            ' from the TordeLix balance.
            Dim curSaldoBalansWenV = myTextBox.Text


            ' RP-3900 Toon tool-tip ook in zoomscherm
            frmZoomTordeLix.Title = "TordeLix gegevens" & IIf(sNaam <> "", " van " & sNaam, "")
            frmZoomTordeLix.txtInfoElement.Text = sOmschrijvingTordeLixElement
            frmZoomTordeLix.txtInfoJaarPeriode.Text = iJaar.ToString & " - " & iPeriode.ToString
            frmZoomTordeLix.txtZoomTordeLixTotaal.Text = curWaarde
            frmZoomTordeLix.txtZoomTordeLixTotaalBalansWenV.Text = curSaldoBalansWenV

            'Toon totaal saldo Balans/W&V pas als er verschil is met TordeLix
            Dim isVisibleControl As Visibility = Windows.Visibility.Hidden
            If curWaarde <> curSaldoBalansWenV Then
                isVisibleControl = Windows.Visibility.Visible
            End If
            frmZoomTordeLix.txtZoomTordeLixTotaalBalansWenV.Visibility = isVisibleControl
            frmZoomTordeLix.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = isVisibleControl

            If sToolTipTordeLixElement <> "" Then
                frmZoomTordeLix.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
                frmZoomTordeLix.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
            Else
                frmZoomTordeLix.lvwZoomTordeLix.ToolTip = Nothing
            End If

            'ervoor zorgen dat de parent popup niet sluit tijdens het tonen van het Zoomvenster
            If Not myPopup Is Nothing Then myPopup.StaysOpen = True

            Me.Opacity = 0.8

            'Toon formulier
            frmZoomTordeLix.ShowDialog()

            Me.Opacity = 1.0

            'terugzetten naar gewone situatie
            If Not myPopup Is Nothing Then myPopup.StaysOpen = False

        End If
    End Sub

    ''' <summary>
    ''' Sets a tooltip showing the same field's value in the other period. The table comes from the
    ''' enclosing popup, matched on a name containing "balans" or "wenv" in any case, or else from
    ''' the balance or profit-and-loss grid; any other popup leaves the tooltip cleared.
    ''' </summary>
    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(ByVal myTextBox As TextBox)

        'TORDELIX EN GEWOON
        myTextBox.ToolTip = Nothing
        Dim pDataTable As DataTable = Nothing

        'Popups
        Dim myPopup As Primitives.Popup = HaalParentPopup(myTextBox)
        If Not myPopup Is Nothing Then
            If myPopup.Name.ToLower.IndexOf("balans") <> -1 Then
                pDataTable = virtualPMdtToelichtingBalans
            ElseIf myPopup.Name.ToLower.IndexOf("wenv") <> -1 Then
                pDataTable = virtualPMdtToelichtingWenv
            Else
                Exit Sub
            End If
        Else
            'Grids
            Dim myGrid As Grid = HaalParentGrid(myTextBox)
            If Not myGrid Is Nothing Then
                If myGrid.Name = grdBalans.Name Then
                    pDataTable = virtualPMdtBalans
                ElseIf myGrid.Name = grdWenv.Name Then
                    pDataTable = virtualPMdtWenv
                End If
            End If
        End If

        'Zoek veldnaam van de textbox
        If Not pDataTable Is Nothing AndAlso pDataTable.Rows.Count > 1 Then
            Dim sFieldName As String = myTextBox.Name.Substring(3)
            Dim curRow As DataRow = Nothing
            ' In previous-period mode row 0 is labelled as the current period, otherwise row 1 is
            ' labelled as the previous period.
            If bVorigePeriode Then
                curRow = pDataTable.Rows(0)
            Else
                curRow = pDataTable.Rows(1)
            End If

            ' The column is named after the box without its prefix, e.g. txtOmzet reads column
            ' Omzet; a null value prints as an empty string and becomes "geen waarde".
            Dim curValue = curRow(sFieldName).ToString
            If curValue = "" Then curValue = "geen waarde"
            If bVorigePeriode Then
                curValue = "Huidige periode: " & curValue
            Else
                curValue = "Vorige periode: " & curValue
            End If

            'Toon waarde huidige of vorige periode in ToolTip
            myTextBox.ToolTip = curValue
        End If

    End Sub

    ''' <summary>
    ''' Fills sOmschrijvingTordeLixElement and sToolTipTordeLixElement, which the TordeLix zoom
    ''' dialog shows. An empty sSubcodes leaves both empty; otherwise it builds a multi-line text
    ''' where semicolons become " | ", e.g. "A;B" shows as "A | B".
    ''' </summary>
    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(ByVal sSubcodes As String, ByVal sSubcodesNegeren As String, ByVal iOmrekenfactor As Integer, ByVal iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByVal sOmschrijving As String)
        Dim sToonItem As String = ""
        sOmschrijvingTordeLixElement = ""

        If sSubcodes <> "" Then
            sOmschrijvingTordeLixElement = sOmschrijving
            sToonItem = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine & _
                        "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")

            If sSubcodesNegeren <> "" Then
                sToonItem &= Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
            End If

            sToonItem &= Environment.NewLine & "Type: "
            ' Only a factor of -1 is reported as credit; every other value, including 0, is
            ' reported as debet.
            If iOmrekenfactor = -1 Then
                sToonItem &= "credit"
            Else
                sToonItem &= "debet"
            End If

            sToonItem &= Environment.NewLine & "Grondslag: "
            If bTordeLixGrondslagFiscaal Then
                sToonItem &= "fiscaal"
            Else
                sToonItem &= "commercieel"
            End If

            sToonItem &= Environment.NewLine & "Telling: "
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NVT Then
                sToonItem &= "normaal"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel Then
                sToonItem &= "afwijkend, alleen subcodes met debet bedragen"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep Then
                sToonItem &= "afwijkend, bevat subcodegroep die als geheel debet is"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel Then
                sToonItem &= "afwijkend, alleen subcodes met credit bedragen"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep Then
                sToonItem &= "afwijkend, bevat subcodegroep die als geheel credit is"
            End If
        End If

        sToolTipTordeLixElement = sToonItem
    End Sub

    ''' <summary>
    ''' In previous-period mode every tab except the balance and profit-and-loss tabs is disabled.
    ''' The checkbox is changed only while the report is neither sent nor checked, otherwise it
    ''' keeps its state.
    ''' </summary>
    Private Sub ZichtbaarheidTabbladenVorigePeriode()
        'Als de gebruiker de vorige periode heeft geselecteerd, dan worden 
        'sommige tabbladen uitgeschakeld.
        Dim bEnabled = True
        If bVorigePeriode = True Then bEnabled = False

        tabAlgemeen.IsEnabled = bEnabled
        tabGrondslagen.IsEnabled = bEnabled
        tabToelichtingBalans.IsEnabled = bEnabled
        tabToelichtingWenv.IsEnabled = bEnabled
        tabOverigeToelichtingen.IsEnabled = bEnabled
        tabOverigeGegevens.IsEnabled = bEnabled

        'Het vorige-periode-vinkje kan alleen worden aangepast als de rapportage
        'niet verzonden en niet gecontroleerd is.
        If bVerzonden = False And bGecontroleerd = False Then
            chkVorigePeriodeOpnemen.IsEnabled = bEnabled
        End If
    End Sub

    ''' <summary>
    ''' All eight grids and the three refresh buttons follow bGecontroleerd together;
    ''' mnuVrijgeven_Click can later unlock selected ones again.
    ''' </summary>
    Private Sub ZichtbaarheidGrids()
        'Als de gebruiker heeft gekozen voor de status 'Gecontroleerd',
        'dan worden alle form-velden uitgeschakeld tenzij de gebruiker
        'de mogelijkheid geeft om te corrigieren.

        Dim bEnabled = True

        If bGecontroleerd = True Then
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

        ' A sent report always disables the previous-period checkbox, whatever the checked state.
        If bVerzonden = True Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bEnabled
        End If

        cmdToelichtingBalansVervers.IsEnabled = bEnabled
        cmdToelichtingWenvVervers.IsEnabled = bEnabled
        cmdGrondslagenVervers.IsEnabled = bEnabled

    End Sub

    ''' <summary>
    ''' bToonAlles forces the previous-period fields to be visible; otherwise they are hidden unless
    ''' bVorigePeriodeOpnemen is set. Hidden keeps their space in the layout.
    ''' </summary>
    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional ByVal bToonAlles As Boolean = False)
        'Indien gekozen wordt voor GEEN vorige periode, 
        'dan laten we de keuzevelden voor de vorige periode van TordeLix ook niet zien
        Dim pVisibility = Windows.Visibility.Visible

        If Not bToonAlles Then
            If Not bVorigePeriodeOpnemen Then pVisibility = Windows.Visibility.Hidden
        End If

        txtInfoPopupNieuwKlantVorig.Visibility = pVisibility
        cmbPopupNieuwKlantJaarVorig.Visibility = pVisibility
        cmbPopupNieuwKlantPeriodeVorig.Visibility = pVisibility
    End Sub

#End Region

End Class
End Namespace
