' Drives the audit-plan window's work-programme tree and the panels, context-menu actions and
' search popup that hang off it. Each tree item's Tag starts with a level digit (1 phase, 2
' rubriek, 3 subrubriek, 4 instructie), and the ID follows from character 4 on, as in "4 - 123".
' Selecting a node decides which tabs are enabled and which lists are refilled. The context menu
' either marks completion on every instructie at or below the node, or starts PM_TordeLix.exe with
' quoted arguments. VulZoekLijstje copies all level-4 items into virtualPMdt, which the ID combo
' and the text search both read, and priv_iMatchTeller is the match position shared by the search
' buttons.
Imports System.IO
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports PM.PMDataEngine
Imports EvvoZa.AuditPlanWindow

Partial Public Class AuditPlanWindow
    Inherits Window

    ''' <summary>
    ''' Reacts to a new tree selection by switching tabs for the node's level and refilling the
    ''' matching list. Any exception is swallowed, so a bad Tag or tree shape leaves the panels as
    ''' they were.
    ''' </summary>
    Private Sub tvWerkinstructiesKlant_SelectedItemChanged(sender As Object, e As RoutedPropertyChangedEventArgs(Of Object))

        If pub_GebruikerStatus = "" And bBeheerder Then Exit Sub

        Try

            ' SelectedItem is Nothing when the selection is cleared, and the If below then does
            ' nothing.
            Dim tvItemSender As TreeViewItem = CType((tvWerkinstructiesKlant.SelectedItem), TreeViewItem)

            If tvItemSender IsNot Nothing Then

                ' Only the first character of the Tag is read, so a Tag such as "4 - 123" gives
                ' level "4" and the remaining text is ignored here.
                Dim sItemTag As String = tvItemSender.Tag.ToString.Substring(0, 1)
                Dim sItemHeader As String = tvItemSender.Header.ToString

                Select Case sItemTag
                    Case "4" ' instructie/lijn niveau

                        tabUitvoering.IsEnabled = True
                        ' Index 2 is the documentation tab, which is disabled at this level, so
                        ' the view falls back to the first tab whenever it shows nothing or shows
                        ' documentation.
                        If tbCtrl.SelectedIndex = -1 OrElse tbCtrl.SelectedIndex = 2 Then tbCtrl.SelectedIndex = 0
                        tabAantekeningen.IsEnabled = True
                        tabDocumentatie.IsEnabled = False
                        txtGeselecteerdeInstructie.Text = "Instructie: " & sItemHeader

                        Call PMmisc.DoEvents()
                        Call CleanTabs()

                        ' Substring(4) skips the level digit and the " - " separator, so "4 - 123"
                        ' yields 123. CLng throws on a non-numeric rest, and the catch below hides
                        ' that.
                        Dim enWerkInstructieID As Long = CLng(tvItemSender.Tag.ToString.Substring(4))
                        Call VulUitvoeringControleAfwikkeling(enWerkInstructieID)
#Disable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                        ' Both list handlers are detached while the lists are refilled and
                        ' reselected, so the selections set in code do not fire the user-selection
                        ' handlers. They are attached again at the end of this branch.
                        RemoveHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged
#Enable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                        RemoveHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged
                        ' IsChecked is a nullable Boolean, so an unset box takes the Else path,
                        ' which passes 0 and fills the notes for the whole work programme instead
                        ' of one instructie.
                        If Not chkAlleAantekeningenWP.IsChecked Then
                            Call VulAantekeningenLijst(enWerkInstructieID)
                        Else
                            Call VulAantekeningenLijst(0)
                        End If
                        ' A non-zero pub_iAantekeningsID asks for one note to be opened. The code
                        ' switches to the notes tab (index 1), selects the row whose ID matches
                        ' and scrolls to it.
                        If pub_iAantekeningsID <> 0 Then
                            tbCtrl.SelectedIndex = 1
                            Call PMmisc.SelectDataRowInListView(lvwAantekeningen, "ID", pub_iAantekeningsID.ToString)
                            If lvwAantekeningen.SelectedIndex >= 0 Then lvwAantekeningen.ScrollIntoView(lvwAantekeningen.Items(lvwAantekeningen.SelectedIndex))
                            ' The requested note ID is cleared after use, so it applies to one
                            ' selection only and later clicks leave the notes list unselected.
                            pub_iAantekeningsID = Nothing
                        Else
                            lvwAantekeningen.SelectedIndex = -1
                        End If
#Disable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                        AddHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged
#Enable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                        AddHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged

                    Case "3" ' subrubriek/werkprogramma regel-niveau

                        Call CleanTabs()
                        tabUitvoering.IsEnabled = False
                        tabAantekeningen.IsEnabled = False
                        tbCtrl.SelectedIndex = 2

                        ' The documentation tab is only offered when App.LicentieFileJN is True.
                        ' Otherwise its controls are hidden and the tab stays disabled.
                        If App.LicentieFileJN = True Then
                            tabDocumentatie.IsEnabled = True
                            txtGeselecteerdeInstructie.Text = "Subrubriek: " & sItemHeader
#Disable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                            RemoveHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged
#Enable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                            RemoveHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged
                            If Not chkAlleDocumentatieWP.IsChecked Then
                                Dim sSubRubriekID As String = ""
                                Dim sSubRubriekOmschrijving As String = ""
                                sSubRubriekID = tvItemSender.Tag.ToString.Substring(4)
                                ' The description comes from the item two levels up, the
                                ' grandparent TreeViewItem. A missing parent makes TryCast return
                                ' Nothing, and reading Header then throws into the swallowed
                                ' catch.
                                sSubRubriekOmschrijving = TryCast(TryCast(tvItemSender.Parent, TreeViewItem).Parent, TreeViewItem).Header.ToString
                                Call Vul_lvwDocs(sSubRubriekID, sSubRubriekOmschrijving)
                            Else
                                Call Vul_lvwDocs("", "")
                            End If
                            lvwDocumentatie.SelectedIndex = -1
#Disable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                            AddHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged
#Enable Warning BC42016 ' Conversie van '|Function(Object, SelectionChangedEventArgs)|' naar 'SelectionChangedEventHandler' is impliciet.
                            AddHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged
                        Else
                            chkAlleDocumentatieWP.Visibility = Visibility.Hidden
                            lvwDocumentatie.Visibility = Visibility.Hidden
                            chkLocatieDoc.Visibility = Visibility.Hidden
                            chkLocatieDocTotaal.Visibility = Visibility.Hidden
                            tvDocs.Visibility = Visibility.Hidden
                            gridSplitterTabDocumentatie.Visibility = Visibility.Hidden
                        End If
                    Case Else

                        ' For phase, rubriek or unknown tags, all three tabs are disabled and the
                        ' tab control is left with no selected tab.
                        Call CleanTabs()

                        tabUitvoering.IsEnabled = False
                        tabAantekeningen.IsEnabled = False
                        tabDocumentatie.IsEnabled = False
                        tbCtrl.SelectedIndex = -1
                        txtGeselecteerdeInstructie.Text = "Geen geselecteerde instructie of subrubriek"
                End Select
            End If


        Catch ex As Exception
        End Try

    End Sub

    Private Sub mnuUitvoeringAfronden_Click(sender As Object, e As RoutedEventArgs)

        Call AfrondingViaContextMenu("Uitvoering")

    End Sub

    Private Sub mnuControleAfronden_Click(sender As Object, e As RoutedEventArgs)

        Call AfrondingViaContextMenu("Controle")

    End Sub

    Private Sub mnuAfwikkelingAfronden_Click(sender As Object, e As RoutedEventArgs)

        Call AfrondingViaContextMenu("Afwikkeling")

    End Sub

    ''' <summary>
    ''' Starts PM_TordeLix.exe for the selected subrubriek with a wait cursor shown. Nodes at any
    ''' other level do nothing, and a missing selection ends up in the error box.
    ''' </summary>
    Private Sub mnuBBLeadsheet_Click(sender As Object, e As RoutedEventArgs)

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Try

            Dim iSubruriekId As String = ""
            Dim sSubRubriekOmschrijving As String = ""
            Dim tvI As TreeViewItem = CType((tvWerkinstructiesKlant.SelectedItem), TreeViewItem)

            Select Case tvI.Tag.ToString.Substring(0, 1)

                Case "3" ' subrubriek/werkprogramma regel-niveau

                    iSubruriekId = tvI.Tag.ToString.Substring(4).Trim
                    ' As in the selection handler, the description is the header of the item two
                    ' levels above the subrubriek.
                    sSubRubriekOmschrijving = TryCast(TryCast(tvI.Parent, TreeViewItem).Parent, TreeViewItem).Header.ToString
                    ' Hyphens are sent as "~". Keep this in step with how PM_TordeLix reads -s.
                    sSubRubriekOmschrijving = sSubRubriekOmschrijving.Replace("-", "~")

                    ' The executable is looked for in the directory of the running assembly, not
                    ' in the current working directory.
                    Dim pad = Reflection.Assembly.GetExecutingAssembly().Location
                    Dim fiAppPad As New FileInfo(pad)
                    pad = fiAppPad.DirectoryName
                    Dim exeTordeLix As String = pad & "\" & "PM_TordeLix.exe"
                    ' Only the subrubriek ID and description pass through QuoteArgument. The
                    ' person, relation and year values are joined as they are, so they must not
                    ' contain spaces or quotes.
                    Dim param As String = " -u " & App.PersoonID.ToString & " -r " & pub_iRelatieID & " -j " & pub_iSelectieJaar & " -l " & QuoteArgument(iSubruriekId.Trim) & " -s " & QuoteArgument(sSubRubriekOmschrijving)
                    System.Diagnostics.Process.Start(exeTordeLix, param)

            End Select

        Catch ex As Exception

            ' The cursor is restored before the error box so the box does not appear under the
            ' wait cursor. The reset after the Try runs again in both cases and covers the normal
            ' path.
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het openen van TordeLix." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, CType(Me, Window))

        End Try

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Wraps a value in double quotes so a Windows command-line parser reads it back as one
    ''' argument. Backslashes are counted and written out only once the next character is known.
    ''' Example: a\"b gives "a\\\"b", and C:\dir\ gives "C:\dir\\".
    ''' </summary>
    Private Shared Function QuoteArgument(value As String) As String

        'Zet een waarde tussen aanhalingstekens als één opdrachtregel-argument
        Dim sb As New StringBuilder("""")
        ' slashes holds the run of backslashes not yet written. Each time a non-backslash
        ' character is appended it goes back to zero.
        Dim slashes As Integer = 0
        For Each ch As Char In value
            If ch = "\"c Then
                slashes += 1
                Continue For
            End If
            ' Backslashes before a quote are doubled and one more is added, so the quote stays
            ' literal and does not end the argument.
            If ch = """"c Then
                sb.Append("\"c, slashes * 2 + 1)
            Else
                sb.Append("\"c, slashes)
            End If
            slashes = 0
            sb.Append(ch)
        Next
        ' Trailing backslashes are doubled because the closing quote follows them. An empty value
        ' gives "", an empty argument.
        sb.Append("\"c, slashes * 2)
        sb.Append(""""c)
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Sets the completion of the given type ("Uitvoering", "Controle", anything else counts as
    ''' settlement) on the selected instructie or on every instructie under the selected node. Each
    ''' type passes its own three field names and its own person, date and checkbox controls to
    ''' OpslaanAfronding, always with True and today's date.
    ''' </summary>
    Private Sub AfrondingViaContextMenu(sAfrondingsType As String)
        ' The progress window is only shown in the loop branches, where its text is updated per
        ' instructie. It is closed after the Try whether or not an error occurred.
        Dim msg As New frmMsgBox
        msg.txtProcedureInfo.Text = "De applicatie handelt werkprogramma-instructie(s) af..."
        Try
            Dim tvI As TreeViewItem = CType((tvWerkinstructiesKlant.SelectedItem), TreeViewItem)
            Dim tel As Integer = 0
            Select Case tvI.Tag.ToString.Substring(0, 1)

                Case "4" ' dit is lijn niveau

                    Dim sItemHeader As String = tvI.Header.ToString
                    Dim enWerkInstructieID As Long = CLng(tvI.Tag.ToString.Substring(4))

                    If sAfrondingsType = "Uitvoering" Then
                        ' A single instructie passes 1 as the first argument. The loop branches
                        ' pass tel + 1, so their first item passes 2, their second 3, and so on.
                        Call OpslaanAfronding(1, enWerkInstructieID, "UitvoerAfgerond", True, "UitgevoerdDoor", "UitgevoerdOp", "Uitgevoerd", txtUitvoeringDoor, txtUitvoeringsDatum, Date.Today, chkUitvoeringAfgerond, tvI)
                    ElseIf sAfrondingsType = "Controle" Then
                        Call OpslaanAfronding(1, enWerkInstructieID, "ControleAfgerond", True, "GecontroleerdDoor", "GecontroleerdOp", "Gecontroleerd", txtControleDoor, txtControleDatum, Date.Today, chkControleAfgerond, tvI)
                    Else
                        Call OpslaanAfronding(1, enWerkInstructieID, "Afgerond", True, "AfgewikkeldDoor", "AfgewikkeldOp", "Afgewikkeld", txtAfwikkelingDoor, txtAfwikkelingsDatum, Date.Today, chkAfwikkelingAfgerond, tvI)
                    End If

                Case "3" ' dit is subrubriek niveau

                    ' The children of a subrubriek are the instructies themselves. Each one
                    ' updates the progress text and calls DoEvents so the window repaints before
                    ' the save.
                    For Each tvI03 As TreeViewItem In tvI.Items
                        tel = tel + 1
                        Dim enWerkInstructieID As Long = CLng(tvI03.Tag.ToString.Substring(4))
                        Dim sItemHeader As String = tvI03.Header.ToString
                        msg.txtMsg.Text = "Bezig met afronden van instructie " & sItemHeader
                        msg.Show()
                        Call PMmisc.DoEvents()
                        If sAfrondingsType = "Uitvoering" Then
                            Call OpslaanAfronding(tel + 1, enWerkInstructieID, "UitvoerAfgerond", True, "UitgevoerdDoor", "UitgevoerdOp", "Uitgevoerd", txtUitvoeringDoor, txtUitvoeringsDatum, Date.Today, chkUitvoeringAfgerond, tvI03)
                        ElseIf sAfrondingsType = "Controle" Then
                            Call OpslaanAfronding(tel + 1, enWerkInstructieID, "ControleAfgerond", True, "GecontroleerdDoor", "GecontroleerdOp", "Gecontroleerd", txtControleDoor, txtControleDatum, Date.Today, chkControleAfgerond, tvI03)
                        Else
                            Call OpslaanAfronding(tel + 1, enWerkInstructieID, "Afgerond", True, "AfgewikkeldDoor", "AfgewikkeldOp", "Afgewikkeld", txtAfwikkelingDoor, txtAfwikkelingsDatum, Date.Today, chkAfwikkelingAfgerond, tvI03)
                        End If
                    Next

                Case "2" ' dit is rubriek niveau (beoordelingen, walkthrough, etc)

                    ' At rubriek level, only subrubrieken that have children are walked, and their
                    ' children are completed in order.
                    For Each tvI02 As TreeViewItem In tvI.Items
                        Dim sItemHe_11_02 As String = tvI02.Header.ToString
                        If tvI02.HasItems = True Then
                            For Each tvI03 As TreeViewItem In tvI02.Items
                                tel = tel + 1
                                Dim enWerkInstructieID As Long = CLng(tvI03.Tag.ToString.Substring(4))
                                Dim sItemHeader As String = tvI03.Header.ToString
                                msg.txtMsg.Text = "Bezig met afronden van instructie " & sItemHeader
                                msg.Show()
                                Call PMmisc.DoEvents()
                                If sAfrondingsType = "Uitvoering" Then
                                    Call OpslaanAfronding(tel + 1, enWerkInstructieID, "UitvoerAfgerond", True, "UitgevoerdDoor", "UitgevoerdOp", "Uitgevoerd", txtUitvoeringDoor, txtUitvoeringsDatum, Date.Today, chkUitvoeringAfgerond, tvI03)
                                ElseIf sAfrondingsType = "Controle" Then
                                    Call OpslaanAfronding(tel + 1, enWerkInstructieID, "ControleAfgerond", True, "GecontroleerdDoor", "GecontroleerdOp", "Gecontroleerd", txtControleDoor, txtControleDatum, Date.Today, chkControleAfgerond, tvI03)
                                Else
                                    Call OpslaanAfronding(tel + 1, enWerkInstructieID, "Afgerond", True, "AfgewikkeldDoor", "AfgewikkeldOp", "Afgewikkeld", txtAfwikkelingDoor, txtAfwikkelingsDatum, Date.Today, chkAfwikkelingAfgerond, tvI03)
                                End If
                            Next
                        End If
                    Next
                Case "1" ' dit is fase niveau (intake, planning, uitvoering, afwikkeling, etc)

                    ' The phase branch walks three levels of Items to reach the level-4 items,
                    ' counting every item it completes in tel.
                    For Each tvI11 As TreeViewItem In tvWerkinstructiesKlant.Items
                        Dim sItemHeader_11_01 As String = tvI11.Header.ToString
                        If tvI11.HasItems = True Then
                            For Each tvI02 As TreeViewItem In tvI.Items
                                Dim sItemHeader_11_02 As String = tvI02.Header.ToString
                                If tvI02.HasItems = True Then
                                    For Each tvI03 As TreeViewItem In tvI02.Items
                                        If tvI03.HasItems = True Then
                                            For Each tvI04 As TreeViewItem In tvI03.Items
                                                tel = tel + 1
                                                Dim enWerkInstructieID As Long = CLng(tvI04.Tag.ToString.Substring(4))
                                                Dim sItemHeader As String = tvI04.Header.ToString
                                                msg.txtMsg.Text = "Bezig met afronden van instructie " & sItemHeader
                                                msg.Show()
                                                Call PMmisc.DoEvents()
                                                If sAfrondingsType = "Uitvoering" Then
                                                    Call OpslaanAfronding(tel + 1, enWerkInstructieID, "UitvoerAfgerond", True, "UitgevoerdDoor", "UitgevoerdOp", "Uitgevoerd", txtUitvoeringDoor, txtUitvoeringsDatum, Date.Today, chkUitvoeringAfgerond, tvI04)
                                                ElseIf sAfrondingsType = "Controle" Then
                                                    Call OpslaanAfronding(tel + 1, enWerkInstructieID, "ControleAfgerond", True, "GecontroleerdDoor", "GecontroleerdOp", "Gecontroleerd", txtControleDoor, txtControleDatum, Date.Today, chkControleAfgerond, tvI04)
                                                Else
                                                    Call OpslaanAfronding(tel + 1, enWerkInstructieID, "Afgerond", True, "AfgewikkeldDoor", "AfgewikkeldOp", "Afgewikkeld", txtAfwikkelingDoor, txtAfwikkelingsDatum, Date.Today, chkAfwikkelingAfgerond, tvI04)
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next

            End Select
        Catch ex As Exception
            ' An error stops the remaining items, and those already saved stay saved.
            PMmisc.msgBoxError("Fout bij het afronden van werkprogramma-instructie(s)." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, CType(Me, Window))
        End Try
        msg.Close()
    End Sub

    ''' <summary>
    ''' Puts the search popup into ID mode and rebuilds virtualPMdt with one row per level-4 item,
    ''' walking phase, rubriek, subrubriek and instructie. The rows feed the ID combo and the text
    ''' search. The count label and the tab control's visibility come from the number of rows added.
    ''' </summary>
    Private Sub VulZoekLijstje()

        'Functie om het zoeklijstje te vullen met alle lijn-niveau items uit de TV
        optInstructieID.IsChecked = True
        cmbInstructieIDs.IsEnabled = True
        txtZoekTekst.Text = ""
        txtZoekTekst.IsEnabled = False
        cmdZoeken.IsEnabled = False
        btnVorige.IsEnabled = False
        btnVolgende.IsEnabled = False

        ' Rows are cleared first, so a rebuild replaces the list instead of adding to it. If the
        ' walk throws, the catch keeps the rows added so far and the count matches them.
        Call virtualPMdt.Rows.Clear()

        Dim r As Integer = 0
        Dim totaalAantal As Integer = 0
        Try
            For Each tvI11 As TreeViewItem In tvWerkinstructiesKlant.Items
                If tvI11.HasItems = True Then
                    Dim sItemHeader11_01 As String = tvI11.Header.ToString
                    For Each tvI02 As TreeViewItem In tvI11.Items
                        If tvI02.HasItems = True Then
                            For Each tvI03 As TreeViewItem In tvI02.Items
                                ' The subrubriek ID is taken from the level-3 Tag and stored on
                                ' every instructie row under it.
                                Dim enSubRubriekID As String = tvI03.Tag.ToString.Substring(4)
                                If tvI03.HasItems = True Then
                                    For Each tvI04 As TreeViewItem In tvI03.Items
                                        totaalAantal = totaalAantal + 1
                                        Dim dataRecord As DataRow = virtualPMdt.NewRow
                                        dataRecord.Item("ID") = CLng(tvI04.Tag.ToString.Substring(4))
                                        dataRecord.Item("DisPlayField") = tvI04.Header.ToString
                                        dataRecord.Item("SubRubriekID") = enSubRubriekID
                                        dataRecord.Item("RubriekOmschrijving") = tvI02.Header.ToString
                                        dataRecord.Item("RubriekSjabloon") = sItemHeader11_01

                                        dataRecord.Item("RubriekSjabloon") = sItemHeader11_01
                                        r = 0
                                        ' Only the header of the first level-5 child is kept as
                                        ' SubSubOmschrijving, and it is the column the text search
                                        ' filters on. An instructie with no children leaves it
                                        ' empty.
                                        For Each tvI05 As TreeViewItem In tvI04.Items
                                            r = r + 1
                                            If r = 1 Then
                                                dataRecord.Item("SubSubOmschrijving") = tvI05.Header.ToString
                                            End If
                                        Next
                                        Call virtualPMdt.Rows.Add(dataRecord)
                                    Next
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
        End Try

        pmHeader.SubTitle = "Werkprogramma van " & pub_sBedrijfsNaam & " over " & pub_iSelectieJaar.ToString
        lblJaar.Text = pub_iSelectieJaar.ToString
        ' With no rows the whole tab control is hidden. Otherwise the label uses the singular form
        ' for exactly one instructie.
        If totaalAantal = 0 Then
            txtSelectieInfo.Text = "Geen instructies in lijst"
            tbCtrl.Visibility = Visibility.Hidden
        Else
            If totaalAantal = 1 Then
                txtSelectieInfo.Text = "1 instructie in lijst"
            Else
                txtSelectieInfo.Text = totaalAantal.ToString & " instructies in lijst"
            End If
            tbCtrl.Visibility = Visibility.Visible
        End If
        virtualPMdt.DefaultView.Sort = "DisplayField"
        ' The combo handler is detached while the combo is rebound and reset to index -1, so the
        ' rebuild does not move the tree selection.
        RemoveHandler cmbInstructieIDs.SelectionChanged, AddressOf cmbInstructieIDs_SelectionChanged
        cmbInstructieIDs.DataContext = virtualPMdt.DefaultView
        cmbInstructieIDs.DisplayMemberPath = virtualPMdt.Columns("DisPlayField").ToString
        cmbInstructieIDs.SelectedValuePath = virtualPMdt.Columns("ID").ToString
        cmbInstructieIDs.SelectedIndex = -1
        AddHandler cmbInstructieIDs.SelectionChanged, AddressOf cmbInstructieIDs_SelectionChanged

    End Sub

    ''' <summary>
    ''' Opens the search popup at the mouse position. StaysOpen False lets a click outside close it,
    ''' and focus goes to whichever input the chosen mode uses.
    ''' </summary>
    Private Sub cmdZoekenPopUp_Click(sender As Object, e As RoutedEventArgs)

        PopupZoeken.Placement = Primitives.PlacementMode.Mouse
        PopupZoeken.IsOpen = True
        PopupZoeken.StaysOpen = False
        If optInstructieID.IsChecked = True Then
            Call cmbInstructieIDs.Focus()
        Else
            Call txtZoekTekst.Focus()
            Call txtZoekTekst.SelectAll()
        End If

    End Sub

    Private Sub optInstructieID_Click(sender As Object, e As RoutedEventArgs)

        'Instelling van de gebruikte controls bij het klikken op 1 van de radio-buttons:
        priv_iMatchTeller = 1
        ' ID mode enables only the combo and clears and disables the text controls. Text mode
        ' clears the combo selection first so no ID jump is left pending. Both paths reset the
        ' match counter to 1.
        If optInstructieID.IsChecked = True Then
            cmbInstructieIDs.IsEnabled = True
            txtZoekTekst.Text = ""
            txtZoekTekst.IsEnabled = False
            cmdZoeken.IsEnabled = False
            btnVorige.IsEnabled = False
            btnVolgende.IsEnabled = False
            Call cmbInstructieIDs.Focus()
        Else
            cmbInstructieIDs.SelectedIndex = -1
            cmbInstructieIDs.IsEnabled = False
            txtZoekTekst.IsEnabled = True
            cmdZoeken.IsEnabled = True
            Call txtZoekTekst.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Jumps to the instructie chosen in the combo. Its Tag is rebuilt as "4 - " plus the ID and
    ''' looked up in the tree, and errors, such as no selected row, are ignored.
    ''' </summary>
    Private Sub cmbInstructieIDs_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Try
            Dim i As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbInstructieIDs), "ID"))
            PopupZoeken.IsOpen = False
            Dim sInstructieGevonden As String = "4 - " & i.ToString
            Dim prevTVI As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, sInstructieGevonden, True)
            ' Selecting the item raises the tree's SelectedItemChanged, which fills the tabs for
            ' that instructie. The parent is brought into view first, then the item.
            prevTVI.IsSelected = True
            TryCast(prevTVI.Parent, TreeViewItem).BringIntoView()
            prevTVI.BringIntoView()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Any edit to the search text disables previous and next, so they stay off until a new search
    ''' is run.
    ''' </summary>
    Private Sub txtZoekTekst_TextChanged(sender As Object, e As TextChangedEventArgs)

        btnVorige.IsEnabled = False
        btnVolgende.IsEnabled = False

    End Sub

    ''' <summary>
    ''' Builds the text filter when needed, resets the match position to the first match and runs
    ''' ZoekInstructieMatch. In ID mode, or with empty text, priv_sWHEREtextSearch is left at its
    ''' previous value.
    ''' </summary>
    Private Sub cmdZoeken_Click(sender As Object, e As RoutedEventArgs)

        'Start de zoek-actie
        If optInstructieTekst.IsChecked = True And txtZoekTekst.Text.Length >= 3 Then
            ' Single quotes are doubled so the text stays inside the quoted LIKE literal, for
            ' example kas'en becomes '%kas''en%'. The % on both sides matches the text anywhere in
            ' SubSubOmschrijving.
            priv_sWHEREtextSearch = " SubSubOmschrijving Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%'"
        ElseIf optInstructieTekst.IsChecked = True And (txtZoekTekst.Text.Length = 1 Or txtZoekTekst.Text.Length = 2) Then
            ' One or two characters are rejected and no search runs. The filter is cleared and a
            ' hint is appended to the box and selected, so typing replaces it, and that edit also
            ' fires TextChanged.
            priv_sWHEREtextSearch = ""
            txtZoekTekst.Text &= " - voer minimaal 3 tekens in!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
            Exit Sub
        End If
        priv_iMatchTeller = 1
        Call ZoekInstructieMatch()

    End Sub

    ''' <summary>
    ''' Steps back one match. No lower bound is enforced here, and the counter is simply passed on
    ''' to ZoekInstructieMatch.
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)

        priv_iMatchTeller -= 1
        Call ZoekInstructieMatch()

    End Sub

    ''' <summary>
    ''' Steps forward one match. No upper bound is enforced here, and the counter is simply passed
    ''' on to ZoekInstructieMatch.
    ''' </summary>
    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)

        priv_iMatchTeller += 1
        Call ZoekInstructieMatch()

    End Sub


End Class
