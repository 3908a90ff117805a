' Computes and shows leave balances for one or two years, and saves a leave request either as an
' employee's own request or as leave planned by the leave manager. VulSaldogegevens fills the
' balance labels for the leave type picked with the option buttons. cmdAanvragen_Click calls
' AanvraagBevestigen, which works through two year slots using pub_iAanvraagUrenJaar1/2 and the
' row tables virtualPMdtJaar1/2. For an employee request it then writes a note to the leave
' manager. For a planning it hands off to PlanningBevestigen, which calls PlanningWegschrijven per
' slot and learns of a failed write through _bPlanningFout. Closing the window restores the parent
' window.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Services


Partial Public Class LeaveRequestWindow
    Inherits Window

    ''' <summary>
    ''' Set to True by PlanningWegschrijven when a database write fails, because a Sub cannot return
    ''' a status. PlanningBevestigen resets it at the start and checks it after each call.
    ''' </summary>
    Private _bPlanningFout As Boolean = False

    ''' <summary>
    ''' Loops over the years pub_iJaar1 to pub_iJaar2 and, for the checked leave type, asks PMverlof
    ''' for the hours already taken and the hours planned. From these it fills the taken,
    ''' formal-balance, planned and virtual-balance labels and stores the virtual balances in
    ''' pub_iVirtueelSaldoJaar1/2. The first year writes to the Jaar1 labels and any later year
    ''' writes to the Jaar2 labels, so with more than two years the last one wins.
    ''' </summary>
    Private Sub VulSaldogegevens()

        Dim dUrenGenoten As Double = 0
        Dim dUrenGepland As Double = 0
        Dim dSaldoHuidig As Double = 0
        Dim dSaldo As Double = 0
        Dim sTekst As String = ""

        'Welk soort aanvraag heeft de medewerker gekozen?

        For iJaar As Integer = pub_iJaar1 To pub_iJaar2
            ' Only the first checked option button runs, and each one selects its own werkcode. If
            ' none is checked, both hour values keep their earlier value, which is 0 on the first
            ' pass.
            If optVV.IsChecked Then
                'Verlof opnemen eigen verlofrechten
                dUrenGenoten = PMverlof.BerekenOpgenomenUren(_database, iJaar.ToString, pub_sWerkcodeVV, pub_iPersoonID)
                dUrenGepland = PMverlof.BerekenGeplandeUren(_database, iJaar, pub_sWerkcodeVV, pub_iPersoonID, True)

            ElseIf optBV.IsChecked Then
                dUrenGenoten = PMverlof.BerekenOpgenomenUren(_database, iJaar.ToString, pub_sWerkcodeBV, pub_iPersoonID)
                dUrenGepland = PMverlof.BerekenGeplandeUren(_database, iJaar, pub_sWerkcodeBV, pub_iPersoonID, True)

            ElseIf optATV.IsChecked Then
                'Persoonlijk Verlof
                dUrenGenoten = PMverlof.BerekenOpgenomenUren(_database, iJaar.ToString, pub_sWerkcodeTvT, pub_iPersoonID)
                dUrenGepland = PMverlof.BerekenGeplandeUren(_database, iJaar, pub_sWerkcodeTvT, pub_iPersoonID, True)

            ElseIf optSV.IsChecked Then
                'Sabbatverlof
                dUrenGenoten = PMverlof.BerekenOpgenomenUren(_database, iJaar.ToString, pub_sWerkcodeSV, pub_iPersoonID)
                dUrenGepland = PMverlof.BerekenGeplandeUren(_database, iJaar, pub_sWerkcodeSV, pub_iPersoonID, True)

            End If
            ' "{0:#0.00}" always shows at least one integer digit and two decimals in the current
            ' culture, so 7.5 becomes "7.50" and 0.25 stays "0.25".
            sTekst = "Uren reeds opgenomen " + iJaar.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(dUrenGenoten))

            Select Case iJaar
                Case pub_iJaar1
                    lblOpgenomenHuidigJaar1.Text = sTekst
                Case Else
                    lblOpgenomenHuidigJaar2.Text = sTekst
            End Select

            ' For the optBV type no formal balance is shown and both labels are cleared.
            ' dSaldoHuidig is then never assigned, so it stays 0 for the steps below.
            If Not optBV.IsChecked Then
                If iJaar = pub_iJaar1 Then
                    ' Example: a right of 160 and 40 hours taken give a formal balance of 120.00.
                    ' The value is passed to SetColorOfText so the label colour can follow it.
                    dSaldoHuidig = pub_iRechtJaar1 - dUrenGenoten
                    sTekst = "Formeel Saldo " + iJaar.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(dSaldoHuidig))
                    lblSaldoHuidigJaar1.Text = sTekst
                    FunctiesLocal.SetColorOfText(lblSaldoHuidigJaar1, dSaldoHuidig)
                Else
                    dSaldoHuidig = pub_iRechtJaar2 - dUrenGenoten
                    sTekst = "Formeel Saldo " + iJaar.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(dSaldoHuidig))
                    lblSaldoHuidigJaar2.Text = sTekst
                    FunctiesLocal.SetColorOfText(lblSaldoHuidigJaar2, dSaldoHuidig)
                End If
            Else
                lblSaldoHuidigJaar1.Text = ""
                lblSaldoHuidigJaar2.Text = ""
            End If

            ' For years before the current calendar year, the first-year planned and virtual
            ' labels are cleared and the formal balance becomes the first year's virtual balance,
            ' whichever year is being processed.
            If iJaar < DateTime.Now.Year Then
                'Jaar in het verleden.
                lbGeplandHuidigJaar1.Text = ""
                lblVirtueelSaldoHuidigJaar1.Text = ""
                pub_iVirtueelSaldoJaar1 = dSaldoHuidig
            Else
                'Jaar in huidig of toekomst
                dSaldo = dSaldoHuidig - dUrenGepland
                ' The first year's label always says "from today". The other year says "from
                ' today" only when it is the current year, otherwise "from 1 Jan".
                If iJaar = pub_iJaar1 Then
                    sTekst = "Reeds geplande uren " + iJaar.ToString + " (v.a. vandaag): " + String.Format("{0:#0.00}", Convert.ToDouble(dUrenGepland))
                    lbGeplandHuidigJaar1.Text = sTekst
                    If Not optBV.IsChecked Then
                        sTekst = "Virtueel saldo " + iJaar.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(dSaldo))
                        pub_iVirtueelSaldoJaar1 = dSaldo
                        lblVirtueelSaldoHuidigJaar1.Text = sTekst
                        FunctiesLocal.SetColorOfText(lblVirtueelSaldoHuidigJaar1, dSaldo)
                    Else
                        pub_iVirtueelSaldoJaar1 = 0
                        lblVirtueelSaldoHuidigJaar1.Text = ""
                    End If
                Else
                    If iJaar = DateTime.Now.Year Then
                        sTekst = "Reeds geplande uren " + iJaar.ToString + " (v.a. vandaag): " + String.Format("{0:#0.00}", Convert.ToDouble(dUrenGepland))
                    Else
                        sTekst = "Reeds geplande uren " + iJaar.ToString + " (v.a. 1 jan): " + String.Format("{0:#0.00}", Convert.ToDouble(dUrenGepland))
                    End If
                    lbGeplandHuidigJaar2.Text = sTekst
                    If Not optBV.IsChecked Then
                        sTekst = "Virtueel saldo " + iJaar.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(dSaldo))
                        pub_iVirtueelSaldoJaar2 = dSaldo
                        lblVirtueelSaldoHuidigJaar2.Text = sTekst
                        FunctiesLocal.SetColorOfText(lblVirtueelSaldoHuidigJaar2, dSaldo)
                    Else
                        pub_iVirtueelSaldoJaar2 = 0
                        lblVirtueelSaldoHuidigJaar2.Text = ""
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lets a text box inside a list row select that row when it gets focus. It walks up the visual
    ''' tree to the enclosing ListViewItem, then on to its ListView, and sets SelectedItem to the
    ''' row's data item. Any failure, such as the element not being inside a row, is swallowed and
    ''' the selection stays as it was.
    ''' </summary>
    Private Sub txtColAanvragenJaar1_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            ' The sender is converted implicitly. A sender that is not a DependencyObject throws,
            ' and the Catch below absorbs it.
            Dim [dO] As DependencyObject = sender
            Dim lvi As ListViewItem

            While [dO] IsNot Nothing AndAlso Not TypeOf ([dO]) Is ListViewItem
                [dO] = VisualTreeHelper.GetParent([dO])
            End While

            lvi = [dO]

            ' The search continues from the item found, not from the sender, so it reaches the
            ' ListView that holds that row.
            While [dO] IsNot Nothing AndAlso Not TypeOf ([dO]) Is ListView
                [dO] = VisualTreeHelper.GetParent([dO])
            End While

            Dim lv As ListView = [dO]

            lv.SelectedItem = lvi.Content

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdAanvragen_Click(sender As Object, e As RoutedEventArgs)
        AanvraagBevestigen()
    End Sub

    ''' <summary>
    ''' Saves the request. The employee path first asks for confirmation, listing the hours charged
    ''' to each year, while the planning path skips that question. For each year slot with hours, it
    ''' inserts one header record into tblPersoneelEigenVerlofAanvragen and one detail record per
    ''' date. Then it either notes the leave manager or calls PlanningBevestigen, and it closes the
    ''' window on every path that gets past the confirmation.
    ''' </summary>
    Private Sub AanvraagBevestigen()
        Dim sWerkcode As String = ""
        Dim sMelding As String = ""
        If Not pub_bIsPlanning Then
            sMelding = "Nieuwe aanvraag " + lblVerlofType.Text.ToLower + Environment.NewLine + Environment.NewLine
            ' Only years with nonzero hours are listed: 8 hours in year 1 and 0 in year 2 give a
            ' single line.
            If pub_iAanvraagUrenJaar1 <> 0 Then
                sMelding = sMelding + " - ten laste van uw saldo over " + pub_iJaar1.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(pub_iAanvraagUrenJaar1)) + " uur" + Environment.NewLine + Environment.NewLine
            End If
            If pub_iAanvraagUrenJaar2 <> 0 Then
                sMelding = sMelding + " - ten laste van uw saldo over " + pub_iJaar2.ToString + ": " + String.Format("{0:#0.00}", Convert.ToDouble(pub_iAanvraagUrenJaar2)) + " uur" + Environment.NewLine + Environment.NewLine
            End If
            ' Answering No returns before any write or cursor change.
            If PMmisc.msgBoxInfo(sMelding + "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
                Return
            End If
        End If
        ' Setting the wait cursor as Mouse.OverrideCursor shows it across the whole application.
        ' Every later exit path puts both back.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        ' sMelding is reused: the confirmation text is dropped and it now collects the date lines
        ' for the note.
        sMelding = "Het betreft de volgende datum(s):" + Environment.NewLine + Environment.NewLine
        Dim dAanvraagUren As Double

        ' Slot 1 pairs pub_iAanvraagUrenJaar1 with virtualPMdtJaar1, and slot 2 pairs
        ' pub_iAanvraagUrenJaar2 with virtualPMdtJaar2. Negative hours also pass the nonzero test.
        For iJaar = 1 To 2
            If iJaar = 1 Then
                dAanvraagUren = pub_iAanvraagUrenJaar1
            Else
                dAanvraagUren = pub_iAanvraagUrenJaar2
            End If

            If dAanvraagUren <> 0 Then
                Dim htData As New Hashtable
                htData.Add("PersoonID", pub_iPersoonID)
                ' This is the same option-to-werkcode mapping as in VulSaldogegevens and
                ' PlanningBevestigen. With no option checked, sWerkcode keeps its earlier value.
                If optVV.IsChecked Then
                    sWerkcode = pub_sWerkcodeVV
                ElseIf optBV.IsChecked Then
                    sWerkcode = pub_sWerkcodeBV
                ElseIf optATV.IsChecked Then
                    sWerkcode = pub_sWerkcodeTvT
                ElseIf optSV.IsChecked Then
                    sWerkcode = pub_sWerkcodeSV
                End If
                htData.Add("Werkcode", sWerkcode)
                htData.Add("AantalUren", dAanvraagUren)

                ' The new table is replaced at once by the slot's own table.
                Dim dt As New DataTable
                If iJaar = 1 Then
                    dt = virtualPMdtJaar1
                Else
                    dt = virtualPMdtJaar2
                End If
                ' The filter compares each row with the aggregate over the whole table, and dv(0)
                ' takes the first match as the start date, week and day. The aggregate includes
                ' rows with zero hours, so for rows dated 3, 4 and 5 March the start is 3 March
                ' even if that day carries 0 hours.
                Dim dv As DataView = New DataView(dt, "Datum = MIN(Datum)", Nothing, DataViewRowState.CurrentRows)

                Dim dIngangsDatum As Date = dv(0)("Datum")
                Dim iBeginWeek As Integer = dv(0)("Week")
                Dim sBeginDag As String = dv(0)("Dag").ToString

                dv = New DataView(dt, "Datum = MAX(Datum)", Nothing, DataViewRowState.CurrentRows)
                Dim dEindDatum As Date = dv(0)("Datum")
                Dim iEindWeek As Integer = dv(0)("Week")
                Dim sEindDag As String = dv(0)("Dag").ToString

                htData.Add("IngangsDatum", dIngangsDatum)
                htData.Add("EindDatum", dEindDatum)
                htData.Add("BeginWeek", iBeginWeek)
                htData.Add("EindWeek", iEindWeek)
                htData.Add("BeginDag", sBeginDag)
                htData.Add("EindDag", sEindDag)
                htData.Add("DatumAanvraag", Date.Today)


                ' An employee request is stored unhandled and unapproved, waiting for review. A
                ' planning is stored as already handled and approved, with a fixed prefix before
                ' the description. Both pass through LimitString with 254.
                If Not pub_bIsPlanning Then
                    htData.Add("Omschrijving", PMFuncties.LimitString(txtOmschrijving.Text, 254))
                    htData.Add("Afgehandeld", False)
                    htData.Add("Goedgekeurd", False)
                Else
                    htData.Add("Omschrijving", PMFuncties.LimitString("Planning door verlofverantwoordelijke." + Environment.NewLine + txtOmschrijving.Text, 254))
                    htData.Add("Afgehandeld", True)
                    htData.Add("Goedgekeurd", True)
                End If


                ' The 21 Ctl fields, seven per week for three weeks, are always stored as 0.
                htData.Add("Ctl1Week1", 0)
                htData.Add("Ctl2Week1", 0)
                htData.Add("Ctl3Week1", 0)
                htData.Add("Ctl4Week1", 0)
                htData.Add("Ctl5Week1", 0)
                htData.Add("Ctl6Week1", 0)
                htData.Add("Ctl7Week1", 0)

                htData.Add("Ctl1Week2", 0)
                htData.Add("Ctl2Week2", 0)
                htData.Add("Ctl3Week2", 0)
                htData.Add("Ctl4Week2", 0)
                htData.Add("Ctl5Week2", 0)
                htData.Add("Ctl6Week2", 0)
                htData.Add("Ctl7Week2", 0)

                htData.Add("Ctl1Week3", 0)
                htData.Add("Ctl2Week3", 0)
                htData.Add("Ctl3Week3", 0)
                htData.Add("Ctl4Week3", 0)
                htData.Add("Ctl5Week3", 0)
                htData.Add("Ctl6Week3", 0)
                htData.Add("Ctl7Week3", 0)

                ' The returned ID links the detail records written below. Database failures are
                ' detected through ErrorCount, not through exceptions.
                Dim iVerlofID As Integer = _database.InsertRecord("tblPersoneelEigenVerlofAanvragen", htData)
                ' On failure the first error text is shown, the cursor is restored and the window
                ' closes. Anything already written for slot 1 stays in place.
                If _database.ErrorCount > 0 Then
                    Dim sLastSQLServerError As String = _database.GetErrorText(1)

                    PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de verlofaanvraag!" + Environment.NewLine + Environment.NewLine + "Neem contact op met de systeembeheerder." + Environment.NewLine + Environment.NewLine + "SQL Server foutmelding: " + sLastSQLServerError, "", Me)
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    Close()
                    Return
                End If
                ' Walks every row of the slot table, not the filtered view. Days with 0 hours get
                ' no detail record and no line in the note. Hours use ToString in the current
                ' culture, so 7.5 may appear as "7,5 u.".
                For Each dvr As DataRow In dt.Rows
                    Dim dVerlofDatum As Date = dvr("Datum")
                    Dim dVerlofUren As Double = dvr("UrenAanvraag")
                    If dVerlofUren = 0 Then
                        Continue For
                    End If
                    PMOnderhoud.SchrijfVerlofRecord(_database, iVerlofID, dVerlofDatum, dVerlofUren)
                    sMelding = sMelding + dVerlofDatum.ToLongDateString + ", " + dVerlofUren.ToString + " u." + Environment.NewLine + Environment.NewLine
                Next
            End If
        Next

        ' A failing notification does not undo the request, so the request stays submitted even if the
        ' leave manager gets no note.
        If Not pub_bIsPlanning Then
            ' Stays False when the insert reports an error or throws, and it selects which final
            ' message the user sees.
            Dim bBerichtOpgeslagen As Boolean = False
            Try
                Dim htData As New Hashtable
                htData.Add("Datum", DateTime.Now)
                ' The note goes from the logged-in user to the leave manager. PlanningBevestigen
                ' sends its note the other way, from the leave manager to the employee, with
                ' priority 2 instead of 3.
                htData.Add("VanID", App.PersoonID)
                htData.Add("VoorID", pub_iVerlofVerantwoordelijke)
                htData.Add("IsGelezenVoor", False)
                htData.Add("IsGelezenCC1", False)
                htData.Add("IsGelezenCC2", False)
                htData.Add("IsAfgehandeld", False)
                htData.Add("NotitieTypeID", 1)
                htData.Add("PrioriteitID", 3)
                htData.Add("ContactSoortID", "7")
                Dim sBericht As String = ""
                ' The note combines today's date, the date list built in the loop above and the
                ' description, limited to 254 through LimitString.
                sBericht = "Op " + DateTime.Now.ToShortDateString + " heb ik een verlofaanvraag bij je ingediend. Gelieve deze te beoordelen." + Environment.NewLine + sMelding + "Omschrijving: " + PMFuncties.LimitString(txtOmschrijving.Text, 254)
                htData.Add("Bericht", sBericht)
                htData.Add("Vervolgcontactdatum", Date.Today)
                _database.InsertRecord("tblNotities", htData)
                If _database.ErrorCount > 0 Then
                    Dim sLastSQLServerError As String = _database.GetErrorText(1)
                    PMmisc.msgBoxError("Het bericht aan de verlofverantwoordelijke kon niet worden opgeslagen." + Environment.NewLine + Environment.NewLine + "SQL Server foutmelding: " + sLastSQLServerError, "", Me)
                Else
                    bBerichtOpgeslagen = True
                End If
            Catch ex As Exception

            End Try


            ' The cursor is reset before the dialog opens so the wait cursor does not hang over
            ' it. The later reset repeats this harmlessly.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            If bBerichtOpgeslagen Then
                PMmisc.msgBoxInfo("Uw verlofaanvraag is ingediend! De verlofverantwoordelijke krijgt een bericht.", MessageBoxButton.OK, Me)
            Else
                PMmisc.msgBoxInfo("Uw verlofaanvraag is ingediend! De verlofverantwoordelijke heeft geen bericht ontvangen.", MessageBoxButton.OK, Me)
            End If
        Else
            ' PlanningBevestigen manages its own cursor and messages. If a planning write fails it
            ' exits early, and the window still closes below.
            PlanningBevestigen()
        End If
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        Close()

    End Sub
    ''' <summary>
    ''' Writes the planned hours of each slot with hours into the day planning through
    ''' PlanningWegschrijven, then notes the employee with every date involved. It runs only after
    ''' AanvraagBevestigen has already inserted the approved request records.
    ''' </summary>
    Private Sub PlanningBevestigen()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim sWerkcode As String = ""
        If optVV.IsChecked Then
            sWerkcode = pub_sWerkcodeVV
        ElseIf optBV.IsChecked Then
            sWerkcode = pub_sWerkcodeBV
        ElseIf optATV.IsChecked Then
            sWerkcode = pub_sWerkcodeTvT
        ElseIf optSV.IsChecked Then
            sWerkcode = pub_sWerkcodeSV
        End If

        Dim sMelding As String = "Op " + DateTime.Now.ToShortDateString + " heb ik " + lblVerlofType.Text.ToLower + " voor je ingepland." + Environment.NewLine + Environment.NewLine _
            + "Het betreft de volgende datum(s):" + Environment.NewLine + Environment.NewLine

        ' The field lives on across calls, so it is cleared before each run.
        _bPlanningFout = False
        For iJaar = 1 To 2
            Dim dAanvraagUren As Double = 0
            If iJaar = 1 Then
                dAanvraagUren = pub_iAanvraagUrenJaar1
            Else
                dAanvraagUren = pub_iAanvraagUrenJaar2
            End If

            If dAanvraagUren <> 0 Then
                Dim dt As DataTable
                If iJaar = 1 Then
                    dt = virtualPMdtJaar1
                Else
                    dt = virtualPMdtJaar2
                End If

                PlanningWegschrijven(sWerkcode, dt)
                ' A failure stops everything here: no note is written, and the cursor was already
                ' restored by PlanningWegschrijven. If slot 2 fails, the planning for slot 1 stays
                ' saved.
                If _bPlanningFout Then
                    Exit Sub
                End If

                For Each dvr As DataRow In dt.Rows
                    Dim dVerlofDatum As Date = dvr("Datum")
                    ' The fixed "dd-MM-yyyy" format ignores the culture. Unlike the request note,
                    ' this list includes rows with 0 hours.
                    Dim sVerlofDatum As String = dVerlofDatum.ToString("dd-MM-yyyy")
                    sMelding = sMelding + " - " + sVerlofDatum + Environment.NewLine

                Next
            End If
        Next

        Dim bBerichtOpgeslagen As Boolean = False
        Try
            Dim hPlanningBericht As New Hashtable From {
                                                        {"Datum", DateTime.Now},
                                                        {"VanID", pub_iVerlofVerantwoordelijke},
                                                        {"VoorID", pub_iPersoonID},
                                                        {"IsGelezenVoor", False},
                                                        {"IsGelezenCC1", False},
                                                        {"IsGelezenCC2", False},
                                                        {"IsAfgehandeld", False},
                                                        {"NotitieTypeID", 1},
                                                        {"PrioriteitID", 2},
                                                        {"ContactSoortID", "7"},
                                                        {"Bericht", sMelding},
                                                        {"Vervolgcontactdatum", Date.Today}
                                                    }
            _database.InsertRecord("tblNotities", hPlanningBericht)
            If _database.ErrorCount > 0 Then
                Dim sLastSQLServerError As String = _database.GetErrorText(1)
                PMmisc.msgBoxError("Het bericht aan de medewerker kon niet worden opgeslagen." + Environment.NewLine + Environment.NewLine + "SQL Server foutmelding: " + sLastSQLServerError, "", Me)
            Else
                bBerichtOpgeslagen = True
            End If
        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        If bBerichtOpgeslagen Then
            PMmisc.msgBoxInfo("Uw verlofplanning is vastgelegd! De betrokken medewerker krijgt een bericht.", MessageBoxButton.OK, Me)
        Else
            PMmisc.msgBoxInfo("Uw verlofplanning is vastgelegd! De betrokken medewerker heeft geen bericht ontvangen.", MessageBoxButton.OK, Me)
        End If
    End Sub
    ''' <summary>
    ''' For each row, the Dutch day name picks a column from Plan1 (Monday) to Plan7 (Sunday). It
    ''' then looks up the weekly planning row by year, week, werkcode and person. If one is found,
    ''' the hours are added to that day's column; otherwise a new row holding only that column is
    ''' inserted. The week comes from the row's Week value and the year from GetJaarNumber for the
    ''' date.
    ''' </summary>
    Private Sub PlanningWegschrijven(sWerkcode As String, dt As DataTable)
        For Each dvr As DataRow In dt.Rows
            Dim sDag As String = ""
            Dim sDagnaam As String = dvr("Dag").ToString
            Dim dDatum As Date = dvr("Datum")

            Dim iWeek As Integer = PMFuncties.GetWeekNumber(_database, dDatum)
            Dim iJaar As Integer = PMFuncties.GetJaarNumber(_database, dDatum)
            ' Only these exact capitalised names match, and any other value leaves sDag empty.
            Select Case sDagnaam
                Case "Maandag"
                    sDag = "Plan1"
                Case "Dinsdag"
                    sDag = "Plan2"
                Case "Woensdag"
                    sDag = "Plan3"
                Case "Donderdag"
                    sDag = "Plan4"
                Case "Vrijdag"
                    sDag = "Plan5"
                Case "Zaterdag"
                    sDag = "Plan6"
                Case "Zondag"
                    sDag = "Plan7"
            End Select

            '- Bepalen plandag in tblUrenPlanningPerDag
            Dim iPlanID As Integer = CInt(_database.GetValue("IDUrenPerDag", "tblUrenPlanningPerDag", "Jaar=" & iJaar & " AND Week=" & CInt(dvr("Week")) & " AND Werkcode='" & Replace(sWerkcode, "'", "''") & "' AND PersoonID=" & pub_iPersoonID & ""))
            If iPlanID <> 0 Then
                'Update planning
                Dim dAantalUrenBestaand As Double = CDbl(_database.GetValue(sDag & "", "tblUrenPlanningPerDag", "IDUrenPerDag=" & iPlanID & ""))
                Dim htPlanningPerDagWhere As New Hashtable
                htPlanningPerDagWhere.Add("IDUrenPerDag", iPlanID)
                Dim htPlanningPerDagSet As New Hashtable
                dAantalUrenBestaand = dAantalUrenBestaand + CDbl(dvr("UrenAanvraag"))
                htPlanningPerDagSet.Add(sDag & "", dAantalUrenBestaand)
                htPlanningPerDagSet.Add("Omschrijving", txtOmschrijving.Text)
                _database.UpdateRecords("tblUrenPlanningPerDag", htPlanningPerDagSet, htPlanningPerDagWhere)
                ' On error the cursor is reset, the message is shown, the flag is set and the loop
                ' stops. Rows handled earlier stay written.
                If _database.ErrorCount > 0 Then
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    Dim sLastSQLServerError As String = _database.GetErrorText(1)
                    PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de plangegevens naar SQL Server!" + Environment.NewLine + Environment.NewLine + "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." + Environment.NewLine + Environment.NewLine + "SQL Server foutmelding: " + sLastSQLServerError, "", Me)
                    _bPlanningFout = True
                    Exit Sub
                End If
            Else
                'Insert new planning
                Dim htPlanningPerDag As New Hashtable
                ' Each row repeats the lookup, so when a later day in the same loop falls in a
                ' week inserted here, it finds that new row and updates it instead of adding
                ' another.
                htPlanningPerDag.Add("Jaar", iJaar)
                htPlanningPerDag.Add("Week", CInt(dvr("Week")))
                htPlanningPerDag.Add("Werkcode", sWerkcode)
                htPlanningPerDag.Add("PersoonID", pub_iPersoonID)
                htPlanningPerDag.Add(sDag & "", CDbl(dvr("UrenAanvraag")))
                htPlanningPerDag.Add("Omschrijving", txtOmschrijving.Text)
                htPlanningPerDag.Add("RelatieID", 0)
                _database.InsertRecord("tblUrenPlanningPerDag", htPlanningPerDag)
                If _database.ErrorCount > 0 Then
                    Me.Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    Dim sLastSQLServerError As String = _database.GetErrorText(1)
                    PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de plangegevens naar SQL Server!" + Environment.NewLine + Environment.NewLine + "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." + Environment.NewLine + Environment.NewLine + "SQL Server foutmelding: " + sLastSQLServerError, "", Me)
                    _bPlanningFout = True
                    Exit Sub
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Opens the help topic for this window through PMmisc.PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://docs.hrsuite.example/hrm/handleiding-hrm/verlof-en-ziekte/verlof-aanvragen-beoordelen-en-boeken")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes the parent window visible in the taskbar and fully opaque again, but only while it is
    ''' still loaded. Any exception, such as the parent not being set, is swallowed, and the close
    ''' is never cancelled.
    ''' </summary>
    Private Sub frmVerlofAanvragen_Closing(sender As Object, e As CancelEventArgs)
        Try
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
