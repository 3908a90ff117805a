' Drives part of a WPF window for editing a financial report organised in tabs (general, balance
' sheet, profit and loss "Wenv", accounting principles, notes and other data). It launches
' external tools, handles a tab context menu that unlocks a locked grid, and remembers and
' restores scroll positions per tab. It also opens zoom dialogs for text boxes and builds tooltips
' that show either the other period's value or how a TordeLix element's balance is composed.
' Class-level fields tie the handlers together: tabAlgemeen_ContextMenuOpening must set
' grdToEnable before mnuVrijgeven_Click reads it. The flags bVorigePeriode, bGecontroleerd and
' bVerzonden decide which tabs, grids and the previous-period checkbox stay enabled.
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports System.Windows.Input
Imports BRANODEX
Imports System.Data
Imports System.IO
Imports System.Text.RegularExpressions
Imports FenriRaKrediet.XbrlAllInOne

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

#Region "Global variables"
#End Region

#Region "Events"

#Region "Menu Algemeen"
    ''' <summary>
    ''' Looks for the TordeLix executable in the folder of the running assembly and shows a message
    ''' and stops if it is missing. Command-line arguments are only added when a report is active
    ''' (iActieveRapportage not 0). For relation 42, person 7, year Y and period 3 the arguments
    ''' become "-r 42 -u 7 -j Y -p 3".
    ''' </summary>
    Private Sub mnuTordeLix_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Dim sStartDir As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim sfile As String = sStartDir & "\" & sBestandsnaamTordeLix
        If Not File.Exists(sfile) Then
            PMmisc.Information("Het programma " & sBestandsnaamTordeLix & " kan niet worden gevonden in de map '" & sStartDir & "'." & vbCrLf & vbCrLf & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Exit Sub

        End If


        Dim p As New Process()
        p.StartInfo.FileName = sfile
        If iActieveRapportage <> 0 Then ' er is een rapportage geselecteerd, waarop de tordelix analyse gepresenteerd moet worden
            ' Argumenten:
            ' relatienummer, soort toelichting (optioneel), jaar (optioneel), periode (optioneel), gebruikerId (optioneel), Soort telling (optioneel)

            Dim sPeriodeArgumenten$ = ""
            ' When viewing the previous period, that period's year and period are preferred, but
            ' only if both are non-zero; otherwise the current ones below are tried.
            If bVorigePeriode Then
                If iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then sPeriodeArgumenten = " -j " & iTordeLixJaarVorig.ToString & " -p " & iTordeLixPeriodeVorig.ToString
            End If
            If sPeriodeArgumenten = "" Then
                If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then sPeriodeArgumenten = " -j " & iTordeLixJaar.ToString & " -p " & iTordeLixPeriode.ToString
            End If
            ' Last fallback when neither year/period pair is complete: only the report year is
            ' passed, without a "-p" argument.
            If sPeriodeArgumenten = "" Then
                sPeriodeArgumenten = " -j " & iRapportageJaar.ToString
            End If

            Dim sPersoonID = " -u " & Application.PersoonID.ToString 'gebruikerID meegeven in tordelix
            p.StartInfo.Arguments = "-r " & pub_iRelatieID.ToString & sPersoonID & sPeriodeArgumenten

        End If

        ' The wait cursor is set just before the process starts, so the user gets feedback while
        ' the external program loads.
        Mouse.OverrideCursor = Cursors.Wait

        p.Start()


        ' The informational window is shown after Start, so it appears alongside the launching
        ' program rather than blocking it.
        Dim frmWait As New frmMsgBox
        frmWait.txtMsg.Text = "Opstarten BRANODEX-TordeLix..."
        frmWait.txtProcedureInfo.Text = "De applicatie start BRANODEX-TordeLix op zodat u de achterliggende financiële data kunt bewerken/inzien. Een ogenblik geduld s.v.p."
        frmWait.Show()
        frmWait.SluitNa(3)


    End Sub

    ''' <summary>
    ''' Passes the KvK number from HaalKvknummer together with the configured message type and
    ''' executable name to the shared SBR Manager launcher.
    ''' </summary>
    Private Sub mnuSBRManager_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        PMfuncties.OpstartenSBRManager(HaalKvknummer(), sBerichtsoortSBRManager, sBestandsnaamSBRManager)
    End Sub

#End Region


#Region "DataSet"
    ''' <summary>
    ''' Empties every table of the shared XBRL dataset so a following load starts from no rows.
    ''' </summary>
    Private Sub OpschonenDataSet()
        PMdsXbrl.Clear()
    End Sub

#End Region


#Region "Samenstelling verschillende tabbladen"

    ''' <summary>
    ''' Walks up the visual tree from the clicked control to its ListViewItem, then further up to
    ''' the owning ListView, and selects that row's data item. If no ListViewItem is found, the walk
    ''' ends at Nothing, lvw stays Nothing and no selection is made.
    ''' </summary>
    Private Sub SelecteerActieveRij(sender As System.Object)

        Dim sib As DependencyObject = CType(sender, DependencyObject) 'begin het zoekproces bij de actieve control
        While Not sib Is Nothing AndAlso Not TypeOf (sib) Is ListViewItem
            sib = VisualTreeHelper.GetParent(sib) 'zolang geen huidige rij/item gevonden, ga ouder/verder omhoog
        End While

        Dim lvi As ListViewItem = CType(sib, ListViewItem) 'huidige rij gevonden
        While Not sib Is Nothing AndAlso Not TypeOf (sib) Is ListView
            sib = VisualTreeHelper.GetParent(sib) 'zolang geen listview gevonden, ga ouder/verder omhoog
        End While

        Dim lvw As ListView = CType(sib, ListView) 'actieve listview gevonden
        If Not lvw Is Nothing Then lvw.SelectedItem = lvi.Content 'actieve rij selecteren

    End Sub

    ''' <summary>
    ''' Uses the logical tree rather than the visual tree, because content inside a Popup has the
    ''' Popup as its logical parent. Returns the nearest Popup, which may be the sender itself, or
    ''' Nothing when there is none.
    ''' </summary>
    Private Function HaalParentPopup(sender As Object) As Primitives.Popup

        Dim o As DependencyObject = sender
        While Not o Is Nothing AndAlso Not TypeOf (o) Is Primitives.Popup
            o = LogicalTreeHelper.GetParent(o)
        End While
        If TypeOf (o) Is Primitives.Popup Then Return CType(o, Primitives.Popup)
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the nearest Grid in the logical tree, starting with the sender itself, or Nothing
    ''' when no ancestor is a Grid.
    ''' </summary>
    Private Function HaalParentGrid(sender As Object) As Grid

        Dim o As DependencyObject = sender
        While Not o Is Nothing AndAlso Not TypeOf (o) Is Grid
            o = LogicalTreeHelper.GetParent(o)
        End While
        If TypeOf (o) Is Grid Then Return CType(o, Grid)
        Return Nothing

    End Function

    ''' <summary>
    ''' Searches only the direct children of the grid, and only TextBoxes, comparing names
    ''' case-insensitively after trimming. Any exception is swallowed and ends in Nothing, the same
    ''' result as no match.
    ''' </summary>
    Public Function GetObjectFromName(ByRef grd As Grid, ByVal name As String) As Object
        Try
            For Each control As Object In grd.Children

                If TypeOf control Is TextBox AndAlso control.Name.ToUpper.Trim = name.ToUpper.Trim Then
                    Return control
                End If

            Next
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True and leaves sTekstCheckElfProef empty when the value passes; on failure it
    ''' returns False with the message in sTekstCheckElfProef. Example with 9 digits "123456782":
    ''' 9+16+21+24+25+24+21+16 = 156, minus the last digit 2 gives 154 = 14 × 11, so it passes. Any
    ''' length other than 6 or 9 leaves f at 0 and so passes once the length check matches.
    ''' </summary>
    Private Function CheckElfProef(sWaarde$, iMaxLengte%) As Boolean

        CheckElfProef = True
        sTekstCheckElfProef = ""

        ' IsNumeric alone would accept signs, decimals or spaces; the regex requires the whole
        ' string to consist of digits only.
        If Not IsNumeric(sWaarde) OrElse Not Regex.IsMatch(sWaarde, "\A[0-9]+\z") Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            CheckElfProef = False
            Exit Function
        End If

        If sWaarde.Length <> iMaxLengte Then
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
            CheckElfProef = False
            Exit Function
        End If

        ' Each single-character Substring is multiplied directly, relying on implicit
        ' string-to-number conversion. Weights run from the length down to 2, and the final digit
        ' is subtracted instead of added.
        Dim a% = 0, a2% = 0, b% = 0, b2% = 0, c% = 0, c2% = 0, d% = 0, d2% = 0, e% = 0, f% = 0

        If iMaxLengte = 6 Then
            a = sWaarde.Substring(0, 1) * 6
            a2 = sWaarde.Substring(1, 1) * 5
            b = sWaarde.Substring(2, 1) * 4
            b2 = sWaarde.Substring(3, 1) * 3
            c = sWaarde.Substring(4, 1) * 2
            c2 = sWaarde.Substring(5, 1) * 1
            f = a + a2 + b + b2 + c - c2
        ElseIf iMaxLengte = 9 Then
            a = sWaarde.Substring(0, 1) * 9
            a2 = sWaarde.Substring(1, 1) * 8
            b = sWaarde.Substring(2, 1) * 7
            b2 = sWaarde.Substring(3, 1) * 6
            c = sWaarde.Substring(4, 1) * 5
            c2 = sWaarde.Substring(5, 1) * 4
            d = sWaarde.Substring(6, 1) * 3
            d2 = sWaarde.Substring(7, 1) * 2
            e = sWaarde.Substring(8, 1) * 1
            f = a + a2 + b + b2 + c + c2 + d + d2 - e
        End If

        If f Mod 11 <> 0 Then
            sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
            CheckElfProef = False
        End If

    End Function

#End Region


#Region "Context menu"

    ''' <summary>
    ''' Unlocks the grid chosen when the context menu opened and clears bGecontroleerd. The balance
    ''' and profit-and-loss grids and their notes are unlocked in pairs: any of the four unlocks the
    ''' balance pair, and the profit-and-loss ones also unlock their own pair.
    ''' </summary>
    Private Sub mnuVrijgeven_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        If grdToEnable Is Nothing Then Exit Sub

        bGecontroleerd = False

        grdToEnable.IsEnabled = True 'sending menu item object grid to enable valuse = grid to enable


        If grdToEnable.Name = grdBalans.Name Or grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingBalans.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
            ' The previous-period checkbox is only re-enabled when the report has not been sent
            ' and the previous period is not being viewed.
            If Not bVerzonden And Not bVorigePeriode Then chkVorigePeriodeOpnemen.IsEnabled = True
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            If grdToEnable.Name = grdWenv.Name Or grdToEnable.Name = grdToelichtingWenv.Name Then
                grdWenv.IsEnabled = True
                grdToelichtingWenv.IsEnabled = True
            End If
        End If

        If grdToEnable.Name = grdToelichtingBalans.Name Then cmdToelichtingBalansVervers.IsEnabled = True 'knop verversen tekstcollectie onder toelichting balans grid
        If grdToEnable.Name = grdToelichtingWenv.Name Then cmdToelichtingWenvVervers.IsEnabled = True 'knop verversen tekstcollectie onder toelichting wenv grid
        If grdToEnable.Name = grdGrondslagen.Name Then cmdGrondslagenVervers.IsEnabled = True 'knop verversen tekstcollectie onder grondslagen grid

    End Sub
    ''' <summary>
    ''' Shared handler for every tab's context menu. It maps the tab to its grid in grdToEnable for
    ''' mnuVrijgeven_Click and focuses the tab, so the right-clicked tab becomes active.
    ''' </summary>
    Private Sub tabAlgemeen_ContextMenuOpening(sender As System.Object, e As System.Windows.Controls.ContextMenuEventArgs)

        Dim tbi As TabItem = CType(sender, TabItem)
        grdToEnable = Nothing
        tbi.Focus() 'sending tab item object handle focus

        If tbi.Name = tabAlgemeen.Name Then
            grdToEnable = grdAlgemeen
        ElseIf tbi.Name = tabBalans.Name Then
            grdToEnable = grdBalans
        ElseIf tbi.Name = tabWenv.Name Then
            grdToEnable = grdWenv
        ElseIf tbi.Name = tabGrondslagen.Name Then
            grdToEnable = grdGrondslagen
        ElseIf tbi.Name = tabToelichtingBalans.Name Then
            grdToEnable = grdToelichtingBalans
        ElseIf tbi.Name = tabToelichtingWenv.Name Then
            grdToEnable = grdToelichtingWenv
        ElseIf tbi.Name = tabOverigeToelichtingen.Name Then
            grdToEnable = grdOverigeToelichtingen
        ElseIf tbi.Name = tabOverigeGegevens.Name Then
            grdToEnable = grdOverigeGegevens
        End If

        'contextmenu vrijgeven voor mutatie afblokkeren als grid vrij is en juist blokkeren als het afgeblokt is; evenuel (na) oplossen;
        Dim oItem As MenuItem = CType(CType(FindResource("tabContextMenu"), ContextMenu).Items(0), MenuItem)   '(0) = vrijgeven menu-item (enige menu-item nodig)
        ' The unlock item is offered only while the grid is locked; on an already enabled grid it
        ' is greyed out.
        If grdToEnable.IsEnabled = True Then oItem.IsEnabled = False Else oItem.IsEnabled = True

    End Sub


#End Region

#Region "Scroller"

    ''' <summary>
    ''' Stores the vertical offset of the tab being left. Only the five tabs with their own
    ''' ScrollViewer are recorded; the principles and notes tabs are not.
    ''' </summary>
    Private Sub tabBalans_LostFocus(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim tbi As TabItem = CType(sender, TabItem)
        If tbi.Name = tabAlgemeen.Name Then
            dScrollAlgemeen = scrAlgemeen.VerticalOffset
        ElseIf tbi.Name = tabBalans.Name Then
            dScrollBalans = scrBalans.VerticalOffset
        ElseIf tbi.Name = tabWenv.Name Then
            dScrollWenv = scrWenv.VerticalOffset
        ElseIf tbi.Name = tabOverigeToelichtingen.Name Then
            dScrollOverigeToelichtingen = scrOverigeToelichtingen.VerticalOffset
        ElseIf tbi.Name = tabOverigeGegevens.Name Then
            dScrollOverigeGegevens = scrOverigeGegevens.VerticalOffset
        End If
    End Sub

    ''' <summary>
    ''' GotFocus bubbles up from every control inside the tab, so the offset is restored only when
    ''' the focused tab differs from currentTabItem. Otherwise each click inside the tab would jump
    ''' back to the stored position.
    ''' </summary>
    Private Sub tabBalans_GotFocus(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim tbi As TabItem = CType(sender, TabItem)
        If currentTabItem Is Nothing OrElse tbi.Name <> currentTabItem.Name Then
            currentTabItem = tbi
            ' These three tabs have no stored offset and keep whatever scroll position they have.
            If Not (tbi.Name = tabGrondslagen.Name Or tbi.Name = tabToelichtingBalans.Name Or tbi.Name = tabToelichtingWenv.Name) Then 'vervallen trigger verschillende tabbladen
                Dim scr As ScrollViewer = Nothing
                Dim dScrollValue As Double = 0
                If tbi.Name = tabAlgemeen.Name Then
                    dScrollValue = dScrollAlgemeen
                    scr = scrAlgemeen
                ElseIf tbi.Name = tabBalans.Name Then
                    dScrollValue = dScrollBalans
                    scr = scrBalans
                ElseIf tbi.Name = tabWenv.Name Then
                    dScrollValue = dScrollWenv
                    scr = scrWenv
                ElseIf tbi.Name = tabOverigeToelichtingen.Name Then
                    dScrollValue = dScrollOverigeToelichtingen
                    scr = scrOverigeToelichtingen
                ElseIf tbi.Name = tabOverigeGegevens.Name Then
                    dScrollValue = dScrollOverigeGegevens
                    scr = scrOverigeGegevens
                End If
                If Not scr Is Nothing Then scr.ScrollToVerticalOffset(dScrollValue)
            End If
        End If
    End Sub

#End Region

#Region "TextBox Zoom Popup"

    ''' <summary>
    ''' Takes the label from the TextBlock whose name swaps "txt" for "txtInfo" (txtOmzet gives
    ''' txtInfoOmzet) and trims "bedrag en"-style phrases. If that lookup fails or gives an empty
    ''' string, the text box name without its first three characters is used.
    ''' </summary>
    Private Sub ToonZoomVenster(myTextBox As Controls.TextBox, Optional pPopup As Primitives.Popup = Nothing)
        Dim s As String = ""
        Try
            s = CType(FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            s = s.Replace(", bedrag en ", ", ")
            s = s.Replace(", aantal en ", ", ")
            s = s.Replace(", specificatie en ", ", ")
        Catch ex As Exception
            s = myTextBox.Name.Substring(3)
        End Try

        If s = "" Then s = myTextBox.Name.Substring(3)

        ' A containing popup is kept open while the modal dialog has focus; otherwise it would
        ' close when focus leaves it.
        If Not pPopup Is Nothing Then pPopup.StaysOpen = True
        Dim grd As New ZoomWindow
        grd.txtWaarde.Text = myTextBox.Text
        grd.txtInfoNaam.Text = s
        Me.Opacity = 0.8
        grd.ShowDialog()
        Me.Opacity = 1
        ' The dialog's text is always written back into the text box once ShowDialog returns, and
        ' the caret is placed at the start.
        myTextBox.Text = grd.txtWaarde.Text
        myTextBox.Focus()
        myTextBox.Select(0, 0)
        If Not pPopup Is Nothing Then pPopup.StaysOpen = False
    End Sub

    ''' <summary>
    ''' The element name is the text box name without its first three characters. The dialog only
    ''' opens when HaalSaldoUitTordeLixElement returns a non-empty balance and PMacc.dtDetails has
    ''' rows.
    ''' </summary>
    Private Sub ToonZoomTordeLixVenster(myTextBox As Controls.TextBox)
        Dim sElement$ = myTextBox.Name.Substring(3)
        Dim tordeLixSaldo$ = HaalSaldoUitTordeLixElement(sElement)
        If tordeLixSaldo <> "" And PMacc.dtDetails IsNot Nothing Then
            If PMacc.dtDetails.Rows.Count <> 0 Then 'een balans post kan gevonden zijn en tellen, met of zonder gegevens; saldo = 0, wel match!

                Dim pPopup As Primitives.Popup = HaalParentPopup(myTextBox)

                Dim ptParent As Point = PointToScreen(Mouse.GetPosition(Me))

                Dim myPopup As New ZoomTordeLixWindow

                ' The dialog is placed 795 pixels left of and 300 pixels above the mouse position,
                ' converted to screen coordinates.
                myPopup.Left = ptParent.X - 795
                myPopup.Top = ptParent.Y - 300

                With myPopup
                    ' A copy of the detail table is bound, so the dialog does not share rows with
                    ' PMacc.dtDetails.
                    Dim myTable As DataTable = PMacc.dtDetails.Copy
                    .lvwZoomTordeLix.DataContext = myTable

                    Dim sBedrijfsnaam$ = ""
                    Try : sBedrijfsnaam = pmWindowHeader.SubTitle : Catch ex As Exception : End Try

                    ' The year and period shown follow the same rule as the launch arguments: the
                    ' previous period's values replace the current ones when bVorigePeriode is
                    ' set.
                    Dim iDatabaseJaar = iTordeLixJaar
                    Dim iDatabasePeriode = iTordeLixPeriode
                    If bVorigePeriode Then
                        iDatabaseJaar = iTordeLixJaarVorig
                        iDatabasePeriode = iTordeLixPeriodeVorig
                    End If

                    Dim tordeLixSaldoWenV$ = myTextBox.Text

                    .Title = "TordeLix gegevens" & IIf(sBedrijfsnaam <> "", " van " & sBedrijfsnaam, "")
                    .txtInfoElement.Text = sOmschrijvingTordeLixElement
                    .txtInfoJaarPeriode.Text = iDatabaseJaar.ToString & " - " & iDatabasePeriode.ToString
                    .txtZoomTordeLixTotaal.Text = tordeLixSaldo
                    .txtZoomTordeLixTotaalBalansWenV.Text = tordeLixSaldoWenV
                    ' The text box total is shown only when it differs from the TordeLix balance.
                    ' The comparison is on strings, so "1000" and "1.000" count as different.
                    Dim iVisible = Visibility.Hidden : If tordeLixSaldo <> tordeLixSaldoWenV Then iVisible = Visibility.Visible
                    .txtZoomTordeLixTotaalBalansWenV.Visibility = iVisible
                    .txtInfoZoomTordeLixTotaalBalansWenV.Visibility = iVisible

                    ' Reads the tooltip built by ZetToolTipEnOmschrijvingTordeLixElement; when it
                    ' is empty, only the list's tooltip is cleared.
                    If sToolTipTordeLixElement <> "" Then
                        .lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement 'tooltip combi tordeLix factor en specificatie elementen
                        .txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
                    Else
                        .lvwZoomTordeLix.ToolTip = Nothing
                    End If

                    If pPopup IsNot Nothing Then pPopup.StaysOpen = True
                    Me.Opacity = 0.8
                    .ShowDialog()
                    Me.Opacity = 1
                    If pPopup IsNot Nothing Then pPopup.StaysOpen = False
                End With
            End If
        End If


        '================================================================
        '> zoomt in op het subcode niveau;
        '> met informatie wat de samenstelling is van de tordelix post; 
        'wat de overige postenn zijn inclusief de desbetreffende waarde;
        'en totaal om te checken of de samenstelling klopt;
        '> verdieping per tordelix post met onderliggende gegevens;
        '================================================================

    End Sub
    ''' <summary>
    ''' Chooses the data table by context: inside a popup by the popup name containing "balans"
    ''' (checked first) or "wenv" case-insensitively; otherwise by the parent grid. Any other
    ''' context leaves the tooltip cleared.
    ''' </summary>
    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(myTextBox As Controls.TextBox)
        myTextBox.ToolTip = Nothing

        Dim dt As DataTable = Nothing
        Dim pPopup As Primitives.Popup = HaalParentPopup(myTextBox)
        If pPopup Is Nothing Then
            Dim grd As Grid = HaalParentGrid(myTextBox)
            If grd IsNot Nothing Then
                If grd.Name = grdBalans.Name Then
                    dt = virtualPMdtBalans
                ElseIf grd.Name = grdWenv.Name Then
                    dt = virtualPMdtWenv
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Else
            If pPopup.Name.ToLower.IndexOf("balans") <> -1 Then
                dt = virtualPMdtToelichtingBalans
            ElseIf pPopup.Name.ToLower.IndexOf("wenv") <> -1 Then
                dt = virtualPMdtToelichtingWenv
            Else
                Exit Sub
            End If
        End If


        ' At least two rows are needed. The tooltip shows the other period: row 0, labelled
        ' current, while viewing the previous period, and row 1, labelled previous, otherwise. The
        ' column is the text box name without its first three characters.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 1 Then
            Dim sElement As String = myTextBox.Name.Substring(3)
            Dim dr As DataRow = Nothing
            If bVorigePeriode Then
                dr = dt.Rows(0)
            Else
                dr = dt.Rows(1)
            End If

            Dim s As String = dr(sElement).ToString
            If s = "" Then s = "geen waarde"
            If bVorigePeriode Then
                s = "Huidige periode: " & s
            Else
                s = "Vorige periode: " & s
            End If
            myTextBox.ToolTip = s

        End If

    End Sub
    ''' <summary>
    ''' Builds the multi-line composition tooltip and sets the element description; with no subcodes
    ''' both fields end up empty. Example: sSubcodes "100;110" with factor -1 gives
    ''' "Subcodegroep(en): 100 | 110" and "Type: credit". Any factor other than -1 reads as debit.
    ''' </summary>
    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes$, sSubcodesNegeren$, iOmrekenfactor%, iSoortTelling As Accountancy.SoortTelling, sOmschrijving$)
        Dim sToolTip$ = ""
        sOmschrijvingTordeLixElement = ""

        If sSubcodes <> "" Then
            sOmschrijvingTordeLixElement = sOmschrijving
            sToolTip = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & vbCrLf & "Subcodegroep(en): " & sSubcodes.Replace(";", " | ") 'combi per element factor en specificatie tonen
            If sSubcodesNegeren <> "" Then sToolTip &= vbCrLf & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
            sToolTip &= vbCrLf & "Type: "
            If iOmrekenfactor = -1 Then sToolTip &= "credit" Else sToolTip &= "debet"
            sToolTip &= vbCrLf & "Grondslag: "
            If bTordeLixGrondslagFiscaal Then sToolTip &= "fiscaal" Else sToolTip &= "commercieel"
            sToolTip &= vbCrLf & "Telling: "
            ' Only these five counting types add text; any other value leaves "Telling: " with
            ' nothing after it.
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NVT Then sToolTip &= "normaal"
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel Then sToolTip &= "afwijkend, alleen subcodes met debet bedragen"
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep Then sToolTip &= "afwijkend, bevat subcodegroep die als geheel debet is"
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel Then sToolTip &= "afwijkend, alleen subcodes met credit bedragen"
            If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep Then sToolTip &= "afwijkend, bevat subcodegroep die als geheel credit is"
        End If

        sToolTipTordeLixElement = sToolTip

    End Sub

#End Region

#Region "Functies"

    ''' <summary>
    ''' While the previous period is viewed, only the balance and profit-and-loss tabs stay enabled.
    ''' The checkbox is only touched when the report is neither sent nor checked.
    ''' </summary>
    Private Sub ZichtbaarheidTabbladenVorigePeriode()
        Dim l As Boolean = True
        If bVorigePeriode Then l = False
        tabAlgemeen.IsEnabled = l
        tabGrondslagen.IsEnabled = l
        tabToelichtingBalans.IsEnabled = l
        tabToelichtingWenv.IsEnabled = l
        tabOverigeToelichtingen.IsEnabled = l
        tabOverigeGegevens.IsEnabled = l

        If Not bVerzonden And Not bGecontroleerd Then
            chkVorigePeriodeOpnemen.IsEnabled = l
        End If
    End Sub

    ''' <summary>
    ''' All grids and refresh buttons are locked once bGecontroleerd is set. A sent report always
    ''' disables the previous-period checkbox, whatever the checked state.
    ''' </summary>
    Private Sub ZichtbaarheidGrids()
        Dim bIsEnabled As Boolean = True
        If bGecontroleerd Then bIsEnabled = False
        grdAlgemeen.IsEnabled = bIsEnabled
        grdBalans.IsEnabled = bIsEnabled
        grdWenv.IsEnabled = bIsEnabled
        grdGrondslagen.IsEnabled = bIsEnabled
        grdToelichtingBalans.IsEnabled = bIsEnabled
        grdToelichtingWenv.IsEnabled = bIsEnabled
        grdOverigeToelichtingen.IsEnabled = bIsEnabled
        grdOverigeGegevens.IsEnabled = bIsEnabled

        If bVerzonden Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bIsEnabled
        End If

        cmdToelichtingBalansVervers.IsEnabled = bIsEnabled
        cmdToelichtingWenvVervers.IsEnabled = bIsEnabled
        cmdGrondslagenVervers.IsEnabled = bIsEnabled

    End Sub

    ''' <summary>
    ''' The previous-year and previous-period fields are visible when bToonAlles is passed or
    ''' bVorigePeriodeOpnemen is set. Hidden, unlike Collapsed, keeps their space in the layout.
    ''' </summary>
    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional ByVal bToonAlles As Boolean = False)
        Dim iVisibility As Visibility = Visibility.Visible
        If Not bToonAlles AndAlso Not bVorigePeriodeOpnemen Then
            iVisibility = Visibility.Hidden
        End If
        txtInfoPopupNieuwKlantVorig.Visibility = iVisibility
        cmbPopupNieuwKlantJaarVorig.Visibility = iVisibility
        cmbPopupNieuwKlantPeriodeVorig.Visibility = iVisibility
    End Sub


#End Region

#End Region

End Class
End Namespace
