' Saves the time-registration form to tblDagregistraties: a new entry inserts one row for each
' ticked weekday, while an edit updates the row selected in lvwUren. A Do loop walks day numbers 1
' to 7, and each pass builds a Hashtable of column values whose fields depend on the registration
' type (work code, direct line or article). It then inserts or updates that row and adds, removes
' or re-dates linked sub-registrations. The flag priv_bNieuweRegel chooses between insert and
' update, and it is cleared after the loop so the next save updates. A database error shows a
' message and returns at once, so rows already written for earlier days stay in place.
Imports BRANODEX
Imports System.Windows.Controls

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window


    ''' <summary>
    ''' Nothing is written unless CheckValues returns True. On success the day list is reloaded, the
    ''' first non-null parent window is refreshed, and then either a new entry is started or the
    ''' saved row is selected again.
    ''' </summary>
    Private Sub SchrijfNaarDB()

        If CheckValues() Then

            ' Holds the ID returned by the latest insert. It is passed to SchrijfSubsNaarDB so
            ' sub-rows attach to the row just created for that day.
            Dim iDagregID_geselecteerde As Integer = 0
            ' Holds the ID that is selected again after saving. In edit mode it is the list row's
            ' ID; in new mode it is the ID inserted for the day matching priv_dGekozenDatum, and
            ' it stays 0 if that day was not ticked.
            Dim iDagregID_eerste As Integer = 0
            Dim dUren As Decimal = txtUren.Text
            Dim dEenheidsprijs As Decimal = 0.0
            Dim dWaarde As Decimal = 0.0
            Dim bEersteKeerZaterdag As Boolean = False
            Dim iRelatieId As Integer = 0
            Dim iAfdelingId As Integer = 0
            Dim iEntiteitID As Integer = 0
            Dim iFunctieId As Integer = 0
            Dim iHasSubs As Integer = 0
            ' Used only in edit mode. After the first pass writes sub-rows it becomes 1, and every
            ' later pass then only updates the sub-rows' Datum.
            Dim iSubCount As Integer = 0
            ' The weekday counter, with 1 for Monday through 7 for Sunday. It ends the loop once
            ' it passes 7.
            Dim iDagnr As Integer = 1

            Do
                Dim hRecord As New Hashtable
                Dim dGekozenDatum As DateTime


                ' For a new entry, an unticked day increments the counter and skips the rest of
                ' the pass. Continue Do jumps to the Loop Until test, so skipping Sunday (8 > 7)
                ' ends the loop.
                If priv_bNieuweRegel Then

                    bEersteKeerZaterdag = True

                    If iDagnr = 1 AndAlso MondayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumMa)
                    ElseIf iDagnr = 2 AndAlso TuesdayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumDi)
                    ElseIf iDagnr = 3 AndAlso WednesdayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumWo)
                    ElseIf iDagnr = 4 AndAlso ThursdayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumDo)
                    ElseIf iDagnr = 5 AndAlso FridayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumVr)
                    ElseIf iDagnr = 6 AndAlso SaturdayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumZa)
                    ElseIf iDagnr = 7 AndAlso SundayCheck.IsChecked Then
                        hRecord.Add("Datum", priv_dDagDatumZo)
                    Else
                        iDagnr += 1
                        Continue Do
                    End If

                Else
                    ' In edit mode the row keeps the date picker's date, whatever day number the
                    ' pass is on.
                    hRecord.Add("Datum", dpDatum.SelectedDate.Value)
                    dGekozenDatum = dpDatum.SelectedDate
                End If


                ' This gives the times the ticked day's date. In edit mode the date picker value
                ' is kept.
                If iDagnr = 1 AndAlso MondayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumMa
                ElseIf iDagnr = 2 AndAlso TuesdayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumDi
                ElseIf iDagnr = 3 AndAlso WednesdayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumWo
                ElseIf iDagnr = 4 AndAlso ThursdayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumDo
                ElseIf iDagnr = 5 AndAlso FridayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumVr
                ElseIf iDagnr = 6 AndAlso SaturdayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumZa
                ElseIf iDagnr = 7 AndAlso SundayCheck.IsChecked Then
                    dGekozenDatum = priv_dDagDatumZo
                End If
                ' This overrides any weekday date chosen above, so edits always use the picker's
                ' date for the start and end times.
                If Not priv_bNieuweRegel Then dGekozenDatum = dpDatum.SelectedDate.Value


                ' Query-formatted date, used in the agreement-validity count and in the sub-row
                ' date update below.
                Dim sGekozenDatum As String = PMfuncties.sGetQueryDatumString(dGekozenDatum)


                ' urenregistratie via WERKCODE
                If priv_RegistratieTypeValue = RegistratieType.UrenWerkcode Then

                    ' The work code's text value is stored as WerkcodeID. This type saves no
                    ' price, so Eenheidsprijs and Bedrag are both 0.
                    Dim sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")
                    iHasSubs = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "HasSubs")
                    hRecord.Add("WerkcodeID", sWerkcode)
                    hRecord.Add("Starttijd", FunctiesLocal.BerekenDatumTijdNotatie(dGekozenDatum, txtVan.Text))
                    hRecord.Add("Eindtijd", FunctiesLocal.BerekenDatumTijdNotatie(dGekozenDatum, txtTot.Text))
                    hRecord.Add("Eenheidsprijs", 0)
                    hRecord.Add("Bedrag", 0)

                    iEntiteitID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
                    hRecord.Add("EntiteitID", iEntiteitID)

                    ' urenregistratie via een REGEL IN DE DAGACCORDERING
                ElseIf priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then

                    iRelatieId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
                    hRecord.Add("RelatieID", iRelatieId)

                    iEntiteitID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
                    hRecord.Add("EntiteitID", iEntiteitID)

                    Dim sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")
                    iHasSubs = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "HasSubs")
                    hRecord.Add("WerkcodeID", sWerkcode)

                    Dim iJaar As Integer = DirectCast(cmbJaarcode.SelectedItem, ComboBoxItem).Content
                    hRecord.Add("Jaarcode", iJaar)

                    ' The tariff ID is read as a string, and the hourly rate comes from the same
                    ' selected tariff row.
                    Dim iTariefID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "TariefcodeID").ToString
                    hRecord.Add("TariefcodeID", iTariefID)

                    hRecord.Add("Starttijd", FunctiesLocal.BerekenDatumTijdNotatie(dGekozenDatum, txtVan.Text))
                    hRecord.Add("Eindtijd", FunctiesLocal.BerekenDatumTijdNotatie(dGekozenDatum, txtTot.Text))
                    dEenheidsprijs = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbTariefcode), "Uurtarief")
                    hRecord.Add("Eenheidsprijs", dEenheidsprijs)

                    ' The amount is hours times unit price; for example, 2.5 hours at 80.00 gives
                    ' 200.00.
                    dWaarde = CDec(dUren * dEenheidsprijs)
                    hRecord.Add("Bedrag", dWaarde)

                    If PMdtAfsprakenMatches.Rows.Count <> 0 Then
                        ' If several match rows are ticked, the last one wins. With none ticked,
                        ' the value left from earlier stays in priv_iAfspraakID.
                        For Each row_afspraken_match In PMdtAfsprakenMatches.Select("Aangevinkt=True")
                            priv_iAfspraakID = CInt(row_afspraken_match("AfspraakID"))
                        Next
                        If priv_iAfspraakID <> 0 Then
                            ' The agreement is attached only if its StartDatum is on or before the
                            ' chosen date and its Einddatum is on or after it or null. Otherwise
                            ' no AfspraakID key is added at all, unlike the explicit Nothing when
                            ' there are no matches.
                            If _database.GetCount("tblFactuurafspraken", "ID=" & priv_iAfspraakID & " AND StartDatum<='" & sGekozenDatum & "' AND (Einddatum>='" & sGekozenDatum & "' OR Einddatum Is Null)") <> 0 Then
                                hRecord.Add("AfspraakID", priv_iAfspraakID)
                            End If
                        End If
                    Else : hRecord.Add("AfspraakID", Nothing)
                    End If

                    ' urenregistratie via ARTIKEL
                ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then

                    iRelatieId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlant), "RelatieID")
                    hRecord.Add("RelatieID", iRelatieId)

                    iEntiteitID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
                    hRecord.Add("EntiteitID", iEntiteitID)

                    ' For article registrations, the work-code combo's numeric ID column is stored
                    ' as ArtikelID. The price comes from cmbArtikelPrijs, and no start or end
                    ' times are written.
                    Dim iWerkcodeId As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "ID")
                    iHasSubs = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "HasSubs")
                    hRecord.Add("ArtikelID", iWerkcodeId)

                    Dim iJaar As Integer = DirectCast(cmbJaarcode.SelectedItem, ComboBoxItem).Content
                    hRecord.Add("Jaarcode", iJaar)

                    dEenheidsprijs = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelPrijs), "EenheidsprijsDecimaal")
                    hRecord.Add("Eenheidsprijs", dEenheidsprijs)

                    dWaarde = CDec(dUren * dEenheidsprijs)
                    hRecord.Add("Bedrag", dWaarde)

                    If PMdtAfsprakenMatches.Rows.Count <> 0 Then
                        For Each row_afspraken_match In PMdtAfsprakenMatches.Select("Aangevinkt=True")
                            priv_iAfspraakID = CInt(row_afspraken_match("AfspraakID"))
                        Next
                        If priv_iAfspraakID <> 0 Then
                            If _database.GetCount("tblFactuurafspraken", "ID=" & priv_iAfspraakID & " AND StartDatum<='" & sGekozenDatum & "' AND (Einddatum>='" & sGekozenDatum & "' OR Einddatum Is Null)") <> 0 Then
                                hRecord.Add("AfspraakID", priv_iAfspraakID)
                            End If
                        End If
                    Else : hRecord.Add("AfspraakID", Nothing)
                    End If

                End If

                ' A work-code tariff gives False and a personnel tariff gives True. If neither box
                ' is ticked, DBNull is stored.
                If chkTariefWerkcode.IsChecked Then
                    hRecord.Add("IsPersoonstarief", False)

                ElseIf chkTariefPersoneel.IsChecked Then
                    hRecord.Add("IsPersoonstarief", True)

                Else : hRecord.Add("IsPersoonstarief", DBNull.Value)
                End If

                hRecord.Add("Aantal", dUren)

                hRecord.Add("AantalAfgeboekt", 0)

                ' The note is capped at 1023 characters; a 1500-character text saves its first
                ' 1023, and an empty text saves an empty string.
                Dim iMaxLengteExtraOmschrijving As Integer = txtExtraOmschrijving.Text.Length
                If iMaxLengteExtraOmschrijving > 1023 Then iMaxLengteExtraOmschrijving = 1023
                hRecord.Add("Toelichting", txtExtraOmschrijving.Text.Substring(0, iMaxLengteExtraOmschrijving))


                hRecord.Add("PersoonID", pub_iPersoonId)

                'AfdelingID is niet noodzakelijk
                Try
                    ' Any exception while reading the department, for example when no row is
                    ' selected, stores DBNull instead of aborting the save.
                    iAfdelingId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdelingFunctie), "AfdelingID")
                    hRecord.Add("AfdelingID", iAfdelingId)
                Catch ex As Exception
                    hRecord.Add("AfdelingID", DBNull.Value)
                End Try

                ' FunctieID is niet noodzakelijk, dan staat er in DB blanco
                Try
                    ' This is read from the same combo row as AfdelingID, and a failure falls back
                    ' to DBNull in the same way.
                    iFunctieId = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdelingFunctie), "FunctieID")
                    hRecord.Add("FunctieID", iFunctieId)
                Catch ex As Exception
                    hRecord.Add("FunctieID", DBNull.Value)
                End Try

                If priv_bNieuweRegel Then
                    ' One row is inserted per ticked day, all with the same hours, note and coded
                    ' fields; only the date and times differ.
                    iDagregID_geselecteerde = _database.InsertRecord("tblDagregistraties", hRecord)

                    ' Monday's date plus (day number − 1) is this pass's date. For example, if
                    ' priv_dGekozenDatum is Wednesday, pass 3 matches and its new ID is the one
                    ' reselected later.
                    If priv_dGekozenDatum = priv_dDagDatumMa.AddDays(iDagnr - 1) Then iDagregID_eerste = iDagregID_geselecteerde

                    If _database.ErrorCount > 0 Then
                        Dim sErrMsg = _database.GetErrorText(1)

                        ' The message depends on IsPersoonTariefcodeOK. When it fails, the message
                        ' points to a missing personnel tariff code as the likely cause of the
                        ' failed insert.
                        If IsPersoonTariefcodeOK() Then
                            PMmisc.msgBoxError("Fout bij het opslaan van de nieuwe registratieregel in 'tblDagregistraties'! Mogelijk is een van de velden leeg of heeft een ongeldige waarde." + Environment.NewLine + Environment.NewLine + "De procedure is afgebroken." + Environment.NewLine + Environment.NewLine + "Melding: " + sErrMsg, "", Nothing)
                        Else
                            PMmisc.msgBoxError("Let op: voor u is geen geldige standaard tariefcode (gekoppeld aan de juiste periode) vastgelegd in de personeelstarieven!" + Environment.NewLine + Environment.NewLine + "U kunt daarom geen urenregistratie vastleggen op basis van een persoonstarief. Kies een andere optie.", "", Me)
                        End If

                        ' Returning here skips the remaining days and the list refresh that
                        ' follows the loop.
                        Exit Sub
                    End If

                Else
                    ' In edit mode the target row is whichever lvwUren row is selected, matched by
                    ' its ID column.
                    iDagregID_eerste = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID"))
                    Dim hCrit As New Hashtable
                    hCrit.Add("ID", iDagregID_eerste)
                    _database.UpdateRecords("tblDagregistraties", hRecord, hCrit)

                    If _database.ErrorCount > 0 Then
                        Dim sErrMsg = _database.GetErrorText(1)

                        If IsPersoonTariefcodeOK() Then
                            PMmisc.msgBoxError("Fout bij het opslaan van de gewijzigde registratieregel in 'tblDagregistraties'! Mogelijk is een van de velden leeg of heeft een ongeldige waarde." + Environment.NewLine + Environment.NewLine + "De procedure is afgebroken." + Environment.NewLine + Environment.NewLine + "Melding: " + sErrMsg, "", Nothing)
                        Else
                            PMmisc.msgBoxError("Let op: voor u is geen geldige standaard tariefcode (gekoppeld aan de juiste periode) vastgelegd in de personeelstarieven!" + Environment.NewLine + Environment.NewLine + "U kunt daarom geen urenregistratie wijzigen op basis van een persoonstarief. Kies een andere optie.", "", Me)
                        End If

                        Exit Sub
                    End If

                End If

                ' When an edited row's work code has a HasSubs value other than 2 or 4, any
                ' sub-rows pointing to it through BasisregistratieID are deleted.
                If (Not priv_bNieuweRegel) AndAlso (Not (iHasSubs = 2 OrElse iHasSubs = 4)) Then
                    ' verwijder een eventuele afwijkende subregel
                    Dim sSQLstring As String = " DELETE FROM tblDagregistraties WHERE BasisregistratieID=" & iDagregID_eerste & ""
                    _database.ExecSQL(sSQLstring)

                ElseIf (Not PMdtSubs Is Nothing) AndAlso PMdtSubs.Rows.Count <> 0 Then

                    ' In new mode, sub-rows from PMdtSubs are written for each day that gets a
                    ' row, linked to that day's new ID and date.
                    If priv_bNieuweRegel Then
                        If (iDagnr = 1 AndAlso MondayCheck.IsChecked) OrElse (iDagnr = 2 AndAlso TuesdayCheck.IsChecked) OrElse (iDagnr = 3 AndAlso WednesdayCheck.IsChecked) OrElse
                            (iDagnr = 4 AndAlso ThursdayCheck.IsChecked) OrElse (iDagnr = 5 AndAlso FridayCheck.IsChecked) OrElse (iDagnr = 6 AndAlso SaturdayCheck.IsChecked) OrElse
                            (iDagnr = 7 AndAlso SundayCheck.IsChecked) Then

                            SchrijfSubsNaarDB(iDagregID_geselecteerde, dGekozenDatum, iRelatieId, pub_iPersoonId, iEntiteitID)

                        End If
                    ElseIf iSubCount = 1 Then
                        Dim sSQLstring As String = " UPDATE tblDagregistraties SET Datum ='" & sGekozenDatum & "' WHERE BasisregistratieID=" & iDagregID_eerste & ""
                        _database.ExecSQL(sSQLstring)
                    Else
                        SchrijfSubsNaarDB(iDagregID_eerste, dpDatum.SelectedDate, iRelatieId, pub_iPersoonId, iEntiteitID)
                        iSubCount += 1
                    End If
                End If

                iDagnr += 1

            Loop Until iDagnr > 7

            ' The day list is reloaded before the saved row is reselected. Clearing
            ' priv_bNieuweRegel makes the next save update instead of insert.
            GetDagregelsQuery()
            priv_bNieuweRegel = False

            ' Only the first parent that is set gets refreshed, in this order of precedence.
            If parentFormUrenReg IsNot Nothing Then
                parentFormUrenReg.VulWeekGegevens()
            ElseIf parentFormDagaccorderingenTab1 IsNot Nothing Then
                parentFormDagaccorderingenTab1.VulStatussenWeekLijst()
            ElseIf parentFormDagaccorderingenTab2 IsNot Nothing Then
                parentFormDagaccorderingenTab2.VulStatussenDagLijst()
            End If

            ' This flag is set only when a new entry was saved. In that case, with
            ' chkNaOpslaanNweRegel ticked, a new blank entry is started and reselection is
            ' skipped.
            If bEersteKeerZaterdag Then
                If chkNaOpslaanNweRegel.IsChecked Then
                    cmdBtnNew_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If

            If lvwUren.Items.Count > 0 Then

                ' Errors are ignored here. For example, if no row has the ID (such as 0),
                ' SelectedIndex stays −1 and the lookup throws.
                Try
                    PMmisc.SelectDataRowInListView(lvwUren, "ID", iDagregID_eerste.ToString)
                    lvwUren.ScrollIntoView(lvwUren.Items(lvwUren.SelectedIndex))
                Catch ex As Exception

                End Try

                ' Registering stays available only while the list has rows.
                cmdRegistreer.IsEnabled = True
            End If

        End If
    End Sub

End Class
End Namespace
