' Keeps an in-memory list of requested leave days for each of two years, adding or removing a row
' when a day's checkbox is ticked or cleared. Each row's requested hours start as the day's
' contract hours minus the hours already planned or booked for that day, and the user can then
' adjust them in quarter-hour steps. After every change, BerekenVirtueelSaldo totals that year's
' rows, updates the labels for the request total and the virtual balance, and enables the submit
' button when either year has hours. VulVerlofRecht fills the entitlement figures for the selected
' leave type. The balance fields must already be filled before the shown balances mean anything.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.File.DocMaker
Imports System.Windows.Markup
Imports System.Windows.Threading
Imports Microsoft.Reporting.WinForms

Partial Public Class LeaveRequestWindow
    Inherits Window

#Region "GLOBAL VARS"

    ''' <summary>
    ''' The secondary connection serves every reader query in this code; the primary one is only
    ''' passed to the week-number lookup.
    ''' </summary>
    Dim _database As BRANODEX.DataBase
    Dim _secondaryDatabase As BRANODEX.DataBase


    'PUBLIC GLOBAL VARIABLES
    Private pub_iJaar1 As Integer
    ''' <summary>
    ''' The two leave years. Every branch here tests only against pub_iJaar1, so any other year is
    ''' handled as the second year.
    ''' </summary>
    Private pub_iJaar2 As Integer

    'jaargebonden VARIABLES
    'verlofJaar1 = 'huidig jaar
    'verlofJaar2 = 'volgende jaar
    Private pub_iRechtJaar1 As Double
    ''' <summary>
    ''' Entitlement hours per year, set by VulVerlofRecht; stays 0 for the "Buitengewoon verlof"
    ''' option (optBV) and when the entitlement query returns no usable value.
    ''' </summary>
    Private pub_iRechtJaar2 As Double
    ''' <summary>
    ''' Written by BerekenVirtueelSaldo, and reset to 0 when a row holds unparsable hours; the two
    ''' values together decide whether cmdAanvragen is enabled.
    ''' </summary>
    Private pub_iAanvraagUrenJaar1 As Double 'houdt de verlofaanvragen bij in virtuele plan
    Private pub_iAanvraagUrenJaar2 As Double 'houdt de verlofaanvragen bij in virtuele plan
    ''' <summary>
    ''' BerekenVirtueelSaldo subtracts the current request total from this value for display but
    ''' never writes it back, so repeated recalculations do not compound.
    ''' </summary>
    Private pub_iVirtueelSaldoJaar1 As Double 'verlofrecht - geplande verlofuren - verlofaanvragen
    Private pub_iVirtueelSaldoJaar2 As Double 'verlofrecht - geplande verlofuren - verlofaanvragen


#End Region

#Region "PLANNER AANVRAGEN"

    '---ALLE---

#Region "LVWVERLOFAANVRAAG.slICKED/ITEMCLICK/LOSTFOCUS"

    ''' <summary>
    ''' Adds one request row for the date in chk.Tag, which holds it as day-month-year text. A date already in its
    ''' year's table ends the method early, with the cursor restored first.
    ''' </summary>
    Private Sub VirtualPMdt_RegelErbij(chk As CheckBox)

        'chk.Tag bevat de datum van chk
        Dim datum As Date = clsFuncties.DatumUitDagTag(chk.Tag)
        Dim iJaar = datum.Year
        ' DayOfWeek.ToString gives the enum member name, which is English in every culture, so the
        ' comparisons below do not depend on the user's locale.
        Dim sDag As String = datum.DayOfWeek.ToString
        Dim sKortingDag As String = ""
        Dim sDayOfPlanning As String = ""
        Dim dRealAantalPerDag As Double = 0
        Dim dGeplandAantalPerDag As Double = 0
        Dim dUrenSaldo As Double = 0
        Dim dUrenAanvraag As Double = 0
        Dim iWeek As Integer
        Dim sQueryDatum As String


        Dim txtBox As TextBox

        iWeek = PMFuncties.GetWeekNumber(_database, datum)

        'caste datum
        sQueryDatum = PMFuncties.sGetQueryDatumString(datum)
        ' VulContractInfo also returns the textbox that holds the contract hours for that day, and
        ' its text is parsed here.
        txtBox = VulContractInfo(datum, sQueryDatum)
        ' If the text is not a number, the day lies outside the person's function period. A
        ' message is shown, but the row is still added with 0 contract hours, which gives a
        ' request of 0.
        Try
            dRealAantalPerDag = Convert.ToDouble(txtBox.Text)
        Catch ex As Exception
            PMmisc.msgBoxInfo("U hebt een verlofdatum gekozen die buiten uw functieperiode ligt. Controleer de functiegeschiedenis in de tab 'Dienst' van uw personeelskaart.", MessageBoxButton.OK, Me)
        End Try

        Me.Cursor = Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        ' Translates the day into a Dutch name for the row, the column of vwPlanningPerDagDatum
        ' that holds that day's date (Ma…Zo), and the column that holds that day's planned hours
        ' (Plan1…Plan7).
        If sDag = "Monday" Then
            sDag = "Maandag"
            sKortingDag = "Ma"
            sDayOfPlanning = "Plan1"
        ElseIf sDag = "Tuesday" Then
            sDag = "Dinsdag"
            sKortingDag = "Di"
            sDayOfPlanning = "Plan2"
        ElseIf sDag = "Wednesday" Then
            sDag = "Woensdag"
            sKortingDag = "Wo"
            sDayOfPlanning = "Plan3"
        ElseIf sDag = "Thursday" Then
            sDag = "Donderdag"
            sKortingDag = "Do"
            sDayOfPlanning = "Plan4"
        ElseIf sDag = "Friday" Then
            sDag = "Vrijdag"
            sKortingDag = "Vr"
            sDayOfPlanning = "Plan5"
        ElseIf sDag = "Saturday" Then
            sDag = "Zaterdag"
            sKortingDag = "Za"
            sDayOfPlanning = "Plan6"
        ElseIf sDag = "Sunday" Then
            sDag = "Zondag"
            sKortingDag = "Zo"
            sDayOfPlanning = "Plan7"
        End If

        'als er geen verlof is voor die dag (niet in dt)
        For Each oRow As DataRow In If(iJaar = pub_iJaar1, virtualPMdtJaar1, virtualPMdtJaar2).Rows
            If CDate(oRow("Datum")) = datum Then
                Me.Cursor = Cursors.Arrow
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                Exit Sub
            End If
        Next


        Dim sQuery As String = ""

        Dim bIsGeboekt = False


        ' A tooltip marked "Geboekt" means hours are already booked for the day, so the booked
        ' registrations without an article are summed instead of the planned hours.
        If chk.ToolTip.ToString().Contains("Geboekt") Then
            bIsGeboekt = True
        End If

        If bIsGeboekt = True Then
            sQuery = " SELECT " &
                        "SUM(Aantal) AS Uren " &
                     "FROM tblDagregistraties " &
                     "WHERE PersoonID=" & pub_iPersoonID &
                     " AND Datum='" & sQueryDatum & "' AND ArtikelID Is Null"
        Else
            sQuery = " SELECT " &
                   "SUM(" & sDayOfPlanning & ") AS Uren " &
                "FROM vwPlanningPerDagDatum " &
                "WHERE PersoonID=" & pub_iPersoonID &
                " AND " & sKortingDag & "='" & sQueryDatum & "'"
        End If

        Dim oReaderVerlof As OdbcDataReader
        oReaderVerlof = _secondaryDatabase.GetReader(sQuery)

        ' When several rows come back, the last one wins. A SUM over no matching rows gives NULL,
        ' the conversion fails silently and the planned hours stay 0.
        If oReaderVerlof.HasRows Then
            While oReaderVerlof.Read()
                Try
                    dGeplandAantalPerDag = Convert.ToDouble(oReaderVerlof("Uren"))
                Catch ex As Exception
                End Try
            End While
        End If
        oReaderVerlof.Close()

        ' Worked example: contract 7.60 and planned 3.80 give a balance of 3.80 and a request of
        ' 3.80. Planned 8.00 gives a balance of -0.40, shown as is, while the request below is
        ' clamped to 0.
        dUrenSaldo = dRealAantalPerDag - dGeplandAantalPerDag

        dUrenAanvraag = Math.Round(dRealAantalPerDag - dGeplandAantalPerDag, 2)
        If dUrenAanvraag < 0 Then dUrenAanvraag = 0

        ' The counter is shared by both tables, so each VirtualID is unique across the two years
        ' and can be used to find the row again when it is selected or adjusted.
        virtualID += 1
        If iJaar = pub_iJaar1 Then
            'create a new regel en add to datatable virtualPMdt
            'rij toevoegen aan datatable
            Dim oRowNew As DataRow
            oRowNew = virtualPMdtJaar1.NewRow()
            oRowNew("VirtualID") = virtualID
            oRowNew("PersoonID") = pub_iPersoonID
            oRowNew("Dag") = sDag
            oRowNew("Datum") = datum
            oRowNew("Week") = iWeek

            ' Hours are stored as culture-formatted two-decimal strings. BerekenVirtueelSaldo and
            ' TimeUP/TimeDOWN convert them back with the current culture, so the same format must
            ' be kept.
            oRowNew("UrenGepland") = String.Format("{0:#0.00}", dGeplandAantalPerDag)
            oRowNew("UrenSaldo") = String.Format("{0:#0.00}", dUrenSaldo)
            oRowNew("UrenAanvraag") = String.Format("{0:#0.00}", dUrenAanvraag)
            virtualPMdtJaar1.Rows.Add(oRowNew)
            ' AcceptChanges must come before BerekenVirtueelSaldo, because that method also calls
            ' it and the table is treated as having no pending changes.
            virtualPMdtJaar1.AcceptChanges()
            virtualPMdtJaar1.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar1)
            ' Switches to the tab for the row's year (0 for the first, 1 for the second) so the
            ' newly added row is visible when it is selected.
            tabCtrl.SelectedIndex = 0
            'select added row
            If lvwVerlofAanvraagJaar1.Items.Count > 0 Then

                PMmisc.SelectDataRowInListView(lvwVerlofAanvraagJaar1, "VirtualID", virtualID.ToString())
                lvwVerlofAanvraagJaar1.ScrollIntoView(lvwVerlofAanvraagJaar1.Items(lvwVerlofAanvraagJaar1.SelectedIndex))
            End If
        Else
            'create a new regel en add to datatable virtualPMdt
            'rij toevoegen aan datatable
            Dim oRowNew As DataRow
            oRowNew = virtualPMdtJaar2.NewRow()
            oRowNew("VirtualID") = virtualID
            oRowNew("PersoonID") = pub_iPersoonID
            oRowNew("Dag") = sDag
            oRowNew("Datum") = datum
            oRowNew("Week") = iWeek

            oRowNew("UrenGepland") = String.Format("{0:#0.00}", dGeplandAantalPerDag)
            oRowNew("UrenSaldo") = String.Format("{0:#0.00}", dUrenSaldo)
            oRowNew("UrenAanvraag") = String.Format("{0:#0.00}", dUrenAanvraag)
            virtualPMdtJaar2.Rows.Add(oRowNew)
            virtualPMdtJaar2.AcceptChanges()
            virtualPMdtJaar2.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar2)
            tabCtrl.SelectedIndex = 1
            'select added row
            If lvwVerlofAanvraagJaar2.Items.Count > 0 Then

                PMmisc.SelectDataRowInListView(lvwVerlofAanvraagJaar2, "VirtualID", virtualID.ToString())
                lvwVerlofAanvraagJaar2.ScrollIntoView(lvwVerlofAanvraagJaar2.Items(lvwVerlofAanvraagJaar2.SelectedIndex))
            End If
        End If

        Me.Cursor = Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Undoes VirtualPMdt_RegelErbij for the date in chk.Tag by deleting every row of that year's
    ''' table with that Datum. If nothing matches, the tables stay unchanged, but the balances are
    ''' still recalculated.
    ''' </summary>
    Private Sub VirtualPMdt_RegelEraf(chk As CheckBox)

        Dim datum As Date = clsFuncties.DatumUitDagTag(chk.Tag)
        Dim iJaar = datum.Year

        ' The returned textbox is not needed here; the call only refreshes the contract
        ' information for the date.
        VulContractInfo(datum, "")

        If iJaar = pub_iJaar1 Then
            ' The filter compares Datum against the date's default ToString text, so it only
            ' matches when that format can be parsed by the DataTable expression engine.
            Dim rigs() As DataRow = virtualPMdtJaar1.Select("Datum='" & datum.ToString & "'")
            For i As Integer = 0 To rigs.Length - 1
                rigs(i).Delete()
            Next
            ' Delete only marks rows; AcceptChanges removes them from the table before the total
            ' is recalculated.
            virtualPMdtJaar1.AcceptChanges()
            virtualPMdtJaar1.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar1)
        Else
            Dim rigs() As DataRow = virtualPMdtJaar2.Select("Datum='" & datum.ToString & "'")
            For i As Integer = 0 To rigs.Length - 1
                rigs(i).Delete()
            Next

            virtualPMdtJaar2.AcceptChanges()
            virtualPMdtJaar2.DefaultView.Sort = "Datum ASC"
            BerekenVirtueelSaldo(pub_iJaar2)
        End If

    End Sub


    ''' <summary>
    ''' The user can type into the request-hours column, so the total and balance are recalculated
    ''' when that textbox loses focus.
    ''' </summary>
    Private Sub txtColAanvragenJaar1_LostFocus(sender As Object, e As RoutedEventArgs)

        BerekenVirtueelSaldo(pub_iJaar1)
    End Sub
    Private Sub txtColAanvragenJaar2_LostFocus(sender As Object, e As RoutedEventArgs)

        BerekenVirtueelSaldo(pub_iJaar2)
    End Sub

#End Region

#Region "BUTTONCLICK UREN AANVRAGEN/TIJDELIJK VERLOF"
    'uren aanpassen met buttons
    '--------------------------
    Private Sub cmdUrenUpJaar1_Click(sender As Object, e As RoutedEventArgs)

        ' The focus handler runs before the selected row is read, so the list's selection is up to
        ' date when the VirtualID is fetched.
        txtColAanvragenJaar1_GotFocus(sender, e)

        Dim id As Integer
        ' The VirtualID of the selected list row picks which row TimeUP adjusts.
        id = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar1), "VirtualID")
        TimeUP(virtualPMdtJaar1, id, pub_iJaar1)
    End Sub
    Private Sub cmdUrenDownJaar1_Click(sender As Object, e As RoutedEventArgs)
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim id As Integer
        id = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar1), "VirtualID")
        TimeDOWN(virtualPMdtJaar1, id, pub_iJaar1)
    End Sub
    Private Sub cmdUrenUpJaar2_Click(sender As Object, e As RoutedEventArgs)
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim id As Integer
        id = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar2), "VirtualID")
        TimeUP(virtualPMdtJaar2, id, pub_iJaar2)
    End Sub
    Private Sub cmdUrenDownJaar2_Click(sender As Object, e As RoutedEventArgs)
        txtColAanvragenJaar1_GotFocus(sender, e)
        Dim id As Integer
        id = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar2), "VirtualID")
        TimeDOWN(virtualPMdtJaar2, id, pub_iJaar2)
    End Sub

    ''' <summary>
    ''' Raises the requested hours of the row with the given VirtualID by a quarter hour. Example:
    ''' "3.80" becomes 4.05, stored as "4.05". No matching row leaves the table unchanged, and a
    ''' conversion error is swallowed; in both cases the balance is still recalculated.
    ''' </summary>
    Private Sub TimeUP(dt As DataTable, iID As Integer, iJaar As Integer)


        Dim rijen() As DataRow = dt.Select("VirtualID=" & iID & "")
        Try
            For Each aRow As DataRow In rijen

                ' Relies on late-bound conversion of the stored string to Double in the current
                ' culture.
                Dim dUrenAanvraag As Double = aRow("UrenAanvraag")

                dUrenAanvraag += 0.25

                aRow("UrenAanvraag") = String.Format("{0:#0.00}", Convert.ToDouble(dUrenAanvraag))
            Next
            dt.AcceptChanges()
        Catch ex As Exception

        End Try

        BerekenVirtueelSaldo(iJaar)


    End Sub
    ''' <summary>
    ''' Same as TimeUP, but lowers the hours by 0.25 and never goes below zero. Example: "0.10"
    ''' becomes -0.15, which is clamped to 0.00.
    ''' </summary>
    Private Sub TimeDOWN(dt As DataTable, iID As Integer, iJaar As Integer)


        Dim rijen() As DataRow = dt.Select("VirtualID=" & iID & "")
        Try
            For Each aRow As DataRow In rijen

                Dim dUrenAanvraag As Double = aRow("UrenAanvraag")

                dUrenAanvraag -= 0.25

                If dUrenAanvraag < 0 Then
                    dUrenAanvraag = 0
                End If

                aRow("UrenAanvraag") = String.Format("{0:#0.00}", Convert.ToDouble(dUrenAanvraag))
            Next
            dt.AcceptChanges()
        Catch ex As Exception

        End Try

        BerekenVirtueelSaldo(iJaar)

    End Sub

#End Region

    ''' <summary>
    ''' Totals the UrenAanvraag values of the given year's table, rewrites each of them as a
    ''' two-decimal string, and shows the total and the virtual balance for that year. Any year
    ''' other than pub_iJaar1 updates the second year's labels.
    ''' </summary>
    Private Sub BerekenVirtueelSaldo(iJaar As Integer)

        Dim iUrenInAanvraag As Double = 0

        If iJaar = pub_iJaar1 Then
            Try

                Dim dRow As DataRow

                ' Changing values while enumerating is allowed here, because only field values
                ' change, not the row collection. Typed text such as "4" is normalised to "4.00".
                For Each dRow In virtualPMdtJaar1.Rows
                    iUrenInAanvraag += CDbl(dRow("UrenAanvraag"))
                    dRow("UrenAanvraag") = String.Format("{0:#0.00}", CDbl(dRow("UrenAanvraag")))
                Next

                virtualPMdtJaar1.AcceptChanges()

                ' pub_bIsPlanning only changes the wording ("planning" or "aanvraag"), not the
                ' figures.
                If pub_bIsPlanning Then
                    lblUrenInAanvraagJaar1.Text = "Uren in huidge planning: " & String.Format("{0:#0.00}", Convert.ToDouble(iUrenInAanvraag))
                Else
                    lblUrenInAanvraagJaar1.Text = "Uren in huidge aanvraag: " & String.Format("{0:#0.00}", Convert.ToDouble(iUrenInAanvraag))
                End If


                pub_iAanvraagUrenJaar1 = iUrenInAanvraag

                ' For the "Buitengewoon verlof" option (optBV) no balance is kept, so the virtual
                ' balance label is cleared. Otherwise it shows the balance minus the requests.
                ' Example: balance 40.00 and requests 3.80 + 4.00 give 32.20.
                If optBV.IsChecked.Equals(False) Then

                    'Virtueel saldo
                    If pub_bIsPlanning Then
                        lblSaldoVirtueelJaar1.Text = "Virtueel saldo na huidige planning: " & String.Format("{0:#0.00}", Convert.ToDouble(pub_iVirtueelSaldoJaar1 - iUrenInAanvraag))

                    Else
                        lblSaldoVirtueelJaar1.Text = "Virtueel saldo na huidige aanvraag: " & String.Format("{0:#0.00}", Convert.ToDouble(pub_iVirtueelSaldoJaar1 - iUrenInAanvraag))
                    End If

                    ' The colour is chosen from the sign of the resulting balance. The error path
                    ' below passes -1 to force the negative colour.
                    FunctiesLocal.SetColorOfText(lblSaldoVirtueelJaar1, pub_iVirtueelSaldoJaar1 - iUrenInAanvraag)

                Else

                    lblSaldoVirtueelJaar1.Text = ""

                End If


            Catch ex As Exception
                ' A value that does not parse as a number lands here. The year's total counts as
                ' 0, so by itself it cannot enable the submit button.
                pub_iAanvraagUrenJaar1 = 0
                lblUrenInAanvraagJaar1.Text = "Foute invoer!"
                FunctiesLocal.SetColorOfText(lblUrenInAanvraagJaar1, -1)
                lblSaldoVirtueelJaar1.Text = "Foute invoer!"
                FunctiesLocal.SetColorOfText(lblSaldoVirtueelJaar1, -1)
            End Try

        Else
            Try
                Dim dRow As DataRow

                For Each dRow In virtualPMdtJaar2.Rows
                    iUrenInAanvraag += CDbl(dRow("UrenAanvraag"))
                    dRow("UrenAanvraag") = String.Format("{0:#0.00}", CDbl(dRow("UrenAanvraag")))
                Next

                virtualPMdtJaar2.AcceptChanges()

                If pub_bIsPlanning Then
                    lblUrenInAanvraagJaar2.Text = "Uren in huidge planning: " & String.Format("{0:#0.00}", Convert.ToDouble(iUrenInAanvraag))
                Else
                    lblUrenInAanvraagJaar2.Text = "Uren in huidge aanvraag: " & String.Format("{0:#0.00}", Convert.ToDouble(iUrenInAanvraag))
                End If

                pub_iAanvraagUrenJaar2 = iUrenInAanvraag

                If optBV.IsChecked.Equals(False) Then

                    'Virtueel saldo
                    If pub_bIsPlanning Then
                        lblSaldoVirtueelJaar2.Text = "Virtueel saldo na huidige planning: " & String.Format("{0:#0.00}", Convert.ToDouble(pub_iVirtueelSaldoJaar2 - iUrenInAanvraag))
                    Else
                        lblSaldoVirtueelJaar2.Text = "Virtueel saldo na huidige aanvraag: " & String.Format("{0:#0.00}", Convert.ToDouble(pub_iVirtueelSaldoJaar2 - iUrenInAanvraag))
                    End If

                    FunctiesLocal.SetColorOfText(lblSaldoVirtueelJaar2, pub_iVirtueelSaldoJaar2 - iUrenInAanvraag)

                Else

                    lblSaldoVirtueelJaar2.Text = ""

                End If

            Catch ex As Exception
                pub_iAanvraagUrenJaar2 = 0
                lblUrenInAanvraagJaar2.Text = "Foute invoer!"
                FunctiesLocal.SetColorOfText(lblUrenInAanvraagJaar2, -1)
                lblSaldoVirtueelJaar2.Text = "Foute invoer!"
                FunctiesLocal.SetColorOfText(lblSaldoVirtueelJaar2, -1)
            End Try

        End If

        ' The submit button depends on both years, so a recalculation for one year can still leave
        ' it enabled because of the other year.
        If pub_iAanvraagUrenJaar1 > 0 OrElse pub_iAanvraagUrenJaar2 > 0 Then
            cmdAanvragen.IsEnabled = True
        Else
            cmdAanvragen.IsEnabled = False

        End If

    End Sub

    ''' <summary>
    ''' Switching to vacation leave first forces the "all hours" option by calling its handler
    ''' directly with no sender. It then reloads entitlement and balance data before recalculating
    ''' each year, so the recalculation subtracts from fresh balances.
    ''' </summary>
    Private Sub optVV_Click(sender As Object, e As RoutedEventArgs)

        If optAlleUren.IsChecked.Equals(False) Then
            optAlleUren_Click(Nothing, Nothing)
        End If

        VulVerlofRecht()
        VulSaldogegevens()

        ' Runs once for every year from pub_iJaar1 through pub_iJaar2; every year except the first
        ' updates the second year's display.
        For i As Integer = pub_iJaar1 To pub_iJaar2
            BerekenVirtueelSaldo(i)
        Next
    End Sub

    ''' <summary>
    ''' Shows the selected leave type with its work code and loads each year's entitlement hours for
    ''' that type from the person's own leave settings. The entitlement is stored in
    ''' pub_iRechtJaar1/2 and in the year labels.
    ''' </summary>
    Private Sub VulVerlofRecht()

        Dim sRecht As String = ""

        If optVV.IsChecked.Equals(True) Then
            lblVerlofType.Text = "Vakantieverlof: werkcode " & pub_sWerkcodeVV
        ElseIf optBV.IsChecked.Equals(True) Then
            lblVerlofType.Text = "Buitengewoon verlof: werkcode " & pub_sWerkcodeBV
        ElseIf optATV.IsChecked.Equals(True) Then
            lblVerlofType.Text = "ATV: werkcode " & pub_sWerkcodeTvT
        ElseIf optSV.IsChecked.Equals(True) Then
            lblVerlofType.Text = "Studieverlof: werkcode " & pub_sWerkcodeSV
        End If

        For i As Integer = pub_iJaar1 To pub_iJaar2

            Dim dAantalVerlofUren As Double = 0

            ' Only the non-BV types have an entitlement. The hours column read depends on the
            ' selected option; the day columns are selected but not read.
            If optBV.IsChecked.Equals(False) Then
                Dim sQuery As String
                sQuery = " SELECT " &
                          "CONVERT(NUMERIC(10,2), AantalUrenVakV) AS AantalUrenVakV, " &
                          "CONVERT(NUMERIC(10,2), AantalUrenADV) AS AantalUrenADV, " &
                          "CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS AantalUrenStudieV, " &
                          "CONVERT(NUMERIC(10,2), AantalDagenVakV) AS AantalDagenVakV, " &
                          "CONVERT(NUMERIC(10,2), AantalDagenADV) AS AantalDagenADV, " &
                          "CONVERT(NUMERIC(10,2), AantalDagenStudieV) AS AantalDagenStudieV " &
                            "FROM tblPersoneelEigenVerlofRegelingen" &
                            " WHERE PersoonID=" & pub_iPersoonID &
                            " AND Jaar='" & i.ToString & "'"

                Dim oReader As OdbcDataReader
                oReader = _secondaryDatabase.GetReader(sQuery)
                ' When the query returns a row, the label shows the entitlement even if the column
                ' was NULL, in which case it shows 0.00. Only a missing row gives the "not yet
                ' assigned" message.
                If oReader.HasRows Then
                    While oReader.Read()
                        If optVV.IsChecked.Equals(True) Then
                            ' A NULL column turns into an empty string through ToString, which
                            ' keeps the previous value of 0 instead of failing the conversion.
                            If oReader("AantalUrenVakV").ToString <> "" Then
                                dAantalVerlofUren = oReader("AantalUrenVakV")
                            End If
                        ElseIf optATV.IsChecked.Equals(True) Then
                            If oReader("AantalUrenADV").ToString <> "" Then
                                dAantalVerlofUren = oReader("AantalUrenADV")
                            End If
                        ElseIf optSV.IsChecked.Equals(True) Then
                            If oReader("AantalUrenStudieV").ToString <> "" Then
                                dAantalVerlofUren = oReader("AantalUrenStudieV")
                            End If
                        End If
                    End While

                    sRecht = "Toegekend recht voor " & i.ToString & ": " & String.Format("{0:#0.00}", Convert.ToDouble(dAantalVerlofUren)) & " uur"
                Else
                    sRecht = "Nog geen verlof toegewezen voor " & i.ToString & "!"
                End If

                oReader.Close()
            Else
                'wettelijk verlof (geboekte verlofuren)
                dAantalVerlofUren = 0
                ' "Buitengewoon verlof" uses booked hours rather than an allotment, so it gets no
                ' entitlement and no entitlement label.
                sRecht = ""
            End If


            ' As elsewhere, every year other than pub_iJaar1 writes the second year's fields.
            If i = pub_iJaar1 Then
                pub_iRechtJaar1 = dAantalVerlofUren
                lblRechtHuidigJaar1.Text = sRecht
            Else
                pub_iRechtJaar2 = dAantalVerlofUren
                lblRechtHuidigJaar2.Text = sRecht
            End If
        Next

    End Sub

#End Region


End Class
