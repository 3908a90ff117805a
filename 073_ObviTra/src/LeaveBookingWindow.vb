' Lets a user turn an employee's planned leave into definitive booked hours in tblDagregistraties
' through a year calendar of check boxes. A click on a day cell in chkMa011_Click switches the
' cell's style. It then either adds booking rows for that date to the in-memory table
' virtualPMdtJaar through VirtualPMdt_RegelErbij, or removes them through VirtualPMdt_RegelEraf.
' Planned and already realised hours from the database set each row's starting balance. The up and
' down buttons and the hours text box adjust a row's UrenBoeken, and CountUren runs after each
' change to enable the confirm button only while the total is nonzero. cmdBevestigen_Click then
' writes one registration per row with nonzero hours and refreshes the employee list, with
' virtualPMdtJaar and the virtualID counter as the state shared by all these steps.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing
Imports BRANODEX
Imports System.Data.Odbc

Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Confirm button; CountUren and the row add and remove methods keep it enabled only while
    ''' virtualPMdtJaar holds a nonzero hour total.
    ''' </summary>
    Friend WithEvents cmdBevestigen As System.Windows.Controls.Button
    ''' <summary>
    ''' Employees with planned leave; its selected row supplies the PersoonID for every booking row
    ''' that VirtualPMdt_RegelErbij adds, and its SelectionChanged handler is detached while the
    ''' list is refilled after confirming.
    ''' </summary>
    Friend WithEvents lvwMedewerkersMetGeplandVerlof As System.Windows.Controls.ListView
    ''' <summary>
    ''' Shows the booking rows of virtualPMdtJaar; rows are located in it by their VirtualID value.
    ''' </summary>
    Friend WithEvents lvwVerlofAanvraagJaar As System.Windows.Controls.ListView

    ''' <summary>
    ''' Database object used only to open the realised-hours reader in VirtualPMdt_RegelErbij; all
    ''' other queries here go through PMdb.
    ''' </summary>
    Private PMdb3 As DataBase

    'Eigen objecten

    Public parentFormPersoneelsKaart As PersonnelCardWindow


#Region "AfboekAanvraagJAAR"

    ''' <summary>
    ''' Handles a click on a day cell of the year calendar. WPF has already toggled IsChecked when
    ''' Click fires, so every branch that acts sets IsChecked back. The tick stays fixed, and the
    ''' cell's style carries the state instead: green for an accepted request, the alternate colour
    ''' for a day chosen for booking.
    ''' </summary>
    Private Sub chkMa011_Click(sender As Object, e As RoutedEventArgs)
        Dim chk As CheckBox = TryCast(e.OriginalSource, CheckBox)
        ' Tag holds the date of the calendar cell as text in day-month-year order.
        Dim dDatum As DateTime = clsFuncties.DatumUitDagTag(chk.Tag)
        Dim sDatum As String = PMFuncties.sGetQueryDatumString(dDatum)

        Dim todayDate As Date
        Dim bWEdit As Boolean
        Dim bBVEdit As Boolean
        Dim vergeven As String
        Dim chkStyle As System.Windows.Style

        'Exception voor weekaanvraag niet mogelijkheid: klik ongedaan maken
        If Not chk.ToolTip.ToString.Contains("Gepland uren VV") Then
            ' Cells without that tooltip text cannot be booked; flipping IsChecked back undoes the
            ' toggle WPF made before Click, so the cell looks untouched.
            If chk.IsChecked = False Then
                chk.IsChecked = True
                Exit Sub
            End If
            If chk.IsChecked = True Then
                chk.IsChecked = False
                Exit Sub
            End If
            Exit Sub
        End If

        'Exception voor niet geldige perioden, er kunnen geen afboekaanvragen zijn voor aankomende periodes
        todayDate = Now
        ' Days later than the current moment cannot be booked yet, and the click is undone the
        ' same way.
        If dDatum > todayDate Then
            If chk.IsChecked = False Then
                chk.IsChecked = True
                Exit Sub
            End If
            If chk.IsChecked = True Then
                chk.IsChecked = False
                Exit Sub
            End If
            Exit Sub
        End If

        '20250304: afhandelen weekaanvraag
        'Eerst: bevat de tooltip het woord "geboekte":
        'Ja - Afboeking(en) erin verwerkt (al definitief afgeboekt = True)
        'Nee - Vanuit aanvraag (al definitief goedgekeurd = True)
        'Daarna: checked false of true

        'Controleren op het woord "geboekte" in de tooltip:
        bWEdit = False
        ' A tooltip containing this word marks a day with hours already booked, which sends the
        ' click to steps 3 and 4 instead of steps 1 and 2.
        If chk.ToolTip.ToString.Contains("geboekte") Then bWEdit = True

        'Controleren op het woord "Bijboeken" in de tooltip:
        bBVEdit = False
        ' Step 3 appends this word and step 4 removes it, so it records whether an extra booking
        ' for an already booked day is pending.
        If chk.ToolTip.ToString.Contains("Bijboeken") Then bBVEdit = True

        'Om geen 'niet wit' weergave te krijgen moeten alle feestdagen uit de tooltip gestript worden.
        vergeven = chk.ToolTip.ToString.Replace("Weekend", "").TrimStart()
        vergeven = vergeven.Replace("Nieuwjaarsdag", "").TrimStart()
        vergeven = vergeven.Replace("1e Paasdag", "").TrimStart()
        vergeven = vergeven.Replace("2e Paasdag", "").TrimStart()
        vergeven = vergeven.Replace("Koningsdag", "").TrimStart()
        vergeven = vergeven.Replace("Bevrijdingsdag", "").TrimStart()
        vergeven = vergeven.Replace("Hemelvaartsdag", "").TrimStart()
        vergeven = vergeven.Replace("1e Pinksterdag", "").TrimStart()
        vergeven = vergeven.Replace("2e Pinksterdag", "").TrimStart()
        vergeven = vergeven.Replace("1e Kerstdag", "").TrimStart()
        vergeven = vergeven.Replace("2e Kerstdag", "").TrimStart()
        vergeven = vergeven.Replace("Bijboeken", "").TrimStart()

        'Style opvragen van de groene checkbox (geaccepteerde aanvraag)
        chkStyle = DirectCast(FindResource("PMCheckBoxAgendaStyleGreen"), System.Windows.Style)

        'Stap 1: Regel voor Aan (nog niet geboekt)
        'De checkbox wordt wit en is aangevinkt
        If vergeven <> chk.Tag.ToString.TrimStart() AndAlso Not chk.IsChecked AndAlso chk.Style Is chkStyle AndAlso Not bWEdit Then
            'Change style from green into normal
            chkStyle = DirectCast(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), System.Windows.Style)
            ' The style tests use Is, a reference check, so they match only when the cell holds
            ' the very style object that FindResource returns.
            chk.Style = chkStyle

            ' Re-ticks the box WPF unticked; the tick itself never carries meaning here.
            chk.IsChecked = True
            ' Adds the booking rows for this date; step 2 removes them again when the cell is
            ' clicked while in the alternate style.
            Call VirtualPMdt_RegelErbij(chk)
            ' Leaving here matters: the style was just switched to the alternate one, so step 2
            ' would otherwise match and undo the change at once.
            Exit Sub
        End If

        'Style opvragen van de witte checkbox (reguliere aanvraag)
        chkStyle = DirectCast(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), System.Windows.Style)

        'Stap 2: Regel voor Uit (nog niet geboekt)
        'De checkbox wordt weer groen
        If vergeven <> chk.Tag.ToString.TrimStart() AndAlso Not chk.IsChecked AndAlso chk.Style Is chkStyle AndAlso Not bWEdit Then
            'Change style from normal into green
            chkStyle = DirectCast(FindResource("PMCheckBoxAgendaStyleGreen"), System.Windows.Style)
            chk.Style = chkStyle

            chk.IsChecked = True
            ' A second click on a selected day returns it to green and drops every row for that
            ' date from virtualPMdtJaar.
            Call VirtualPMdt_RegelEraf(chk)
            Exit Sub
        End If

        'Style opvragen van de witte checkbox (reguliere aanvraag)
        chkStyle = DirectCast(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), System.Windows.Style)

        'Stap 3: Bijboeken bij een al geboekte dag
        If vergeven <> chk.Tag.ToString.TrimStart() AndAlso Not chk.IsChecked AndAlso chk.Style Is chkStyle _
                AndAlso bWEdit AndAlso Not bBVEdit Then
            chk.IsChecked = True
            ' Adds further rows for the booked day, with balances computed against the hours
            ' already realised.
            Call VirtualPMdt_RegelErbij(chk)
            ' The style stays as it is; the Bijboeken marker added to the tooltip sends the next
            ' click to step 4.
            chk.ToolTip = chk.ToolTip.ToString & Environment.NewLine & "Bijboeken"
            Exit Sub
        End If

        'Stap 4: Bijboeken bij een al geboekte dag weer ongedaan maken
        If vergeven <> chk.Tag.ToString.TrimStart() AndAlso Not chk.IsChecked _
            AndAlso bWEdit AndAlso bBVEdit Then
            chkStyle = DirectCast(FindResource("PMCheckBoxAgendaStyle_AlternateColor"), System.Windows.Style)
            chk.Style = chkStyle

            chk.IsChecked = True
            Call VirtualPMdt_RegelEraf(chk)
            ' Removing the marker, and trimming the line break left before it, makes the cell
            ' eligible for step 3 again.
            chk.ToolTip = chk.ToolTip.ToString.Replace("Bijboeken", "").Trim
        End If
    End Sub

    ''' <summary>
    ''' Builds booking rows for the clicked date. It adds one row per leave work code with nonzero
    ''' planned hours for the selected employee, or a single default row when there is none. It then
    ''' selects the last added row and recounts the total.
    ''' </summary>
    Private Sub VirtualPMdt_RegelErbij(ByVal chk As CheckBox)
        Dim dDatum As DateTime = clsFuncties.DatumUitDagTag(chk.Tag)
        Dim iJaar As Integer = dDatum.Year
        Dim sDag As String = dDatum.DayOfWeek.ToString()
        Dim sDagKort As String = ""
        Dim sDagCol As String = ""
        Dim sWerkcode As String = ""

        Dim dUrenDag As Double = 0
        Dim dUrenGepland As Double = 0
        Dim dUrenGerealiseerd As Double = 0
        Dim dUrenSaldo As Double = 0

        Dim iWeek As Integer = PMFuncties.GetWeekNumber(PMdb, dDatum)

        ' Wait cursor for the database round trips; it is reset at the end of the method.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim sDatum As String = PMFuncties.sGetQueryDatumString(dDatum)

        '20250314: waarde opvragen van de contractwaarden.
        dUrenDag = Convert.ToDouble(VulContractInfo(dDatum, sDatum).Text)

        'Controleren op dag van de week en dagaanduiding bepalen
        If sDag = "Monday" Then
            ' DayOfWeek.ToString gives the English enum name whatever the culture. Each day maps
            ' to its Dutch name, the view's date column (Ma to Zo) and its hours column (Plan1 to
            ' Plan7); Wednesday, for example, reads Plan3 where Wo holds the date.
            sDag = "Maandag"
            sDagKort = "Ma"
            sDagCol = "Plan1"
        ElseIf sDag = "Tuesday" Then
            sDag = "Dinsdag"
            sDagKort = "Di"
            sDagCol = "Plan2"
        ElseIf sDag = "Wednesday" Then
            sDag = "Woensdag"
            sDagKort = "Wo"
            sDagCol = "Plan3"
        ElseIf sDag = "Thursday" Then
            sDag = "Donderdag"
            sDagKort = "Do"
            sDagCol = "Plan4"
        ElseIf sDag = "Friday" Then
            sDag = "Vrijdag"
            sDagKort = "Vr"
            sDagCol = "Plan5"
        ElseIf sDag = "Saturday" Then
            sDag = "Zaterdag"
            sDagKort = "Za"
            sDagCol = "Plan6"
        ElseIf sDag = "Sunday" Then
            sDag = "Zondag"
            sDagKort = "Zo"
            sDagCol = "Plan7"
        End If

        Dim sQuery As String = ""

        Dim iMedewerkerID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMedewerkersMetGeplandVerlof), "PersoonID"))
        ' Sums the planned hours of the day's column per work code, limited to the four codes held
        ' in the pub_sWerkcode variables; HAVING drops codes whose sum is zero, so each result row
        ' is one code with hours to book.
        sQuery = " SELECT SUM(" & sDagCol & ") AS UrenGepland, Werkcode FROM vwPlanningPerDagDatum " _
                    & "WHERE PersoonID=" & iMedewerkerID & " AND " & sDagKort & "='" & sDatum & "' AND " _
                    & "(Werkcode = '" & pub_sWerkcodeVV & "' OR Werkcode = '" & pub_sWerkcodeBV & "' OR Werkcode = '" & pub_sWerkcodeTvT & "' OR Werkcode = '" & pub_sWerkcodeSV & "') " _
                    & "GROUP BY Werkcode HAVING SUM(" & sDagCol & ")<>0"

        Dim dtVerlofplanning As New DataTable
        PMdb.GetData(sQuery, dtVerlofplanning)
        If dtVerlofplanning.Rows.Count > 0 Then
            For Each row As DataRow In dtVerlofplanning.Rows

                ' A failure anywhere in one code's processing skips only that row, and the other
                ' codes still get rows.
                Try
                    'UrenGepland
                    dUrenGepland = Convert.ToDouble(row("UrenGepland"))


                    'Werkcode
                    sWerkcode = row("Werkcode").ToString


                    'UrenGerealiseerd
                    dUrenGerealiseerd = 0

                    ' Realised hours count every registration of the person on that date that has
                    ' any work code, not only the leave code of this row.
                    sQuery = " SELECT SUM(Aantal) AS UrenGerealiseerd FROM tblDagregistraties " _
                                & "WHERE PersoonID=" & iMedewerkerID & " AND Datum='" & sDatum & "' AND " _
                                    & "WerkcodeID Is Not Null"

                    Dim drSubQuery As OdbcDataReader = PMdb3.GetReader(sQuery)
                    If drSubQuery.HasRows = True Then
                        Do While drSubQuery.Read
                            Try
                                ' A null SUM, when there are no registrations, fails the
                                ' conversion and leaves the value at 0.
                                dUrenGerealiseerd = Convert.ToDouble(drSubQuery("UrenGerealiseerd"))
                            Catch ex As Exception
                                'Regel is waarschijnlijk nog niet van goed naar fout gezet.
                            End Try
                        Loop
                    End If
                    drSubQuery.Close()

                    'Spreiding bij een verlofaanvraag over meerdere werkcodes lukt nog niet, iedere enkele regel wordt met het volledige aantal gevuld.
                    'Split de UrenGerealiseerd daarom over het aantal regels (row).
                    If dtVerlofplanning.Rows.Count > 1 Then
                        ' Example: two leave codes and 8 realised hours give 4 per row, because
                        ' the total is not split per code.
                        dUrenGerealiseerd = dUrenGerealiseerd / dtVerlofplanning.Rows.Count
                    End If

                    'UrenSaldo
                    dUrenSaldo = Math.Round(dUrenGepland - dUrenGerealiseerd, 2)

                    If dUrenSaldo < 0 Then
                        dUrenSaldo = 0
                    ElseIf dUrenGepland = 0 AndAlso dUrenGerealiseerd = 0 Then
                        ' Falls back to the day's contract hours from VulContractInfo when nothing
                        ' is planned or realised.
                        dUrenSaldo = dUrenDag
                    End If
                    ' virtualID is a counter shared by all rows of virtualPMdtJaar; after the loop
                    ' it holds the ID of the last row added, which is selected below.
                    virtualID += 1

                    ' Hours are stored as text with two decimals in the current culture, so 4
                    ' becomes 4.00; TimeUP, TimeDOWN, CountUren and the confirm step convert them
                    ' back. UrenBoeken starts equal to the balance and is the value that gets
                    ' booked.
                    With virtualPMdtJaar
                        Dim drNew As DataRow = .NewRow

                        'VirtualID
                        drNew!VirtualID = virtualID

                        'PersoonID
                        drNew!PersoonID = iMedewerkerID

                        'Dag
                        drNew!Dag = sDag

                        'Datum
                        drNew!Datum = dDatum

                        'Week
                        drNew!Week = iWeek

                        'Verlof_TypeID
                        drNew!Verlof_TypeID = sWerkcode

                        'UrenGepland
                        drNew!UrenGepland = String.Format("{0:#0.00}", dUrenGepland)

                        'UrenGerealiseerd
                        drNew!UrenGerealiseerd = String.Format("{0:#0.00}", dUrenGerealiseerd)

                        'UrenSaldo
                        drNew!UrenSaldo = String.Format("{0:#0.00}", dUrenSaldo)

                        'UrenBoeken
                        drNew!UrenBoeken = String.Format("{0:#0.00}", dUrenSaldo)
                        .Rows.Add(drNew)
                        ' Each change is accepted at once, so no row stays in the Added state.
                        .AcceptChanges()
                        ' Sorting the default view keeps the rows in date order, whatever order
                        ' the days were clicked in.
                        .DefaultView.Sort = "Datum ASC"
                    End With
                Catch ex As Exception
                    'Regel is waarschijnlijk nog niet van goed naar fout gezet.
                End Try
            Next
        Else
            ' With no planned leave code the row gets an empty Verlof_TypeID and a fixed 8-hour
            ' balance; cmdBevestigen_Click refuses to book until a leave type is set on it.
            virtualID += 1

            With virtualPMdtJaar
                Dim drNew As DataRow = .NewRow

                'VirtualID
                drNew!VirtualID = virtualID

                'PersoonID
                drNew!PersoonID = iMedewerkerID

                'Dag
                drNew!Dag = sDag

                'Datum
                drNew!Datum = dDatum

                'Week
                drNew!Week = iWeek

                'Verlof_TypeID
                drNew!Verlof_TypeID = sWerkcode

                'UrenGepland
                drNew!UrenGepland = String.Format("{0:#0.00}", 0)

                'UrenGerealiseerd
                drNew!UrenGerealiseerd = String.Format("{0:#0.00}", 0)

                'UrenSaldo
                drNew!UrenSaldo = String.Format("{0:#0.00}", 8)

                'UrenBoeken
                drNew!UrenBoeken = String.Format("{0:#0.00}", 8)
                .Rows.Add(drNew)
                .AcceptChanges()
                .DefaultView.Sort = "Datum ASC"
            End With
        End If

        If lvwVerlofAanvraagJaar.Items.Count > 0 Then
            PMmisc.SelectDataRowInListView(lvwVerlofAanvraagJaar, "VirtualID", virtualID.ToString)
            ' ScrollIntoView relies on the selection just made by VirtualID having set
            ' SelectedIndex to the newest row.
            lvwVerlofAanvraagJaar.ScrollIntoView(lvwVerlofAanvraagJaar.Items(lvwVerlofAanvraagJaar.SelectedIndex))
        End If

        ' An added row can still total zero hours, so CountUren decides whether confirming is
        ' allowed.
        If virtualPMdtJaar.Rows.Count > 0 Then
            CountUren()
        Else
            cmdBevestigen.IsEnabled = False
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Removes every row of virtualPMdtJaar whose Datum matches the clicked date, whatever its work
    ''' code, so all rows that step 1 or step 3 added for that day go at once.
    ''' </summary>
    Private Sub VirtualPMdt_RegelEraf(ByVal chk As CheckBox)
        Dim dDatum As DateTime = clsFuncties.DatumUitDagTag(chk.Tag)
        Dim iJaar As Integer = dDatum.Year

        Dim rows() As DataRow = virtualPMdtJaar.Select("Datum='" & dDatum.ToString & "'")
        For Each row As DataRow In rows
            row.Delete()
        Next
        ' Deleted rows leave the table only once the changes are accepted.
        virtualPMdtJaar.AcceptChanges()
        virtualPMdtJaar.DefaultView.Sort = "Datum ASC"

        If virtualPMdtJaar.Rows.Count > 0 Then
            CountUren()
        Else
            cmdBevestigen.IsEnabled = False
        End If

    End Sub


    ''' <summary>
    ''' Raises UrenBoeken of the row that holds the clicked button by a quarter hour.
    ''' </summary>
    Private Sub cmdUrenUpJaar1_Click(sender As Object, e As RoutedEventArgs)
        ' The button sits inside a list row; selecting that row first makes the VirtualID read
        ' next belong to it rather than to the previously selected row.
        Call txtColAanvragenJaar1_GotFocus(sender, e)
        Dim vID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar), "VirtualID")
        Call TimeUP(virtualPMdtJaar, vID, pub_iSelectedJaar)
        Call CountUren()
    End Sub

    ''' <summary>
    ''' Same as the up button, but lowers the hours by a quarter hour.
    ''' </summary>
    Private Sub cmdUrenDownJaar1_Click(sender As Object, e As RoutedEventArgs)
        Call txtColAanvragenJaar1_GotFocus(sender, e)
        Dim vID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvraagJaar), "VirtualID")
        Call TimeDOWN(virtualPMdtJaar, vID, pub_iSelectedJaar)
        Call CountUren()
    End Sub

    ''' <summary>
    ''' Selects the ListViewItem that contains the sender by climbing the visual tree to the item
    ''' and then on to its ListView. If the sender is not inside a list item, d ends as Nothing, the
    ''' call on it throws, and the selection stays as it was.
    ''' </summary>
    Private Sub txtColAanvragenJaar1_GotFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim d As DependencyObject = DirectCast(sender, DependencyObject)
            While (d IsNot Nothing) AndAlso (Not TypeOf d Is ListViewItem)
                d = VisualTreeHelper.GetParent(d)
            End While
            'If an ancestor was found
            Dim lvi As ListViewItem = DirectCast(d, ListViewItem)

            While (d IsNot Nothing) AndAlso (Not TypeOf d Is ListView)
                d = VisualTreeHelper.GetParent(d)
            End While
            DirectCast(d, ListView).SelectedItem = lvi.Content
        Catch ex As Exception
            'Geen echte grounds voor foutopvang
        End Try
    End Sub

    ''' <summary>
    ''' Recounts after the hours in a row's text box are edited, so the confirm button follows the
    ''' new total.
    ''' </summary>
    Private Sub txtColAanvragenJaar1_LostFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Call CountUren()
    End Sub

    ''' <summary>
    ''' Adds 0.25 hour to UrenBoeken of the row with the given VirtualID, so 7.75 becomes 8.00; with
    ''' no matching row nothing changes. The stored text is converted to Double implicitly and
    ''' written back with two decimals.
    ''' </summary>
    Private Sub TimeUP(dt As DataTable, iID As Integer, iJaar As Integer)
        Dim CollRows() As DataRow
        CollRows = dt.[Select]("VirtualID=" & iID & "")

        Try
            For Each row As DataRow In CollRows

                ' A value that does not convert ends the loop in the catch and leaves the row as
                ' it was.
                Dim dUrenBoeken As Double = row!UrenBoeken

                dUrenBoeken += 0.25
                row!UrenBoeken = String.Format("{0:#0.00}", Convert.ToDouble(dUrenBoeken))

            Next
            dt.AcceptChanges()
        Catch exCol As Exception
            'Geen ID gevonden in de PM-Datatable
        End Try
    End Sub

    ''' <summary>
    ''' Same as TimeUP, but subtracts a quarter hour and never goes below zero.
    ''' </summary>
    Private Sub TimeDOWN(dt As DataTable, iID As Integer, iJaar As Integer)
        Dim CollRows() As DataRow
        CollRows = dt.[Select]("VirtualID=" & iID & "")

        Try
            For Each row As DataRow In CollRows

                Dim dUrenBoeken As Double = row!UrenBoeken

                dUrenBoeken -= 0.25
                ' Example: 0.10 minus 0.25 would give -0.15, which is clamped to 0.00.
                If dUrenBoeken < 0 Then dUrenBoeken = 0
                row!UrenBoeken = String.Format("{0:#0.00}", Convert.ToDouble(dUrenBoeken))

            Next
            dt.AcceptChanges()
        Catch exCol As Exception
            'Geen ID gevonden in de PM-Datatable
        End Try
    End Sub

    ' De verwijdering van een regel is ingebed in het wisselen tussen menu's
#End Region

#Region "FinishButtons"

    ''' <summary>
    ''' Sums UrenBoeken over all rows of virtualPMdtJaar and enables the confirm button only when
    ''' the total is nonzero; rows of 4.00 and 0.00, for example, give 4 and enable it. A row whose
    ''' text does not convert disables the button and stops the count.
    ''' </summary>
    Private Sub CountUren()
        Dim dUren As Decimal = 0
        Try
            For Each row As DataRow In virtualPMdtJaar.Select
                If CDec(row!UrenBoeken) <> 0 Then
                    dUren += CDec(row!UrenBoeken)
                End If
            Next
        Catch exUA As Exception
            cmdBevestigen.IsEnabled = False
            Exit Sub
        End Try

        If dUren = 0 Then
            cmdBevestigen.IsEnabled = False
        Else
            cmdBevestigen.IsEnabled = True
        End If
    End Sub

#End Region

#Region "Toolbar"

    ''' <summary>
    ''' Writes each row of virtualPMdtJaar with nonzero UrenBoeken as a registration in
    ''' tblDagregistraties, after checking that every row has a leave type and asking the user to
    ''' confirm.
    ''' </summary>
    Private Sub cmdBevestigen_Click(sender As Object, e As RoutedEventArgs)
        Try
            For Each row As DataRow In virtualPMdtJaar.Select
                ' An empty leave type comes from a row added without planned leave, and the whole
                ' confirm stops until every row has one.
                If row("Verlof_TypeID").ToString = "" Then
                    PMmisc.msgBoxError("U hebt niet in elke boekregel een verloftype aangegeven; doet u dit alsnog s.v.p.", "", Me)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Exit Sub
        End Try

        'Vraag om bevestiging van de gebruiker
        If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde verlofuren definitief af te boeken." & Environment.NewLine & Environment.NewLine _
                             & "Weet u zeker dat u door wilt gaan?.", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            ' Answering No leaves virtualPMdtJaar and the database untouched.
            Exit Sub
        End If

        'Voor definitieve afboeking
        Dim sWerkcode As String = ""
        Dim dDagGeboektOp As DateTime = Nothing
        Dim iMedewerkerID As Integer = 0
        Dim dUrenBoeken As Double = 0
        Try
            ' Rows whose values do not convert are skipped, and rows with zero hours are not
            ' written.
            For Each row As DataRow In virtualPMdtJaar.Rows
                'Werkcode
                Try
                    sWerkcode = row.Item("Verlof_TypeID").ToString
                    'Datum
                    dDagGeboektOp = CDate(row.Item("Datum"))
                    Dim iJaar As Integer = dDagGeboektOp.Year
                    'MedewerkerID
                    iMedewerkerID = CInt(row.Item("PersoonID"))
                    'UrenBoeken
                    dUrenBoeken = CDbl(row.Item("UrenBoeken"))
                Catch exVarWaarden As Exception
                    Continue For
                End Try

                If Not dUrenBoeken = 0 Then
                    Dim htInsert As New Hashtable()

                    'Gegevens voor afboeking klaarzetten
                    htInsert.Add("WerkcodeID", sWerkcode)
                    htInsert.Add("PersoonID", iMedewerkerID)
                    htInsert.Add("Datum", dDagGeboektOp)

                    'Starttijd
                    dDagGeboektOp = dDagGeboektOp.AddHours(9)
                    htInsert.Add("Starttijd", dDagGeboektOp)

                    'Eindtijd
                    dDagGeboektOp = dDagGeboektOp.AddMinutes(dUrenBoeken * 60)
                    htInsert.Add("Eindtijd", dDagGeboektOp)

                    ' No cost is recorded for leave: price and amount are both zero.
                    htInsert.Add("Eenheidsprijs", 0)
                    htInsert.Add("Bedrag", 0)
                    htInsert.Add("IsPersoonstarief", DBNull.Value)
                    htInsert.Add("Aantal", dUrenBoeken)
                    htInsert.Add("AantalAfgeboekt", 0)
                    htInsert.Add("Toelichting", "")

                    Dim sQuery As String = "" : Dim sDatum As String = ""

                    sDatum = PMFuncties.sGetQueryDatumString(dDagGeboektOp)

                    'EigendeFunctie
                    sQuery = " SELECT AfdelingID, FunctieID FROM tblPersoneelEigenFuncties " _
                                & "WHERE PersoonID=" & iMedewerkerID & " AND " _
                                    & "(AfdelingID Is Not Null) AND " _
                                    & "(('" & sDatum & "' BETWEEN tblPersoneelEigenFuncties.BeginDatum AND tblPersoneelEigenFuncties.EindDatum) OR " _
                                    & "(tblPersoneelEigenFuncties.BeginDatum<='" & sDatum & "' AND tblPersoneelEigenFuncties.EindDatum Is Null))"

                    ' Department and function come from the employee's function periods valid on
                    ' the date, either spanning it or open-ended. With several matches the last
                    ' non-null values read win, and a value of 0 is not added to the record.
                    Dim iAfdelingID As Integer = 0 : Dim iFunctieID As Integer = 0
                    Dim dtFuncties As New DataTable
                    PMdb.GetData(sQuery, dtFuncties)
                    For Each rowFuncties As DataRow In dtFuncties.Rows

                        If Not rowFuncties.Item("AfdelingID") Is DBNull.Value Then
                            iAfdelingID = rowFuncties!AfdelingID
                        End If

                        If Not rowFuncties.Item("FunctieID") Is DBNull.Value Then
                            iFunctieID = rowFuncties!FunctieID
                        End If
                    Next
                    If Not iAfdelingID = 0 Then htInsert.Add("AfdelingID", iAfdelingID)
                    If Not iFunctieID = 0 Then htInsert.Add("FunctieID", iFunctieID)

                    Dim iEntiteitID As Integer = 0
                    Try
                        ' EntiteitID is added only when the lookup converts; otherwise the record
                        ' is inserted without it.
                        iEntiteitID = CInt(PMdb.GetValue("EntiteitID", "tblPersoneelEigen", "PersoonID=" & iMedewerkerID & ""))
                        htInsert.Add("EntiteitID", iEntiteitID)
                    Catch exEntiteitID As Exception
                        'Waarde niet ingevuld
                    End Try

                    PMdb.InsertRecord("tblDagregistraties", htInsert)

                    ' On an insert error the first message is shown and the jump to skipRow stops
                    ' the loop. Registrations already inserted for earlier rows stay in the
                    ' database, and the lists are not refreshed.
                    If (PMdb.ErrorCount > 0) Then
                        Dim sError As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Fout bij het opslaan van de verlofregel in 'tblDagregistraties'!" & Environment.NewLine & Environment.NewLine _
                            & "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine _
                            & "Melding: " & sError, "", Nothing)
                        GoTo skipRow
                    End If
                End If
            Next

        Catch exCol As Exception
            ' Any other failure while reading the table also ends at skipRow.
            PMmisc.msgBoxError("Fout bij uitlezen van de datatable!" & Environment.NewLine & Environment.NewLine _
                               & "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine _
                               & ".NET foutmelding: " & exCol.Message, exCol.Message, Me)
            GoTo skipRow
        End Try

        'Lijst met openstaande verlofplandagen opnieuw vullen
        RemoveHandler lvwMedewerkersMetGeplandVerlof.SelectionChanged, AddressOf lvwMedewerkersMetGeplandVerlof_SelectionChanged

        ' The SelectionChanged handler is detached around the refill so that filling the list does
        ' not run it; selecting index 0 afterwards can then trigger it for the first employee.
        Call VulLijstOpenstaandeVerlofPlanDagen()

        AddHandler lvwMedewerkersMetGeplandVerlof.SelectionChanged, AddressOf lvwMedewerkersMetGeplandVerlof_SelectionChanged

        If lvwMedewerkersMetGeplandVerlof.HasItems Then
            lvwMedewerkersMetGeplandVerlof.SelectedIndex = 0
            PMmisc.DoEvents()
        Else
            Try
                ' With no employees left, the parent's leave-booking menu item is disabled,
                ' silently skipped when no parent window is set, and this window closes.
                parentFormPersoneelsKaart.mnuVerlofBoeken.IsEnabled = False
            Catch ex As Exception
                'Do nothing
            End Try

            Me.Close()
        End If

        ' Shown with no owner window, also after Me.Close has run.
        PMmisc.msgBoxInfo("Alle door u geselecteerde afboekingen zijn opgeslagen in de database!", MessageBoxButton.OK, Nothing)

' Both error paths and the normal path end here and reset the cursor.
skipRow:

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#Region "Menubalk"

    ''' <summary>
    ''' Opens the online help page about requesting, reviewing and booking leave.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.softwarehouse.example/pm-record/hrm/handleiding-hrm/verlof-en-ziekte/verlof-aanvragen-beoordelen-en-boeken")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

#End Region
End Class
