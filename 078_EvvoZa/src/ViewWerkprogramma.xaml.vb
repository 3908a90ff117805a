' Lets the user save comments and completion marks for the instruction selected in
' tvWerkinstructiesKlant, then refreshes that instruction's notes list. Each step (uitvoering,
' controle, afwikkeling) has a comment box, a completion checkbox, a date popup reached by
' right-click, and "Door"/"Op" labels. Comments go through OpslaanCommentaar. Checkbox clicks and
' picked dates go through OpslaanAfronding, which writes to tblGeleideAccContrRubrieken, re-reads
' the three flags, restyles the tree item and locks deadlines. The selected item's Tag carries the
' row ID from its fifth character on, and a first character of "4" marks an instruction.
Imports System.Data
Imports System.Data.Odbc
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports System.Windows.Controls.Primitives
Imports System.Windows.Ink
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports PM.GlobalFilterSettings
Imports PM.PMDatatable

Partial Public Class AuditPlanWindow
    Inherits Window

    ''' <summary>
    ''' Text equal to priv_sAangevuldeTekstAfwikkeling is not written, and the text kept in
    ''' priv_sOorspronkelijkeTekstAfwikkeling is put back. Any other text is written to
    ''' CommentaarAfgewikkeld as soon as focus leaves the box, with no button press needed.
    ''' </summary>
    Private Sub txtAfwikkelingCommentaar_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)

        If txtAfwikkelingCommentaar.Text = priv_sAangevuldeTekstAfwikkeling Then
            txtAfwikkelingCommentaar.Text = priv_sOorspronkelijkeTekstAfwikkeling
        Else
            OpslaanCommentaar("CommentaarAfgewikkeld", "Afgewikkeld", txtAfwikkelingCommentaar.Text)
        End If

    End Sub

    ''' <summary>
    ''' The exact prompt text is never stored. Any other text is written, including an empty box.
    ''' The comparison is case- and whitespace-sensitive, so the prompt with a trailing space would
    ''' be saved.
    ''' </summary>
    Private Sub cmdOpslaanCommentaarUitvoering_Click(sender As Object, e As RoutedEventArgs)

        If txtUitvoeringCommentaar.Text <> "Commentaar bij uitvoering..." Then
            OpslaanCommentaar("CommentaarUitgevoerd", "Uitgevoerd", txtUitvoeringCommentaar.Text)
        End If

    End Sub

    Private Sub cmdOpslaanCommentaarControle_Click(sender As Object, e As RoutedEventArgs)

        If txtControleCommentaar.Text <> "Commentaar bij controle..." Then
            OpslaanCommentaar("CommentaarGecontroleerd", "Gecontroleerd", txtControleCommentaar.Text)
        End If

    End Sub

    Private Sub cmdOpslaanCommentaarAfwikkeling_Click(sender As Object, e As RoutedEventArgs)

        ' Writes the same column as the afwikkeling LostKeyboardFocus handler, so both paths store
        ' the same value.
        If txtAfwikkelingCommentaar.Text <> "Commentaar bij afwikkeling..." Then
            OpslaanCommentaar("CommentaarAfgewikkeld", "Afgewikkeld", txtAfwikkelingCommentaar.Text)
        End If

    End Sub

    ''' <summary>
    ''' Writes one comment column for the selected tree item's row, using the same argument layout
    ''' as OpslaanAfronding: table name, then a column-to-value map, then the IDrubr key map. Errors
    ''' from the cast, the Tag parse or the database call all end in one error message, and nothing
    ''' is rethrown.
    ''' </summary>
    Private Sub OpslaanCommentaar(sField As String, sAfrondingsField As String, sValue As String)

        Dim iID As Long = 0

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try

            'Haal de  ID op van het geselecteerde Item
            iID = CLng((CType(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)).Tag.ToString().Substring(4))

            'Vul de hashtables voor het updaten van het commentaarveld
            Dim htUpdate As New Hashtable
            ' The row key map holds only IDrubr, so exactly one rubric row is targeted.
            htUpdate.Add("IDrubr", iID)

            Dim htCriteria As New Hashtable
            ' A Nothing column name becomes an empty key, because a Hashtable key cannot be
            ' Nothing.
            htCriteria.Add(If(sField, ""), sValue)

            'Update de tabel
            _database.UpdateRecords("tblGeleideAccContrRubrieken", htCriteria, htUpdate)

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij wegschrijven van commentaar!" & Environment.NewLine & Environment.NewLine & _
                                "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Placed after End Try so the cursor is restored both on success and after the error
        ' message.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Saves "uitvoering done" for the selected row with today's date, or clears it when the box is
    ''' unchecked.
    ''' </summary>
    Private Sub chkUitvoeringAfgerond_Click(sender As Object, e As RoutedEventArgs)

        Dim bValue As Boolean = False

        ' IsChecked is a nullable Boolean, so only an explicit True counts as checked. An
        ' indeterminate state is treated as unchecked.
        If chkUitvoeringAfgerond.IsChecked = True Then
            bValue = True
        End If

        Try

            Dim xGeslecteerdeRegel As TreeViewItem = DirectCast(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            ' The ID is everything after the first four characters of the Tag. A shorter Tag or a
            ' non-numeric rest throws, and the Catch below then undoes the click and shows a
            ' message.
            Dim iID As Long = CLng((xGeslecteerdeRegel.Tag.ToString.Substring(4)))

            ' The leading 1 selects the selected-row mode: OpslaanAfronding then updates the
            ' checkbox and labels itself and shows its own error message. The Catch below is
            ' therefore reached mainly by cast or Tag failures before the call.
            OpslaanAfronding(1, iID, "UitvoerAfgerond", bValue, "UitgevoerdDoor", "UitgevoerdOp", "Uitgevoerd", txtUitvoeringDoor, txtUitvoeringsDatum, Date.Today, chkUitvoeringAfgerond, xGeslecteerdeRegel)

        Catch ex As Exception
            ' Flips the checkbox back to the state it had before the click, so the screen matches
            ' the unchanged database.
            chkUitvoeringAfgerond.IsChecked = Not bValue
            PMmisc.msgBoxError("Fout bij wegschrijven van afronding!" & Environment.NewLine & Environment.NewLine & _
                                "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    Private Sub chkControleAfgerond_Click(sender As Object, e As RoutedEventArgs)

        Dim bValue As Boolean = False

        If chkControleAfgerond.IsChecked = True Then
            bValue = True
        End If

        Try

            Dim xGeselecteerdeRegel As TreeViewItem = DirectCast(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            Dim iID As Long = CLng((xGeselecteerdeRegel.Tag.ToString.Substring(4)))

            ' A plain click always stamps today's date. An earlier date is only possible through
            ' the right-click popup.
            OpslaanAfronding(1, iID, "ControleAfgerond", bValue, "GecontroleerdDoor", "GecontroleerdOp", "Gecontroleerd", txtControleDoor, txtControleDatum, Date.Today, chkControleAfgerond, xGeselecteerdeRegel)

        Catch ex As Exception
            chkControleAfgerond.IsChecked = Not bValue
            PMmisc.msgBoxError("Fout bij wegschrijven van afronding!" & Environment.NewLine & Environment.NewLine & _
                                "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try


    End Sub

    Private Sub chkAfwikkelingAfgerond_Click(sender As Object, e As RoutedEventArgs)

        Dim bValue As Boolean = False

        If chkAfwikkelingAfgerond.IsChecked = True Then
            bValue = True
        End If

        Try
            Dim xGeselecteerdeRegel As TreeViewItem = DirectCast(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
            Dim iID As Long = CLng((xGeselecteerdeRegel.Tag.ToString.Substring(4)))

            OpslaanAfronding(1, iID, "Afgerond", bValue, "AfgewikkeldDoor", "AfgewikkeldOp", "Afgewikkeld", txtAfwikkelingDoor, txtAfwikkelingsDatum, Date.Today, chkAfwikkelingAfgerond, xGeselecteerdeRegel)

        Catch ex As Exception
            chkAfwikkelingAfgerond.IsChecked = Not bValue
            PMmisc.msgBoxError("Fout bij wegschrijven van afronding!" & Environment.NewLine & Environment.NewLine & _
                                "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Right-click offers a chosen completion date, but only while the step is not yet done. The
    ''' checkbox is remembered in priv_chkGeslecteerdeAfrondingCheckBox so
    ''' dpDatum_SelectedDateChanged knows which step to complete.
    ''' </summary>
    Private Sub chkUitvoeringAfgerond_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)

        If Not chkUitvoeringAfgerond.IsChecked.GetValueOrDefault() Then
            priv_chkGeslecteerdeAfrondingCheckBox = chkUitvoeringAfgerond

            ' The handler is detached while the picker is cleared. Otherwise resetting
            ' SelectedDate would raise the event, and the next pick of a date already shown might
            ' not register as a change.
            RemoveHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

            dpDatum.SelectedDate = Nothing

            AddHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

            ' The popup opens at the mouse position and stays open until the mouse leaves it, as
            ' handled in PopupDatePicker_MouseLeave.
            PopupDatePicker.Placement = PlacementMode.MousePoint
            PopupDatePicker.StaysOpen = True
            PopupDatePicker.IsOpen = True

        End If

    End Sub

    Private Sub chkControleAfgerond_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)

        If Not chkControleAfgerond.IsChecked.GetValueOrDefault() Then
            priv_chkGeslecteerdeAfrondingCheckBox = chkControleAfgerond

            RemoveHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

            dpDatum.SelectedDate = Nothing

            AddHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

            PopupDatePicker.Placement = PlacementMode.MousePoint
            PopupDatePicker.StaysOpen = True
            PopupDatePicker.IsOpen = True

        End If

    End Sub

    Private Sub chkAfwikkelingAfgerond_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)

        If Not chkAfwikkelingAfgerond.IsChecked.GetValueOrDefault() Then
            priv_chkGeslecteerdeAfrondingCheckBox = chkAfwikkelingAfgerond

            RemoveHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

            dpDatum.SelectedDate = Nothing

            AddHandler dpDatum.SelectedDateChanged, AddressOf dpDatum_SelectedDateChanged

            PopupDatePicker.Placement = PlacementMode.MousePoint
            PopupDatePicker.StaysOpen = True
            PopupDatePicker.IsOpen = True


        End If

    End Sub

    ''' <summary>
    ''' Clears StaysOpen before closing, so the popup returns to normal light-dismiss behaviour.
    ''' </summary>
    Private Sub PopupDatePicker_MouseLeave(sender As Object, e As MouseEventArgs)

        Me.PopupDatePicker.StaysOpen = False
        Me.PopupDatePicker.IsOpen = False

    End Sub


    ''' <summary>
    ''' Completes the remembered step with the date picked in the popup. A Nothing date, as after a
    ''' clear, does nothing.
    ''' </summary>
    Private Sub dpDatum_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs)

        If dpDatum.SelectedDate IsNot Nothing Then

            Dim dKeuze As Date = dpDatum.SelectedDate.Value
            Dim bValue As Boolean
            Dim sFieldAfgerondJN As String
            Dim sFieldAfgerondDoor As String
            Dim sFieldAfgerondOp As String
            Dim sFieldDataTableInstructies As String
            Dim txtFieldAfgerondDoor As TextBlock
            Dim txtFieldDatumDoor As TextBlock

            ' Checks the box before saving, because a right-click only opens the popup for an
            ' unchecked box and the pick always means "done".
            priv_chkGeslecteerdeAfrondingCheckBox.IsChecked = True
            bValue = True

            ' Matches on the control's Name. Any name other than the first two falls to
            ' afwikkeling, so a renamed checkbox would silently save under afwikkeling.
            Select Case priv_chkGeslecteerdeAfrondingCheckBox.Name
                Case "chkUitvoeringAfgerond"
                    sFieldAfgerondJN = "UitvoerAfgerond"
                    sFieldAfgerondDoor = "UitgevoerdDoor"
                    sFieldAfgerondOp = "UitgevoerdOp"
                    sFieldDataTableInstructies = "Uitgevoerd"
                    txtFieldAfgerondDoor = txtUitvoeringDoor
                    txtFieldDatumDoor = txtUitvoeringsDatum
                Case "chkControleAfgerond"
                    sFieldAfgerondJN = "ControleAfgerond"
                    sFieldAfgerondDoor = "GecontroleerdDoor"
                    sFieldAfgerondOp = "GecontroleerdOp"
                    sFieldDataTableInstructies = "Gecontroleerd"
                    txtFieldAfgerondDoor = txtControleDoor
                    txtFieldDatumDoor = txtControleDatum
                Case Else
                    sFieldAfgerondJN = "Afgerond"
                    sFieldAfgerondDoor = "AfgewikkeldDoor"
                    sFieldAfgerondOp = "AfgewikkeldOp"
                    sFieldDataTableInstructies = "Afgewikkeld"
                    txtFieldAfgerondDoor = txtAfwikkelingDoor
                    txtFieldDatumDoor = txtAfwikkelingsDatum
            End Select

            Try
                Dim xGeslecteerdeRegel As TreeViewItem = DirectCast(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
                Dim iID As Long = CLng((xGeslecteerdeRegel.Tag.ToString.Substring(4)))

                ' Passes the picked date dKeuze instead of Date.Today. That date is what ends up
                ' in the Op column and the "Op:" label.
                OpslaanAfronding(1, iID, sFieldAfgerondJN, bValue, sFieldAfgerondDoor, sFieldAfgerondOp, sFieldDataTableInstructies, txtFieldAfgerondDoor, txtFieldDatumDoor, dKeuze, priv_chkGeslecteerdeAfrondingCheckBox, xGeslecteerdeRegel)

            Catch ex As Exception
                ' Reverts to False rather than to a saved previous state, since this path only
                ' starts from an unchecked box.
                priv_chkGeslecteerdeAfrondingCheckBox.IsChecked = False
                PMmisc.msgBoxError("Fout bij wegschrijven van afronding!" & Environment.NewLine & Environment.NewLine & _
                                    "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & _
                                    ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Writes or clears one completion step for rubric iID, then re-reads all three flags to
    ''' restyle tvItem and lock or unlock the deadline pickers. With mode value 1 it also updates
    ''' chk and the two labels and shows its own error message. Any other mode value skips the UI
    ''' updates and rethrows errors to the caller.
    ''' </summary>
    Private Sub OpslaanAfronding(xGeslecteerdeRegel As Integer, iID As Long, sFieldAfgerondJN As String, bValue As Boolean, sFieldAfgerondDoor As String, sFieldAfgerondOp As String, sFieldDataTableInstructies As String, txtFieldAfrondingDoor As TextBlock, txtFieldDatumDoor As TextBlock, dDate As Date, chk As CheckBox, tvItem As TreeViewItem)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim dr As OdbcDataReader = Nothing

        Try

            'Eerst even bekijken of er al een waarde gevuld is bij bijvoorbeeld 'uitvoering', de waarde vervangen is niet de bedoeling
            Dim sSQL As String = " SELECT tblGeleideAccContrRubrieken.IDRubr, tblGeleideAccContrRubrieken.UitvoerAfgerond, tblGeleideAccContrRubrieken.ControleAfgerond, tblGeleideAccContrRubrieken.Afgerond FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE IDRubr=" & iID & ""
            ' The reader returns the row's current flags before anything is written. If no row
            ' matches, all three stay False and the write still goes ahead.
            dr = _database.GetReader(sSQL)

            Dim bUitgevoerd As Boolean
            Dim bGecontroleerd As Boolean
            Dim bAfgewikkeld As Boolean

            ' If several rows come back, the last row read wins. A NULL flag fails the Boolean
            ' conversion and lands in the Catch.
            While dr.Read

                bUitgevoerd = dr("UitvoerAfgerond")
                bGecontroleerd = dr("ControleAfgerond")
                bAfgewikkeld = dr("Afgerond")

            End While
            dr.Close()

            'Als een rubriek al Uitgevoerd (of gecontroleerd/afgewikkeld) is, niet opnieuw vullen. Dit zou een waarde overschrijven dat niet de bedoeling is
            If sFieldDataTableInstructies = "Uitgevoerd" Then
                If bUitgevoerd = True Then
                    If bValue = True Then
                        Exit Try
                    End If
                End If
            End If

            If sFieldDataTableInstructies = "Gecontroleerd" Then
                If bGecontroleerd = True Then
                    If bValue = True Then
                        Exit Try
                    End If
                End If
            End If

            If sFieldDataTableInstructies = "Afgewikkeld" Then
                If bAfgewikkeld = True Then
                    If bValue = True Then
                        Exit Try
                    End If
                End If
            End If

            'Eerst de afgerond waarde updaten
            'Vul de hashtable voor het updaten
            Dim htUpdate As New Hashtable
            htUpdate.Add("IDRubr", iID)

            Dim htCriteria As New Hashtable
            ' The flag column maps to the new value. The Door and Op columns are added to the same
            ' map, so one update writes all three.
            htCriteria.Add(If(sFieldAfgerondJN, ""), bValue)

            'Als bValue true is, vul nu ook de personeelsnaam en de datum in
            If bValue = True Then
                htCriteria.Add(If(sFieldAfgerondDoor, ""), priv_iPersoonID)
                htCriteria.Add(If(sFieldAfgerondOp, ""), dDate)
            Else
                htCriteria.Add(If(sFieldAfgerondDoor, ""), Nothing)
                htCriteria.Add(If(sFieldAfgerondOp, ""), Nothing)
            End If

            'Update de tabel
            _database.UpdateRecords("tblGeleideAccContrRubrieken", htCriteria, htUpdate)

            ' A failed update reported through ErrorCount puts the checkbox back in mode 1. The
            ' first error text is then raised and ends in this method's own Catch.
            If _database.ErrorCount > 0 Then
                If xGeslecteerdeRegel = 1 Then chk.IsChecked = Not bValue
                Throw New Exception(_database.GetErrorText(1))
            End If

            'Gooi de wijziging ook door in de treeView... alleen nodig/mogelijk als geselecteerde regel het onderwerp zelf is
            If xGeslecteerdeRegel = 1 Then
                If bValue = True Then
                    chk.IsChecked = True
                    ' The label shows App.PersoneelsID, while the stored Door column gets
                    ' priv_iPersoonID.
                    txtFieldAfrondingDoor.Text = "Door: " & App.PersoneelsID
                    ' dd-MM-yyyy with a hyphen: day 5 of month 3 shows as "Op: 05-03-" followed by
                    ' the four-digit year.
                    txtFieldDatumDoor.Text = "Op: " & dDate.ToString("dd-MM-yyyy")
                Else
                    chk.IsChecked = False
                    txtFieldAfrondingDoor.Text = ""
                    txtFieldDatumDoor.Text = ""
                End If

                'De combinatie-checkbox hierboven opnieuw afpolsen...
                CheckAvailabilityCheckBoxes()

            End If

            'Bij deadlines al bevestigde waarden niet meer te updaten maken... het is sowieso afgevinkt, dan is het niet meer nodig in deze fase
            sSQL = " SELECT tblGeleideAccContrRubrieken.IDRubr, tblGeleideAccContrRubrieken.UitvoerAfgerond, tblGeleideAccContrRubrieken.ControleAfgerond, tblGeleideAccContrRubrieken.Afgerond FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE IDRubr=" & iID & ""
            ' The flags are read again after the update, so the styling and locks follow the
            ' database rather than the requested value.
            dr = _database.GetReader(sSQL)


            While dr.Read

                bUitgevoerd = dr("UitvoerAfgerond")
                bGecontroleerd = dr("ControleAfgerond")
                bAfgewikkeld = dr("Afgerond")

            End While
            dr.Close()

            'Ook de kleuren van de bullets moeten bijgewerkt worden


            Dim resource As Style = Nothing
            ' Each style name ends in three digits for uitvoering, controle and afwikkeling, 1 for
            ' done. For example, executed and settled but not checked gives _101. Together the
            ' eight conditions cover every combination once.
            If bUitgevoerd = False AndAlso bGecontroleerd = False AndAlso bAfgewikkeld = False Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_000")

            If bUitgevoerd = False AndAlso bGecontroleerd = True AndAlso bAfgewikkeld = False Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_010")
            If bUitgevoerd = False AndAlso bGecontroleerd = True AndAlso bAfgewikkeld = True Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_011")
            If bUitgevoerd = False AndAlso bGecontroleerd = False AndAlso bAfgewikkeld = True Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_001")

            If bUitgevoerd = True AndAlso bGecontroleerd = False AndAlso bAfgewikkeld = False Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_100")
            If bUitgevoerd = True AndAlso bGecontroleerd = True AndAlso bAfgewikkeld = False Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_110")
            If bUitgevoerd = True AndAlso bGecontroleerd = True AndAlso bAfgewikkeld = True Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_111")
            If bUitgevoerd = True AndAlso bGecontroleerd = False Then
                If bAfgewikkeld = True Then resource = tvItem.FindResource("PMTreeViewItemRubrieken_InstructieStyle_101")
            End If


            tvItem.Style = resource

            ' Each done step makes its deadline picker ignore the mouse and hands its deadline
            ' column and both buttons to ResetDeadlines. Steps that are not done get their picker
            ' back.
            If bUitgevoerd = True Then
                'Deadlines lockdown
                dpWPDeadlineUitgevoerd.IsHitTestVisible = False
                ResetDeadlines(priv_PMdtAfrondingsDeadlines, "UitgevoerdDeadline", cmdBevestigDeadlineUitgevoerd, cmdResetDeadlineUitgevoerd)
            Else
                dpWPDeadlineUitgevoerd.IsHitTestVisible = True
            End If

            If bGecontroleerd = True Then
                'Deadlines lockdown
                dpWPDeadlineGecontroleerd.IsHitTestVisible = False
                ResetDeadlines(priv_PMdtAfrondingsDeadlines, "GecontroleerdDeadline", cmdBevestigDeadlineGecontroleerd, cmdResetDeadlineGecontroleerd)
            Else
                dpWPDeadlineGecontroleerd.IsHitTestVisible = True
            End If

            If bAfgewikkeld = True Then
                'Deadlines lockdown
                dpWPDeadlineAfgewikkeld.IsHitTestVisible = False
                ResetDeadlines(priv_PMdtAfrondingsDeadlines, "AfgewikkeldDeadline", cmdBevestigDeadlineAfgewikkeld, cmdResetDeadlineAfgewikkeld)
            Else
                dpWPDeadlineAfgewikkeld.IsHitTestVisible = True
            End If

        Catch ex As Exception
            ' The reader and cursor are handled here before any rethrow, because a rethrow would
            ' skip the resets after End Try.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            ' A branch run (xGeslecteerdeRegel above 1) stops at the first failure and reports it once.
            If xGeslecteerdeRegel <> 1 Then Throw

            ' Reached only in mode 1. It covers the ErrorCount exception raised above as well as
            ' reader and conversion errors.
            PMmisc.msgBoxError("Fout bij wegschrijven van afronding!" & Environment.NewLine & Environment.NewLine & _
                                "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Also runs after Exit Try from the already-done guard, so the wait cursor never stays on.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    ''' <summary>
    ''' Switches the notes list between the selected instruction's notes (box unchecked) and the
    ''' notes of every row in virtualPMdt (box checked).
    ''' </summary>
    Private Sub chkAlleAantekeningenWP_Click(sender As Object, e As RoutedEventArgs)

        'Het chance dat de gebruiker eerst op deze checkbox klikt en daarna direct eventuals een nieeuwe aantekening aanmaakt is tamelijk groot, vandaar deze DoEvents
        PMmisc.DoEvents()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' The SelectionChanged handler is detached while the list is rebound and its selection is
        ' reset to -1, so neither step triggers it.
        RemoveHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged

        ' A checked box loads everything through VulAantekeningenLijst(0). An unchecked box
        ' reloads only when the selected item is an instruction.
        If chkAlleAantekeningenWP.IsChecked <> True Then

            Try

                Dim xGeselecteerdeRegel As TreeViewItem = DirectCast(tvWerkinstructiesKlant.SelectedItem, TreeViewItem)
                ' Only the first character of the Tag is read here. A value of "4" marks an
                ' instruction, whose ID starts at the fifth character.
                Dim sTreeTag As String = xGeselecteerdeRegel.Tag.ToString.Substring(0, 1)
                Dim sHeader As String = xGeselecteerdeRegel.Header.ToString()


                'In principe is dit niet meer nodig, want je kunt de checkbox chkAlleAantekeningenWP alleen aanvinken als hij vanzelf aangevinkt staat... Om het toch nog een keer
                'extra te verifiëren toch nog maar bijgebouwd.


                If sTreeTag = "4" Then

                    ' CleanTabs runs before the list is refilled. Errors in this branch are caught
                    ' without any message, and the list keeps its old contents.
                    CleanTabs()

                    Dim iID As Long = CLng((xGeselecteerdeRegel.Tag.ToString.Substring(4)))

                    VulAantekeningenLijst(iID)

                End If

            Catch ex As Exception

            End Try

        Else
            VulAantekeningenLijst(0)
        End If

        ' Clearing the selection means that reattaching the handler does not act on a row left
        ' selected from the previous list.
        lvwAantekeningen.SelectedIndex = -1

        AddHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Fills priv_PMdtAantekeningen with notes and binds it to lvwAantekeningen, newest first. An
    ''' iID of 0 means every instruction in virtualPMdt; any other value means only notes linked to
    ''' that rubric ID.
    ''' </summary>
    Public Sub VulAantekeningenLijst(iID As Long)

        Dim dr2 As OdbcDataReader = Nothing

        Try

            Dim sSQL As String = " SELECT Aand_id as ID, GekoppeldeInstructieID, (CASE WHEN Voltooid <>0 THEN 'x' ELSE '-' END) AS Voltooid, SubSubRubriekId AS InstructieID, TypeID, tblAandachtspuntenTypen.Type AS Soort, Notitie AS Aantekening, Datum AS DatumAantekening, tblPersoneelEigen.PersoneelsId AS DoorAantekening, Reactie, Datum2 AS DatumReactie, tblPersoneelEigen_1.NaamPersoneel AS DoorReactie FROM (((tblAandachtspunten LEFT JOIN tblAandachtspuntenTypen ON tblAandachtspunten.TypeID = tblAandachtspuntenTypen.ID) LEFT JOIN tblPersoneelEigen ON tblAandachtspunten.Door1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblAandachtspunten.Door2 = tblPersoneelEigen_1.PersoonID) INNER JOIN tblGeleideAccContrRubrieken ON tblAandachtspunten.GekoppeldeInstructieID = tblGeleideAccContrRubrieken.IDRubr"
            Dim sWhereClause As String = ""
            Dim sTooltipAdd As String = ""

            ' The all-instructions mode keeps the existing table object, so priv_PMdtAantekeningen
            ' must already have the twelve columns copied below. DataTable.Clear removes rows
            ' only.
            If iID = 0 Then
                priv_PMdtAantekeningen.Clear()

                For Each dr As DataRow In virtualPMdt.Rows

                    ' The iID parameter is reused as the loop variable, holding each row's ID in
                    ' turn.
                    iID = dr.Item("ID")

                    sWhereClause = " WHERE GekoppeldeInstructieID=" & iID & ""

                    ' Runs one query per instruction through PMdb2. With N rows in virtualPMdt,
                    ' that means N round trips.
                    dr2 = PMdb2.GetReader(sSQL & sWhereClause)

                    If dr2.HasRows Then
                        While dr2.Read

                            Dim drNew As DataRow = priv_PMdtAantekeningen.NewRow

                            drNew("ID") = dr2.Item("ID")
                            drNew("GekoppeldeInstructieID") = dr2.Item("GekoppeldeInstructieID")
                            drNew("Voltooid") = dr2.Item("Voltooid")
                            drNew("InstructieID") = dr2.Item("InstructieID")
                            drNew("TypeID") = dr2.Item("TypeID")
                            drNew("Soort") = dr2.Item("Soort")
                            drNew("Aantekening") = dr2.Item("Aantekening")
                            drNew("DatumAantekening") = dr2.Item("DatumAantekening")
                            drNew("DoorAantekening") = dr2.Item("DoorAantekening")
                            drNew("Reactie") = dr2.Item("Reactie")
                            drNew("DoorReactie") = dr2.Item("DoorReactie")
                            drNew("DatumReactie") = dr2.Item("DatumReactie")

                            priv_PMdtAantekeningen.Rows.Add(drNew)
                        End While
                    End If

                    ' Each reader is closed inside the loop before the next one opens, even when
                    ' it returned no rows.
                    dr2.Close()

                Next

                ' AcceptChanges leaves the added rows in the unchanged state, so they do not count
                ' as pending inserts.
                priv_PMdtAantekeningen.AcceptChanges()

                lvwAantekeningen.ToolTip = "Lijst met aantekeningen bij het gehele werkprogramma; gebruik uw rechtermuisknop voor een contextmenu"
                sTooltipAdd = " werkprogramma"
            Else
                sWhereClause = " WHERE GekoppeldeInstructieID=" & iID & ""
                lvwAantekeningen.ToolTip = "Lijst met aantekeningen bij de geselecteerde instructie; gebruik uw rechtermuisknop voor een contextmenu"

                ' The single-instruction mode replaces the table with a new one, whose columns
                ' come from the query itself.
                priv_PMdtAantekeningen = New DataTable()

                _database.GetData(sSQL & sWhereClause, priv_PMdtAantekeningen)

                ' sTooltipAdd is appended right after "getoond": here it reads "getoonde
                ' instructie", and in the other branch "getoond werkprogramma".
                sTooltipAdd = "e instructie"
            End If


            ' The sort is set on DefaultView, and the view is what gets bound, so the table's own
            ' row order is unchanged.
            priv_PMdtAantekeningen.DefaultView.Sort = "DatumAantekening DESC"

            lvwAantekeningen.DataContext = priv_PMdtAantekeningen.DefaultView

            ' Zero rows gives the "Geen" text and a different tooltip, one row the singular text,
            ' and more rows the count. For example, 3 rows in the single mode reads "3
            ' aantekeningen in getoonde instructie".
            If priv_PMdtAantekeningen.Rows.Count <> 0 Then
                If priv_PMdtAantekeningen.Rows.Count = 1 Then
                    txtAantekeningenInfo.Text = "1 aantekening in getoond" & sTooltipAdd
                Else
                    txtAantekeningenInfo.Text = priv_PMdtAantekeningen.Rows.Count.ToString & " aantekeningen in getoond" & sTooltipAdd
                End If
            Else
                lvwAantekeningen.ToolTip = "Geen aantekeningen geregistreerd; gebruik uw rechtermuisknop voor een contextmenu"
                txtAantekeningenInfo.Text = "Geen aantekeningen in getoond" & sTooltipAdd
            End If

        Catch ex As Exception

            ' Only a reader left open by a failure in the all-instructions loop needs closing
            ' here.
            If dr2 IsNot Nothing AndAlso Not dr2.IsClosed Then dr2.Close()

            PMmisc.msgBoxError("Fout bij ophalen van aantekeningenlijst." & Environment.NewLine & Environment.NewLine & _
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)

        End Try

    End Sub


End Class
