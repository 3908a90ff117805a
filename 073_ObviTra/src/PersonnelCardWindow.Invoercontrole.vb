' Tracks and validates unsaved edits on the personnel card across its employee record, contract,
' training, function and document tables. Row_Changed enables the four command buttons as soon as
' any of these tables holds pending changes, but ignores differences in the Foto and PaspoortScan
' columns of the employee record. CheckWijzigingenJN runs the same test and, if changes are
' pending, asks whether to save, discard or cancel. CheckValues collects error messages from every
' tab, lets the user veto overlapping function or contract periods, and returns False if anything
' is wrong. SetLaatsteEindDatumBijNieuweRegel uses CorrectLastEndDate to move existing end dates
' when a period is added, and the two CheckOverlap functions compare one date against every live
' row of a table.
Imports System.Windows
Imports System.Windows.Input

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

#Region "Module scoped variables"

#End Region

    ''' <summary>
    ''' Enables cmdOpslaan, cmdOpslaanEnSluiten, cmdHerstellen and cmdAnnuleren whenever any of the
    ''' five tables has pending changes. Nothing in this handler ever disables them.
    ''' </summary>
    Private Sub Row_Changed(sender As Object,
        e As DataRowChangeEventArgs)

        Dim dt As DataTable = PMdtMedewerkerRecord.GetChanges()

        If Not dt Is Nothing Then

            ' On the employee record only Modified rows are compared, so an Added or Deleted row
            ' there does not enable the buttons through this loop.
            For Each dr As DataRow In dt.Rows

                If (dr.RowState = DataRowState.Modified) Then

                    For Each dc As DataColumn In dt.Columns

                        ' A row counts only if some column other than Foto or PaspoortScan differs
                        ' between its Original and Current versions, so an image-only edit leaves
                        ' the buttons unchanged. Exit For leaves just the column loop, and the
                        ' outer loop still visits the remaining rows.
                        If Not dr(dc, DataRowVersion.Original).Equals(dr(dc, DataRowVersion.Current)) _
                            AndAlso dc.ColumnName <> "Foto" _
                            AndAlso dc.ColumnName <> "PaspoortScan" Then

                            Me.cmdOpslaan.IsEnabled = True
                            Me.cmdOpslaanEnSluiten.IsEnabled = True
                            Me.cmdHerstellen.IsEnabled = True
                            Me.cmdAnnuleren.IsEnabled = True

                            Exit For

                        End If

                    Next

                End If

            Next

        End If

        ' The other tables need no column comparison: any non-Nothing GetChanges result, including
        ' added or deleted rows, is enough to enable the buttons.
        dt = PMdtContractgegevens.GetChanges()

        If Not dt Is Nothing Then

            Me.cmdOpslaan.IsEnabled = True
            Me.cmdOpslaanEnSluiten.IsEnabled = True
            Me.cmdHerstellen.IsEnabled = True
            Me.cmdAnnuleren.IsEnabled = True

        End If

        dt = PMdtOpleidinggegevens.GetChanges()

        If Not dt Is Nothing Then

            Me.cmdOpslaan.IsEnabled = True
            Me.cmdOpslaanEnSluiten.IsEnabled = True
            Me.cmdHerstellen.IsEnabled = True
            Me.cmdAnnuleren.IsEnabled = True

        End If

        dt = PMdtFunctiegegevens.GetChanges()

        If Not dt Is Nothing Then

            Me.cmdOpslaan.IsEnabled = True
            Me.cmdOpslaanEnSluiten.IsEnabled = True
            Me.cmdHerstellen.IsEnabled = True
            Me.cmdAnnuleren.IsEnabled = True

        End If

        Try

            ' The ?. operator turns a Nothing PMdtDocs into a Nothing result, and any exception
            ' from this last check is swallowed by the empty Catch.
            dt = PMdtDocs?.GetChanges()

            If Not dt Is Nothing Then

                Me.cmdOpslaan.IsEnabled = True
                Me.cmdOpslaanEnSluiten.IsEnabled = True
                Me.cmdHerstellen.IsEnabled = True
                Me.cmdAnnuleren.IsEnabled = True

            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Returns False only when the user picks Cancel in the unsaved-changes prompt. Every other
    ''' path returns True, including one where an exception is caught by the empty Catch. ctrlName
    ''' only matters for the values "combo" and "menu".
    ''' </summary>
    Private Function CheckWijzigingenJN(Optional ByVal ctrlName As String = "") As Boolean

        Dim dr As DataRow
        Dim dc As DataColumn

        Dim dt As DataTable
        Dim bChanged As Boolean = False

        Try

            'Controle voor data in tblPersoneel.
            dt = PMdtMedewerkerRecord?.GetChanges()

            If Not dt Is Nothing Then

                For Each dr In dt.Rows

                    If (dr.RowState = DataRowState.Modified) Then

                        For Each dc In dt.Columns

                            If Not dr(dc, DataRowVersion.Original).Equals(dr(dc, DataRowVersion.Current)) _
                                AndAlso dc.ColumnName <> "Foto" _
                                AndAlso dc.ColumnName <> "PaspoortScan" Then

                                bChanged = True
                                Exit For

                            End If

                        Next

                    End If

                Next

            End If

            'In addition, check if this personnel member has related data in the tables tblFuncties, tblContractgegevens,
            'tblOpleidinggegevens and tblDocIn.
            If bChanged = False Then

                ' This is only consulted when the employee record showed no real column change.
                ' Each table is accessed with ?., so a Nothing table counts as unchanged, and
                ' OrElse stops at the first table with pending changes.
                If (Not PMdtContractgegevens?.GetChanges() Is Nothing) OrElse
                    (Not PMdtOpleidinggegevens?.GetChanges() Is Nothing) OrElse
                    (Not PMdtFunctiegegevens?.GetChanges() Is Nothing) OrElse
                        (Not PMdtDocs?.GetChanges() Is Nothing) Then

                    bChanged = True

                End If

            End If

            ' While pub_bWijzigingsCheckBeoordeeld is True the prompt is skipped and True is
            ' returned, whatever is pending. The Yes and No answers set the flag to True, and
            ' Cancel sets it back to False.
            If pub_bWijzigingsCheckBeoordeeld = False Then

                If bChanged = True Then

                    Dim result As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in de huidige personeelskaart, maar deze (nog) niet in de database vastgelegd." _
                                             & Environment.NewLine _
                                             & Environment.NewLine _
                                             & "Wilt u deze eerst opslaan, voordat u verder gaat?",
                                             MessageBoxButton.YesNoCancel, Me)

                    If result = System.Windows.Forms.DialogResult.Yes Then
                        pub_bWijzigingsCheckBeoordeeld = True
                        ' The check is marked as answered before the save handler runs, and
                        ' cmdOpslaan_Click receives Nothing for both sender and event arguments.
                        cmdOpslaan_Click(Nothing, Nothing)

                    ElseIf result = System.Windows.Forms.DialogResult.No Then

                        ' On No, VulPersoneelsKaart runs first for the "combo" and "menu" callers.
                        ' AcceptChanges is then called on the employee and contract tables only,
                        ' so those two report no changes afterwards, while the training, function
                        ' and document tables keep theirs.
                        If ctrlName = "combo" OrElse ctrlName = "menu" Then
                            VulPersoneelsKaart()
                        End If
                        PMdtMedewerkerRecord.AcceptChanges()
                        PMdtContractgegevens.AcceptChanges()
                        pub_bWijzigingsCheckBeoordeeld = True

                    ElseIf result = System.Windows.Forms.DialogResult.Cancel Then
                        pub_bWijzigingsCheckBeoordeeld = False
                        Return False
                    End If

                End If

            End If

        Catch
        Finally
            ' Finally runs on every exit, including the Return False on Cancel and a swallowed
            ' exception, so the arrow cursor and the cleared Mouse.OverrideCursor are always
            ' restored.
            Me.Cursor = Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Each problem found is prepended to sMessage, and the function returns False if any was
    ''' found. An overlap question answered No returns False at once, and messages gathered so far
    ''' are then never shown. Every failing check sets tbCtrl.SelectedIndex, and the checks run
    ''' roughly from tab 4 down to tab 0, so the last failure decides the tab. Example: a function
    ''' row without BeginDatum plus an empty Naam leaves tab 0 selected, with the Naam message
    ''' listed first.
    ''' </summary>
    Private Function CheckValues() As Boolean

        Dim sMessage As String = ""

        'Controle van gegevens t.b.v. de functieperiodes in de tabel tblFuncties.
        Try

            ' GetChanges returns Nothing when the table has no pending changes; reading Rows then
            ' throws, and the empty Catch skips the whole function block. Deleted rows are skipped
            ' because their Current values cannot be read.
            For Each dr As DataRow In Me.PMdtFunctiegegevens.GetChanges.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For

                If dr("BeginDatum") Is DBNull.Value Then
                    sMessage = "- Niet alle begindatums van functieperiodes zijn ingevuld. Doet u dit alsnog." & System.Environment.NewLine _
                                   & sMessage
                    tbCtrl.SelectedIndex = 4
                    Me.tabDienst.Focus()
                End If

                ' RowState Added is tested first, so OrElse never reads the Original version of a
                ' new row, which has none. For other rows the overlap test runs only when
                ' BeginDatum actually changed, and AndAlso shows the question only when an overlap
                ' was found.
                If Not dr("BeginDatum") Is DBNull.Value AndAlso (dr.RowState = DataRowState.Added OrElse
                    Not dr("BeginDatum", DataRowVersion.Original).Equals(dr("BeginDatum", DataRowVersion.Current))) Then

                    If CheckOverlap_EindDatums(dr("BeginDatum"), PMdtFunctiegegevens) _
                            AndAlso PMmisc.msgBoxInfo("De applicatie heeft overlappende functieperiodes vastgesteld." _
                                    & System.Environment.NewLine _
                                    & System.Environment.NewLine _
                                    & "Weet u zeker dat u de huidige gegevens wilt opslaan?",
                                            MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then

                        tbCtrl.SelectedIndex = 4
                        Me.tabDienst.Focus()

                        Return False

                    End If

                End If

                ' A new or edited end date is checked against open-ended periods through
                ' CheckOverlap_BeginDatums.
                If Not dr("EindDatum") Is DBNull.Value AndAlso (dr.RowState = DataRowState.Added OrElse
                    Not dr("EindDatum", DataRowVersion.Original).Equals(dr("EindDatum", DataRowVersion.Current))) Then

                    If CheckOverlap_BeginDatums(dr("EindDatum"), PMdtFunctiegegevens) _
                            AndAlso PMmisc.msgBoxInfo("De applicatie heeft overlappende functieperiodes vastgesteld." _
                                    & System.Environment.NewLine _
                                    & System.Environment.NewLine _
                                    & "Weet u zeker dat u de huidige gegevens wilt opslaan?",
                                            MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then

                        tbCtrl.SelectedIndex = 4
                        Me.tabDienst.Focus()

                        Return False

                    End If

                End If

                ' This check runs for every changed function row, whether or not its dates
                ' changed. An EindDatum later than dpDatumUitDienst adds a message but does not
                ' stop the loop.
                If Me.dpDatumUitDienst.SelectedDate IsNot Nothing Then

                    If Not dr("EindDatum") Is DBNull.Value Then

                        If CDate(dr("EindDatum")) > Me.dpDatumUitDienst.SelectedDate.Value Then

                            sMessage = "- De 'datum uit dienst' voor deze medewerker is vastgelegd en ligt vóór de einddatum van een functieperiode." _
                                & " Controleer de gegevens en pas deze zonodig aan." & System.Environment.NewLine _
                                & sMessage
                            tbCtrl.SelectedIndex = 4
                            Me.tabDienst.Focus()

                        End If

                    End If

                End If

            Next

        Catch ex As Exception

        End Try

        'Controle van gegevens t.b.v. de contractperiodes in de tabel tblContractgegevens.
        Try

            ' The same Nothing-from-GetChanges behaviour applies here: with no pending contract
            ' changes, the empty Catch skips the block.
            For Each dr As DataRow In Me.PMdtContractgegevens.GetChanges.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For
                ' ToString turns DBNull into an empty string, so a null ContractSoort,
                ' MedewerkerSoort or EntiteitID counts as missing.
                If dr("ContractSoort").ToString = "" OrElse dr("MedewerkerSoort").ToString = "" OrElse dr("EntiteitID").ToString = "" Then
                    sMessage = "- Niet alle gegevens m.b.t. een arbeidsovereenkomst zijn ingevuld. Doet u dit alsnog." & System.Environment.NewLine _
                               & sMessage
                    tbCtrl.SelectedIndex = 2
                    Me.tabContract.Focus()
                End If

                If dr("BeginDatum") Is DBNull.Value Then
                    sMessage = "- Niet alle begindatums van contractperiodes zijn ingevuld. Doet u dit alsnog." & System.Environment.NewLine _
                                   & sMessage
                    tbCtrl.SelectedIndex = 2
                    Me.tabContract.Focus()
                End If

                If Not dr("BeginDatum") Is DBNull.Value AndAlso (dr.RowState = DataRowState.Added OrElse
                    Not dr("BeginDatum", DataRowVersion.Original).Equals(dr("BeginDatum", DataRowVersion.Current))) Then

                    If CheckOverlap_EindDatums(dr("BeginDatum"), PMdtContractgegevens) _
                            AndAlso PMmisc.msgBoxInfo("De applicatie heeft overlappende contractperiodes vastgesteld." _
                                    & System.Environment.NewLine _
                                    & System.Environment.NewLine _
                                    & "Weet u zeker dat u de huidige gegevens wilt opslaan?",
                                            MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then

                        tbCtrl.SelectedIndex = 2
                        Me.tabContract.Focus()

                        Return False

                    End If

                End If

                ' Unlike the function block, the contract end-date overlap test is skipped once
                ' sMessage holds any message, including messages from the function block.
                If Not dr("EindDatum") Is DBNull.Value AndAlso (dr.RowState = DataRowState.Added OrElse
                    Not dr("EindDatum", DataRowVersion.Original).Equals(dr("EindDatum", DataRowVersion.Current))) _
                    AndAlso sMessage = "" Then

                    If CheckOverlap_BeginDatums(dr("EindDatum"), PMdtContractgegevens) _
                            AndAlso PMmisc.msgBoxInfo("De applicatie heeft overlappende contractperiodes vastgesteld." _
                                    & System.Environment.NewLine _
                                    & System.Environment.NewLine _
                                    & "Weet u zeker dat u de huidige gegevens wilt opslaan?",
                                            MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then

                        tbCtrl.SelectedIndex = 2
                        Me.tabContract.Focus()

                        Return False

                    End If

                End If

            Next

        Catch ex As Exception
        End Try

        ' The PersoneelsId "Admin" is exempt from this requirement and from the Naam requirement
        ' below.
        If Me.dpDatumInDienst.SelectedDate Is Nothing AndAlso Me.txtPersoneelsId.Text <> "Admin" Then
            sMessage = "- Het veld 'Datum in dienst' is niet ingevuld." & System.Environment.NewLine & sMessage
            tbCtrl.SelectedIndex = 2
            Me.tabDienst.Focus()
            Me.dpDatumInDienst.Focus()
        End If

        Try

            ' Both dates must be set before they are compared; a missing date only means this
            ' check does not apply.
            If Me.dpDatumUitDienst.SelectedDate IsNot Nothing AndAlso
                        Me.dpDatumInDienst.SelectedDate IsNot Nothing AndAlso
                            Me.dpDatumUitDienst.SelectedDate < Me.dpDatumInDienst.SelectedDate Then

                sMessage = "- De 'Datum uit dienst' valt vroeger in de tijd dan de 'Datum in dienst'." & System.Environment.NewLine & sMessage
                Me.tbCtrl.SelectedIndex = 2
                Me.tabDienst.Focus()
                Me.dpDatumUitDienst.Focus()

            End If

        Catch ex As Exception
        End Try

        Try

            Dim datumNU As DateTime = DateTime.Now

            ' SelectedDate is a Nullable DateTime. With no date chosen the comparison yields
            ' Nothing, which If treats as False, so an empty picker never fails these future-date
            ' checks.
            If Me.dpGeboortedatumPartner.SelectedDate > datumNU Then
                sMessage = "- De geboortedatum van de partner van dit personeelslid zou in de toekomst liggen?" & System.Environment.NewLine & sMessage
                tbCtrl.SelectedIndex = 1
                Me.tabNAW.Focus()
                Me.dpGeboortedatumPartner.Focus()
            End If

        Catch ex As Exception
        End Try

        Try

            Dim datumNU As DateTime = DateTime.Now

            If Me.dpDatumOverlijdenPartner.SelectedDate > datumNU Then
                sMessage = "- U kent reeds de toekomstige overlijdensdatum van de partner van dit personeelslid?" & System.Environment.NewLine & sMessage
                tbCtrl.SelectedIndex = 1
                Me.tabNAW.Focus()
                Me.dpDatumOverlijdenPartner.Focus()
            End If

        Catch ex As Exception
        End Try

        ' BSN values are validated only when filled in, and both use CheckSofinummer with "NL".
        If Me.txtSofinummerPartner.Text <> "" AndAlso CheckSofinummer(Me.txtSofinummerPartner.Text, "NL") = False Then
            sMessage = "- Het BSN-nummer van de partner van de medewerker bevat een onjuiste waarde." & System.Environment.NewLine & sMessage
            Me.tbCtrl.SelectedIndex = 1
            Me.tabNAW.Focus()
            Me.txtSofinummerPartner.Focus()
        End If

        ' Gender is required only when chkPartner is checked. IsChecked is nullable, so an
        ' indeterminate box makes the comparison Nothing and this check is not triggered.
        If Me.chkPartner.IsChecked = True AndAlso Me.chkManPartner.IsChecked = False AndAlso
                Me.chkVrouwPartner.IsChecked = False Then

            sMessage = "- Het geslacht van de partner is niet aangegeven." & System.Environment.NewLine & sMessage
            tbCtrl.SelectedIndex = 1

        End If

        Try

            Dim datumNU As DateTime = DateTime.Now

            If Me.dpGeboorteDatum.SelectedDate > datumNU Then
                sMessage = "- De geboortedatum van dit personeelslid zou in de toekomst liggen?" & System.Environment.NewLine & sMessage
                tbCtrl.SelectedIndex = 0
                Me.tabNAW.Focus()
                Me.dpGeboorteDatum.Focus()
            End If

        Catch ex As Exception
        End Try

        Try

            Dim datumNU As DateTime = DateTime.Now

            If Me.dpDatumOverlijden.SelectedDate > datumNU Then
                sMessage = "- U kent reeds de toekomstige overlijdensdatum van dit personeelslid?" & System.Environment.NewLine & sMessage
                tbCtrl.SelectedIndex = 0
                Me.tabNAW.Focus()
                Me.dpDatumOverlijden.Focus()
            End If

        Catch ex As Exception
        End Try

        If Me.txtNaamPersoneel.Text = "" AndAlso Me.txtPersoneelsId.Text <> "Admin" Then
            sMessage = "- Het veld 'Naam' is niet ingevuld." & System.Environment.NewLine & sMessage
            tbCtrl.SelectedIndex = 0
            Me.tabNAW.Focus()
            Me.txtNaamPersoneel.Focus()
        End If

        ' Because of ElseIf, ASCIIfout only tests a non-empty ID, so at most one of these two
        ' messages appears.
        If Me.txtPersoneelsId.Text = "" Then
            sMessage = "- Het veld 'PersoneelsID' mag geen lege waarde bevatten." & System.Environment.NewLine & sMessage
            tbCtrl.SelectedIndex = 0
            Me.tabNAW.Focus()
            Me.txtPersoneelsId.Focus()
        ElseIf FunctiesLocal.ASCIIfout(Me.txtPersoneelsId.Text) Then
            sMessage = "- Het veld 'PersoneelsID' bevat onjuiste ASCII-tekens. Gebruik alleen een combinatie van gewone letters en cijfers, géén bijzondere tekens of punten!" & System.Environment.NewLine & sMessage
            tbCtrl.SelectedIndex = 0
            Me.tabNAW.Focus()
            Me.txtPersoneelsId.Focus()
        End If

        ' The duplicate lookup runs only when the ID differs from sPersoneelsID, so an unchanged
        ' ID is not matched against its own record. Single quotes are doubled so the value stays
        ' inside the SQL string literal.
        If sPersoneelsID <> Me.txtPersoneelsId.Text AndAlso _database.GetCount("PersoonID", "tblPersoneelEigen",
                "PersoneelsId='" & Me.txtPersoneelsId.Text.Replace("'", "''") & "'") > 0 Then

            sMessage = "- De waarde in het veld 'PersoneelsID' komt reeds voor in de database!" & System.Environment.NewLine & sMessage
            tbCtrl.SelectedIndex = 0
            Me.tabNAW.Focus()
            Me.txtPersoneelsId.Focus()
        End If

        If Me.txtSofinummer.Text <> "" AndAlso CheckSofinummer(Me.txtSofinummer.Text, "NL") = False Then
            sMessage = "- Het BSN-nummer van de medewerker bevat een onjuiste waarde." & System.Environment.NewLine & sMessage
            Me.tbCtrl.SelectedIndex = 0
            Me.tabNAW.Focus()
            Me.txtSofinummer.Focus()
        End If

        ' All collected messages are shown in one box together with the not-saved note.
        If sMessage <> "" Then
            PMmisc.msgBoxInfo(sMessage & System.Environment.NewLine _
                                     & System.Environment.NewLine _
                                     & "Uw wijzigingen worden NIET opgeslagen.",
                                     MessageBoxButton.OK, Me)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' For each Added row whose BeginDatum is not today, this passes the day before that begin to
    ''' CorrectLastEndDate for the full table. GetChanges returns a separate table, so rewriting
    ''' rows of dt does not disturb this loop. Dates are compared as dd-MM-yy strings, so only day,
    ''' month and two-digit year count.
    ''' </summary>
    Private Sub SetLaatsteEindDatumBijNieuweRegel(ByVal dt As DataTable)

        Dim dtNieuwLijst As DataTable = dt.GetChanges()
        Dim dEindDatum As DateTime = Nothing

        If Not dtNieuwLijst Is Nothing Then
            For Each dr As DataRow In dtNieuwLijst.Rows
                If dr.RowState = DataRowState.Added Then
                    ' Example: if today is day D and a new row begins on D+5, dEindDatum becomes
                    ' D+4 and every existing row ending on D-1 is moved to D+4. A new row
                    ' beginning on D itself changes nothing. With several added rows, only the
                    ' first qualifying one has an effect, because the rewritten rows no longer end
                    ' on D-1.
                    If CDate(dr("BeginDatum")).ToString("dd-MM-yy") <> Date.Now.ToString("dd-MM-yy") Then
                        dEindDatum = CDate(dr("BeginDatum")).AddDays(-1)
                        CorrectLastEndDate(dEindDatum, dt)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Only rows that are neither Added nor Deleted, with a non-null EindDatum equal to yesterday
    ''' by day, month and two-digit year, receive dDate.
    ''' </summary>
    Private Sub CorrectLastEndDate(ByVal dDate As DateTime, ByVal dt As DataTable)

        For Each dr As DataRow In dt.Rows

            If dr.RowState <> DataRowState.Added AndAlso dr.RowState <> DataRowState.Deleted Then

                If Not dr("EindDatum") Is DBNull.Value Then

                    Dim dValue As DateTime = CDate(dr("EindDatum"))

                    If dValue.ToString("dd-MM-yy") = Date.Now.AddDays(-1).ToString("dd-MM-yy") Then
                        dr("EindDatum") = dDate
                    End If

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns True if some non-deleted row is open-ended (no EindDatum) and begins on or before
    ''' dDate. Example: an open row beginning on day 10 gives True for end date 20 and False for end
    ''' date 5. The row that supplied dDate has an EindDatum, so it never matches itself.
    ''' </summary>
    Private Function CheckOverlap_BeginDatums(ByVal dDate As DateTime, ByVal dataTable As DataTable) As Boolean

        Dim dt As DataTable = dataTable
        Dim dr As DataRow

        For Each dr In dt.Rows

            If dr.RowState <> DataRowState.Deleted AndAlso dr("EindDatum") Is DBNull.Value Then
                If Not dr("BeginDatum") Is DBNull.Value Then

                    If CDate(dr("BeginDatum")) <= dDate Then
                        Return True
                    End If

                End If
            End If

        Next dr

        Return False

    End Function

    ''' <summary>
    ''' Returns True if some non-deleted row ends on or after dDate and its BeginDatum is null or
    ''' differs from dDate. The begin test excludes the row that supplied dDate, and also any other
    ''' row starting on the same day. Example: a row spanning days 1 to 31 gives True for begin 15
    ''' and False for begin 32. A row's begin is not compared with dDate, so a period lying wholly
    ''' after dDate also counts.
    ''' </summary>
    Private Function CheckOverlap_EindDatums(ByVal dDate As DateTime, ByVal dataTable As DataTable) As Boolean

        Dim dt As DataTable = dataTable
        Dim dr As DataRow

        For Each dr In dt.Rows

            If dr.RowState <> DataRowState.Deleted AndAlso Not dr("EindDatum") Is DBNull.Value Then

                If CDate(dr("EindDatum")) >= dDate Then
                    If dr("BeginDatum") Is DBNull.Value OrElse CDate(dr("BeginDatum")) <> dDate Then
                        Return True
                    End If
                End If

            End If

        Next dr

        Return False

    End Function

End Class
