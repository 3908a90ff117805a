' Code-behind for a WPF credit-report window that handles its menu commands, the context menu and
' focus of its tabs, and helper routines for text boxes inside grids and popups. The menu handlers
' switch back to the starting relation, close the window so another yearly report can open, start
' an external program with relation, user, year and period arguments, and run an XBRL export after
' validation. Opening a tab's context menu stores the grid behind that tab in grdToEnable, and the
' release item later re-enables that grid and clears bGecontroleerd. ZichtbaarheidGrids and
' ZichtbaarheidTabbladenVorigePeriode set the opposite state from bGecontroleerd, bVerzonden and
' bVorigePeriode. The zoom dialogs and tooltips find a text box's data field by removing the
' three-character prefix from its name, and they use the popup or grid around the box to choose
' the data table.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

#Region "Declareren variabelen"

#End Region

    ''' <summary>
    ''' Fields for named XAML elements; WithEvents lets event handlers be attached to them with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader
    Friend WithEvents scrAlgemeen As System.Windows.Controls.ScrollViewer
    Friend WithEvents scrWenv As System.Windows.Controls.ScrollViewer
    Friend WithEvents cmdToelichtingWenvVervers As System.Windows.Controls.Button

#Region "Menu-eenheden"

    ''' <summary>
    ''' Switches back to the relation in Application.args_iRelatieID; nothing happens when that
    ''' relation is already loaded with an active report.
    ''' </summary>
    Private Sub mnuOorspronkelijkeKlant_Click(sender As Object, e As RoutedEventArgs)
        'hiermee kan van klant gewisseld worden
        'maar is pas vanaf multi klanten

        If Not (pub_iRelatieID = Application.args_iRelatieID And iActieveRapportage <> 0) Then
            ' A sent report skips the save check; otherwise CheckOpslaan must return True before
            ' the relation changes.
            If bVerzonden OrElse CheckOpslaan() Then
                pub_iRelatieID = Application.args_iRelatieID
                ' The company name is read again for the new relation before WijzigenKlant runs,
                ' so the rest of the window sees a matching ID and name.
                pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "").ToString
                WijzigenKlant()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the report-year menu items; the target form is taken from the item's
    ''' name.
    ''' </summary>
    Private Sub mnuKredietrapportage2009_Click(sender As Object, e As RoutedEventArgs)
        'openen andere kredietrapportage op grond van de naam van het menu-item
        Dim varKredietMenuItem As MenuItem = DirectCast(sender, MenuItem)
        ' The last four characters of the item name pick the form, e.g. an item named
        ' mnuKredietrapportage2009 gives "frmKrediet2009".
        sOpstartenAndereKredietrapportage = "frmKrediet" & Right(varKredietMenuItem.Name, 4)
        ' The target name is stored before Close, so it is already set when the window's closing
        ' logic runs.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the external program from this assembly's folder; when a report is active it passes
    ''' relation, user, year and period as command-line switches.
    ''' </summary>
    Private Sub mnuTordeLix_Click(sender As Object, e As RoutedEventArgs)

        ' The location of the executing assembly is used rather than the working directory, so the
        ' lookup does not depend on how the application was started.
        Dim sdir As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        Dim sAppFullName As String = sdir & "\" & sBestandsnaamTordeLix

        ' TordeLix is expected in the folder of this assembly.
        Dim fileExist As Boolean = File.Exists(sAppFullName)

        ' When the executable is missing the user is told where it was looked for, and no process
        ' is created.
        If fileExist = False Then
            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & sdir & "'." & Environment.NewLine & Environment.NewLine & _
                    "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Return
        End If

        Dim processTordeLix As New Process()
        processTordeLix.StartInfo.FileName = sAppFullName

        ' without an active report TordeLix starts without arguments.
        If iActieveRapportage <> 0 Then
            ' Year and period are chosen in order: the previous-period pair when viewing the
            ' previous period and both values are non-zero, then the current pair when both are
            ' non-zero, then only "-j" with iRapportageJaar.
            Dim sJaarPeriode As String = ""
            If bVorigePeriode AndAlso (iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
                sJaarPeriode = " -j " & iTordeLixJaarVorig.ToString & " -p " & iTordeLixPeriodeVorig.ToString
            End If
            If sJaarPeriode = "" Then
                If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                    sJaarPeriode = " -j " & iTordeLixJaar.ToString & " -p " & iTordeLixPeriode.ToString
                End If
            End If
            If sJaarPeriode = "" Then
                sJaarPeriode = " -j " & iRapportageJaar.ToString
            End If
            ' Example result: relation 42 and user 7 with a current year Y and period 3 give "-r
            ' 42 -u 7 -j Y -p 3".
            Dim iGebruikerID As String = " -u " & Application.PersoonID.ToString
            'TordeLix starten met waarden uit programma meegeven
            processTordeLix.StartInfo.Arguments = "-r " & pub_iRelatieID.ToString & iGebruikerID & sJaarPeriode
        End If

        ' The wait cursor is set here and not reset in this method.
        Mouse.OverrideCursor = Cursors.Wait

        processTordeLix.Start()

        ' A short information box is shown after the start; SluitNa(3) closes it again by itself.
        Dim frmInfoMsg As New frmMsgBox
        frmInfoMsg.txtMsg.Text = "Opstarten BRANODEX-TordeLix..."
        frmInfoMsg.txtProcedureInfo.Text = "De applicatie start BRANODEX-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
        frmInfoMsg.Show()
        frmInfoMsg.SluitNa(3)

    End Sub

    ''' <summary>
    ''' The chamber-of-commerce number from HaalKvknummer is passed on with the configured message
    ''' type and executable name.
    ''' </summary>
    Private Sub mnuSBRManager_Click(sender As Object, e As RoutedEventArgs)
        'openen SBR Manager
        Dim sKvkNummer As String = HaalKvknummer()

        PMfuncties.OpstartenSBRManager(sKvkNummer, sBerichtsoortSBRManager, sBestandsnaamSBRManager)

    End Sub

    ''' <summary>
    ''' An export runs only when a report is active and ControlerenSymbid returns True, so a failed
    ''' check produces no file.
    ''' </summary>
    Private Sub mnuSymbid_Click(sender As Object, e As RoutedEventArgs)
        'maken XBRL-bestand voor Symbid check
        If iActieveRapportage <> 0 Then
            If ControlerenSymbid() Then
                MaakExportXmlSymbid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the local XBRL dataset PMdsXbrl.
    ''' </summary>
    Private Sub OpschonenDataSet()
        'legen lokale dataset
        PMdsXbrl.Clear()
    End Sub

#End Region

#Region "Gegevens overnemen van vorige periode"

    ''' <summary>
    ''' Selects the ListView row that holds the clicked control, so a click inside a row's template
    ''' also makes that row current.
    ''' </summary>
    Private Sub SelecteerActieveRij(ByVal sender As Object)
        Dim o As DependencyObject = CType(sender, DependencyObject)
        While o IsNot Nothing AndAlso Not (TypeOf o Is ListViewItem)
            o = VisualTreeHelper.GetParent(o)
        End While

        ' The walk up the visual tree stops at the first ListViewItem, or ends at Nothing when the
        ' control is not in a row.
        Dim lvItem As ListViewItem = CType(o, ListViewItem)

        ' The search continues from the row up to its ListView; if no row or no ListView is found,
        ' lv is Nothing and the selection is left unchanged.
        While o IsNot Nothing AndAlso Not (TypeOf o Is ListView)
            o = VisualTreeHelper.GetParent(o)
        End While

        Dim lv As ListView = CType(o, ListView)

        If lv IsNot Nothing Then
            lv.SelectedItem = lvItem.Content
        End If

    End Sub

    ''' <summary>
    ''' Walks the logical tree, because popup content hangs under its Popup logically and not
    ''' visually; returns Nothing when no popup encloses the control.
    ''' </summary>
    Private Function HaalParentPopup(sender As Object) As Popup
        'zoekt de verbonden popup van een textbox
        Dim varObject As DependencyObject = DirectCast(sender, DependencyObject)
        Dim varPopup As Popup

        Do Until varObject Is Nothing OrElse TypeOf varObject Is Popup
            varObject = System.Windows.LogicalTreeHelper.GetParent(varObject)
        Loop

        If TypeOf varObject Is Popup Then
            varPopup = CType(varObject, Popup)
        Else
            varPopup = Nothing
        End If

        Return varPopup
    End Function

    ''' <summary>
    ''' Same logical-tree walk as HaalParentPopup, but stops at the nearest enclosing Grid; returns
    ''' Nothing when there is none.
    ''' </summary>
    Private Function HaalParentGrid(sender As Object) As Grid
        'zoekt de verbonden grid van een textbox
        Dim varObject As DependencyObject = DirectCast(sender, DependencyObject)
        Dim varGrid As Grid

        Do Until varObject Is Nothing OrElse TypeOf varObject Is Grid
            varObject = System.Windows.LogicalTreeHelper.GetParent(varObject)
        Loop

        If TypeOf varObject Is Grid Then
            varGrid = CType(varObject, Grid)
        Else
            varGrid = Nothing
        End If

        Return varGrid
    End Function

    ''' <summary>
    ''' Looks only at the grid's direct children and only at TextBoxes; names are compared without
    ''' regard to case and surrounding spaces.
    ''' </summary>
    Public Function GetObjectFromName(ByRef grd As Grid, name As String) As Object
        'zoek object uit grid op grond van naam
        Try
            For Each x In grd.Children
                ' x is typed Object, so x.Name is resolved at run time.
                If TypeOf x Is TextBox AndAlso x.Name.ToUpper.Trim = name.ToUpper.Trim Then
                    Return x
                End If
            Next
        Catch ex As Exception

        End Try
        ' Reached when no child matches or when an exception was swallowed above.
        Return Nothing
    End Function

    ''' <summary>
    ''' Checks that a value has exactly iMaxLengte digits and passes the eleven test, and leaves the
    ''' reason for a failure in sTekstCheckElfProef for the caller to show.
    ''' </summary>
    Private Function CheckElfProef(sWaarde As String, iMaxLengte As Integer) As Boolean
        'controleert of waarde voldoet aan elfproef en of hij niet te lang is
        Dim bElfProefGoed As Boolean = True
        ' The message is cleared first, so an empty text after the call means the value passed.
        sTekstCheckElfProef = ""

        ' IsNumeric alone would accept values like "12.5" or "-5"; trimming all digits from both
        ' ends leaves "." or "-", which is then rejected.
        If Not IsNumeric(sWaarde) OrElse sWaarde.Trim("0123456789".ToCharArray) <> "" Then
            'geen nummer
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            bElfProefGoed = False
        ElseIf sWaarde.Length <> iMaxLengte Then
            'te kort of te lang
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
            bElfProefGoed = False
        End If

        If bElfProefGoed Then
            'nu de elfproef doen
            '9 posities voor rsin/rsin-vestiging
            '6 posities voor Rekening courant rekenings-nummer 

            Dim iPos1 As Integer = 0
            Dim iPos2 As Integer = 0
            Dim iPos3 As Integer = 0
            Dim iPos4 As Integer = 0
            Dim iPos5 As Integer = 0
            Dim iPos6 As Integer = 0
            Dim iPos7 As Integer = 0
            Dim iPos8 As Integer = 0

            ' For lengths other than 6 or 9 the sum stays 0, so only the digit and length checks
            ' decide.
            Dim iElfProef As Integer = 0

            ' Six digits get the weights 6,5,4,3,2 and the last digit is subtracted; "123456"
            ' gives 6+10+12+12+10-6 = 44, which divides by 11, so it passes.
            If iMaxLengte = 6 Then
                Dim iCalc0 As Integer = CInt(CDbl(sWaarde.Substring(0, 1)) * 6)
                iPos1 = CInt(CDbl(sWaarde.Substring(1, 1)) * 5)
                iPos2 = CInt(CDbl(sWaarde.Substring(2, 1)) * 4)
                iPos3 = CInt(CDbl(sWaarde.Substring(3, 1)) * 3)
                iPos4 = CInt(CDbl(sWaarde.Substring(4, 1)) * 2)
                iPos5 = CInt(CDbl(sWaarde.Substring(5, 1)) * 1)
                iElfProef = iCalc0 + iPos1 + iPos2 + iPos3 + iPos4 - iPos5
            ElseIf iMaxLengte = 9 Then
                Dim iCalc0 As Integer = CInt(CDbl(sWaarde.Substring(0, 1)) * 9)
                iPos1 = CInt(CDbl(sWaarde.Substring(1, 1)) * 8)
                iPos2 = CInt(CDbl(sWaarde.Substring(2, 1)) * 7)
                iPos3 = CInt(CDbl(sWaarde.Substring(3, 1)) * 6)
                iPos4 = CInt(CDbl(sWaarde.Substring(4, 1)) * 5)
                iPos5 = CInt(CDbl(sWaarde.Substring(5, 1)) * 4)
                iPos6 = CInt(CDbl(sWaarde.Substring(6, 1)) * 3)
                iPos7 = CInt(CDbl(sWaarde.Substring(7, 1)) * 2)
                iPos8 = CInt(CDbl(sWaarde.Substring(8, 1)) * 1)
                ' Nine digits get the weights 9 down to 2 and the last digit is subtracted;
                ' "111111110" gives 44-0 = 44 and passes.
                iElfProef = iCalc0 + iPos1 + iPos2 + iPos3 + iPos4 + iPos5 + iPos6 + iPos7 - iPos8
            End If

            If iElfProef Mod 11 <> 0 Then
                'deling in rest, dus geen geldig nummer
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                bElfProefGoed = False
            End If
        End If

        Return bElfProefGoed
    End Function

    ''' <summary>
    ''' Releases the grid chosen when the tab context menu opened; clearing bGecontroleerd marks the
    ''' report as no longer checked.
    ''' </summary>
    Private Sub mnuVrijgeven_Click(sender As Object, e As RoutedEventArgs)
        If Not grdToEnable Is Nothing Then
            bGecontroleerd = False
            grdToEnable.IsEnabled = True
            ' Balance and profit-and-loss data are linked: releasing any of their four grids also
            ' enables the balance grids and the balance refresh button.
            If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                If Not bVerzonden And Not bVorigePeriode Then
                    chkVorigePeriodeOpnemen.IsEnabled = True
                End If
                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True
                cmdToelichtingBalansVervers.IsEnabled = True
                ' The profit-and-loss grids are enabled only when one of them was released;
                ' releasing a balance grid leaves them as they are.
                If grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                    grdWenv.IsEnabled = True
                    grdToelichtingWenv.IsEnabled = True
                    cmdToelichtingWenvVervers.IsEnabled = True
                End If
            End If
            ' Only the refresh button of the principles tab is enabled here; the grid itself was
            ' already enabled above.
            If grdToEnable.Name = grdGrondslagen.Name Then
                cmdGrondslagenVervers.IsEnabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs before the tab's context menu shows; it maps the tab to its grid and enables the
    ''' release item only while that grid is disabled.
    ''' </summary>
    Private Sub tabAlgemeen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim selectedTab As TabItem = DirectCast(sender, TabItem)

        ' Reset first, so a value left from an earlier tab is not used.
        grdToEnable = Nothing
        selectedTab.Focus()
        If selectedTab.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf selectedTab.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf selectedTab.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf selectedTab.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf selectedTab.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf selectedTab.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf selectedTab.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf selectedTab.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        ' Item 0 of the shared "tabContextMenu" resource is taken to be the release item handled
        ' by mnuVrijgeven_Click.
        Dim itemVrijgevenMenu As MenuItem = DirectCast(DirectCast(Me.FindResource("tabContextMenu"), ContextMenu).Items(0), MenuItem)
        If grdToEnable.IsEnabled = True Then
            itemVrijgevenMenu.IsEnabled = False
        Else
            itemVrijgevenMenu.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the vertical offset when one of five tabs loses focus; the principles and note tabs
    ''' keep no offset.
    ''' </summary>
    Private Sub tabBalans_LostFocus(sender As Object, e As RoutedEventArgs)
        'bewaart de laatste scroll positie van de tabs
        Dim selectedTab As TabItem = DirectCast(sender, TabItem)
        If selectedTab.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf selectedTab.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf selectedTab.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf selectedTab.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf selectedTab.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If
    End Sub

    ''' <summary>
    ''' Restores the stored offset only when a different tab gets focus, so focus moving back and
    ''' forth inside one tab does not reset its scroll position.
    ''' </summary>
    Private Sub tabBalans_GotFocus(sender As Object, e As RoutedEventArgs)
        'zet de laatst bewaarde scrollpositie van actieve tab
        Dim selectedTab As TabItem = DirectCast(sender, TabItem)
        If currentTabItem Is Nothing OrElse Not selectedTab.Name = currentTabItem.Name Then
            currentTabItem = selectedTab
            ' These three tabs have no stored offset and are left where they are.
            If Not (selectedTab.Name = tabGrondslagen.Name Or
                selectedTab.Name = tabToelichtingBalans.Name Or
                selectedTab.Name = tabToelichtingWenv.Name) Then

                Dim sv As ScrollViewer = Nothing
                Dim dScroll As Double = 0.0
                If selectedTab.Name = tabAlgemeen.Name Then
                    dScroll = dScrollAlgemeen
                    sv = scrAlgemeen
                ElseIf selectedTab.Name = tabBalans.Name Then
                    dScroll = dScrollBalans
                    sv = scrBalans
                ElseIf selectedTab.Name = tabWenv.Name Then
                    dScroll = dScrollWenv
                    sv = scrWenv
                ElseIf selectedTab.Name = tabOverigeToelichtingen.Name Then
                    dScroll = dScrollOverigeToelichtingen
                    sv = scrOverigeToelichtingen
                ElseIf selectedTab.Name = tabOverigeGegevens.Name Then
                    dScroll = dScrollOverigeGegevens
                    sv = scrOverigeGegevens
                End If
                If Not sv Is Nothing Then sv.ScrollToVerticalOffset(dScroll)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a modal editor for a text box's text, with a label taken from the matching txtInfo
    ''' TextBlock, and writes the edited text back into the box.
    ''' </summary>
    Private Sub ToonZoomVenster(myTextBox As TextBox, Optional pPopup As Popup = Nothing)
        'toont een popup-venster met de value van de textbox
        Dim sInfoTekst As String = ""

        Try
            ' The label element is found by name, e.g. txtOmzet becomes txtInfoOmzet; a missing
            ' element throws and falls back to the catch.
            sInfoTekst = CType(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            ' Phrases such as ", bedrag en " are reduced to ", " so the label fits a single text
            ' field.
            sInfoTekst = sInfoTekst.Replace(", bedrag en ", ", ")
            sInfoTekst = sInfoTekst.Replace(", aantal en ", ", ")
            sInfoTekst = sInfoTekst.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            ' The fallback label is the name without its three-character prefix, e.g. "Omzet".
            sInfoTekst = myTextBox.Name.Substring(3)
        End Try
        If sInfoTekst = "" Then
            sInfoTekst = myTextBox.Name.Substring(3)
        End If

        ' A popup with StaysOpen False closes when focus moves away, so it is kept open while the
        ' modal dialog has focus.
        If Not pPopup Is Nothing Then
            pPopup.StaysOpen = True
        End If
        Dim frmInfoMsg As New ZoomWindow
        frmInfoMsg.txtWaarde.Text = myTextBox.Text
        frmInfoMsg.txtInfoNaam.Text = sInfoTekst
        Me.Opacity = 0.8
        ' The window is dimmed while the dialog is open and restored afterwards.
        frmInfoMsg.ShowDialog()
        Me.Opacity = 1
        ' The dialog text is copied back whatever way the dialog was closed; the caret is put at
        ' the start.
        myTextBox.Text = frmInfoMsg.txtWaarde.Text
        myTextBox.Focus()
        myTextBox.Select(0, 0)

        If Not pPopup Is Nothing Then
            pPopup.StaysOpen = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the saldo from the external bookkeeping data behind a balance or profit-and-loss
    ''' field, with detail rows and the difference from the value on screen.
    ''' </summary>
    Private Sub ToonZoomTordeLixVenster(myTextBox As TextBox)
        'toont welke balan-code(s) met bedragen aan het getoonde bedrag voldoen
        Dim bVorigeJaar As Boolean = False
        ' The element code is the control name without its prefix, e.g. txtOmzetVorigePeriode
        ' gives "OmzetVorigePeriode".
        Dim sBLK As String = myTextBox.Name.Substring(3)

        ' A "VorigePeriode" part is removed, giving "Omzet", and the previous year and period are
        ' used instead.
        If sBLK.Contains("VorigePeriode") Then
            sBLK = sBLK.Replace("VorigePeriode", "")
            bVorigeJaar = True
        End If

        Dim sTordeLixWaarde As String = HaalSaldoUitTordeLixElement(sBLK, bVorigeJaar)
        ' The window opens only when a saldo was returned and PMacc.dtDetails holds rows.
        If sTordeLixWaarde <> "" AndAlso Not PMacc Is Nothing AndAlso Not PMacc.dtDetails Is Nothing AndAlso PMacc.dtDetails.Rows.Count <> 0 Then
            Dim myPopup As Popup = HaalParentPopup(myTextBox)
            Dim TextboxPositie As System.Windows.Point = Me.PointToScreen(Mouse.GetPosition(Me))
            Dim frmInfoZoomTordeLixMsg As New ZoomTordeLixWindow
            ' The zoom window binds to a copy, so changes there do not reach PMacc.dtDetails.
            Dim dtDetailsZoom As DataTable = PMacc.dtDetails.Copy
            frmInfoZoomTordeLixMsg.lvwZoomTordeLix.DataContext = dtDetailsZoom

            Dim sBedrijf As String = ""
            Try
                sBedrijf = CType(pmWindowHeader.SubTitle, String)
            Catch ex As Exception

            End Try

            ' The current year and period are the default; viewing the previous period or zooming
            ' a previous-period field switches to the previous pair.
            Dim iJaar As Integer = iTordeLixJaar
            Dim iPeriode As Integer = iTordeLixPeriode
            If bVorigePeriode Or bVorigeJaar Then
                'wijzigen bij andere periode
                iJaar = iTordeLixJaarVorig
                iPeriode = iTordeLixPeriodeVorig
            End If

            Dim sBedragBalansWeV As String = myTextBox.Text

            frmInfoZoomTordeLixMsg.Title = "TordeLix gegevens" & IIf(sBedrijf <> "", " van " & sBedrijf, "")
            frmInfoZoomTordeLixMsg.txtInfoElement.Text = sOmschrijvingTordeLixElement
            frmInfoZoomTordeLixMsg.txtInfoJaarPeriode.Text = iJaar.ToString & " - " & iPeriode.ToString
            frmInfoZoomTordeLixMsg.txtZoomTordeLixTotaal.Text = sTordeLixWaarde

            'toon eventueel verschil van TordeLix met waarde overeenkomstig balans of WenV
            frmInfoZoomTordeLixMsg.txtZoomTordeLixTotaalBalansWenV.Text = sBedragBalansWeV
            ' The on-screen value and its label show only when the two strings differ; the
            ' comparison is textual, so "1000" and "1.000" count as different.
            Dim varVisibility As Visibility = Visibility.Hidden
            If sTordeLixWaarde <> sBedragBalansWeV Then
                varVisibility = Visibility.Visible
            End If
            frmInfoZoomTordeLixMsg.txtZoomTordeLixTotaalBalansWenV.Visibility = varVisibility
            frmInfoZoomTordeLixMsg.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = varVisibility

            'voeg tooltip toe
            If Not sToolTipTordeLixElement = "" Then
                frmInfoZoomTordeLixMsg.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
                frmInfoZoomTordeLixMsg.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
            Else
                frmInfoZoomTordeLixMsg.lvwZoomTordeLix.ToolTip = Nothing
            End If

            ' The enclosing popup is kept open while the modal dialog is shown, as in
            ' ToonZoomVenster.
            If Not myPopup Is Nothing Then
                myPopup.StaysOpen = True
            End If
            Me.Opacity = 0.8
            frmInfoZoomTordeLixMsg.ShowDialog()
            Me.Opacity = 1
            If Not myPopup Is Nothing Then
                myPopup.StaysOpen = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the other period's value for the same field as a tooltip; row 0 of the chosen table
    ''' holds the current period and row 1 the previous one.
    ''' </summary>
    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(myTextBox As TextBox)
        'zet een ToolTipText met waarde van bedrag van de overeenstemmende velden
        myTextBox.ToolTip = Nothing
        Dim dataTableHulp As DataTable = Nothing
        ' Popup names decide the note tables ("balans" is checked before "wenv", without regard to
        ' case); a popup matching neither ends the method with no tooltip.
        Dim myPopup As Popup = HaalParentPopup(myTextBox)
        If Not myPopup Is Nothing Then
            If myPopup.Name.ToLower.IndexOf("balans") <> -1 Then
                dataTableHulp = virtualPMdtToelichtingBalans
            ElseIf myPopup.Name.ToLower.IndexOf("wenv") <> -1 Then
                dataTableHulp = virtualPMdtToelichtingWenv
            Else
                Exit Sub
            End If
        Else
            ' Outside a popup, the enclosing grid picks the balance or profit-and-loss table; any
            ' other grid leaves the table Nothing and no tooltip is set.
            Dim myGrid As Grid = HaalParentGrid(myTextBox)
            If Not myGrid Is Nothing Then
                If myGrid.Name = grdBalans.Name Then
                    dataTableHulp = virtualPMdtBalans
                ElseIf myGrid.Name = grdWenv.Name Then
                    dataTableHulp = virtualPMdtWenv
                End If
            End If
        End If
        ' At least two rows are needed because both periods are read by index.
        If Not dataTableHulp Is Nothing AndAlso dataTableHulp.Rows.Count > 1 Then
            Dim sBLK As String = myTextBox.Name.Substring(3)
            Dim rowVorigePeriode As DataRow = Nothing
            ' When the previous period is on screen the tooltip shows the current row, and
            ' otherwise the previous row.
            If bVorigePeriode Then
                rowVorigePeriode = dataTableHulp.Rows(0)
            Else
                rowVorigePeriode = dataTableHulp.Rows(1)
            End If
            ' The column name is the text box name without its prefix; an empty or DBNull value is
            ' shown as "geen waarde".
            Dim sValue As String = rowVorigePeriode(sBLK).ToString
            If sValue = "" Then
                sValue = "geen waarde"
            End If
            If bVorigePeriode Then
                sValue = "Huidige periode: " & sValue
            Else
                sValue = "Vorige periode: " & sValue
            End If
            myTextBox.ToolTip = sValue
        End If

    End Sub

    ''' <summary>
    ''' builds the tooltip for a TordeLix element; an empty sSubcodes leaves both the tooltip
    ''' and the description empty.
    ''' </summary>
    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes As String, sSubcodesNegeren As String, iOmrekenfactor As Integer, iSoortTelling As BRANODEX.Accountancy.SoortTelling, _
                                                           sOmschrijving As String)
        'zet een tooltip en omschrijving van de samenstelling van tordelix element
        Dim sToolTipBase As String = ""
        ' The description is cleared first, so an empty sSubcodes also leaves the description read
        ' by ToonZoomTordeLixVenster empty.
        sOmschrijvingTordeLixElement = ""
        If sSubcodes <> "" Then

            sOmschrijvingTordeLixElement = sOmschrijving
            ' Semicolon-separated lists are shown with bars, e.g. "A;B" becomes "A | B".
            sToolTipBase = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine & "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")
            If sSubcodesNegeren <> "" Then
                sToolTipBase &= Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
            End If

            sToolTipBase &= Environment.NewLine & "Type: "
            ' Only a factor of -1 is shown as credit; any other value is shown as debit.
            If iOmrekenfactor = -1 Then
                sToolTipBase &= "credit"
            Else
                sToolTipBase &= "debet"
            End If
            sToolTipBase &= Environment.NewLine & "Grondslag: "
            If bTordeLixGrondslagFiscaal Then
                sToolTipBase &= "fiscaal"
            Else
                sToolTipBase &= "commercieel"
            End If

            ' A SoortTelling value not listed below leaves "Telling: " with no text after it.
            sToolTipBase &= Environment.NewLine & "Telling: "
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NVT Then
                sToolTipBase &= "normaal"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel Then
                sToolTipBase &= "afwijkend, alleen subcodes met debet bedragen"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep Then
                sToolTipBase &= "afwijkend, bevat subcodegroep die als geheel debet is"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel Then
                sToolTipBase &= "afwijkend, alleen subcodes met credit bedragen"
            ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep Then
                sToolTipBase &= "afwijkend, bevat subcodegroep die als geheel credit is"
            End If
        End If
        ' Written on every call, so a call with empty subcodes clears the previous tooltip.
        sToolTipTordeLixElement = sToolTipBase
    End Sub

    ''' <summary>
    ''' While the previous period is on screen, only the balance and profit-and-loss tabs stay
    ''' usable.
    ''' </summary>
    Private Sub ZichtbaarheidTabbladenVorigePeriode()
        'onzichtbaar maken tabbladen met gegevens van vorige periode
        Dim bVisibility As Boolean = True

        If bVorigePeriode Then
            bVisibility = False
        End If

        tabAlgemeen.IsEnabled = bVisibility
        tabGrondslagen.IsEnabled = bVisibility
        tabToelichtingBalans.IsEnabled = bVisibility
        tabToelichtingWenv.IsEnabled = bVisibility
        tabOverigeToelichtingen.IsEnabled = bVisibility
        tabOverigeGegevens.IsEnabled = bVisibility

        ' The checkbox is changed only for a report that is neither sent nor checked, so it does
        ' not override the state ZichtbaarheidGrids gave it.
        If Not bVerzonden And Not bGecontroleerd Then
            chkVorigePeriodeOpnemen.IsEnabled = bVisibility
        End If

    End Sub

    ''' <summary>
    ''' Disables every grid and refresh button of a checked report; mnuVrijgeven_Click can re-enable
    ''' them one tab at a time.
    ''' </summary>
    Private Sub ZichtbaarheidGrids()
        'onzichtbaar maken gegevens als rapportage gecontroleerd is
        Dim bVisibility As Boolean = True

        If bGecontroleerd Then
            bVisibility = False
        End If

        grdAlgemeen.IsEnabled = bVisibility
        grdBalans.IsEnabled = bVisibility
        grdWenv.IsEnabled = bVisibility
        grdGrondslagen.IsEnabled = bVisibility
        grdToelichtingBalans.IsEnabled = bVisibility
        grdToelichtingWenv.IsEnabled = bVisibility
        grdOverigeToelichtingen.IsEnabled = bVisibility
        grdOverigeGegevens.IsEnabled = bVisibility


        ' A sent report always keeps the checkbox disabled, whether or not it is checked.
        If bVerzonden Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bVisibility
        End If

        cmdToelichtingBalansVervers.IsEnabled = bVisibility
        cmdToelichtingWenvVervers.IsEnabled = bVisibility
        cmdGrondslagenVervers.IsEnabled = bVisibility
    End Sub

    ''' <summary>
    ''' Shows or hides the previous-period fields of the new-customer popup; bToonAlles shows them
    ''' whatever bVorigePeriodeOpnemen is.
    ''' </summary>
    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional bToonAlles As Boolean = False)
        'onzichtbaar maken keuzevelden voor vorige periode in de popup nieuwe klant
        Dim bVisibility As System.Windows.Visibility = Visibility.Visible

        ' Hidden rather than Collapsed keeps the layout space, so the popup's other controls do
        ' not move.
        If Not bToonAlles AndAlso Not bVorigePeriodeOpnemen Then
            bVisibility = Visibility.Hidden
        End If

        txtInfoPopupNieuwKlantVorig.Visibility = bVisibility
        cmbPopupNieuwKlantJaarVorig.Visibility = bVisibility
        cmbPopupNieuwKlantPeriodeVorig.Visibility = bVisibility

    End Sub

#End Region

End Class
End Namespace
