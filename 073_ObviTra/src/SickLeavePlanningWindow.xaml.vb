' Writes planned sick-leave hours into tblUrenPlanningPerDag for one work code, then reduces the
' same person's planning under other work codes on each affected day. PlanningZVWegschrijven walks
' the given day rows and maps each one to a weekday column, Plan1 to Plan7. It then either updates
' that week's records or inserts a new record. Next it lowers the hours on the first record under
' another work code to what is left of the day's contract hours, and adds a notice to any of the
' person's own leave requests for that date. The other methods open help, close the window and
' restore the parent personnel-card window when this window closes.
Imports System.ComponentModel
Imports BRANODEX

Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window

    Friend WithEvents month01Grid As System.Windows.Controls.Grid
    Friend WithEvents month01Label As System.Windows.Controls.Label

    ''' <summary>
    ''' Each row of dt must supply Dag, Datum, Week, UrenZiekGepland and ContracturenDag. The person
    ''' comes from pub_iPersoonID. The three flags are reset for every day row, so they limit the
    ''' writes that follow to the first matching record of that day.
    ''' </summary>
    Private Sub PlanningZVWegschrijven(sWerkcode As String, dt As DataTable)
        For Each row As DataRow In dt.Rows


            Dim sWeekDag As String = ""


            Dim currentDag As String = row("Dag").ToString()
            Dim datum As Date = CDate(row("Datum"))
            Dim iWeek As Integer = PMFuncties.GetWeekNumber(_mainDb, datum)
            Dim iJaar As Integer = PMFuncties.GetJaarNumber(_mainDb, datum)

            ' Dutch weekday names map Monday to Plan1 through Sunday to Plan7. The chosen name is
            ' the column key for every read, update and insert below.
            If currentDag = "Maandag" Then
                sWeekDag = "Plan1"
            ElseIf currentDag = "Dinsdag" Then
                sWeekDag = "Plan2"
            ElseIf currentDag = "Woensdag" Then
                sWeekDag = "Plan3"
            ElseIf currentDag = "Donderdag" Then
                sWeekDag = "Plan4"
            ElseIf currentDag = "Vrijdag" Then
                sWeekDag = "Plan5"
            ElseIf currentDag = "Zaterdag" Then
                sWeekDag = "Plan6"
            ElseIf currentDag = "Zondag" Then
                sWeekDag = "Plan7"
            End If

            ' Controleert of er URen gepland waren voor Vakantie
            Dim isVrijeDagBepaald As Boolean = False
            Dim isContracturenDagBereikt As Boolean = False
            Dim isBerichtGeschreven As Boolean = False

            ' A negative value is read as a reduction of hours already planned, not as an absolute
            ' amount.
            Dim dblUrenVakantieGepland As Double = row("UrenZiekGepland")

            ' The year comes from PMFuncties and the week from the row's Week column. Single
            ' quotes in the work code are doubled so the SQL string literal stays intact.
            Dim sQuery As String = " SELECT * FROM  tblUrenPlanningPerDag
                       WHERE Jaar=" & iJaar & " AND [Week]=" & CInt(row("Week")) &
                                  " AND PersoonID=" & pub_iPersoonID &
                                  " AND Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
            Dim dtPlan As New DataTable
            _mainDb.GetData(sQuery, dtPlan)
            If dtPlan.Rows.Count <> 0 Then
                For Each rowSQL As DataRow In dtPlan.Rows

                    ' het script zet de waarden in alleen de eerste ronde
                    Dim ID As Integer = rowSQL("IDUrenPerDag")
                    Dim RelatieID As Integer
                    Dim dblUrenVakantieInDag As Double = 0 ' - standaard

                    RelatieID = 0
                    ' Only the first record found gets the sick hours, and any further records for
                    ' this week and work code get 0 for the day. Example: a stored Plan3 of 6 with
                    ' -2 planned gives 4, while 3 planned simply gives 3.
                    If isVrijeDagBepaald = False Then
                        If dblUrenVakantieGepland < 0 Then ' er zijn aanpassingen in de verzuim gemaakt, van extra op min gewijzigd. 

                            dblUrenVakantieInDag = CDbl(rowSQL(sWeekDag & "")) + dblUrenVakantieGepland

                        Else
                            dblUrenVakantieInDag = dblUrenVakantieGepland
                        End If
                        isVrijeDagBepaald = True
                    Else
                        dblUrenVakantieInDag = 0

                    End If

                    Dim WA As New Hashtable
                    WA.Add("IDUrenPerDag", ID)

                    ' update (aanpassen) van het plantabel met de norm.URen ZV
                    Dim WC As New Hashtable
                    WC.Add(sWeekDag & "", dblUrenVakantieInDag)
                    ' Only the weekday column is written, keyed on IDUrenPerDag so that just this
                    ' record changes.
                    _mainDb.UpdateRecords("tblUrenPlanningPerDag", WC, WA)

                Next rowSQL

            Else

                ' When no record exists yet for this week and work code, a new one is created with
                ' the planned hours as given, the description cut to 254 characters and RelatieID
                ' 0.
                Dim WE As New Hashtable From {
                            {"Jaar", iJaar},
                            {"Week", CInt(row("Week"))},
                            {"Werkcode", sWerkcode},
                            {"PersoonID", pub_iPersoonID},
                            {sWeekDag & "", dblUrenVakantieGepland},
                            {"Omschrijving", PMFuncties.LimitString(txtOmschrijving.Text, 254)},
                            {"RelatieID", 0}
                        }

                _mainDb.InsertRecord("tblUrenPlanningPerDag", WE)

            End If


            ' Zet de eigen aanvraag terug - zoals hierboven scirpted
            sQuery = " SELECT * FROM  tblUrenPlanningPerDag
                       WHERE Jaar=" & iJaar & " AND [Week]=" & CInt(row("Week")) &
                                  " AND PersoonID=" & pub_iPersoonID &
                                  " AND Werkcode<>'" & Replace(sWerkcode, "'", "''") & "'"
            ' The second pass reads the same week's records under every other work code, so their
            ' hours can make room for the sick hours.
            dtPlan = New DataTable
            _mainDb.GetData(sQuery, dtPlan)
            If dtPlan.Rows.Count <> 0 Then
                For Each rowSQL As DataRow In dtPlan.Rows

                    ' het script zet de waarden in alleen de eerste ronde
                    Dim ID As Integer = rowSQL("IDUrenPerDag")
                    Dim RelatieID As Integer
                    Dim sWerkcode2 As String = rowSQL("Werkcode").ToString
                    Dim _qOudeWaarde As Double = rowSQL(sWeekDag & "")
                    Dim dblUrenVeranderenInDagEigen As Double = 0
                    RelatieID = 0

                    Dim ContracturenDag As Double = row("ContracturenDag")
                    Dim _dtTring As String = PMFuncties.sGetQueryDatumString(datum)
                    ' The first other-code record is set to the contract hours minus the sick
                    ' hours, capped at its current value, so its hours can only go down. Example:
                    ' contract 8 and sick 3 give 5, but a stored 4 stays 4. Sick hours of 8 or
                    ' more give 0, and every later record gets 0.
                    If isContracturenDagBereikt = False AndAlso dblUrenVakantieGepland < ContracturenDag Then
                        ' vakantie urenplanning wordt bepaald door het uur te schrijven op de eerste vakantie datum. Daarna wordt deze op 0 gezet, omdat verlof kleiner dan 1 dag niet mogelijk is.
                        dblUrenVeranderenInDagEigen = ContracturenDag - dblUrenVakantieGepland

                        If _qOudeWaarde <= dblUrenVeranderenInDagEigen Then dblUrenVeranderenInDagEigen = _qOudeWaarde

                        isContracturenDagBereikt = True
                    ElseIf isContracturenDagBereikt = False AndAlso dblUrenVakantieGepland >= ContracturenDag Then
                        dblUrenVeranderenInDagEigen = 0
                        isContracturenDagBereikt = True
                    ElseIf isContracturenDagBereikt = True Then
                        dblUrenVeranderenInDagEigen = 0
                    End If

                    Dim WA2 As New Hashtable
                    WA2.Add("IDUrenPerDag", ID)

                    ' update (aanpassen) van het plantabel met de norm.URen ZV
                    Dim WC2 As New Hashtable
                    WC2.Add(sWeekDag & "", dblUrenVeranderenInDagEigen)
                    _mainDb.UpdateRecords("tblUrenPlanningPerDag", WC2, WA2)

                    ' Check voor uren in de planning
                    sQuery = " SELECT AanvraagID, Omschrijving
                          FROM tblPersoneelEigenVerlofAanvragenDatums
                          INNER JOIN tblPersoneelEigenVerlofAanvragen ON AanvraagID = GekoppeldeAanvraagID
                          WHERE PersoonID=" & pub_iPersoonID & " AND DatumVerlof='" & _dtTring & "'"
                    ' Finds the person's own leave requests that include this date, joined through
                    ' GekoppeldeAanvraagID.
                    Dim dt2 As New DataTable
                    _mainDb.GetData(sQuery, dt2)
                    ' Because the flag is per day row, each day's matching requests get the notice
                    ' only once, even when several other-code records exist. The notice and date
                    ' go in front of the old description, and the result is cut to 254 characters.
                    If dt2.Rows.Count > 0 AndAlso isBerichtGeschreven = False Then
                        For Each row2 As DataRow In dt2.Rows
                            Dim AanvraagID As Integer = row2("AanvraagID")
                            Dim Bericht As String = "Planning " & datum.ToShortDateString & " gewijzigd door ziekteverzuim!" & System.Environment.NewLine & row2("Omschrijving").ToString

                            WA2 = New Hashtable
                            WA2.Add("AanvraagID", AanvraagID)

                            WC2 = New Hashtable
                            WC2.Add("Omschrijving", PMFuncties.LimitString(Bericht, 254))

                            _mainDb.UpdateRecords("tblPersoneelEigenVerlofAanvragen", WC2, WA2)

                            Dim iError As Integer = _mainDb.ErrorCount
                        Next row2
                        isBerichtGeschreven = True
                    End If

                Next rowSQL

            End If


        Next row

    End Sub
    ''' <summary>
    ''' Opens the sick-leave help page through PMmisc.PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/hrm/handleiding-hrm/verlof-en-ziekte/ziekteverlof")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' When this window closes, the personnel-card window is shown in the taskbar again and made
    ''' fully opaque, but only if it is still loaded. Any exception is caught and ignored, so the
    ''' handler always returns normally and closing goes on.
    ''' </summary>
    Private Sub frmVerlofAanvragen_Closing(sender As Object, e As CancelEventArgs)
        Try
            If parentFormPersoneelsKaart.IsLoaded = True Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
            End If
        Catch es As Exception
        End Try
    End Sub
End Class
