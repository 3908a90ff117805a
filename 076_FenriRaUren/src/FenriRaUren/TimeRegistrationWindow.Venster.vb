' Part of the WPF window where one employee's work is registered day by day for a single week.
' InitieerVenster loads everything for the week held in priv_iJaar and priv_iWeekNummer: the
' Monday date, the header, the week dates, contract hours, blocked days, registered hours and
' today's selection. The week-stepping, new-row, type-choice and list-selection handlers first
' call CheckOpNweRegelDoorgaanJN and go on only when it returns True. Day tiles and day-block
' checkboxes pass their own controls, plus a Monday-first index or that day's date, to shared
' helpers. Deleting rows, choosing a client and changing the date all work against the database
' through _database.
Imports BRANODEX.Domain.Queries
Imports BRANODEX.Domain.Exceptions
Imports BRANODEX.Services
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Media.Color
Imports System.Windows.Input
Imports FenriRaUren.Miscellaneous

Namespace FenriRaUren
Partial Class TimeRegistrationWindow
    Inherits System.Windows.Window


#Region "Variable region"

#End Region

    ''' <summary>
    ''' Each loading step runs in its own Try, so a failing query is logged and shown and the later
    ''' steps still run. The Monday lookup comes first because priv_dGekozenDatum is set from it.
    ''' </summary>
    Private Sub InitieerVenster()
        Try
            ' Reads column Van from DatumTabel13 for this year and week, e.g. the filter
            ' "Jaar=<year> AND Week=5". CDate throws on an empty result, so priv_dDagDatumMa then
            ' keeps its previous value.
            priv_dDagDatumMa = CDate(_database.GetValue("Van", "DatumTabel13", "Jaar=" & priv_iJaar & " AND Week=" & priv_iWeekNummer))
            ' The chosen date is reset to the Monday of the loaded week every time the week is
            ' (re)loaded.
            priv_dGekozenDatum = priv_dDagDatumMa
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens ophalen van datum maandag.", ex.ToString(), Me)
        End Try

        Try
            Dim sNaamPersoneel As String
            ' ToString is applied to the looked-up value, so a missing employee row raises an
            ' exception that lands in the Catch below, and the header keeps its old title.
            sNaamPersoneel = _database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonId).ToString
            dHeader.Title = "Dagregistraties van " & sNaamPersoneel & " in week " & priv_iWeekNummer.ToString & ", " & priv_iJaar.ToString
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens ophalen van personeelsnaam.", ex.ToString(), Me)
        End Try
        Try
            GetWeekDatums()
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens ophalen van weekdatums.", ex.ToString(), Me)
        End Try

        Try
            CountContractUrenMedewerker()
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens ophalen van contracturen medewerker.", ex.ToString(), Me)
        End Try

        Try
            GetBlokkadeDagen()
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens ophalen van blokkadedagen.", ex.ToString(), Me)
        End Try

        Try
            CountGeregistreerdeUren()
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens ophalen van geregeistreerde uren.", ex.ToString(), Me)
        End Try

        Try
            SelecteerVandaag()
        Catch ex As Exception
            LoggingService.Current.Log(ex)
            BRANODEX.CompositeControls.Show.Dialog.Error("Fout opgetreden tijdens het selecteren van de huidige dag.", ex.ToString(), Me)
        End Try
    End Sub

    ''' <summary>
    ''' Steps back one week after the pending-row check, then reloads the whole window for the new
    ''' week.
    ''' </summary>
    Private Sub btnVorige_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpNweRegelDoorgaanJN() = True Then
            Dim laatsteWeekNummer As Integer = 0
            BRANODEX.Services.DateService.GetWeekNumber(Date.Now, Nothing, laatsteWeekNummer)

            ' Week 1 wraps to the highest week that DatumTabel13 holds for the previous year. The
            ' year is decremented before GetMax, so the lookup uses the new year.
            If priv_iWeekNummer <> 1 Then
                priv_iWeekNummer -= 1
            Else
                priv_iJaar -= 1
                priv_iWeekNummer = CInt(_database.GetMax("Week", "DatumTabel13", "Jaar=" & priv_iJaar))
            End If
            InitieerVenster()
        End If
    End Sub

    ''' <summary>
    ''' Steps forward one week after the pending-row check, then reloads the window.
    ''' </summary>
    Private Sub btnVolgende_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpNweRegelDoorgaanJN() = True Then
            ' The last week is read for the current year before the increment. With a maximum of
            ' 52, week 52 becomes 53, which exceeds 52, so the window moves to week 1 of the next
            ' year.
            Dim laatsteWeekNummer As Integer = CInt(_database.GetMax("Week", "DatumTabel13", "Jaar=" & priv_iJaar))

            priv_iWeekNummer += 1
            If priv_iWeekNummer > laatsteWeekNummer Then
                priv_iJaar += 1
                priv_iWeekNummer = 1
            End If
            InitieerVenster()
        End If
    End Sub

    Private Sub cmdGoToVandaag_Click(sender As Object, e As RoutedEventArgs)
        ' Today's date and the week and year fields are passed to DateService.GetWeekNumber, and
        ' the window is reloaded for whatever week they hold afterwards. Unlike the arrow buttons,
        ' there is no pending-row check here.
        BRANODEX.Services.DateService.GetWeekNumber(Date.Now.Date, priv_iWeekNummer, priv_iJaar)
        InitieerVenster()
    End Sub

    Private Sub imgPersoneel_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' The popup opens at the mouse position. StaysOpen False lets it close on the next click
        ' outside it, and the large image reuses the thumbnail's source.
        PopupFoto.Placement = Controls.Primitives.PlacementMode.Mouse
        PopupFoto.IsOpen = True
        PopupFoto.StaysOpen = False
        imgPhotoLarge.Source = imgPersoneel.Source
    End Sub

    Private Sub expLegenda_Collapsed(sender As Object, e As RoutedEventArgs)
        If expLegenda.IsExpanded = False Then
            ' The collapsed height leaves room only for the expander header. The IsExpanded test
            ' guards against the event firing out of step with the state.
            expLegenda.Height = 32
        End If
    End Sub

    Private Sub expLegenda_Expanded(sender As Object, e As RoutedEventArgs)
        If expLegenda.IsExpanded = True Then
            ' The expanded height of 353 is fixed, so the legend content must fit inside it.
            expLegenda.Height = 353
        End If
    End Sub

    Private Sub grdMa_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Each day tile passes its highlight rectangle and a day index from 1 (Monday) to 7
        ' (Sunday).
        SelecteerGekozenDatum(recMa, 1)
    End Sub

    Private Sub grdDi_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        SelecteerGekozenDatum(recDi, 2)
    End Sub

    Private Sub grdWo_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        SelecteerGekozenDatum(recWo, 3)
    End Sub

    Private Sub grdDo_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        SelecteerGekozenDatum(recDo, 4)
    End Sub

    Private Sub grdVr_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        SelecteerGekozenDatum(recVr, 5)
    End Sub

    Private Sub grdZa_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        SelecteerGekozenDatum(recZa, 6)
    End Sub

    Private Sub grdZo_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        SelecteerGekozenDatum(recZo, 7)
    End Sub

    Private Sub chkMaBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        ' Each day checkbox passes its own checkbox, its day check control, its block grid and
        ' that day's date to BlokkeerDag, always with True and "Geaccordeerd". The single-day
        ' handlers do not call GetBlokkadeDagen afterwards.
        BlokkeerDag(chkMaBlokkade, MondayCheck, grdMaBlokkade, priv_dDagDatumMa, True, sAccordering)
    End Sub

    Private Sub chkDiBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        BlokkeerDag(chkDiBlokkade, TuesdayCheck, grdDiBlokkade, priv_dDagDatumDi, True, sAccordering)
    End Sub

    Private Sub chkWoBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        BlokkeerDag(chkWoBlokkade, WednesdayCheck, grdWoBlokkade, priv_dDagDatumWo, True, sAccordering)
    End Sub

    Private Sub chkDoBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        BlokkeerDag(chkDoBlokkade, ThursdayCheck, grdDoBlokkade, priv_dDagDatumDo, True, sAccordering)
    End Sub

    Private Sub chkVrBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        BlokkeerDag(chkVrBlokkade, FridayCheck, grdVrBlokkade, priv_dDagDatumVr, True, sAccordering)
    End Sub

    Private Sub chkZaBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        BlokkeerDag(chkZaBlokkade, SaturdayCheck, grdZaBlokkade, priv_dDagDatumZa, True, sAccordering)
    End Sub

    Private Sub chkZoBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim sAccordering As String = "Geaccordeerd"
        BlokkeerDag(chkZoBlokkade, SundayCheck, grdZoBlokkade, priv_dDagDatumZo, True, sAccordering)
    End Sub

    Private Sub chkWeekBlokkade_Click(sender As Object, e As RoutedEventArgs)
        Dim i As Integer
        Dim dDagDatum As Date = Nothing
        Dim sAccordering As String = "Geaccordeerd"

        ' For index 1 to 7, the matching day date is picked first and then passed with that day's
        ' controls. The result is the same as clicking all seven day checkboxes in order, Monday
        ' first.
        For i = 1 To 7
            If i = 1 Then dDagDatum = priv_dDagDatumMa
            If i = 2 Then dDagDatum = priv_dDagDatumDi
            If i = 3 Then dDagDatum = priv_dDagDatumWo
            If i = 4 Then dDagDatum = priv_dDagDatumDo
            If i = 5 Then dDagDatum = priv_dDagDatumVr
            If i = 6 Then dDagDatum = priv_dDagDatumZa
            If i = 7 Then dDagDatum = priv_dDagDatumZo

            If i = 1 Then BlokkeerDag(chkMaBlokkade, MondayCheck, grdMaBlokkade, dDagDatum, True, sAccordering)
            If i = 2 Then BlokkeerDag(chkDiBlokkade, TuesdayCheck, grdDiBlokkade, dDagDatum, True, sAccordering)
            If i = 3 Then BlokkeerDag(chkWoBlokkade, WednesdayCheck, grdWoBlokkade, dDagDatum, True, sAccordering)
            If i = 4 Then BlokkeerDag(chkDoBlokkade, ThursdayCheck, grdDoBlokkade, dDagDatum, True, sAccordering)
            If i = 5 Then BlokkeerDag(chkVrBlokkade, FridayCheck, grdVrBlokkade, dDagDatum, True, sAccordering)
            If i = 6 Then BlokkeerDag(chkZaBlokkade, SaturdayCheck, grdZaBlokkade, dDagDatum, True, sAccordering)
            If i = 7 Then BlokkeerDag(chkZoBlokkade, SundayCheck, grdZoBlokkade, dDagDatum, True, sAccordering)
        Next
        ' The block state is re-read once after all seven days have been processed.
        GetBlokkadeDagen()
    End Sub

    Private Sub lvwUren_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        ' The force-edit flag is cleared on every selection change before the check. If the user
        ' declines, the newly selected record is not loaded into the edit fields.
        priv_bForceerBewerkingBijGeaccordeerdJN = False
        If CheckOpNweRegelDoorgaanJN() = False Then
            Exit Sub
        End If
        GetSelectedRecord()
    End Sub

    Private Sub cmdBtnNew_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpNweRegelDoorgaanJN() = True Then
            ' The new row's type follows the list filter: All or Direct gives direct hours,
            ' Indirect gives indirect hours and Stuks gives pieces. With no filter checked, the
            ' type radios stay as they are.
            If optAlles.IsChecked = True OrElse optDirecteUren.IsChecked = True Then
                chkDirecteUren.IsChecked = True
            ElseIf optIndirecteUren.IsChecked = True Then
                chkIndirecteUren.IsChecked = True
            ElseIf optStuks.IsChecked = True Then
                chkStuks.IsChecked = True
            End If
            GetNieuweRegel()
        End If
    End Sub

    Private Sub cmdBtnNewIndirect_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpNweRegelDoorgaanJN() = True Then
            ' If the current filter would hide an indirect row (Stuks or Direct), the filter
            ' switches to All and the list is refiltered before the new row is made.
            If optStuks.IsChecked = True OrElse optDirecteUren.IsChecked = True Then
                optAlles.IsChecked = True
                FilterLijst()
            End If
            chkIndirecteUren.IsChecked = True
            GetNieuweRegel()
        End If
    End Sub

    Private Sub cmdBtnNewDirect_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpNweRegelDoorgaanJN() = True Then
            ' Same as for indirect rows: a Stuks or Indirect filter is widened to All first, so
            ' the new direct row stays visible.
            If optStuks.IsChecked = True OrElse optIndirecteUren.IsChecked = True Then
                optAlles.IsChecked = True
                FilterLijst()
            End If
            chkDirecteUren.IsChecked = True
            GetNieuweRegel()
        End If
    End Sub

    Private Sub cmdBtnNewArtikelen_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpNweRegelDoorgaanJN() = True Then
            ' An hours-only filter is widened to All before a pieces row is created, so the new
            ' row is shown.
            If optDirecteUren.IsChecked = True OrElse optIndirecteUren.IsChecked = True Then
                optAlles.IsChecked = True
                FilterLijst()
            End If
            chkStuks.IsChecked = True
            GetNieuweRegel()
        End If
    End Sub

    Private Sub grdVerwijderen_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        ' Only an explicit No cancels the delete. Any other dialog result goes on with the
        ' deletion.
        Dim svarKeuzeVerwijderen As Forms.DialogResult = PMmisc.msgBoxInfo("Waarschuwing: u kunt deze handeling achteraf NIET meer ongedaan maken!" & Environment.NewLine &
         Environment.NewLine & "Weet u zeker, dat u de geselecteerde registratie wilt verwijderen?", MessageBoxButton.YesNo, Me)
        If svarKeuzeVerwijderen = Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The wait cursor is forced for the whole window. The Finally below restores it even when
        ' the delete throws, although the exception itself still propagates, because this Try has
        ' no Catch.
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try

        Dim iRecordId As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID"))
        ' Removes the selected row together with every row whose BasisregistratieID points at it,
        ' so rows based on this registration disappear too.
        Dim sSQL As String = " DELETE FROM tblDagregistraties WHERE ID=" & iRecordId & " OR BasisregistratieID=" & iRecordId
        _database.ExecSQL(sSQL)

        Try
            ' A failing list refresh is ignored, so the hour totals and the parent window are
            ' still updated.
            GetDagregelsQuery()
        Catch ex As Exception
            'doe niks
        End Try
        CountGeregistreerdeUren()

        If parentFormUrenReg IsNot Nothing Then
            ' The owning week overview, when set, is refreshed so its totals match after the
            ' delete.
            parentFormUrenReg.VulWeekGegevens()
        End If

        Finally
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    Private Sub chkDirecteUren_Click(sender As Object, e As RoutedEventArgs)
        ' Shared click handler for the three registration-type radios: chkDirecteUren,
        ' chkIndirecteUren and chkStuks.
        Dim chk As Controls.RadioButton = Nothing

        If CheckOpNweRegelDoorgaanJN() = True Then
            ' The radio that is checked now is captured before CleanWindow and checked again after
            ' it, so the user's choice drives GenerateNieuweRegel.
            If chkDirecteUren.IsChecked = True Then
                chk = chkDirecteUren
            ElseIf chkIndirecteUren.IsChecked = True Then
                chk = chkIndirecteUren
            Else
                chk = chkStuks
            End If
            CleanWindow()
            chk.IsChecked = True
            GenerateNieuweRegel()
        Else
            ' If the user declines, the radios are set back to the current row's type. Any type
            ' other than indirect or direct hours maps to Stuks.
            If priv_RegistratieTypeValue = RegistratieType.UrenIndirectRegel Then
                chkIndirecteUren.IsChecked = True
            ElseIf priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                chkDirecteUren.IsChecked = True
            Else
                chkStuks.IsChecked = True
            End If
        End If
    End Sub

    Private Sub dpDatum_SelectedDateChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        ' A cleared picker gives a Nothing comparison, which If treats as False, so nothing
        ' happens. Resetting the picker below re-enters this handler with the chosen date, which
        ' makes it a no-op.
        If dpDatum.SelectedDate <> priv_dGekozenDatum Then
            Dim sSQLDatum As String = ""
            Dim sSQL As String = ""

            sSQLDatum = PMfuncties.sGetQueryDatumString(dpDatum.SelectedDate.Value)
            ' A day counts as approved when an approval row exists for this person and date with
            ' either the employee's or the manager's date filled in.
            sSQL = "SELECT * FROM tblDagaccorderingen WHERE PersoonID=" & pub_iPersoonId & " AND Datum='" &
                sSQLDatum & "' AND (DatumPersoon Is Not Null OR DatumManager Is Not Null)"

            Dim dRow As DataRow = _database.GetRecord(sSQL)

            Dim sBerichtAlGeaccordeerd As String = ""
            If dRow IsNot Nothing Then
                If dRow("DatumPersoon") IsNot DBNull.Value Then
                    sBerichtAlGeaccordeerd = "geaccordeerd door medewerk(st)er " & priv_sPersoneelsID & " op " & CDate(dRow("DatumPersoon")).ToString("d-MM-yyyy")
                End If
                If dRow("DatumManager") IsNot DBNull.Value Then
                    ' This tests that the text is not empty, so the newline separates the two
                    ' parts only when both an employee and a manager approval exist.
                    If sBerichtAlGeaccordeerd = "" = False Then
                        sBerichtAlGeaccordeerd &= Environment.NewLine
                    End If
                    ' The manager's PersoneelsID is looked up through ManagerID. Both approval
                    ' dates are shown as d-MM-yyyy.
                    sBerichtAlGeaccordeerd &= "geaccordeerd door manager " & _database.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & CInt(dRow("ManagerID"))).ToString & " op " & CDate(dRow("DatumManager")).ToString("d-MM-yyyy")
                End If
                PMmisc.msgBoxInfo("De door u gekozen datum is " & sBerichtAlGeaccordeerd & "." & Environment.NewLine & Environment.NewLine &
                    "Aan een geaccordeerde dag mogen geen registraties worden toegevoegd. Kies daarom een andere datum of laat de oorspronkelijke registratiedatum ongewijzigd.",
                    MessageBoxButton.OK, Me)
                ' The picker falls back to the previously chosen date, and no appointment lookup
                ' is done for the rejected date.
                dpDatum.SelectedDate = priv_dGekozenDatum
                Exit Sub
            End If

            ' The caller's name is passed along to GetAfspraakID.
            GetAfspraakID("dpDatum_SelectedDateChanged")
        End If
    End Sub

    Private Sub imgKlantInfo_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        ' Any exception here, including one from reading the selected client, is ignored, so the
        ' info dialog simply does not open.
        Try
            Dim KlantID As Integer
            KlantID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID"))

            ' The relation info dialog is opened modally for the RelatieID of the selected client
            ' row.
            Dim dialogResultFromKlantenQuery = New BRANODEX.frmRelatieInfo With {.pub_iRelatieID = KlantID}

            dialogResultFromKlantenQuery.ShowDialog()
        Catch ex As Exception
            'niets doen
        End Try
    End Sub

    Private Sub imgKlantZoeken_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim dialoogResultZoekRelatie As BRANODEX.CompositeControls.ZoekRelatie
            dialoogResultZoekRelatie = New BRANODEX.CompositeControls.ZoekRelatie

            ' Limits the search to private persons or to organisations, according to the window's
            ' client type, and locks the kind filter. With any other client type, those three
            ' settings are left at the dialog's defaults.
            If priv_KlantenTypeValue = KlantenType.Particulieren Then
                dialoogResultZoekRelatie.IsParticulier = True
                dialoogResultZoekRelatie.IsOrganisatie = False
                dialoogResultZoekRelatie.IsKlantsoortFilterEnabled = False
            ElseIf priv_KlantenTypeValue = KlantenType.Organisaties Then
                dialoogResultZoekRelatie.IsParticulier = False
                dialoogResultZoekRelatie.IsOrganisatie = True
                dialoogResultZoekRelatie.IsKlantsoortFilterEnabled = False
            End If
            dialoogResultZoekRelatie.IsKvkFilterEnabled = False
            dialoogResultZoekRelatie.IsLeverancierFilterEnabled = False
            dialoogResultZoekRelatie.IsAdviseurFilterEnabled = False
            dialoogResultZoekRelatie.IsProspectFilterEnabled = False
            dialoogResultZoekRelatie.IsOverigeFilterEnabled = False
            dialoogResultZoekRelatie.IsUwvFilterEnabled = False
            dialoogResultZoekRelatie.IsBelastingdienstFilterEnabled = False
            dialoogResultZoekRelatie.IsActief = True

            dialoogResultZoekRelatie.ShowInTaskbar = False
            Try
                ' An SEHException from the dialog is logged and shown, after the cursor is reset.
                ' Any other exception is ignored, and the code goes on to read CurrentRelatie.
                dialoogResultZoekRelatie.ShowDialog()
            Catch sehEx As System.Runtime.InteropServices.SEHException
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                LoggingService.Current.Log(sehEx)
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een systeemfout opgetreden.", sehEx.ToString(), Nothing)
            Catch ex As Exception
                'doe niks
            End Try

            ' An ID of 0 means no relation was chosen.
            If dialoogResultZoekRelatie.CurrentRelatie.ID = 0 Then
                Exit Sub
            End If

            Dim iOudeKlantID As Integer = 0
            Try
                iOudeKlantID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID"))
            Catch ex As Exception
                'doe niks
            End Try

            ' Choosing the client that is already selected changes nothing, so the entity is not
            ' overwritten. If reading the old client fails, it stays 0.
            If dialoogResultZoekRelatie.CurrentRelatie.ID = iOudeKlantID Then
                Exit Sub
            End If

            cmbKlant.SelectedValue = dialoogResultZoekRelatie.CurrentRelatie.ID

            ' When the chosen ID is not in today's client list, WPF leaves the combo with no
            ' selection, and the user is asked to choose again.
            If cmbKlant.SelectedIndex = -1 Then
                PMmisc.msgBoxInfo("De door u gekozen relatie komt niet voor in de klantenlijst van vandaag! U dient een andere keuze te maken.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            If priv_bDefaultEntiteit_is_KlantJN Then
                ' When the entity defaults to the client's, cmbEntiteit is set to the Entiteit
                ' stored for this relation in tblNAW.
                cmbEntiteit.SelectedValue = _database.GetValue("Entiteit", "tblNAW", "RelatieID=" & CLng(cmbKlant.SelectedValue))
            End If

        Catch ex As Exception
            'doe niks.
        End Try
    End Sub

    Private Sub cmbKlant_MouseMove(sender As Object, e As MouseEventArgs)
        Dim sNaam As String
        ' The tooltip is rebuilt on every mouse move from the BedrijfsNaam of the selected client
        ' row.
        sNaam = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "BedrijfsNaam")
        cmbKlant.ToolTip = "Klant: '" & sNaam & "'"
    End Sub
End Class
End Namespace
