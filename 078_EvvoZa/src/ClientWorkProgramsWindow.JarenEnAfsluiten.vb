' Copies or deletes the newest-year work programme of every checked client in PMdtMain, and
' refreshes the parent windows when this window closes. In a copy, data moves from the header in
' tblGeleideAccControle to its sections in tblGeleideAccContrRubrieken, and then to the
' responsible persons in tblGeleideAccControleVerantwoordelijken. Source rows are read through
' readers on _secondaryDatabase, while inserts and key lookups run on _database. Both bulk
' handlers find the year with GetJongsteJaarUitKlantenView, show a progress dialog, reload the
' list through VulWPKlantenLijst, and then reselect the last client they handled.
' bApplyBBLeadsheetFilterJN decides which sections a filtered copy leaves out.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Data
Imports System.Data.Odbc
Imports BRANODEX
Imports System.ComponentModel
Imports PM.Classes
Imports SortableWPFGridView

Partial Public Class ClientWorkProgramsWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' For each checked client, copies the programme of the newest year to the year picked in
    ''' cmbKopieerAlleJarenNaar. Section insert errors are collected per client and shown once at
    ''' the end. Any other exception lands in the Catch and stops the remaining clients.
    ''' </summary>
    Private Sub cmdBevestigenAlleJarenKopieren_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        PopupKopierenAlleKlantenWPs.IsOpen = False

        Dim dlgInfo As New frmMsgBox
        dlgInfo.txtProcedureInfo.Text = "Werkprogramma's kopiëren"
        dlgInfo.txtMsg.Text = "Bezig met initialisatie..."
        ' The loop reads App.bProcedureCancel only before it starts each client, so a cancel takes
        ' effect between clients and never halfway through one.
        dlgInfo.cmdAnnuleren.Visibility = Visibility.Visible

        dlgInfo.Show()
        ' DoEvents lets the dialog paint before the long loop blocks the UI thread.
        PMmisc.DoEvents()

        Try

            ' Only rows whose Aangevinkt is True are copied; with none checked, the loop is
            ' skipped but the list is still reloaded below.
            Dim selRows = PMdtMain.Select("Aangevinkt=True")

            Dim klantID As Integer = 0
            Dim sFouten As String = ""

            For Each row As DataRow In selRows
                If App.bProcedureCancel Then
                    dlgInfo.txtMsg.Text = "Procedure afbreken..."
                    PMmisc.DoEvents()

                    Exit For
                End If
                ' doe iets met de huidige rij
                klantID = row("RelatieID")

                Dim KlantNaam As String = row("BedrijfsNaam").ToString

                ' A result of 0 means no year was found, and the client is skipped without a
                ' message.
                Dim jaar As Integer = GetJongsteJaarUitKlantenView(klantID)
                If jaar = 0 Then
                    Continue For
                End If

                Dim WPID As Integer = 0
                ' The target year is parsed from the selected ComboBoxItem's text on every pass;
                ' if nothing is selected, the exception ends the whole run through the Catch.
                Dim NieuwJaar As Integer = CInt(CType(cmbKopieerAlleJarenNaar.SelectedItem, ComboBoxItem).Content.ToString)
                Dim IDnew As Integer = 0
                ' Only the client's newest year is compared with the target; when they are equal,
                ' the client is skipped and only the progress text changes.
                If jaar = NieuwJaar Then ' gekozen jaar bestaat al
                    dlgInfo.txtMsg.Text = "Gekozen jaar bestaat al..."
                    PMmisc.DoEvents()
                Else
                    ' A client whose Vervallen flag is set in Klanten is skipped, again with only
                    ' a progress message.
                    If CBool(_database.GetValue("Vervallen", "Klanten", "RelatieID=" & klantID & "")) Then ' klant is inactief
                        dlgInfo.txtMsg.Text = "Klant '" & KlantNaam & "' is inactief..."
                        PMmisc.DoEvents()

                    Else
                        Dim strStmt As String = " SELECT * FROM tblGeleideAccControle WHERE (RelatieID=" & klantID & ") AND (Jaar=" & jaar & ")"
                        Dim reader As OdbcDataReader = _secondaryDatabase.GetReader(strStmt)

                        ' One new header is inserted for each source header row read, and WPID
                        ' ends up as the ID of the last one; with no rows, WPID stays 0.
                        While reader.Read
                            WPID = reader("ID")
                            strStmt = " INSERT INTO tblGeleideAccControle (RelatieID, Jaar) VALUES (" & klantID & ", " & NieuwJaar & ")"
                            _database.ExecSQL(strStmt)
                            ' Marks the client open in the audit plan window as changed so that
                            ' window knows its data differs.
                            If klantID = parentFormAuditPlanRelatieIDOpenstaandWP Then
                                parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                            End If


                        End While


                        reader.Close()

                        'New Id of tblGeleideAccControle
                        IDnew = _database.GetValue("ID", "tblGeleideAccControle", "Jaar=" & NieuwJaar & " AND RelatieID=" & klantID & "")

                        dlgInfo.txtMsg.Text = "Kopiëren werkprogramma van klant '" & KlantNaam & "'..."
                        PMmisc.DoEvents()

                        strStmt = " SELECT * FROM tblGeleideAccContrRubrieken WHERE (ID=" & WPID & ")"
                        reader = _secondaryDatabase.GetReader(strStmt)

                        While reader.Read
                            ' A section is copied when the filter checkbox is off, when the
                            ' section has no SubRubriekId, or when bApplyBBLeadsheetFilterJN
                            ' returns False, so True means the section is left out.
                            If Not chkBBfilter.IsChecked.GetValueOrDefault() OrElse reader("SubRubriekId").ToString = "" OrElse Not bApplyBBLeadsheetFilterJN(reader("SubRubriekId").ToString, klantID) Then
                                Dim RubriekID As Integer = 0
                                ' A NULL RubriekID is stored as 0 in the copy.
                                If Not reader("RubriekID") Is DBNull.Value Then
                                    RubriekID = CInt(reader("RubriekID"))
                                End If

                                Dim Instructie As String = ""
                                If Not reader("Instructie").ToString = "" Then
                                    ' Instructie and SubSubRubriekOmschrijving are passed through
                                    ' AP_OpsommingCarrierReturn and then AP_ASCIIconversie with
                                    ' False; the other text fields get only AP_ASCIIconversie with
                                    ' True.
                                    Instructie = FunctiesLocal.AP_OpsommingCarrierReturn(reader("Instructie").ToString)
                                    Instructie = FunctiesLocal.AP_ASCIIconversie(Instructie, False)
                                End If

                                Dim HoofdRubriekID As String = ""
                                If Not reader("HoofdRubriekId").ToString = "" Then
                                    HoofdRubriekID = FunctiesLocal.AP_ASCIIconversie(reader("HoofdRubriekId").ToString, True)
                                End If

                                Dim SubRubriekID As String = ""
                                If Not reader("SubRubriekId").ToString = "" Then
                                    SubRubriekID = FunctiesLocal.AP_ASCIIconversie(reader("SubRubriekId").ToString, True)
                                End If

                                Dim SubSubRubriekID As String = ""
                                If Not reader("SubSubRubriekId").ToString = "" Then
                                    SubSubRubriekID = FunctiesLocal.AP_ASCIIconversie(reader("SubSubRubriekId").ToString, True)
                                End If

                                Dim HoofdRubriekOmschrijving As String = ""
                                If Not reader("HoofdRubriekOmschrijving").ToString = "" Then
                                    HoofdRubriekOmschrijving = FunctiesLocal.AP_ASCIIconversie(reader("HoofdRubriekOmschrijving").ToString, True)
                                End If

                                Dim SubRubriekOmschrijving As String = ""
                                If Not reader("SubRubriekOmschrijving").ToString = "" Then
                                    SubRubriekOmschrijving = FunctiesLocal.AP_ASCIIconversie(reader("SubRubriekOmschrijving").ToString, True)
                                End If

                                Dim SubSubRubriekOmschrijving As String = ""
                                If Not reader("SubSubRubriekOmschrijving").ToString = "" Then
                                    SubSubRubriekOmschrijving = FunctiesLocal.AP_OpsommingCarrierReturn(reader("SubSubRubriekOmschrijving").ToString.Replace("'", ""))
                                    SubSubRubriekOmschrijving = FunctiesLocal.AP_ASCIIconversie(SubSubRubriekOmschrijving.Replace("'", ""), False)

                                End If

                                Dim RubriekSjabloon As String = ""
                                If Not reader("RubriekSjabloon").ToString = "" Then
                                    RubriekSjabloon = FunctiesLocal.AP_ASCIIconversie(reader("RubriekSjabloon").ToString, True)
                                End If

                                ' Each text value has its single quotes doubled so it fits inside
                                ' a SQL string literal; IDnew ties the section to the new header.
                                strStmt = " INSERT INTO tblGeleideAccContrRubrieken (ID, RubriekID, Instructie, HoofdRubriekId, SubRubriekId, SubSubRubriekId, HoofdRubriekOmschrijving, SubRubriekOmschrijving, SubSubRubriekOmschrijving, RubriekSjabloon) VALUES (" & IDnew & ", " & RubriekID & ", '" & Replace(Instructie, "'", "''") & "', '" & Replace(HoofdRubriekID, "'", "''") & "', '" & Replace(SubRubriekID, "'", "''") & "', '" & Replace(SubSubRubriekID, "'", "''") & "', '" & Replace(HoofdRubriekOmschrijving, "'", "''") & "', '" & Replace(SubRubriekOmschrijving, "'", "''") & "', '" & Replace(SubSubRubriekOmschrijving, "'", "''") & "', '" & Replace(RubriekSjabloon, "'", "''") & "')"
                                _database.ExecSQL(strStmt)
                                ' On an error, "client: message" is added to sFouten and this
                                ' section's responsible persons are skipped; the next section
                                ' still runs.
                                If _database.ErrorCount > 0 Then
                                    Dim strError As String = _database.GetErrorText(1)
                                    sFouten &= KlantNaam & ": " & strError & Environment.NewLine
                                    Continue While
                                End If

                                'hier moet nu ook de nieuwe RubriekID (voor ID=ID) uitgehaald worden
                                Dim RubriekIDnew As Integer = _database.GetValue("IDRubr", "tblGeleideAccContrRubrieken", "ID=" & IDnew & " AND SubSubRubriekId='" & Replace(SubSubRubriekID, "'", "''") & "' AND RubriekSjabloon='" & Replace(RubriekSjabloon, "'", "''") & "'")
                                ' The old section key selects the responsible persons linked to
                                ' the source section.
                                Dim RubriekIDoud As Integer = reader("IDRubr")

                                strStmt = " SELECT * FROM tblGeleideAccControleVerantwoordelijken WHERE (WPID=" & WPID & " AND InstructieID=" & RubriekIDoud & ")"
                                Dim dt As New DataTable
                                ' These rows are loaded into a DataTable through _database, while
                                ' the section reader on _secondaryDatabase stays open.
                                _database.GetData(strStmt, dt)
                                For Each verantwRow As DataRow In dt.Rows
                                    Dim PersoonID As Long = verantwRow("PersoonID")
                                    Dim Type As String = verantwRow("Type").ToString

                                    ' Each responsible person is re-linked to both the new header
                                    ' ID and the new section ID.
                                    strStmt = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, InstructieID, PersoonID, Type) VALUES (" & IDnew & ", " & RubriekIDnew & ", " & PersoonID & ", '" & Replace(Type, "'", "''") & "')"
                                    _database.ExecSQL(strStmt)
                                Next
                            End If
                        End While
                        reader.Close()

                        'hierna dus ook de WP verantwoordelijken (als die er zijn) in het WP overnemen
                        strStmt = " SELECT * FROM tblGeleideAccControleVerantwoordelijken WHERE (WPID=" & WPID & " AND InstructieID=0)"

                        reader = _secondaryDatabase.GetReader(strStmt)

                        While reader.Read
                            Dim PersoonID As Long = reader("PersoonID")
                            Dim Type As String = reader("Type").ToString

                            strStmt = " INSERT INTO tblGeleideAccControleVerantwoordelijken (WPID, PersoonID, Type) VALUES (" & IDnew & "," & PersoonID & ", '" & Replace(Type, "'", "''") & "')"
                            _database.ExecSQL(strStmt)
                        End While
                        reader.Close()

                    End If
                End If
            Next
            ' The cancel flag is reset here only on the normal path; after an exception it keeps
            ' its value.
            App.bProcedureCancel = False
            If sFouten <> "" Then PMmisc.msgBoxInfo(sFouten, MessageBoxButton.OK, Me)

            VulWPKlantenLijst()
            CountSelectedRecords()
            If Me.lvwWPklanten.Items.Count > 0 Then
                'Select the current client or, if it is not present, the first client
                PMmisc.SelectDataRowInListView(Me.lvwWPklanten, "RelatieID", klantID.ToString)
                If Me.lvwWPklanten.SelectedIndex = -1 Then
                    Me.lvwWPklanten.SelectedIndex = 0
                End If
                Me.lvwWPklanten.ScrollIntoView(Me.lvwWPklanten.Items(Me.lvwWPklanten.SelectedIndex))
            End If
        Catch ex As Exception
            PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
        End Try

        ' The dialog is closed after both success and a caught exception, because the Catch does
        ' not rethrow.
        dlgInfo.Close()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the newest-year programme of each checked client; any answer
    ''' other than No goes ahead.
    ''' </summary>
    Private Sub mnuJaarVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        If PMmisc.msgBoxInfo("U staat op het punt het jongste (of laatste) werkprogramma van de aangevinkte klant(en) te verwijderen. Hiermee worden tevens alle voor dat jaar geregistreerde instructies en gekoppelde activiteiten definitief uit de database verwijderd!" & Environment.NewLine &
                       Environment.NewLine &
                       "Let er ook op, dat - indien het laatst geregistreerde werkprogramma nog het enige in de lijst is - de betreffende klant daarmee geheel uit de lijst verdwijnt." & Environment.NewLine &
                       Environment.NewLine &
                       "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine &
                       Environment.NewLine &
                       "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then


            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Dim dlgInfo As New frmMsgBox
            dlgInfo.txtProcedureInfo.Text = "Jaar verwijderen"
            dlgInfo.txtMsg.Text = "Bezig met controleren en verwijderen..."

            dlgInfo.Show()
            PMmisc.DoEvents()

            Try
                Dim Jaar As Integer
                Dim RelatieID As Integer = 0
                For Each row As DataRow In PMdtMain.Rows
                    ' Aangevinkt is used directly as the condition, so its stored value must
                    ' convert to Boolean.
                    If row("Aangevinkt") Then
                        RelatieID = row("RelatieID")
                        If RelatieID = parentFormAuditPlanRelatieIDOpenstaandWP Then
                            parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd = True
                        End If
                        Jaar = GetJongsteJaarUitKlantenView(RelatieID)
                        If Jaar = 0 Then
                            Continue For
                        End If

                        ' Responsible persons are removed first, by the header ID, and then the
                        ' header row by client and year.
                        Dim iID As Integer = _database.GetValue("ID", "tblGeleideAccControle", "RelatieID=" & RelatieID & " AND Jaar=" & Jaar & "")
                        Dim strStmt As String = " DELETE FROM tblGeleideAccControleVerantwoordelijken WHERE WPID=" & iID & ""
                        _database.ExecSQL(strStmt)
                        ' A database error throws into the Catch, which stops the remaining
                        ' clients; deletions already done for earlier clients stay.
                        If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))
                        strStmt = " Delete FROM tblGeleideAccControle WHERE RelatieID=" & RelatieID & " AND Jaar=" & Jaar & ""
                        _database.ExecSQL(strStmt)
                        If _database.DbError() Then Throw New Exception(_database.GetErrorText(1))
                    End If
                Next

                VulWPKlantenLijst()

                If Me.lvwWPklanten.Items.Count > 0 Then
                    'Select the current client or, if it is not present, the first client
                    PMmisc.SelectDataRowInListView(Me.lvwWPklanten, "RelatieID", RelatieID.ToString)
                    If Me.lvwWPklanten.SelectedIndex = -1 Then
                        Me.lvwWPklanten.SelectedIndex = 0
                    End If
                    Me.lvwWPklanten.ScrollIntoView(Me.lvwWPklanten.Items(Me.lvwWPklanten.SelectedIndex))
                Else
                    ' With an empty list, the instruction tree and the client label are cleared so
                    ' nothing stale stays on screen.
                    Me.tvWerkinstructiesKlant.Items.Clear()
                    Me.lblKlant.Text = ""
                End If

            Catch ex As Exception
                PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
            End Try

            dlgInfo.Close()

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when all of these hold: the SubRubriekId exists in tblRubrieken with
    ''' BBLeadSheetJN set; the client has bb_bridge rows; the code has bb_LeadsheetSubCodes rows;
    ''' and none of the client's BridgeCodes equals a SubCode of that LeadsheetCode. For example,
    ''' with bridge rows and leadsheet rows present but no matching code, the result is True and the
    ''' copy leaves the section out.
    ''' </summary>
    Private Function bApplyBBLeadsheetFilterJN(ByVal sSubRubriekId As String, ByVal iRelatieID As Integer) As Boolean


        Dim sstrStmt As String = ""
        Dim dt As DataTable = Nothing
        Dim bBBleadsheetJN As Boolean = False
        ' The quote-escaped code is built once and reused in all three queries that filter on it.
        Dim sSubRubriekIdSql As String = Replace(sSubRubriekId, "'", "''")

        sstrStmt = " SELECT BBLeadSheetJN FROM tblRubrieken WHERE SubRubriekID='" & sSubRubriekIdSql & "'"

        dt = New DataTable
        _database.GetData(sstrStmt, dt)


        If dt.Rows.Count = 0 Then
            Return False ' no problem
        End If
        ' If several tblRubrieken rows match, the BBLeadSheetJN value of the last row decides.
        For Each row As DataRow In dt.Rows
            bBBleadsheetJN = row("BBLeadSheetJN")
        Next

        If Not bBBleadsheetJN Then
            Return False ' not a bb activity - no problem
        End If

        sstrStmt = " SELECT *  FROM bb_bridge WHERE CompanyID=" & iRelatieID & ""

        dt = New DataTable
        _database.GetData(sstrStmt, dt)

        If dt.Rows.Count = 0 Then
            Return False
        End If

        'get the corresponding bb bridge code
        ' check if this code is in the firms bb_bridge code
        sstrStmt = " select *  FROM bb_LeadsheetSubCodes WHERE LeadsheetCode='" & sSubRubriekIdSql & "'"

        dt = New DataTable
        _database.GetData(sstrStmt, dt)

        If dt.Rows.Count = 0 Then
            Return False
        End If

        ' check if the combination is not in bb bridcom bb leadsheetsubcodes 
        sstrStmt = " select *  FROM bb_bridge INNER JOIN bb_LeadsheetSubCodes ON bb_bridge.BridgeCode = bb_LeadsheetSubCodes.SubCode WHERE  CompanyID=" & iRelatieID & " AND LeadsheetCode='" & sSubRubriekIdSql & "'"

        dt = New DataTable
        _database.GetData(sstrStmt, dt)

        ' An empty join result means the client has no bridge code for this leadsheet, which is
        ' the only case that returns True.
        If dt.Rows.Count = 0 Then
            Return True
        End If
        Return False

    End Function


    Private Sub frmHelp()
        ' Opens the help topic for client work programmes through PMmisc.PM_ShowHelp.
        PMmisc.PM_ShowHelp("https://help.example/pm-record/audit-plan/handleiding-auditplan/werkprogrammas/klantenbeheer")
    End Sub

    Private Sub imgBBfilterinfo_MouseLeftButtonUp(sender As Object, e As Input.MouseButtonEventArgs)
        ' The popup opens at the mouse position, and because StaysOpen is False it closes on the
        ' next click outside it.
        popupInfo.Placement = Primitives.PlacementMode.Mouse
        popupInfo.IsOpen = True
        popupInfo.StaysOpen = False
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each parent window is refreshed in its own Try, so a missing or closed parent does not stop
    ''' the other refresh or the counter update below.
    ''' </summary>
    Private Sub frmKlantenWerkprogrammas_Closing(sender As Object, e As CancelEventArgs)

        Try
            If Me.parentFormAuditPlan.IsLoaded Then
                Me.parentFormAuditPlan.VulWerkprogramma()
                Me.parentFormAuditPlan.ShowInTaskbar = True
                Me.parentFormAuditPlan.Opacity = 1
            End If
        Catch ex As Exception

        End Try

        Try
            If Me.parentFormSelecties.IsLoaded Then
                Me.parentFormSelecties.VulComboAPJaarlijst()
                Me.parentFormSelecties.ShowInTaskbar = True
                Me.parentFormSelecties.Opacity = 1
            End If
        Catch ex As Exception

        End Try

        ' Lowers the shared count of open windows; when it reaches zero, the process is killed at
        ' once rather than shut down normally.
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            Dim myProc As [Process] = [Process].GetCurrentProcess()
            myProc.Kill()
        End If
    End Sub


End Class
