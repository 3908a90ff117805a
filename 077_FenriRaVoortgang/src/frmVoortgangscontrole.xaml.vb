' Handles events for a WPF window that tracks clients' progress work per year in the tblProgress
' table. Selecting a client in lvwVoortgangsKlanten loads that client's planned dates and
' available years into the detail controls. Context-menu items and popups add clients, add work
' codes or templates, and remove clients or their newest year, then reload the lists through
' VulVoortgangsKlanten and VulGeselecteerdeWerkcodes. The handlers share _mainDatabase,
' pub_PMdtKlanten (rows flagged by an Aangevinkt column), priv_iCountAangevinkt and
' pub_sDefaultJaar. Year columns hold "-" for a year that is absent.
Imports BRANODEX.CompositeControls
Imports SortableWPFGridView
Imports System.Linq
Imports PM.DataBase
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input


Partial Public Class ProgressWindow
    Inherits System.Windows.Window


    ''' <summary>
    ''' Fills the detail controls for the selected client. If the RelatieID of the selection cannot
    ''' be read or converted, the handler returns at once and every detail control keeps its
    ''' previous content.
    ''' </summary>
    Private Sub lvwVoortgangsKlanten_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)


        Dim relID As Integer = 0

        Try

            ' Each column below is read through a new lookup of the current selected row, not from
            ' a cached row.
            relID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID"))

        Catch ex As Exception

            Return

        End Try


        Dim sText As String
        sText = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "Zoekcode").ToString

        ' The handler is detached while Text is set, so that filling the combo from code does not
        ' run cmbKlantenKiezer_SelectionChanged. It is reattached immediately afterwards.
        RemoveHandler cmbKlantenKiezer.SelectionChanged, AddressOf Me.cmbKlantenKiezer_SelectionChanged
        cmbKlantenKiezer.Text = sText
        AddHandler cmbKlantenKiezer.SelectionChanged, AddressOf Me.cmbKlantenKiezer_SelectionChanged

        Try
            Dim dtPlanBoekjaar As DateTime
            ' If the stored value cannot be converted by CDate (for example DBNull), the
            ' conversion throws and the catch clears the date picker.
            dtPlanBoekjaar = CDate(_mainDatabase.GetValue("PlanDatumJaarrekening", "Klanten", "RelatieID=" & relID & ""))
            dpDatumJaarrekening.SelectedDate = dtPlanBoekjaar
        Catch ex As Exception
            dpDatumJaarrekening.SelectedDate = Nothing
        End Try


        Try
            Dim dtPlanIBAangifte As DateTime
            ' Same pattern for the planned income-tax date: a value that cannot be converted
            ' leaves the picker empty.
            dtPlanIBAangifte = CDate(_mainDatabase.GetValue("PlanDatumIBAangifte", "Klanten", "RelatieID=" & relID & ""))
            dpDatumIBAangifte.SelectedDate = dtPlanIBAangifte
        Catch ex As Exception
            dpDatumIBAangifte.SelectedDate = Nothing
        End Try

        '
        '   Fill combobox with jaartallen
        '

        cmbJaren.Items.Clear()

        ' cmbJaren is filled from oldest to newest. A "-" column adds no item, so if JaarMin2 is
        ' "-" and the other three hold years, the combo gets three items.
        Dim sJaarMin2, sJaarMin1, sJaarNu, sJaarPlus1 As String

        sJaarMin2 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "JaarMin2").ToString
        If sJaarMin2 <> "-" Then
            Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = sJaarMin2}
            cmbJaren.Items.Add(newItemJaar)
        End If

        sJaarMin1 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "JaarMin1").ToString
        If sJaarMin1 <> "-" Then
            Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = sJaarMin1}
            cmbJaren.Items.Add(newItemJaar)
        End If

        sJaarNu = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "JaarNu").ToString
        If sJaarNu <> "-" Then
            Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = sJaarNu}
            cmbJaren.Items.Add(newItemJaar)
        End If

        sJaarPlus1 = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "JaarPlus1").ToString
        If sJaarPlus1 <> "-" Then
            Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = sJaarPlus1}
            cmbJaren.Items.Add(newItemJaar)
        End If


        ' The copy controls start disabled for every client and are enabled only in the branch
        ' below.
        cmbKopieerNaarJaar.IsEnabled = False
        cmdBevestigenJaarKopieren.IsEnabled = False

        cmbKopieerNaarJaar.Items.Clear()

        ' The condition is true when at least one of the four year columns is "-". Only then can a
        ' year be copied into a missing slot.
        If Not (sJaarNu <> "-" And
            sJaarMin1 <> "-" And
            sJaarMin2 <> "-" And
            sJaarPlus1 <> "-") Then

            cmbKopieerNaarJaar.IsEnabled = True
            cmdBevestigenJaarKopieren.IsEnabled = True

            '   Er zijn locaties waar de voortgangsjaren niet goed gevuld zijn
            '   Dan zal een van deze jaren ontbreken
            '   Dit weer herstellen aan de hand van onderstaande code

            If sJaarMin2 = "-" Then
                ' Each missing slot offers a year relative to the current calendar year: JaarMin2
                ' maps to Now.Year - 2, JaarMin1 to -1, JaarNu to the year itself and JaarPlus1 to
                ' +1. If only JaarNu is "-", the list holds just Now.Year.
                Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = (System.DateTime.Now.Year - 2)}
                cmbKopieerNaarJaar.Items.Add(newItemJaar)
            End If

            If sJaarMin1 = "-" Then
                Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = (System.DateTime.Now.Year - 1)}
                cmbKopieerNaarJaar.Items.Add(newItemJaar)
            End If

            If sJaarNu = "-" Then
                ' Content is a String here, while the other three slots store Integer values. Code
                ' that reads Content should convert it with ToString.
                Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = System.DateTime.Now.Year.ToString}
                cmbKopieerNaarJaar.Items.Add(newItemJaar)
            End If

            If sJaarPlus1 = "-" Then
                Dim newItemJaar As ComboBoxItem = New ComboBoxItem() With {.Content = (System.DateTime.Now.Year + 1)}
                cmbKopieerNaarJaar.Items.Add(newItemJaar)
            End If

            ' At least one slot is "-" in this branch, so the list has at least one item and index
            ' 0 exists.
            cmbKopieerNaarJaar.SelectedIndex = 0

        End If

        '   Normaliter wordt het laatste cotrolejaar geselecteerd.
        '   Indien er een ander jaar werd geselecteerd, toon dan dat jaar
        '   Het wordt pas geselecteerd nadat alle werkzaamheden zijn vastgelegd

        If sJaarPlus1 <> "-" AndAlso (pub_sDefaultJaar = "" OrElse pub_sDefaultJaar = sJaarPlus1) Then

            ' The chain checks years from newest to oldest. With pub_sDefaultJaar empty, the
            ' newest filled year is shown. Otherwise the year equal to pub_sDefaultJaar is shown.
            ' Example: pub_sDefaultJaar empty, JaarPlus1 "-", JaarNu filled gives JaarNu.
            cmbJaren.Text = sJaarPlus1

        ElseIf sJaarNu <> "-" AndAlso (pub_sDefaultJaar = "" OrElse pub_sDefaultJaar = sJaarNu) Then

            cmbJaren.Text = sJaarNu

        ElseIf sJaarMin1 <> "-" AndAlso (pub_sDefaultJaar = "" OrElse pub_sDefaultJaar = sJaarMin1) Then

            cmbJaren.Text = sJaarMin1

        ElseIf sJaarMin2 <> "-" AndAlso (pub_sDefaultJaar = "" OrElse pub_sDefaultJaar = sJaarMin2) Then

            cmbJaren.Text = sJaarMin2

        Else

            ' Reached when no filled year matches pub_sDefaultJaar, or when all four columns are
            ' "-".
            cmbJaren.SelectedIndex = 0

        End If


        Dim sNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "BedrijfsNaam").ToString
        ' The label reads cmbJaren.Text, so it shows whichever year the chain above selected.
        lblKlant.Text = "Vastgelegde voortgangswerkzaamheden voor klant '" & sNaam & "' over het jaar " & cmbJaren.Text

    End Sub
    ''' <summary>
    ''' Sets which context-menu items are enabled before the menu opens. Items are fetched by
    ''' position 3, 5, 6 and 8 with DirectCast, so reordering the menu resource requires updating
    ''' these indexes.
    ''' </summary>
    Private Sub lvwVoortgangsKlanten_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)


        Dim cxm As ContextMenu = DirectCast(FindResource("ListViewContextMenuKlantToevoegen"), ContextMenu)

        Dim mnuKlantToevoegen As MenuItem = DirectCast(cxm.Items.Item(3), MenuItem)
        Dim mnuJaarVerwijderen As MenuItem = DirectCast(cxm.Items.Item(5), MenuItem)
        Dim mnuKlantVerwijderen As MenuItem = DirectCast(cxm.Items.Item(6), MenuItem)
        Dim mnuKlantInfo As MenuItem = DirectCast(cxm.Items.Item(8), MenuItem)

        ' The three editing items are disabled first and re-enabled only when
        ' priv_iCountAangevinkt is above zero.
        mnuKlantToevoegen.IsEnabled = False
        mnuJaarVerwijderen.IsEnabled = False
        mnuKlantVerwijderen.IsEnabled = False

        ' On an empty list the method exits here, leaving the editing items disabled and the info
        ' item in the state set by the previous opening.
        If lvwVoortgangsKlanten.Items.Count = 0 Then
            Exit Sub

        End If

        If priv_iCountAangevinkt > 0 Then
            mnuKlantToevoegen.IsEnabled = True
            mnuJaarVerwijderen.IsEnabled = True
            mnuKlantVerwijderen.IsEnabled = True

        End If

        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "ZoekCode").ToString
        ' Both "-" and an empty search code disable the info item, because neither identifies a
        ' client to show.
        If sZoekcode = "-" Or sZoekcode = "" Then

            mnuKlantInfo.IsEnabled = False

        Else

            mnuKlantInfo.IsEnabled = True

        End If


    End Sub
    ''' <summary>
    ''' Opens PopupKlanten at the mouse position and fills its client and template combos from the
    ''' database.
    ''' </summary>
    Private Sub mnuKlantToevoegen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        PopupKlanten.Placement = Primitives.PlacementMode.Mouse
        PopupKlanten.IsOpen = True
        PopupKlanten.StaysOpen = False

        Dim sngJaar As Integer = DateTime.Now.Year

        ' Candidates are Klanten rows with Vervallen=0 and no tblProgress row in the current year
        ' minus two or later. With current year Y, a client whose last progress year is Y-3 is
        ' listed. The RIGHT JOIN keeps Klanten rows that have no tblNAW match.
        Dim stmtNieuweKlanten As String = " SELECT Klanten.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam" &
                " FROM tblNAW RIGHT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID" &
                " WHERE (Vervallen=0) AND ((( Klanten.RelatieID) Not In (SELECT RelatieID FROM tblProgress WHERE Jaar>=" & CInt(sngJaar - 2) & ")))" &
                " ORDER BY tblNAW.ZoekCode"

        Dim dtKlantNieuw = New DataTable
        _mainDatabase.GetData(stmtNieuweKlanten, dtKlantNieuw)

        cmbNieuweKlant.DataContext = dtKlantNieuw
        ' Columns(...).ToString returns the column name, so the selected value is the RelatieID.
        cmbNieuweKlant.SelectedValuePath = dtKlantNieuw.Columns("RelatieID").ToString
        cmbNieuweKlant.SelectedIndex = 0

        ' The INNER JOIN lists only templates with at least one linked work code. GROUP BY reduces
        ' the result to one row per template.
        Dim stmtSjablonen As String = " SELECT SjabloonID, SjabloonNaam" &
                " FROM tblVoortgangsControleSjablonenWerkcodes INNER JOIN tblVoortgangsControleSjablonen ON tblVoortgangsControleSjablonenWerkcodes.GekoppeldeSjabloonID = tblVoortgangsControleSjablonen.SjabloonID" &
                " GROUP BY SjabloonID, tblVoortgangsControleSjablonen.SjabloonNaam" &
                " ORDER BY SjabloonNaam"

        Dim dtSjabloonNieuw = New DataTable
        _mainDatabase.GetData(stmtSjablonen, dtSjabloonNieuw)

        cmbNieuwSjabloon.DataContext = dtSjabloonNieuw
        cmbNieuwSjabloon.DisplayMemberPath = dtSjabloonNieuw.Columns("SjabloonNaam").ToString
        cmbNieuwSjabloon.SelectedValuePath = dtSjabloonNieuw.Columns("SjabloonID").ToString
        ' No template is preselected, so the save handler sees no template unless the user picks
        ' one.
        cmbNieuwSjabloon.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Saves the popup entries for the chosen client and year: one work code, a template's work
    ''' codes, or both. The cursor is reset and the popup is closed after the outer Try, whether or
    ''' not the save succeeded.
    ''' </summary>
    Private Sub cmdBevestigenNieuweKlant_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try


            Dim lngKlant As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweKlant), "RelatieID"))
            ' NewYearComboBox.SelectedItem must be a ComboBoxItem whose content converts to an
            ' Integer. Otherwise the outer catch shows the error message.
            Dim lngJaar As Integer = CInt(DirectCast(NewYearComboBox.SelectedItem, ComboBoxItem).Content.ToString)

            '   Wat maar één van beide wordt vastgelegd:
            '   Een werkzaamheid OF een sjabloon met wij-soorten

            Dim sWerkcode As String = ""
            Dim lngSjabloonID As Integer = 0

            Dim sSql As String = ""

            ' An error before a code is chosen is swallowed so the template step below still runs.
            Try
                sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweWerkcode), "Werkcode").ToString
                If sWerkcode <> "" Then

                    ' Single quotes in the code are doubled so that the value stays inside the SQL
                    ' string literal.
                    sSql = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid)" &
                            " VALUES (" & lngKlant & ", " & lngJaar & ", '" & sWerkcode.Replace("'", "''") & "')"

                    _mainDatabase.ExecSQL(sSql)
                    ' Database errors are checked through ErrorCount after each call and turned
                    ' into an exception carrying the first error text.
                    If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

                End If
            Catch ex As Exception
                ' A failure after a code was chosen is passed on to the outer handler.
                If sWerkcode <> "" Then Throw
            End Try


            Try
                ' If reading the template fails while lngSjabloonID is still 0, the error is
                ' ignored and the "nothing chosen" check below decides what happens next.
                lngSjabloonID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuwSjabloon), "SjabloonID"))
                If lngSjabloonID <> 0 Then

                    sSql = " SELECT * FROM tblVoortgangsControleSjablonenWerkcodes WHERE GekoppeldeSjabloonID=" & lngSjabloonID & ""

                    Dim dtVoortgangsSjabloonWerkzaamheden As New DataTable
                    _mainDatabase.GetData(sSql, dtVoortgangsSjabloonWerkzaamheden)
                    If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

                    ' A template without work codes resets lngSjabloonID to 0, so the check below
                    ' treats it as no template chosen.
                    If dtVoortgangsSjabloonWerkzaamheden Is Nothing OrElse dtVoortgangsSjabloonWerkzaamheden.Rows.Count = 0 Then
                        lngSjabloonID = 0
                    End If

                    For Each dr As DataRow In dtVoortgangsSjabloonWerkzaamheden.Rows

                        ' sWerkcode is overwritten on each row, so after the loop it holds the
                        ' last template code rather than the single code chosen above.
                        sWerkcode = dr("Werkcode").ToString

                        ' A work code that already exists for this client and year is skipped, so
                        ' applying the same template twice adds no duplicate rows.
                        If _mainDatabase.GetValue("Werkzaamheid", "tblProgress", "RelatieID=" & lngKlant & " AND Jaar=" & lngJaar & " AND Werkzaamheid='" & sWerkcode.Replace("'", "''") & "'", "").ToString = "" Then

                            sSql = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid)" &
                                    " VALUES (" & lngKlant & ", " & lngJaar & ", '" & sWerkcode.Replace("'", "''") & "')"

                            _mainDatabase.ExecSQL(sSql)
                            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

                        End If

                    Next

                End If
            Catch ex As Exception
                ' A failure after a template was chosen is passed on to the outer handler.
                If lngSjabloonID <> 0 Then Throw
            End Try


            ' Both the work code and the template are empty. Exit Try skips the refresh but still
            ' reaches the popup close and the cursor reset below.
            If sWerkcode = "" And lngSjabloonID = 0 Then

                PMmisc.msgBoxInfo("U heeft noch een werkzaamheid, noch een sjabloon gekozen (of wellicht zijn er nog geen werkcodes aan een gekozen sjabloon toegevoegd). De procedure heeft niets opgeslagen." & System.Environment.NewLine & System.Environment.NewLine & "Vul correcte waarden in en probeert u het daarna opnieuw.", MessageBoxButton.OK, Me)
                Exit Try

            End If

            '   Refreshen van de geheel gevulde datatable

            VulVoortgangsKlanten()
            ' After the lists are reloaded, the first work code is selected and the saved client
            ' is reselected by RelatieID so it scrolls into view.
            VulGeselecteerdeWerkcodes()
            lvwWerkcodes.SelectedIndex = 0

            If lvwVoortgangsKlanten.Items.Count > 0 Then

                PMmisc.SelectDataRowInListView(lvwVoortgangsKlanten, "RelatieID", lngKlant.ToString)
                lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))

            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het opslaan van de klant." & Environment.NewLine & Environment.NewLine _
                    & " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." _
                    & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                    ex.Message, Me)
        End Try

        PopupKlanten.IsOpen = False

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Opens RelationSelectionWindow as a modal dialog with this window as its parent. The opacity
    ''' is set to 0.8 before the dialog opens and is not reset in this method. The cursor is
    ''' restored only after ShowDialog returns.
    ''' </summary>
    Private Sub mnuKlantenReeksToevoegen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Me.Opacity = 0.8

        Dim frmNieuwVoortgangsKlant As New RelationSelectionWindow
        frmNieuwVoortgangsKlant.parentFormKiesRelaties = Me
        Me.ShowInTaskbar = True

        frmNieuwVoortgangsKlant.ShowDialog()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub
    ''' <summary>
    ''' Same modal-dialog pattern as above, using KiesRelatieWerkcodeWindow for adding a work code
    ''' to clients in a year.
    ''' </summary>
    Private Sub cmdWerkcodeToevoegenAanKlantenJaar_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Me.Opacity = 0.8

        Dim frmNieuwVoortgangsKlant As New KiesRelatieWerkcodeWindow
        frmNieuwVoortgangsKlant.parentFormKiesRelatieWerkcode = Me
        Me.ShowInTaskbar = True

        frmNieuwVoortgangsKlant.ShowDialog()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    ''' <summary>
    ''' Deletes every tblProgress row of each checked client after the user confirms.
    ''' </summary>
    Private Sub mnuKlantVerwijderen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        '       Retourwaarde ophalen
        '       Indien "Nee", deze functie correct verlaten
        '       Houd rekening met default waarde teruggeven van MsgBoxInfo

        Dim msgResult As Integer = PMmisc.msgBoxInfo("U staat op het punt een of meerdere aangevinkte klant(en) uit de voortgangscontrole te verwijderen. Hiermee worden tevens alle aan die klant gekoppelde controlejaren (inclusief afgevinkte deadlines!) definitief uit de database verwijderd!" &
                                                     System.Environment.NewLine & System.Environment.NewLine &
                                                     "U kunt deze handeling achteraf niet meer ongedaan maken." &
                                                     System.Environment.NewLine & System.Environment.NewLine &
                                                        "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me)

        ' Only an explicit vbNo cancels; any other result returned by msgBoxInfo continues with
        ' the deletion.
        If msgResult = vbNo Then
            Exit Sub

        End If


        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try

            Dim lngVerwijderd As Integer = 0
            Dim lngRelatieID As Integer
            Dim dr As DataRow

            ' Select returns an array of matching rows, so calling dr.Delete inside the loop does
            ' not disturb the enumeration. A row is removed from pub_PMdtKlanten only when
            ' ErrorCount reads zero after its DELETE.
            For Each dr In pub_PMdtKlanten.Select("Aangevinkt=True")

                lngRelatieID = dr("RelatieID")

                Dim sSql As String = " Delete FROM tblProgress WHERE RelatieID=" & lngRelatieID & ""
                _mainDatabase.ExecSQL(sSql)
                If _mainDatabase.ErrorCount = 0 Then

                    lngVerwijderd = lngVerwijderd + 1
                    dr.Delete()

                End If

            Next

            ' AcceptChanges commits the row deletions in the in-memory table. The list is not
            ' reloaded from the database here.
            pub_PMdtKlanten.AcceptChanges()
            VulGeselecteerdeWerkcodes()

            If lvwVoortgangsKlanten.Items.Count > 0 Then
                lvwVoortgangsKlanten.SelectedIndex = 0
                lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))

            End If

            ' Runs after the checked rows are removed, so the count no longer includes the deleted
            ' clients.
            CountSelectedKlanten()

            ' The reported number counts only the clients whose DELETE ran without errors.
            PMmisc.msgBoxInfo(lngVerwijderd & " klant(en) is/zijn verwijderd uit de voortgangscontrole.", MessageBoxButton.OK, Me)

        Catch

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub
    ''' <summary>
    ''' Only opens the popup at the mouse position. The copy itself is handled elsewhere.
    ''' </summary>
    Private Sub mnuKopiërenAlleKlantenVoortgang_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        PopupKopierenAlleKlantenVoortgang.Placement = Primitives.PlacementMode.Mouse
        PopupKopierenAlleKlantenVoortgang.IsOpen = True
        PopupKopierenAlleKlantenVoortgang.StaysOpen = False

    End Sub
    ''' <summary>
    ''' Same modal-dialog pattern with ResponsibilityWindow, except that ShowInTaskbar is set to
    ''' False here.
    ''' </summary>
    Private Sub mnuVerantwoordelijkheden_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)


        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Me.Opacity = 0.8

        Dim KlantenBeheerWin As New ResponsibilityWindow
        KlantenBeheerWin.parentFormKlantenBeheerVoortgang = Me
        Me.ShowInTaskbar = False

        KlantenBeheerWin.ShowDialog()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    ''' <summary>
    ''' Deletes the newest recorded year of each checked client after the user confirms.
    ''' </summary>
    Private Sub mnuJaarVerwijderen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)


        '       Retourwaarde ophalen
        '       Indien "Nee", deze functie correct verlaten
        '       Houd rekening met default waarde teruggeven van MsgBoxInfo

        Dim msgResult As Integer = PMmisc.msgBoxInfo("U staat op het punt het jongste (of laatste) controlejaar van de geselecteerde klant(en) uit de voortgangscontrole te verwijderen. Hiermee worden tevens alle voor dat jaar afgevinkte deadlines definitief uit de database verwijderd!" &
                                                     System.Environment.NewLine & System.Environment.NewLine &
                                                        "Let er ook op, dat - indien het laatst geregistreerde controlejaar nog het enige controlejaar in de lijst is - de betreffende klant daarmee geheel uit de lijst verdwijnt." &
                                                     System.Environment.NewLine & System.Environment.NewLine &
                                                        "U kunt deze handeling achteraf niet meer ongedaan maken." &
                                                     System.Environment.NewLine & System.Environment.NewLine &
                                                            "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me)

        If msgResult = vbNo Then
            Exit Sub

        End If


        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try

            Dim lngVerwijderd As Integer = 0
            Dim lngRelatieID, lngJaar As Integer

            Dim dr As DataRow

            For Each dr In pub_PMdtKlanten.Select("Aangevinkt=True")

                lngRelatieID = dr("RelatieID")

                lngJaar = 0
                ' The fallback runs from JaarPlus1 through JaarNu, JaarMin1 and JaarMin2 to
                ' JaarMin3, and the first column that is not "-" is deleted. Example: with
                ' JaarPlus1 "-" and JaarNu filled, the JaarNu rows are deleted. If all five
                ' columns are "-", nothing is deleted and the client is not counted.
                Dim sJaar As String = dr("JaarPlus1").ToString
                If sJaar = "-" Then
                    sJaar = dr("JaarNu").ToString
                End If
                If sJaar = "-" Then
                    sJaar = dr("JaarMin1").ToString
                End If
                If sJaar = "-" Then
                    sJaar = dr("JaarMin2").ToString
                End If
                If sJaar = "-" Then
                    sJaar = dr("JaarMin3").ToString
                End If

                If sJaar <> "-" Then

                    lngJaar = CInt(sJaar)
                    Dim sSql As String = " Delete FROM tblProgress WHERE RelatieID=" & lngRelatieID & " AND Jaar=" & lngJaar & ""
                    _mainDatabase.ExecSQL(sSql)
                    If _mainDatabase.ErrorCount = 0 Then

                        lngVerwijderd = lngVerwijderd + 1

                    End If

                End If


            Next

            ' Unlike the client deletion, the lists are reloaded from the database, so a client
            ' whose only year was removed drops out of the list.
            VulVoortgangsKlanten()
            VulGeselecteerdeWerkcodes()

            Try
                If lvwVoortgangsKlanten.Items.Count > 0 Then

                    ' lngRelatieID still holds the last client processed in the loop, and that
                    ' client is reselected. If reselecting throws, the catch selects the first row
                    ' instead when nothing is selected.
                    PMmisc.SelectDataRowInListView(lvwVoortgangsKlanten, "RelatieID", lngRelatieID.ToString)
                    lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))

                End If
            Catch ex As Exception
                If lvwVoortgangsKlanten.Items.Count > 0 Then
                    If lvwVoortgangsKlanten.SelectedIndex = -1 Then
                        lvwVoortgangsKlanten.SelectedIndex = 0
                        lvwVoortgangsKlanten.ScrollIntoView(lvwVoortgangsKlanten.Items(lvwVoortgangsKlanten.SelectedIndex))

                    End If
                End If
            End Try


            ' The reported number counts only the clients whose DELETE ran without errors.
            PMmisc.msgBoxInfo("Het jongste voortgangsjaar is bij " & lngVerwijderd & " klant(en) verwijderd.", MessageBoxButton.OK, Me)

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    Private Sub mnuKlantenInfo_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ToonKlantenInfo(lvwVoortgangsKlanten)

    End Sub
    ''' <summary>
    ''' Opens the client information dialog modally with the selected row's search code. Only an
    ''' empty code is skipped here; a "-" code is filtered out earlier by the context-menu handler.
    ''' </summary>
    Private Sub ToonKlantenInfo(ByVal lvw As System.Windows.Controls.ListView)


        Dim sZoekcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvw), "ZoekCode").ToString
        If sZoekcode <> "" Then

            Dim InfoWindow As BRANODEX.frmRelatieInfo = New BRANODEX.frmRelatieInfo()
            InfoWindow.pub_sZoekcode = sZoekcode
            InfoWindow.ShowDialog()

        End If


    End Sub
    ''' <summary>
    ''' Runs on every selection change of cmbJaren, including the changes caused when the client
    ''' selection handler clears the combo and sets its Text. Each change reloads the work for that
    ''' year through VulJaarWerkzaamhedenPerKlant.
    ''' </summary>
    Private Sub cmbJaren_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Dim sJaar As String
        Dim selectedItm As ComboBoxItem = DirectCast(cmbJaren.SelectedItem, ComboBoxItem)
        If selectedItm IsNot Nothing Then
            sJaar = selectedItm.Content.ToString
        End If

        VulJaarWerkzaamhedenPerKlant()

    End Sub

End Class
