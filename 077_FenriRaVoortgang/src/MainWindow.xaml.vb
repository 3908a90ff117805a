' Code behind for the progress-control tab of the progress window, which keeps, per client and
' year, the list of work codes recorded in tblProgress and the people assigned to them. The client
' selected in lvwVoortgangsKlanten and the year in cmbJaren drive VulJaarWerkzaamhedenPerKlant,
' which fills lvwJaarWerkzaamheden. The context menu on that list enables its items from the
' current selection, and its handlers fill and open popups for adding one work code, adding all
' codes of a template, or choosing executors. Which combo in the add popup is enabled tells the
' confirm handler whether to insert one code or a whole template. After every insert or delete
' both lists are reloaded, and database errors, reported through ErrorCount, are raised as
' exceptions and shown in a message box.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

#Region "Afzonderlijke Tabbladen"
#Region "Tab 1. Voortgangscontrole"

    ''' <summary>
    ''' Serves every read and write of tblProgress and its lookup tables in this region, including
    ''' the popup lists and the inserts and deletes.
    ''' </summary>
    Private _mainDatabase As BRANODEX.DataBase
    ''' <summary>
    ''' Used here only when the context menu opens, to check whether any template with linked work
    ''' codes exists.
    ''' </summary>
    Private _secondaryDatabase As BRANODEX.DataBase

    ''' <summary>
    ''' Keeps pub_sDefaultJaar in step with the checkbox. With no year chosen, a check is undone at
    ''' once. With year 2023 chosen and the box checked, pub_sDefaultJaar becomes "2023" and the
    ''' caption reads "Standaard jaarkeuze = 2023"; unchecking clears it again.
    ''' </summary>
    Private Sub chkJaarVastzetten_Click(sender As Object, e As RoutedEventArgs)
        If cmbJaren.Text = "" Then
            chkJaarVastzetten.Content = "Huidige jaarkeuze vastzetten"
            chkJaarVastzetten.IsChecked = False
            Exit Sub
        Else
            If chkJaarVastzetten.IsChecked Then
                pub_sDefaultJaar = cmbJaren.Text
                chkJaarVastzetten.Content = "Standaard jaarkeuze = " & pub_sDefaultJaar
            Else
                pub_sDefaultJaar = ""
                chkJaarVastzetten.Content = "Huidige jaarkeuze vastzetten"
            End If
        End If
    End Sub


    ''' <summary>
    ''' Loads the recorded work codes of the selected client for the selected year. The inner joins
    ''' show a tblProgress row only when its code exists in both tblWerkcodes and
    ''' tblVoortgangsControle, while the left joins keep rows without a group or without executors.
    ''' Periodes is forced to '1' when Jaarrekening is nonzero. Any exception, for example a year
    ''' text that is not a number, is swallowed, so the list and the label keep their previous
    ''' contents.
    ''' </summary>
    Public Sub VulJaarWerkzaamhedenPerKlant()
        Try
            Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            Dim SelItem As ComboBoxItem = CType(cmbJaren.SelectedItem, ComboBoxItem)
            ' With no year item selected nothing is reloaded; this is the only guard before the
            ' year is converted.
            If SelItem Is Nothing Then Exit Sub
            Dim SelYear As Integer = CInt(SelItem.Content.ToString)
            Dim sSql As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving, tblWerkcodegroepen.Naam AS Categorie, CASE WHEN Jaarrekening<>0 THEN '1' ELSE tblVoortgangsControle.Periodes END AS Periodes, tblPersoneelEigen.NaamPersoneel AS Uitvoerder1, tblPersoneelEigen_1.NaamPersoneel AS Uitvoerder2 FROM ((((tblProgress INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) INNER JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID WHERE (tblProgress.RelatieID=" & RelID & ") AND (tblProgress.Jaar=" & SelYear & ") ORDER BY tblWerkcodes.Werkcode"
            Dim dtbl As New DataTable
            _mainDatabase.GetData(sSql, dtbl)
            ' The label below is only updated once the query has been run and bound, so a failure
            ' before this point leaves the old caption in place.
            lvwJaarWerkzaamheden.DataContext = dtbl

            Dim NaamGeselecteerdeKlant As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "BedrijfsNaam").ToString
            lblKlant.Text = "Vastgelegde voortgangswerkzaamheden voor klant '" & NaamGeselecteerdeKlant & "' over het jaar " & SelYear.ToString
        Catch ex As Exception
            'Don't do anything
        End Try
    End Sub
    ''' <summary>
    ''' Item 1 is enabled only when at least one template exists. Items 2 and 3 follow the selected
    ''' row of lvwJaarWerkzaamheden. The indexes depend on the order of the items in the
    ''' ListViewContextMenuWerkzaamhedenPerKlant resource.
    ''' </summary>
    Private Sub lvwJaarWerkzaamheden_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        Dim CntxtMenu As ContextMenu = CType(FindResource("ListViewContextMenuWerkzaamhedenPerKlant"), ContextMenu)

        Try
            Dim Werkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarWerkzaamheden), "Werkcode").ToString
            Dim Categorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarWerkzaamheden), "Categorie").ToString

            ' An empty Werkcode disables items 2 and 3. Any failure while reading the selected row
            ' also disables both, through the Catch below.
            If Werkcode = "" Then
                CType(CntxtMenu.Items(2), MenuItem).IsEnabled = False
                CType(CntxtMenu.Items(3), MenuItem).IsEnabled = False
            ElseIf lvwJaarWerkzaamheden.Items.Count = 0 Then
                CType(CntxtMenu.Items(2), MenuItem).IsEnabled = False
                CType(CntxtMenu.Items(3), MenuItem).IsEnabled = True
            Else
                CType(CntxtMenu.Items(2), MenuItem).IsEnabled = True
                CType(CntxtMenu.Items(3), MenuItem).IsEnabled = True
            End If
        Catch ex As Exception
            CType(CntxtMenu.Items(2), MenuItem).IsEnabled = False
            CType(CntxtMenu.Items(3), MenuItem).IsEnabled = False
        End Try

        Try
            ' The GROUP BY gives one row per template that has at least one linked work code. Only
            ' whether any row comes back is used.
            Dim sSql As String = " SELECT SjabloonID, SjabloonNaam FROM tblVoortgangsControleSjablonenWerkcodes INNER JOIN tblVoortgangsControleSjablonen ON tblVoortgangsControleSjablonenWerkcodes.GekoppeldeSjabloonID = tblVoortgangsControleSjablonen.SjabloonID GROUP BY SjabloonID, tblVoortgangsControleSjablonen.SjabloonNaam"
            Dim aReader As OdbcDataReader = _secondaryDatabase.GetReader(sSql)
            If Not aReader.HasRows Then
                CType(CntxtMenu.Items(1), MenuItem).IsEnabled = False
            Else
                CType(CntxtMenu.Items(1), MenuItem).IsEnabled = True
            End If
            ' A failure in this block is ignored, and item 1 then keeps whatever enabled state it
            ' had before.
            aReader.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enables the code combo and clears and disables the template combo. The confirm handler reads
    ''' that enabled state to decide which insert to do.
    ''' </summary>
    Private Sub mnuWerkzaamheidToevoegen_Click(sender As Object, e As RoutedEventArgs)
        cmbNieuweWerkcode1.IsEnabled = True
        cmbNieuwSjabloon1.SelectedIndex = -1
        cmbNieuwSjabloon1.IsEnabled = False

        Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
        Dim SelYear As Integer = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)

        ' Lists only codes from tblVoortgangsControle that are not yet in tblProgress for this
        ' client and year. The category is taken from the first nonzero flag in the order
        ' Jaarrekening, Controle, Administratie, Aangiftes, Salarisverwerking, Trust, AuditPlan,
        ' otherwise '-'. For example, a code with both Controle and Trust set gets
        ' "(Accountantscontrole)" appended to its description.
        Dim sSql As String = " SELECT tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving + ' (' + CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) END) END) END) END) END) END + ')' AS Omschrijving, CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' ELSE '-' END) END) END) END) END) END) END AS Categorie FROM (tblWerkcodes RIGHT JOIN tblVoortgangsControle ON tblWerkcodes.Werkcode = tblVoortgangsControle.Werkcode) WHERE (((tblVoortgangsControle.Werkcode) Not In (SELECT Werkzaamheid FROM tblProgress WHERE Jaar=" & SelYear & " AND RelatieID=" & RelID & "))) ORDER BY tblWerkcodes.Werkcode"
        Dim dtbl As New DataTable
        _mainDatabase.GetData(sSql, dtbl)
        cmbNieuweWerkcode1.DataContext = dtbl
        ' SelectedValuePath is set to the Werkcode column. The confirm handler, however, reads the
        ' code from the selected row itself.
        cmbNieuweWerkcode1.SelectedValuePath = dtbl.Columns("Werkcode").ToString
        cmbNieuweWerkcode1.SelectedIndex = 0

        ' The popup opens at the mouse position, and with StaysOpen False a click outside it
        ' closes it. The drop-down is opened straight away so the user can pick at once.
        PopupJaarWerkcodesToevoegen.Placement = Primitives.PlacementMode.Mouse
        PopupJaarWerkcodesToevoegen.IsOpen = True
        PopupJaarWerkcodesToevoegen.StaysOpen = False
        cmbNieuweWerkcode1.Focus()
        cmbNieuweWerkcode1.IsDropDownOpen = True


    End Sub
    ''' <summary>
    ''' Mirror of the work-code menu item: the template combo is enabled, and the code combo is
    ''' cleared and disabled. The query matches the context-menu check but is sorted by name and
    ''' runs on _mainDatabase.
    ''' </summary>
    Private Sub mnuSjabloonToevoegen_Click(sender As Object, e As RoutedEventArgs)
        cmbNieuwSjabloon1.IsEnabled = True
        cmbNieuweWerkcode1.SelectedIndex = -1
        cmbNieuweWerkcode1.IsEnabled = False

        Dim sSql As String = " SELECT SjabloonID, SjabloonNaam FROM tblVoortgangsControleSjablonenWerkcodes INNER JOIN tblVoortgangsControleSjablonen ON tblVoortgangsControleSjablonenWerkcodes.GekoppeldeSjabloonID = tblVoortgangsControleSjablonen.SjabloonID GROUP BY SjabloonID, tblVoortgangsControleSjablonen.SjabloonNaam ORDER BY SjabloonNaam"
        Dim dtbl As New DataTable
        _mainDatabase.GetData(sSql, dtbl)
        cmbNieuwSjabloon1.DataContext = dtbl
        cmbNieuwSjabloon1.DisplayMemberPath = dtbl.Columns("SjabloonNaam").ToString
        cmbNieuwSjabloon1.SelectedValuePath = dtbl.Columns("SjabloonID").ToString
        cmbNieuwSjabloon1.SelectedIndex = 0

        PopupJaarWerkcodesToevoegen.Placement = Primitives.PlacementMode.Mouse
        PopupJaarWerkcodesToevoegen.IsOpen = True
        PopupJaarWerkcodesToevoegen.StaysOpen = False
        cmbNieuwSjabloon1.Focus()
        cmbNieuwSjabloon1.IsDropDownOpen = True
    End Sub
    Private Sub cmdKopierenKlantVoortgangsJaar_Click(sender As Object, e As RoutedEventArgs)
        ' The copy popup is only offered when the client has at least one work code for the year.
        If lvwJaarWerkzaamheden.Items.Count = 0 Then Exit Sub
        PopupKopierenKlantVoortgangJaar.Placement = Primitives.PlacementMode.Mouse
        PopupKopierenKlantVoortgangJaar.IsOpen = True
        PopupKopierenKlantVoortgangJaar.StaysOpen = False
    End Sub
    ''' <summary>
    ''' Only one of the two branches below runs, chosen by which combo the menu handler enabled. In
    ''' each branch, a failure before a code or template was picked is swallowed, so the flow
    ''' reaches the "nothing chosen" message. A failure after a pick is rethrown to the outer
    ''' handler. The wait cursor is reset after the Try in every case.
    ''' </summary>
    Private Sub cmdBevestigenNieuweJaarWerkzaamheid_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Try

            Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            Dim SelYear As Integer = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)

            Dim Werkcode As String = ""
            Dim SjabloonID As Integer = 0

            Dim sSql As String = ""
            'Werkcode toevoegen
            If cmbNieuweWerkcode1.IsEnabled Then
                Try
                    Werkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuweWerkcode1), "Werkcode").ToString
                    If Werkcode <> "" Then
                        ' Single quotes in the code are doubled so that the value stays inside the
                        ' SQL string literal.
                        sSql = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid) VALUES (" & RelID & ", " & SelYear & ", '" & Replace(Werkcode, "'", "''") & "')"
                        _mainDatabase.ExecSQL(sSql)
                        ' ExecSQL reports problems through ErrorCount rather than by throwing, so
                        ' the first error text is raised here to reach the error message box.
                        If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))
                    End If
                Catch ex As Exception
                    ' A failure after a code was chosen is passed on to the outer handler.
                    If Werkcode <> "" Then Throw
                End Try
            End If
            'Sjabloon toevoegen
            If cmbNieuwSjabloon1.IsEnabled Then
                Try
                    SjabloonID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNieuwSjabloon1), "SjabloonID")
                    ' For an Integer, comparing with Nothing is comparing with 0, so a template ID
                    ' of 0 counts as no template chosen.
                    If SjabloonID <> Nothing Then
                        sSql = " SELECT * FROM tblVoortgangsControleSjablonenWerkcodes WHERE GekoppeldeSjabloonID=" & SjabloonID & ""
                        Dim dtblSjabloon As New DataTable
                        _mainDatabase.GetData(sSql, dtblSjabloon)
                        If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))
                        ' A template without linked codes is reset to 0, so it falls through to
                        ' the "nothing chosen" message instead of refreshing.
                        If dtblSjabloon.Rows.Count = 0 Then SjabloonID = Nothing
                        For Each dRow As DataRow In dtblSjabloon.Rows
                            Werkcode = dRow.Item("Werkcode").ToString
                            ' GetValue returns the default "" when no matching row exists, so a
                            ' code is inserted only if the client does not have it yet for that
                            ' year. If a template holds A, B and C and A is already recorded, only
                            ' B and C are inserted.
                            If _mainDatabase.GetValue("Werkzaamheid", "tblProgress", "RelatieID=" & RelID & " AND Jaar=" & SelYear & " AND Werkzaamheid='" & Replace(Werkcode, "'", "''") & "'", "").ToString = "" Then
                                sSql = " INSERT INTO tblProgress (RelatieID, Jaar, Werkzaamheid) VALUES (" & RelID & ", " & SelYear & ", '" & Replace(Werkcode, "'", "''") & "')"
                                _mainDatabase.ExecSQL(sSql)
                                ' An error stops the loop, and rows inserted earlier in the loop
                                ' stay in tblProgress.
                                If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))
                            End If
                        Next dRow
                    End If
                Catch ex As Exception
                    ' A failure after a template was chosen is passed on to the outer handler.
                    If SjabloonID <> Nothing Then Throw
                End Try

            End If

            ' After a template run, Werkcode holds the last inserted code, so this message appears
            ' only when neither a code nor a template with codes was picked. Exit Try skips the
            ' refresh, but the popup is still closed and the cursor reset.
            If Werkcode = "" And SjabloonID = Nothing Then
                PMmisc.msgBoxInfo("Geen werkcode of sjabloon gekozen. De procedure heeft niets opgeslagen." & Environment.NewLine & Environment.NewLine & "Vul correcte waarden in en probeert u het daarna opnieuw.",
                                  MessageBoxButton.OK, Me)
                Exit Try
            End If

            ' Both lists are reloaded so that the new codes show up.
            VulGeselecteerdeWerkcodes()
            VulJaarWerkzaamhedenPerKlant()
            If lvwJaarWerkzaamheden.Items.Count > 0 Then lvwJaarWerkzaamheden.SelectedIndex = 0

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het opslaan van werkzaamheid." & Environment.NewLine & Environment.NewLine _
                    & " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." _
                    & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                    ex.Message, Me)
        End Try
        ' The popup is closed after success, after the info message and after an error alike.
        PopupJaarWerkcodesToevoegen.IsOpen = False
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Answering No leaves before the cursor changes and before anything is read. The statement
    ''' below deletes only the tblProgress row for this code, year and client.
    ''' </summary>
    Private Sub mnuWerkzaamheidVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim str1 As String = "U staat op het punt de geselecteerde werkzaamheid uit de voortgangscontrole van deze klant te verwijderen. Hiermee worden tevens alle afgevinkte deadlines van het geselecteerde jaar definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u door wilt gaan?"
        If PMmisc.msgBoxInfo(str1, MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            Dim Werkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarWerkzaamheden), "Werkcode")
            Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            Dim Jaar As Integer = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)
            ' The year comes from the combo text and the client from the selected RelatieID, so
            ' both selections must still be present when the menu item is clicked.
            Dim sSql As String = "" & " Delete FROM tblProgress WHERE Werkzaamheid='" & Replace(Werkcode, "'", "''") & "' AND Jaar=" & Jaar & " AND RelatieID=" & RelID & ""
            _mainDatabase.ExecSQL(sSql)
            If _mainDatabase.ErrorCount > 0 Then Throw New Exception(_mainDatabase.GetErrorText(1))

            ' After deleting, both lists are reloaded, and the first remaining row is selected if
            ' there is one.
            VulGeselecteerdeWerkcodes()
            VulJaarWerkzaamhedenPerKlant()
            If lvwJaarWerkzaamheden.Items.Count > 0 Then lvwJaarWerkzaamheden.SelectedIndex = 0
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het verwijderen van werkzaamheid." & Environment.NewLine & Environment.NewLine _
                    & " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." _
                    & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                    ex.Message, Me)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Fills both executor combos and then preselects the people currently stored in Verantw1 and
    ''' Verantw2. For the category "Audit Plan", only persons linked as 'Uitvoerder' in
    ''' tblGeleideAccControleVerantwoordelijken for this client and year are offered. Otherwise, all
    ''' staff are offered whose DatumUitDienst is empty or later than priv_sDagDatum.
    ''' </summary>
    Private Sub mnuWerkzaamheidWijzigen_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            Dim Categorie As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarWerkzaamheden), "Categorie").ToString
            Dim sSql As String = ""
            Dim dtblUitvoerder As DataTable = Nothing
            Dim dtblReviewer As DataTable = Nothing
            If Categorie <> "Audit Plan" Then
                sSql = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null Or (DatumUitDienst >'" & priv_sDagDatum & "')) ORDER BY NaamPersoneel"
            Else
                Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
                Dim Jaar As Integer = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)
                sSql = "" & " SELECT DISTINCT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " & " INNER JOIN tblPersoneelEigen ON tblGeleideAccControleVerantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID WHERE Jaar=" & Jaar & " AND RelatieID=" & RelID & " AND Type='Uitvoerder' ORDER BY NaamPersoneel"
            End If
            ' The same query is run twice into two separate tables, so each combo gets its own
            ' DataTable as DataContext.
            dtblUitvoerder = New DataTable
            dtblReviewer = New DataTable
            _mainDatabase.GetData(sSql, dtblUitvoerder)
            cmbUitvoerder1.DataContext = dtblUitvoerder
            cmbUitvoerder1.SelectedValuePath = dtblUitvoerder.Columns("PersoonID").ToString
            _mainDatabase.GetData(sSql, dtblReviewer)
            cmbUitvoerder2.DataContext = dtblReviewer
            cmbUitvoerder2.SelectedValuePath = dtblReviewer.Columns("PersoonID").ToString
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van personeelsgegevens." & Environment.NewLine & Environment.NewLine _
                & " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." _
                & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                ex.Message, Me)

            ' On a load failure the preselection and the popup are skipped, and the flow jumps to
            ' the cursor reset.
            GoTo Afsluiten
        End Try

        Try
            Dim RelID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVoortgangsKlanten), "RelatieID")
            Dim Jaar As Integer = CInt(CType(cmbJaren.SelectedItem, ComboBoxItem).Content.ToString)
            Dim Werkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarWerkzaamheden), "Werkcode")

            'Uitvoerder 1
            Try
                ' The stored person ID is converted to Integer. Any failure in the lookup or the
                ' conversion leaves the combo with no selection, through the Catch.
                Dim VerantwPersID As Integer = _mainDatabase.GetValue("Verantw1", "tblProgress", "Jaar=" & Jaar & " AND RelatieID=" & RelID & " AND Werkzaamheid='" & Replace(Werkcode, "'", "''") & "'")
                ' SelectedValue is matched against the PersoonID column set as SelectedValuePath
                ' above. An ID not found in the list gives no visible selection.
                cmbUitvoerder1.SelectedValue = VerantwPersID
            Catch ex As Exception
                cmbUitvoerder1.SelectedIndex = -1
            End Try
            'Uitvoerder 2
            Try
                Dim VerantwPersID2 As Integer = _mainDatabase.GetValue("Verantw2", "tblProgress", "Jaar=" & Jaar & " AND RelatieID=" & RelID & " AND Werkzaamheid='" & Replace(Werkcode, "'", "''") & "'")
                cmbUitvoerder2.SelectedValue = VerantwPersID2
            Catch ex As Exception
                cmbUitvoerder2.SelectedIndex = -1
            End Try

            ' Like the other popups, this one opens at the mouse and closes when the user clicks
            ' outside it.
            PopupUitvoerders.Placement = Primitives.PlacementMode.Mouse
            PopupUitvoerders.IsOpen = True
            PopupUitvoerders.StaysOpen = False
            cmbUitvoerder1.Focus()
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van uitvoerdersgegevens." & Environment.NewLine & Environment.NewLine _
                & " Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." _
                & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message,
                ex.Message, Me)
        End Try

' Reached both after a normal run and through the GoTo, so the wait cursor is always reset.
Afsluiten:
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Clears the first executor choice in the popup, leaving the combo with no person selected.
    ''' </summary>
    Private Sub cmdCleanUitvoerder1_Click(sender As Object, e As RoutedEventArgs)
        cmbUitvoerder1.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Clears the second executor choice in the same way.
    ''' </summary>
    Private Sub cmdCleanUitvoerder2_Click(sender As Object, e As RoutedEventArgs)
        cmbUitvoerder2.SelectedIndex = -1
    End Sub
#End Region

#End Region

End Class
