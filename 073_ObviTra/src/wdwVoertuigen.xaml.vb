' Code-behind for the vehicle window. It calculates the VAT amount for private use per period, the
' monthly cost of an owned vehicle and the months a vehicle has been in use, and it works out
' where each contract period begins and ends. It also opens links and PDF documents, tracks
' unsaved edits and checks required fields before saving. The methods share the vehicle table
' PMdtgegevens, filtered on _vehicleId, and the period table PMdtPeriodegegevens. Each period's
' begin date is derived from the stored end of the period before it, and its end is clipped to the
' calendar year and to the contract end dates. Edits to those tables enable the save buttons
' through Row_Changed, and CheckWijzigingenJN and CheckValues decide whether leaving or saving may
' go ahead.
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX

Partial Public Class CompanyCarWindow
    Inherits Window

#Region "Berekeningen"

    ''' <summary>
    ''' Works on the period currently selected in dgPeriodes and writes its result back into that
    ''' grid row and into pub_iBijtellingsbedragBerijder.
    ''' </summary>
    Private Sub BerekenBTWPrivégebruikPerPeriode()
        ' Bereken het BTW-bedrag op basis van privégebruik op basis van de huidige periode.
        Try
            ' If no period is selected, or a date or the consumer price text can't be converted,
            ' the exception is swallowed by the empty Catch and nothing more is written.
            With DirectCast(dgPeriodes.SelectedItem, DataRowView)
                ' Without a bijtelling, both VAT columns are forced to 0, and the calculation is
                ' skipped even if a percentage was entered.
                If CBool(.Item("BijtellingJN")) = False Then
                    .Item("BTWPercentageOverPrivegebruik") = 0
                    .Item("BTWBijtellingsBedragOverPrivegebruik") = 0
                    Exit Sub
                End If

                ' An empty percentage leaves any earlier amount in the row untouched rather than
                ' clearing it.
                If (.Item("BTWPercentageOverPrivegebruik") Is DBNull.Value) Then
                    Exit Sub
                End If
                Dim iAantalDagen As Integer
                ' Both ends are counted, so a period that begins and ends on the same day is 1
                ' day.
                iAantalDagen = (CDate(.Item("Einddatum")) - CDate(.Item("Begindatum"))).TotalDays + 1
                ' The cap keeps a period from yielding more than the yearly amount, because the
                ' daily rate is the yearly amount divided by 365.
                If iAantalDagen > 365 Then iAantalDagen = 365
                ' Nu aantal dagen kent kan het bedrag berekend worden.
                Dim dBedragWearVan As Decimal = GetPeriodebedragBTWgebruik(CDec(.Item("BTWPercentageOverPrivegebruik")), CDec(txtConsumentenprijs.Text), iAantalDagen)
                ' This compares with this row's own column. When they match, the row is not
                ' written and no change is recorded.
                If .Item("BTWBijtellingsBedragOverPrivegebruik") IsNot DBNull.Value AndAlso dBedragWearVan = CDec(.Item("BTWBijtellingsBedragOverPrivegebruik")) Then Exit Sub
                ' Writing a different value marks the row Modified, and Row_Changed then enables
                ' saving, because this column is not among the ones it ignores.
                .Item("BTWBijtellingsBedragOverPrivegebruik") = dBedragWearVan
                pub_iBijtellingsbedragBerijder = dBedragWearVan
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Yearly amount = percentage × price/100, spread over 365 days. For example, 2 % of 36500 is
    ''' 730 a year, or 2.00 a day, so 365 days give 730.00 and 30 days give 60.00.
    ''' </summary>
    Private Function GetPeriodebedragBTWgebruik(BTWPercentageOverPrivegebruik As Decimal, iConsumentenprijs As Decimal, iAantalDagen As Integer) As Decimal
        ' Dit bedrag een keer per jaar opgegeven. Voor kleinere periodes bestaand uit 1 of meerdere dagen worden de dagen berekend.
        Return Math.Round((BTWPercentageOverPrivegebruik * (iConsumentenprijs / 100) / 365) * iAantalDagen, 2)
    End Function

    ''' <summary>
    ''' Totals depreciation, loan repayment and interest, insurance, BPM, maintenance and fuel into
    ''' one monthly figure. Any text box left empty counts as 0.
    ''' </summary>
    Private Sub BerekenMaandKostenEigendom()
        '----------------------------------------------------------------------------------------------------------
        ' Deze sub wordt aangeroepen bij een wijziging van een van de bedragen
        ' en berekend de totale maandlasten t.b.v. het vervoerplan.
        '----------------------------------------------------------------------------------------------------------
        ' T.b.v. de berekeningen in deze sub worden gegevens uit tabel "tblPersoneelEigenLeningen" opgehaald.
        '----------------------------------------------------------------------------------------------------------
        Dim dLooptijdinMaanden As Double = 0
        Dim dEigendomsBedrag As Decimal = 0
        Dim dAflossingPerMaand As Decimal = 0
        Dim dRentevergoedingPerMaand As Decimal = 0
        Dim dVerzekeringPerMaand As Decimal = 0
        Dim dBPMPerMaand As Decimal = 0
        Dim dOnderhoudskostenPerMaand As Decimal = 0
        Dim dBrandstofkostenPerMaand As Decimal = 0
        ' Reset before the Try, so a failure below leaves depreciation at 0 instead of a stale
        ' value from an earlier call.
        pub_iAfschrijvingPerMaand = 0
        Try
            If txtLooptijdEigendom_Berekening.Text <> "" Then
                ' The term is rounded to one decimal month before it is used as the divisor.
                dLooptijdinMaanden = Math.Round(CDbl(txtLooptijdEigendom_Berekening.Text), 1)

            End If

            If txtBeginwaardeEigendom.Text <> "" AndAlso txtRestwaardeEigendom.Text <> "" Then
                ' The depreciable amount is only set when both begin value and residual value are
                ' filled; otherwise it stays 0.
                dEigendomsBedrag = CDec(txtBeginwaardeEigendom.Text) - CDec(txtRestwaardeEigendom.Text)
            End If

            Try
                ' Depreciation = (begin value − residual) / term. For example, (30000 − 6000) / 48
                ' = 500.00. Any exception here is caught locally, so the rest of the total is
                ' still calculated.
                pub_iAfschrijvingPerMaand = Math.Round(Convert.ToDouble(dEigendomsBedrag) / dLooptijdinMaanden, 2)
            Catch ex As Exception
            End Try
            ' This is displayed before the database lookups, so it is updated even when a later
            ' step fails and the total text keeps its old value.
            txtAfschrijvingMnd.Text = "€ " & pub_iAfschrijvingPerMaand.ToString("#,##0.00")

            Dim iIDLeningEigen As Integer
            Dim iIDVerzekering As Integer
            ' An empty selection converts to 0, and the lookups then query ID=0.
            iIDLeningEigen = cmbLeningEigendom.SelectedValue
            dAflossingPerMaand = CDec(_database.GetValue("AflossingMaand", "tblPersoneelEigenLeningen", "ID=" & iIDLeningEigen & ""))
            dRentevergoedingPerMaand = CDec(_database.GetValue("RentevergoedingMaand", "tblPersoneelEigenLeningen", "ID=" & iIDLeningEigen & ""))
            iIDVerzekering = cmbVerzekeringEigendom.SelectedValue
            ' Only a yearly premium is stored, so it is divided by 12 and rounded to cents. For
            ' example, 600 gives 50.00.
            dVerzekeringPerMaand = Math.Round(CDec(_database.GetValue("Jaarpremie", "tblPersoneelEigenVerzekeringen", "ID=" & iIDVerzekering & "")) / 12, 2)
            If txtBPMMnd.Text <> "" Then
                dBPMPerMaand = CDec(txtBPMMnd.Text)
            End If
            If txtOnderhoudskostenEigendom.Text <> "" Then
                dOnderhoudskostenPerMaand = CDec(txtOnderhoudskostenEigendom.Text)
            End If

            If txtBrandstofkostenEigendom.Text <> "" Then
                dBrandstofkostenPerMaand = CDec(txtBrandstofkostenEigendom.Text)
            End If
            ' Fuel is part of this total. All amounts are treated as monthly figures.
            Dim dTotaalInclusiefBrandstof As Decimal = pub_iAfschrijvingPerMaand + dAflossingPerMaand + dRentevergoedingPerMaand + dVerzekeringPerMaand + dBPMPerMaand + dOnderhoudskostenPerMaand + dBrandstofkostenPerMaand
            ' The total is appended with the default Decimal formatting, not the "#,##0.00" format
            ' used for depreciation.
            txtBerekeningMaandkostenEigendom.Text = "Maandkosten voor de organisatie: € " & dTotaalInclusiefBrandstof

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills txtIngebruik_Berekening with the months in use, to one decimal, and leaves the end
    ''' date it used in pub_dEindDate for other code to read.
    ''' </summary>
    Private Sub GetMonthsInUse()
        txtIngebruik_voor.Visibility = Visibility.Visible
        txtIngebruik_Berekening.Visibility = Visibility.Visible
        txtIngebruik_achter.Visibility = Visibility.Visible
        ' Deze functie bepaalt de periode van ingebruik op basis van de datums die gegeven zijn.
        Dim dBeginDate As DateTime = DateTime.Now
        ' The end date defaults to today and is only replaced by a stored end date that already
        ' lies in the past. A contract that is still running is measured up to now.
        pub_dEindDate = DateTime.Now
        Dim dAantalDagenInMaand As Double
        Dim iaantalMaanden As Double
        txtIngebruik_voor.Text = "In gebruik:"

        ' Lease vehicles start at the lease start and owned vehicles at the ownership start.
        ' Either falls back to today when no date is picked.
        If chkLease.IsChecked = True Then
            ' Bepaal de inhoud van het veld al dan niet Days-InUse:
            dBeginDate = dpIngangsdatumLease.SelectedDate.GetValueOrDefault(DateTime.Now)
            If dpEinddatumLease.SelectedDate.HasValue Then
                If dpEinddatumLease.SelectedDate < Date.Now Then
                    ' After an ended lease followed by ownership, only a past ownership end
                    ' counts. If that end is missing or still ahead, today is used and the label
                    ' stays "In gebruik:".
                    If chkEigendomNaLeaseJN.IsChecked Then
                        If dpEinddatumEigendom.SelectedDate.HasValue Then
                            If dpEinddatumEigendom.SelectedDate < Date.Now Then
                                pub_dEindDate = dpEinddatumEigendom.SelectedDate
                                txtIngebruik_voor.Text = "In gebruik geweest:"
                            End If
                        End If
                    Else
                        pub_dEindDate = dpEinddatumLease.SelectedDate
                        txtIngebruik_voor.Text = "In gebruik geweest:"
                    End If
                End If
            End If
        Else
            dBeginDate = dpBegindatumEigendom.SelectedDate.GetValueOrDefault(DateTime.Now)
            If dpEinddatumEigendom.SelectedDate.HasValue Then
                If dpEinddatumEigendom.SelectedDate < Date.Now Then
                    pub_dEindDate = dpEinddatumEigendom.SelectedDate
                    txtIngebruik_voor.Text = "In gebruik geweest:"
                End If
            End If
        End If


        ' An end on the 30th or 31st with a begin on the 1st is pushed 2 days into the next month,
        ' so whole months come out as round numbers.
        If pub_dEindDate.Day.ToString = "31" OrElse pub_dEindDate.Day.ToString = "30" Then
            If dBeginDate.Day.ToString = "1" Then
                pub_dEindDate = pub_dEindDate.AddDays(2)
            End If
        End If
        Dim iaantalmonthasdays As Integer = pub_dEindDate.Month + pub_dEindDate.Year * 12 - (dBeginDate.Month + dBeginDate.Year * 12)
        ' The end minus one month later gives a negative month length (−28 to −31). This flips the
        ' sign of the day difference below, which makes it end day minus begin day.
        dAantalDagenInMaand = (pub_dEindDate - pub_dEindDate.AddMonths(1)).Days
        ' Begin on the 10th, end on the 25th two months later: 2 + (10 − 25)/−31 ≈ 2.48, shown as
        ' 2.5. Begin on the 1st, end on the 31st two months later: the end moves to the 2nd, the
        ' month difference is 3, (1 − 2)/−30 ≈ 0.03, giving 3.0.
        iaantalMaanden = Math.Round(iaantalmonthasdays + (dBeginDate.Day - pub_dEindDate.Day) / dAantalDagenInMaand, 1)
        txtIngebruik_Berekening.Text = iaantalMaanden.ToString
    End Sub

    ''' <summary>
    ''' Returns the start of period iPeriode, or Nothing when there is no vehicle or no further
    ''' period fits inside the contract. Every path returns inside the loops, so only the first
    ''' matching row is used.
    ''' </summary>
    Private Function GetBeginDatumPeriode(iPeriode As Integer) As Date?
        If _vehicleId <> "0" Then
            For Each dataRow As DataRow In PMdtgegevens.Select("ID=" & _vehicleId & "")
                ' Period 1 starts at the lease start or the ownership start, falling back to today
                ' when that date is empty.
                If iPeriode = 1 Then
                    If CBool(dataRow("LeaseJN")) Then
                        If (dataRow("IngangsdatumLease") Is DBNull.Value = False) Then Return CDate(dataRow("IngangsdatumLease"))
                        Return Date.Now
                    Else
                        If (dataRow("BegindatumEigendom") Is DBNull.Value = False) Then Return CDate(dataRow("BegindatumEigendom"))
                        Return Date.Now
                    End If
                Else
                    ' Later periods start the day after the stored end of period iPeriode − 1. The
                    ' vehicle ID is compared as text in this table.
                    For Each dataRowPeriode As DataRow In PMdtPeriodegegevens.Select("VoertuigID='" & _vehicleId & "' AND Periode='" & iPeriode - 1 & "'")
                        If (dataRowPeriode("EindDatum") Is DBNull.Value = False) Then
                            If CBool(dataRow("LeaseJN")) Then
                                ' Past the lease end, the next period only continues when
                                ' ownership follows the lease and the ownership end, if one is
                                ' filled in, has not been passed.
                                If CDate(dataRowPeriode("EindDatum")).AddDays(1) > CDate(dataRow("EinddatumLease")) Then
                                    If CBool(dataRow("EigendomNaLeaseJN")) Then
                                        If (dataRow("EinddatumEigendom") Is DBNull.Value = False) Then
                                            If CDate(dataRowPeriode("EindDatum")).AddDays(1) > CDate(dataRow("EinddatumEigendom")) Then
                                                Return Nothing
                                            End If
                                        End If
                                        Return CDate(dataRowPeriode("EindDatum")).AddDays(1)
                                    Else
                                        Return Nothing
                                    End If
                                End If
                                ' Still within the lease, so the next period starts the day after
                                ' the previous one.
                                Return CDate(dataRowPeriode("EindDatum")).AddDays(1)
                            Else
                                If (dataRow("EinddatumEigendom") Is DBNull.Value = False) Then
                                    If CDate(dataRowPeriode("EindDatum")).AddDays(1) > CDate(dataRow("EinddatumEigendom")) Then
                                        Return Nothing
                                    End If
                                End If
                                Return CDate(dataRowPeriode("EindDatum")).AddDays(1)
                            End If
                        Else
                            ' A previous period without an end date means no begin date can be
                            ' derived.
                            Return Nothing
                        End If
                    Next
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The end is the last day of the begin date's year, moved earlier to the lease or ownership
    ''' end when that comes first. Periods therefore never cross a calendar year.
    ''' </summary>
    Private Function GetEindDatumPeriode(dBegindatum As Date, iPeriode As Integer) As Date
        ' Haal de Einddatum voor de periode op.
        Dim iEindJaar As Integer = Nothing
        iEindJaar = dBegindatum.Year + 1
        ' 1 January of the next year minus one day gives 31 December of the begin year. Day and
        ' month are both 1, so the order in which the text is parsed makes no difference.
        Dim dEindDatum = CDate("1-1-" & iEindJaar.ToString).AddDays(-1)
        If _vehicleId <> "0" Then
            For Each dataRow As DataRow In PMdtgegevens.Select("ID=" & _vehicleId & "")
                If CBool(dataRow("LeaseJN")) Then
                    If dataRow("EinddatumLease") Is DBNull.Value = False Then
                        ' When the lease ends before year end, ownership after the lease may
                        ' continue. The ownership end is used only if it is filled and earlier. If
                        ' it is missing or later, year end is kept.
                        If dEindDatum > CDate(dataRow("EinddatumLease")) Then
                            If CBool(dataRow("EigendomNaLeaseJN")) Then
                                If dataRow("EinddatumEigendom") Is DBNull.Value = False Then
                                    If dEindDatum > CDate(dataRow("EinddatumEigendom")) Then Return CDate(dataRow("EinddatumEigendom"))
                                End If
                            Else
                                ' A lease without ownership afterwards ends the period at the
                                ' lease end.
                                dEindDatum = CDate(dataRow("EinddatumLease"))
                            End If
                        End If
                    End If
                Else
                    ' For an owned vehicle, a filled ownership end that falls before year end
                    ' becomes the period end.
                    If (dataRow("EinddatumEigendom") Is DBNull.Value = False) AndAlso (dEindDatum > CDate(dataRow("EinddatumEigendom"))) Then Return CDate(dataRow("EinddatumEigendom"))
                End If
            Next
        End If
        Return dEindDatum
    End Function

    ''' <summary>
    ''' Both ends are counted, so a period of one day returns 1.
    ''' </summary>
    Private Function BerekenDagenInPeriode(dBegindatumX As Date, dEinddatumX As Date) As Integer
        ' Bereken het aantal dagen in een periode en geef dit terug.
        Return (dEinddatumX - dBegindatumX).TotalDays + 1
    End Function

    ''' <summary>
    ''' Same month arithmetic as GetMonthsInUse, applied to the two given dates, with no effect on
    ''' fields or labels.
    ''' </summary>
    Private Function BerekenMaandenInPeriode(dBegindatumX As Date, dEinddatumX As Date) As Double
        If dEinddatumX.Day.ToString = "31" OrElse dEinddatumX.Day.ToString = "30" Then
            If dBegindatumX.Day.ToString = "1" Then
                ' The date is passed ByVal, so this 2-day shift only affects the calculation and
                ' not the caller's date.
                dEinddatumX = dEinddatumX.AddDays(2)
            End If
        End If
        Dim iaantalmonthasdays As Integer = dEinddatumX.Month + dEinddatumX.Year * 12 - (dBegindatumX.Month + dBegindatumX.Year * 12)
        Dim dAantalDagenInMaand As Double
        dAantalDagenInMaand = (dEinddatumX - dEinddatumX.AddMonths(1)).Days
        Dim iaantalMaanden As Double
        iaantalMaanden = Math.Round(iaantalmonthasdays + (dBegindatumX.Day - dEinddatumX.Day) / dAantalDagenInMaand, 1)
        Return iaantalMaanden
    End Function

    ''' <summary>
    ''' True only for a lease vehicle whose lease starts on or before the period begin and ends on
    ''' or after the period end. Otherwise, or without a vehicle, it is False.
    ''' </summary>
    Private Function IsPeriodeLeaseJN(dBegindatum As Date, dEinddatum As Date, iPeriode As Integer) As Boolean
        If _vehicleId <> "0" Then
            For Each dataRowVoertuig As DataRow In PMdtgegevens.Select("ID=" & _vehicleId & "")
                If CBool(dataRowVoertuig("LeaseJN")) = True Then
                    If (dataRowVoertuig("IngangsdatumLease") Is DBNull.Value = False) AndAlso (CDate(dataRowVoertuig("IngangsdatumLease")) <= dBegindatum) Then
                        ' AndAlso binds tighter than Or, so this reads as: no end date, or a
                        ' filled end on or after the period end.
                        If (dataRowVoertuig("EinddatumLease") Is DBNull.Value) Or (dataRowVoertuig("EinddatumLease") Is DBNull.Value = False) AndAlso (CDate(dataRowVoertuig("EinddatumLease")) >= dEinddatum) Then
                            ' Als de einddatum van lease niet gevuld is, is er sprake van Lease voor onbepaalde tijd.
                            Return True
                        End If
                    End If
                End If
            Next
        End If
        Return False
    End Function

#End Region ' Berekeningen

#Region "Openen in browser"

    ''' <summary>
    ''' The URL is handed to the operating system as the file to start, so its default handler opens
    ''' it.
    ''' </summary>
    Private Sub OpenURLinBrowser(sURL As String)
        ' Deze functie opent een URL in een webbrowser. Op basis van de defaults van het systeem.
        Me.Cursor = Cursors.Wait
        ' Clearing the application-wide override lets the window's own cursor be the one that is
        ' shown.
        Mouse.OverrideCursor = Nothing

        Dim ieProcess As New System.Diagnostics.Process
        ieProcess.StartInfo.FileName = sURL
        Try
            ieProcess.Start()
        Catch ex As Exception
            ' The .NET message appears both in the text and as the second argument.
            PMmisc.msgBoxError("Fout bij openen van url." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region ' Openen in browser 

#Region "Openen in pdf browser"

    ''' <summary>
    ''' The file location comes from tblDocs and is opened by FunctiesLocal.OpenPDFinExterneViewer.
    ''' </summary>
    Private Sub OpenPDF(iDocID As Integer)
        ' Deze procedure opent een PDF-document in een externe viewer.
        ' De parameter iDocID is gevuld met het DocumentID uit de tabel tblDocs.

        ' Open het bestand
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        Try
            Dim sPad As String = ""
            Dim sNaam As String = ""
            ' Folder and file name are read with two separate lookups on the same Doc_id.
            sPad = _database.GetValue("Pad", "tblDocs", "Doc_id = " & iDocID & "").ToString
            sNaam = _database.GetValue("Naam", "tblDocs", "Doc_id = " & iDocID & "").ToString
            ' Path and name are joined with a backslash. Any failure, including a missing
            ' document, is shown to the user.
            FunctiesLocal.OpenPDFinExterneViewer(sPad & "\" & sNaam)
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij openen van document." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region ' Openen in pdf browser

#Region "FotoPopup"
    ' Als de muis de PopupFoto verlaat, dan wordt deze procedure
    ' aangeroepen. De PopupFoto wordt dan gesloten.

    Private Sub PopupFoto_MouseLeave(sender As Object, e As MouseEventArgs)
        PopupFoto.IsOpen = False
    End Sub

#End Region ' FotoPopup

#Region "Wijzigingen opsporen"
    ''' <summary>
    ''' Only ever enables the four buttons and never disables them. The tables are scanned on every
    ''' row change, so once a save is possible it stays possible until other code resets the
    ''' buttons.
    ''' </summary>
    Private Sub Row_Changed(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        ' Dit is de procedure die wordt aangeroepen bij elke wijziging in het dataset.
        ' Enige parameters zijn voor dit geval niet van belang. We vragen de status op van het dataset
        ' En vragen daarbij op welke rijen er veranderingen zijn. Als er van welk type verandering ook is 
        ' dan geven we de bevestigingsknop en de herstelknop vrij.
        Dim myDatatable As DataTable = PMdtgegevens.GetChanges()
        ' GetChanges returns Nothing when the table has no pending changes, which skips the
        ' vehicle scan.
        If Not myDatatable Is Nothing Then
            ' Checkt op wijzigingen/toevoegingen m.b.t. voertuiggegevens.
            For Each dr As DataRow In myDatatable.Rows
                If dr.RowState = DataRowState.Added Then
                    cmdOpslaan.IsEnabled = True
                    cmdOpslaanEnSluiten.IsEnabled = True
                    cmdHerstellen.IsEnabled = True
                    cmdAnnuleren.IsEnabled = True
                    Exit For
                End If
                If dr.RowState = DataRowState.Deleted Then
                    cmdOpslaan.IsEnabled = True
                    cmdOpslaanEnSluiten.IsEnabled = True
                    cmdHerstellen.IsEnabled = True
                    cmdAnnuleren.IsEnabled = True
                    Exit For
                End If
                If dr.RowState = DataRowState.Modified Then
                    ' Er is een onderdeel van een record aangepast. Vast te stellen of het de Foto betreft. Zo ja dan niet doorgaan.
                    For Each col As DataColumn In myDatatable.Columns
                        ' Each column's original value is compared with its current value. Edits
                        ' that only touch Foto don't count as a change.
                        If dr(col, DataRowVersion.Original).Equals(dr(col, DataRowVersion.Current)) = False Then
                            If col.ColumnName <> "Foto" Then
                                cmdOpslaan.IsEnabled = True
                                cmdOpslaanEnSluiten.IsEnabled = True
                                cmdHerstellen.IsEnabled = True
                                cmdAnnuleren.IsEnabled = True
                                ' This Exit For only leaves the column loop. The outer loop goes
                                ' on with the next changed row.
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If

        ' The period table may not be loaded yet, so it is checked for Nothing first.
        If PMdtPeriodegegevens IsNot Nothing Then
            myDatatable = PMdtPeriodegegevens.GetChanges()
            If Not myDatatable Is Nothing Then
                ' Checkt op wijzigingen/toevoegingen/verwijderingen m.b.t. periodeovereenkomsten.
                For Each dr As DataRow In myDatatable.Rows
                    If dr.RowState = DataRowState.Added Then
                        cmdOpslaan.IsEnabled = True
                        cmdOpslaanEnSluiten.IsEnabled = True
                        cmdHerstellen.IsEnabled = True
                        cmdAnnuleren.IsEnabled = True
                        Exit For
                    End If
                    If dr.RowState = DataRowState.Deleted Then
                        cmdOpslaan.IsEnabled = True
                        cmdOpslaanEnSluiten.IsEnabled = True
                        cmdHerstellen.IsEnabled = True
                        cmdAnnuleren.IsEnabled = True
                        Exit For
                    End If
                    If dr.RowState = DataRowState.Modified Then
                        ' Er is een onderdeel van een record aangepast. Vast te stellen of het de EigenBijdrageBerijderMnd betreft. Zo ja dan niet doorgaan.
                        ' Vast te stellen of het de BijtellingsBedragBerijderEffectiefMnd betreft. Zo ja dan niet doorgaan.
                        For Each col As DataColumn In myDatatable.Columns
                            If dr(col, DataRowVersion.Original).Equals(dr(col, DataRowVersion.Current)) = False Then
                                ' Changes to these two monthly columns alone do not enable saving.
                                If col.ColumnName <> "EigenBijdrageBerijderMnd" AndAlso col.ColumnName <> "BijtellingsBedragBerijderEffectiefMnd" Then
                                    cmdOpslaan.IsEnabled = True
                                    cmdOpslaanEnSluiten.IsEnabled = True
                                    cmdHerstellen.IsEnabled = True
                                    cmdAnnuleren.IsEnabled = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the vehicle table is checked here. Returns False when the user picks Cancel, or picks
    ''' Yes and the save leaves changes pending. No skips saving and returns True.
    ''' </summary>
    Private Function CheckWijzigingenJN() As Boolean
        ' Deze functie kijkt na of er wijzigingen zijn aangebracht in het grid...
        Dim bTemp As Boolean = False
        Try
            ' The null-conditional operator gives Nothing when the table isn't loaded, so no
            ' question is asked and the function returns True.
            Dim myDatatable As DataTable = PMdtgegevens?.GetChanges()
            If Not myDatatable Is Nothing Then
                ' Checkt op wijzigingen/toevoegingen/verwijderingen m.b.t. voertuiggegevens.
                For Each dr As DataRow In myDatatable.Rows
                    If bTemp = False Then
                        If dr.RowState = DataRowState.Added Then
                            bTemp = True
                            ' The first added or deleted row ends the scan right away and goes to
                            ' the question.
                            GoTo ExitFunction
                        End If
                        If dr.RowState = DataRowState.Deleted Then
                            bTemp = True
                            GoTo ExitFunction
                        End If
                    End If
                    If bTemp = False Then
                        If dr.RowState = DataRowState.Modified Then
                            ' Er is een onderdeel van een record aangepast. Vast te stellen of het de Foto betreft. Zo ja dan niet doorgaan.
                            For Each col As DataColumn In myDatatable.Columns
                                If dr(col, DataRowVersion.Original).Equals(dr(col, DataRowVersion.Current)) = False Then
                                    If col.ColumnName <> "Foto" Then
                                        bTemp = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
ExitFunction:
            If bTemp Then
                Dim enmMsgBoxresult As System.Windows.Forms.DialogResult
                ' Yes saves first, No continues without saving, and Cancel stops the caller.
                enmMsgBoxresult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht, maar deze (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
                If enmMsgBoxresult = System.Windows.Forms.DialogResult.Yes Then
                    ' Gegevens opslaan.
                    cmdOpslaan_Click(Nothing, Nothing)
                    ' After the save attempt, changes that are still pending mean it failed or was
                    ' refused, so the caller must not continue.
                    If PMdtgegevens.GetChanges IsNot Nothing Then Return False
                ElseIf enmMsgBoxresult = System.Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            End If
            ' The Finally block restores the arrow cursor on every return path.
            Return True
        Finally
            ' Wijzigen cursor in default
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns False and shows a combined message when a changed vehicle row lacks a required
    ''' field. With no pending changes, GetChanges gives Nothing, the loop throws, the Catch ignores
    ''' it, and the result is True.
    ''' </summary>
    Private Function CheckValues() As Boolean
        ' Deze functie checkt de "verplichte velden", zoals (nog) gedefinieerd.
        Dim sTemp As String = ""
        Try
            ' Checkt op wijzigingen/toevoegingen m.b.t. voertuiggegevens.
            For Each dr As DataRow In PMdtgegevens.GetChanges.Rows
                ' Fields of a deleted row can't be read, so those rows are skipped.
                If dr.RowState = DataRowState.Deleted Then Continue For
                If dr.Item("Voertuigtype") Is DBNull.Value Then
                    ' Each new message is placed in front of the earlier ones, so the last problem
                    ' found is listed first. The same message can appear once for each row that
                    ' fails.
                    sTemp = "- Er is niet overal een voertuigtype ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
                If dr.Item("Merk") Is DBNull.Value Then
                    sTemp = "- Er is niet overal een merk ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
                If dr.Item("Model") Is DBNull.Value Then
                    sTemp = "- Er is niet overal een model ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
                If dr.Item("Kenteken") Is DBNull.Value Then
                    sTemp = "- Er is niet overal een kenteken ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
                ' A lease vehicle needs both a lease start and a lease end. An owned vehicle only
                ' needs a begin value.
                If dr.Item("LeaseJN") <> 0 AndAlso dr.Item("IngangsdatumLease") Is DBNull.Value Then
                    sTemp = "- Er is niet bij alle leasevoertuigen een ingangsdatum voor de leaseperiode ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
                If dr.Item("LeaseJN") <> 0 AndAlso dr.Item("EinddatumLease") Is DBNull.Value Then
                    sTemp = "- Er is niet bij alle leasevoertuigen een einddatum voor de leaseperiode ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
                If dr.Item("LeaseJN") = 0 AndAlso dr.Item("BeginwaardeEigendom") Is DBNull.Value Then
                    sTemp = "- Er is niet bij alle voertuigen een beginwaarde voor de eigendomsperiode ingevuld. Doet u dit alsnog." & Environment.NewLine & sTemp
                End If
            Next
        Catch ex As Exception
        End Try
        ' Assigning to the function name sets the return value. The message tells the user that
        ' nothing is saved.
        If sTemp <> "" Then
            CheckValues = False
            ' Er zijn gegevens niet volledig ingevuld.
            PMmisc.msgBoxInfo(sTemp & Environment.NewLine & Environment.NewLine & "Uw wijzigingen worden NIET opgeslagen.", MessageBoxButton.OK, Me)
        Else
            CheckValues = True
        End If
    End Function

#End Region ' Wijzigingen opsporen

End Class
