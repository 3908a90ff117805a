' Builds a week-by-week leave report for one person and one year. GetVerlofOverzicht first creates
' five rows per week, one for each leave work code, through MaakVirtueelWeekRecord, which gets the
' week's seven dates from BerekenDatumsWeekDagen. It then copies planned hours from the planning
' table and registered hours from the day registrations onto those rows, matching on a
' person_year_week_code key. Rows with no hours are dropped, dates outside the year are blanked,
' and the year's entitlement and taken-hours totals are stamped on every remaining row. The output
' table is a class field that MaakVirtueelWeekRecord appends to, so it must be cleared before each
' build. BerekenOpgenomenUren and BerekenGeplandeUren sum registered or planned hours for one
' code, and LINQToDataTable turns grouped LINQ results back into a DataTable.
Imports System.Reflection

Public Class clsVerlofKaartExcel

    ''' <summary>
    ''' Supplies the DoEvents call that lets the progress form paint, and the error box shown when
    ''' the report build fails.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMdt As DataTable = Nothing
    ''' <summary>
    ''' Shared output table: GetVerlofOverzicht defines and fills its columns and
    ''' MaakVirtueelWeekRecord appends rows to it. GetVerlofOverzicht returns this same instance, so
    ''' a later call on the same object clears the rows the previous caller received.
    ''' </summary>
    Private virtualPMdtVerlofOverzicht As DataTable = New DataTable

    Private priv_sDatumSyntax As String = ""
    ''' <summary>
    ''' Supplies the database date syntax and the query date string used by BerekenGeplandeUren.
    ''' </summary>
    Private ReadOnly PMFuncties As New BRANODEX.Functies

    ''' <summary>
    ''' Returns the filled report table for iPersoonID and iJaar, with SNaam copied onto every row.
    ''' sOptie selects the leave types: "AlleVerloftypen", "VV", "ATV", "BV", "SV" or "ZV". Any
    ''' other value adds no code filter to either query, leaves every total at 0 and shows "Alle".
    ''' Errors after setup are caught and reported, and the table is still returned in whatever
    ''' state it reached.
    ''' </summary>
    Public Function GetVerlofOverzicht(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal iPersoonID As Integer, ByVal SNaam As String, ByVal iJaar As Integer, ByVal sOptie As String) As DataTable
        '**
        '** Aanmaken lege uitvoertabel, en beperken opgemaakte rapport tot één persoon.
        '**
        virtualPMdtVerlofOverzicht.Clear()

        ' Clear removes rows but keeps columns. On a later call on the same instance, the first
        ' Add throws on the existing "Jaar" column and the empty Catch skips the remaining adds,
        ' so the columns defined on the first call are reused.
        Try

            Dim PMCol As DataColumn

            ' These columns are created without a type, so they hold strings. Year and week are
            ' stored as text, which is why every lookup key is built with ToString on both sides.
            virtualPMdtVerlofOverzicht.Columns.Add("Jaar")
            virtualPMdtVerlofOverzicht.Columns.Add("Week")
            virtualPMdtVerlofOverzicht.Columns.Add("WeekSort")
            virtualPMdtVerlofOverzicht.Columns.Add("PersoonID")
            virtualPMdtVerlofOverzicht.Columns.Add("NaamPersoneel")
            virtualPMdtVerlofOverzicht.Columns.Add("Werkcode")
            virtualPMdtVerlofOverzicht.Columns.Add("Omschrijving")
            virtualPMdtVerlofOverzicht.Columns.Add("GetoondVerloftype")
            ' The day columns are typed DateTime so the later CDate(...).Year checks work, and so
            ' the days outside the report year can be set to DBNull.
            PMCol = New DataColumn("DatumMa")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)
            PMCol = New DataColumn("DatumDi")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)
            PMCol = New DataColumn("DatumWo")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)
            PMCol = New DataColumn("DatumDo")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)
            PMCol = New DataColumn("DatumVr")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)
            PMCol = New DataColumn("DatumZa")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)
            PMCol = New DataColumn("DatumZo")
            PMCol.DataType = System.Type.GetType("System.DateTime")
            virtualPMdtVerlofOverzicht.Columns.Add(PMCol)

            ' Year totals: entitlement (Recht) and hours taken (Opgenomen). The same values are
            ' written to every row of the report.
            virtualPMdtVerlofOverzicht.Columns.Add("RechtVV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("RechtATV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("RechtSV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("OpgenomenVV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("OpgenomenATV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("OpgenomenSV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("OpgenomenBV", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("OpgenomenZV", System.Type.GetType("System.Decimal"))

            ' Planned hours per weekday. MaakVirtueelWeekRecord sets them to 0, and the planning
            ' query overwrites them for weeks that have a plan.
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandMa", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandDi", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandWo", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandDo", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandVr", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandZa", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("GeplandZo", System.Type.GetType("System.Decimal"))

            ' Registered hours per weekday, filled the same way from the day registrations.
            virtualPMdtVerlofOverzicht.Columns.Add("UrenMa", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("UrenDi", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("UrenWo", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("UrenDo", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("UrenVr", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("UrenZa", System.Type.GetType("System.Decimal"))
            virtualPMdtVerlofOverzicht.Columns.Add("UrenZo", System.Type.GetType("System.Decimal"))

        Catch ex As Exception

        End Try

        '**
        '** Eerst aanvullen uitvoertabel met alle velden voor geselecteerde werkcodes. Dan per week één record aanvullen met geplande uren verloftypen
        '**
        priv_sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdbConnClone1)
        ' Looks up the calendar-table week whose Van..TM range contains 1 January of the year. A
        ' value above 1 means 1 January lies in the last week of the previous year.
        Dim iWeekStart As Integer = CInt(PMdbConnClone1.GetValue("Week", "DatumTabel13", "'1-1-" & iJaar & "' BETWEEN Van And TM"))
        Dim iWeekEind As Integer = 0
        Try
            ' Looks up the week that contains 31 December, first written day-month. If that yields
            ' 0 or the query throws, the month-day form is tried instead, covering both server
            ' date orders.
            iWeekEind = CInt(PMdbConnClone1.GetValue("Week", "DatumTabel13", "'31-12-" & iJaar & "' BETWEEN Van And TM"))
            If iWeekEind = 0 Then
                iWeekEind = CInt(PMdbConnClone1.GetValue("Week", "DatumTabel13", "'12-31-" & iJaar & "' BETWEEN Van And TM"))
            End If
        Catch ex As Exception
            iWeekEind = CInt(PMdbConnClone1.GetValue("Week", "DatumTabel13", "'12-31-" & iJaar & "' BETWEEN Van And TM"))
        End Try
        ' The highest week number of the year in the calendar table is the upper bound of the week
        ' loop below.
        Dim iWeekHuidig As Integer = CInt(PMdbConnClone1.GetMax("Week", "DatumTabel13", "Jaar=" & iJaar & ""))

        ' Progress form, closed after the Try block so that it also closes when an error was
        ' reported.
        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Bezig met initialisatie van rapport..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar PM-Reportviewer"
        frmMsgBox.Show()
        PMmisc.DoEvents()

        Try

            Dim sSQL As String = ""

            ' The five leave work codes come from the system row with ID 1. Every filter and every
            ' row's Werkcode uses these values.
            Dim pub_VakantieCodeID As String = PMdbConnClone1.GetValue("VakantieCode", "Systeem", "ID=1").ToString
            Dim pub_ATVCodeID As String = PMdbConnClone1.GetValue("ATVCode", "Systeem", "ID=1").ToString
            Dim pub_BijzonderCodeID As String = PMdbConnClone1.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
            Dim pub_StudieCodeID As String = PMdbConnClone1.GetValue("StudieCode", "Systeem", "ID=1").ToString
            Dim pub_ZiekteCodeID As String = PMdbConnClone1.GetValue("ZiekteCode", "Systeem", "ID=1").ToString

            ' Label written to GetoondVerloftype on every row; it keeps "Alle" when sOptie matches
            ' no branch.
            Dim sOptieOmschr As String = "Alle"

            ' Totals stay 0 for leave types that the chosen option does not cover.
            Dim decRechtVV As Decimal = 0
            Dim decRechtATV As Decimal = 0
            Dim decRechtSV As Decimal = 0
            Dim decOpgenVV As Decimal = 0
            Dim decOpgenATV As Decimal = 0
            Dim decOpgenSV As Decimal = 0
            Dim decOpgenBV As Decimal = 0
            Dim decOpgenZV As Decimal = 0

            '** Aanmaken geordende uitvoertabel mbv virtuele tabel.

            '** Eerst virtuele uitvoertabel vullen. Geplande uren zijn standaard 0. Eerst van vorig jaar, dan in gewijzigde en toegevoegde werkcodes
            '** per week van huidige jaar vullen. Tenslotte de weken van volgend jaar toevoegen, indien van toepassing.
            If iWeekStart > 1 Then
                ' Adds the previous year's week that contains 1 January. For example, if 1 January
                ' falls in week 53 of the prior year, rows for year-1, week 53 are added, so the
                ' first days of iJaar appear in the report.
                MaakVirtueelWeekRecord(PMdbConnClone1, iJaar - 1, iWeekStart, iPersoonID, SNaam)
            End If

            ' Adds five rows for each week 1..iWeekHuidig, whatever sOptie is. Rows for codes
            ' outside the option get no hours and are deleted later.
            For iWeek As Integer = 1 To iWeekHuidig
                MaakVirtueelWeekRecord(PMdbConnClone1, iJaar, iWeek, iPersoonID, SNaam)

            Next

            If iWeekEind = 1 Then
                ' When 31 December falls in week 1, that week belongs to the next year, so rows
                ' for year+1, week 1 are added to cover the last days of iJaar.
                MaakVirtueelWeekRecord(PMdbConnClone1, iJaar + 1, 1, iPersoonID, SNaam)
            End If

            '**
            '** Vervolgens de geplande uren vullen in virtuele tabel.
            '** Geplande uren worden alleen opgehaald voor de geselecteerde weken en werkcodes.
            '**
            sSQL = " SELECT tblUrenPlanningPerDag.Werkcode AS Werkcode, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, tblWerkcodes.Omschrijving AS Omschr, Sum([Plan1]) AS GeplandMa, Sum([Plan2]) AS GeplandDi, Sum([Plan3]) AS GeplandWo, Sum([Plan4]) AS GeplandDo, Sum([Plan5]) AS GeplandVr, Sum([Plan6]) AS GeplandZa, Sum([Plan7]) AS GeplandZo" _
                    & " FROM tblUrenPlanningPerDag INNER JOIN tblWerkcodes ON tblUrenPlanningPerDag.Werkcode = tblWerkcodes.Werkcode" _
                    & " WHERE tblUrenPlanningPerDag.PersoonID=" & iPersoonID _
                    & " AND tblUrenPlanningPerDag.Jaar BETWEEN " & iJaar - 1 & " AND " & iJaar + 1 _
                    & ""

            ' The planning query sums Plan1..Plan7 (Monday to Sunday) per code, year and week,
            ' over year-1 to year+1 so the edge weeks are included. Each branch adds the code
            ' filter for the option and reads only the totals that option shows.
            If sOptie = "AlleVerloftypen" Then
                sSQL &= " AND ( tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_VakantieCodeID) & "'" _
                     & " OR tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_ATVCodeID) & "'" _
                     & " OR tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_BijzonderCodeID) & "'" _
                     & " OR tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_StudieCodeID) & "'" _
                     & " OR tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_ZiekteCodeID) & "' )"

                sOptieOmschr = "Alle"

                ' Entitlement hours come from the person's own leave arrangement for that year,
                ' with the year compared as a quoted value.
                decRechtVV = CDec(PMdbConnClone1.GetValue("AantalUrenVakV", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & iPersoonID & " AND Jaar='" & iJaar.ToString & "'"))
                decRechtATV = CDec(PMdbConnClone1.GetValue("AantalUrenADV", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & iPersoonID & " AND Jaar='" & iJaar.ToString & "'"))
                decRechtSV = CDec(PMdbConnClone1.GetValue("AantalUrenStudieV", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & iPersoonID & " AND Jaar='" & iJaar.ToString & "'"))
                ' Hours taken are the hours registered from 1 January to 31 December of the year,
                ' summed per code by BerekenOpgenomenUren.
                decOpgenVV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_VakantieCodeID, iPersoonID))
                decOpgenATV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_ATVCodeID, iPersoonID))
                decOpgenSV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_StudieCodeID, iPersoonID))
                decOpgenBV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_BijzonderCodeID, iPersoonID))
                decOpgenZV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_ZiekteCodeID, iPersoonID))

            ElseIf sOptie = "VV" Then
                ' Single-type options fill only their own totals. BV and ZV have no entitlement
                ' column, so only their taken hours are read.
                sSQL &= " AND ( tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_VakantieCodeID) & "' )"

                sOptieOmschr = "VV"

                decRechtVV = CDec(PMdbConnClone1.GetValue("AantalUrenVakV", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & iPersoonID & " AND Jaar='" & iJaar.ToString & "'"))
                decOpgenVV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_VakantieCodeID, iPersoonID))

            ElseIf sOptie = "ATV" Then
                sSQL &= " AND ( tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_ATVCodeID) & "' )"

                sOptieOmschr = "ATV"

                decRechtATV = CDec(PMdbConnClone1.GetValue("AantalUrenADV", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & iPersoonID & " AND Jaar='" & iJaar.ToString & "'"))
                decOpgenATV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_ATVCodeID, iPersoonID))

            ElseIf sOptie = "BV" Then
                sSQL &= " AND ( tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_BijzonderCodeID) & "' )"

                sOptieOmschr = "BV"

                decOpgenBV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_BijzonderCodeID, iPersoonID))

            ElseIf sOptie = "SV" Then
                sSQL &= " AND ( tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_StudieCodeID) & "' )"

                sOptieOmschr = "SV"

                decRechtSV = CDec(PMdbConnClone1.GetValue("AantalUrenStudieV", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & iPersoonID & " AND Jaar='" & iJaar.ToString & "'"))
                decOpgenSV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_StudieCodeID, iPersoonID))

            ElseIf sOptie = "ZV" Then
                sSQL &= " AND ( tblUrenPlanningPerDag.Werkcode='" & SqlTekst(pub_ZiekteCodeID) & "' )"

                sOptieOmschr = "ZV"

                decOpgenZV = CDec(BerekenOpgenomenUren(PMdbConnClone1, iJaar.ToString, pub_ZiekteCodeID, iPersoonID))
            End If
            ' Grouping gives exactly one planning row per code, year and week, which the Hashtable
            ' below needs because Add throws on a duplicate key.
            sSQL &= " GROUP BY tblUrenPlanningPerDag.Werkcode, tblUrenPlanningPerDag.Jaar, tblUrenPlanningPerDag.Week, tblWerkcodes.Omschrijving"

            Dim dtGeplandeUren As New DataTable
            PMdbConnClone1.GetData(sSQL, dtGeplandeUren)

            ' Index of planning rows keyed "PersoonID_Jaar_Week_Werkcode". For example, person 12,
            ' week 7, code C in year Y gives "12_Y_7_C". The person part is always iPersoonID
            ' because the query is filtered on it.
            Dim hsGeplandeUren As New Hashtable
            Dim sPIDGeplandeUren As String = ""
            Dim sJaarGeplandeUren As String = ""
            Dim sWeekGeplandeUren As String = ""
            Dim sWerkcodeGeplandeUren As String = ""

            For Each PMDataRow As DataRow In dtGeplandeUren.Rows

                sPIDGeplandeUren = iPersoonID.ToString
                sJaarGeplandeUren = PMDataRow("Jaar").ToString
                sWeekGeplandeUren = PMDataRow("Week").ToString
                sWerkcodeGeplandeUren = PMDataRow("Werkcode").ToString

                Dim sKeyGeplandeUren As String = sPIDGeplandeUren & "_" & sJaarGeplandeUren & "_" & sWeekGeplandeUren & "_" & sWerkcodeGeplandeUren
                ' A duplicate key would throw here and be caught by the outer handler, which would
                ' end the whole report build.
                hsGeplandeUren.Add(sKeyGeplandeUren, PMDataRow)

            Next

            ' Builds the same key from each report row. Because PersoonID is always iPersoonID,
            ' the match comes down to year, week and code.
            For Each PMDataRowVirtual As DataRow In virtualPMdtVerlofOverzicht.Rows

                sPIDGeplandeUren = PMDataRowVirtual("PersoonID").ToString
                sJaarGeplandeUren = PMDataRowVirtual("Jaar").ToString
                sWeekGeplandeUren = PMDataRowVirtual("Week").ToString
                sWerkcodeGeplandeUren = PMDataRowVirtual("Werkcode").ToString

                Dim sKeyGeplandeUren As String = sPIDGeplandeUren & "_" & sJaarGeplandeUren & "_" & sWeekGeplandeUren & "_" & sWerkcodeGeplandeUren

                Dim PMVirtueleRow As DataRow = Nothing
                If hsGeplandeUren.ContainsKey(sKeyGeplandeUren) Then
                    PMVirtueleRow = CType(hsGeplandeUren(sKeyGeplandeUren), DataRow)

                    ' Copies a day's planned hours only when that day lies in iJaar. In an edge
                    ' week shared with the adjacent year, the days outside iJaar keep 0, so hours
                    ' from the other year are not shown.
                    If CDate(PMDataRowVirtual("DatumMa")).Year = iJaar Then
                        PMDataRowVirtual("GeplandMa") = PMVirtueleRow("GeplandMa")
                    End If
                    If CDate(PMDataRowVirtual("DatumDi")).Year = iJaar Then
                        PMDataRowVirtual("GeplandDi") = PMVirtueleRow("GeplandDi")
                    End If
                    If CDate(PMDataRowVirtual("DatumWo")).Year = iJaar Then
                        PMDataRowVirtual("GeplandWo") = PMVirtueleRow("GeplandWo")
                    End If
                    If CDate(PMDataRowVirtual("DatumDo")).Year = iJaar Then
                        PMDataRowVirtual("GeplandDo") = PMVirtueleRow("GeplandDo")
                    End If
                    If CDate(PMDataRowVirtual("DatumVr")).Year = iJaar Then
                        PMDataRowVirtual("GeplandVr") = PMVirtueleRow("GeplandVr")
                    End If
                    If CDate(PMDataRowVirtual("DatumZa")).Year = iJaar Then
                        PMDataRowVirtual("GeplandZa") = PMVirtueleRow("GeplandZa")
                    End If
                    If CDate(PMDataRowVirtual("DatumZo")).Year = iJaar Then
                        PMDataRowVirtual("GeplandZo") = PMVirtueleRow("GeplandZo")
                    End If

                End If

            Next

            '**
            '** Vervolgens de reeds gerealiseerde uren (geregistreerde uren) ophalen uit tblDagRegistraties voor de geselecteerde
            '** weken en werkcodes.
            '**
            '** SQL betreft de geselecteerde weken en werkcode.
            '**
            sSQL = " SELECT tblDagRegistraties.WerkcodeID AS Werkcode, tblDagRegistraties.Datum, DATENAME(dw, tblDagRegistraties.Datum) AS Dag, tblWerkcodes.Omschrijving AS Omschr, Sum([Aantal]) AS UrenAantal, Sum(0.00) AS UrenMa, Sum(0.00) AS UrenDi, Sum(0.00) AS UrenWo, Sum(0.00) AS UrenDo, Sum(0.00) AS UrenVr, Sum(0.00) AS UrenZa, Sum(0.00) AS UrenZo, DatumTabel13.Jaar, DatumTabel13.Week" _
                    & " FROM tblDagRegistraties INNER JOIN tblWerkcodes ON tblDagRegistraties.WerkcodeID = tblWerkcodes.Werkcode, DatumTabel13" _
                    & " WHERE tblDagRegistraties.PersoonID=" & iPersoonID _
                    & " AND DatumTabel13.Jaar BETWEEN " & iJaar - 1 & " AND " & iJaar + 1 _
                    & ""

            ' The registration query cross-joins the calendar table, and the HAVING clause keeps
            ' only the calendar row whose Van..TM range contains the registration date, which
            ' attaches a year and week to each day. Sum(0.00) creates the empty per-weekday
            ' columns that the next loop fills. Grouping on Datum gives one row per code per day.
            If sOptie = "AlleVerloftypen" Then
                sSQL &= " AND ( tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_VakantieCodeID) & "'" _
                         & " OR tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_ATVCodeID) & "'" _
                         & " OR tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_BijzonderCodeID) & "'" _
                         & " OR tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_StudieCodeID) & "'" _
                         & " OR tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_ZiekteCodeID) & "' )"
            ElseIf sOptie = "VV" Then
                sSQL &= " AND ( tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_VakantieCodeID) & "' )"
            ElseIf sOptie = "ATV" Then
                sSQL &= " AND ( tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_ATVCodeID) & "' )"
            ElseIf sOptie = "BV" Then
                sSQL &= " AND ( tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_BijzonderCodeID) & "' )"
            ElseIf sOptie = "SV" Then
                sSQL &= " AND ( tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_StudieCodeID) & "' )"
            ElseIf sOptie = "ZV" Then
                sSQL &= " AND ( tblDagRegistraties.WerkcodeID='" & SqlTekst(pub_ZiekteCodeID) & "' )"
            End If
            ' Van and TM are in the GROUP BY so that the HAVING clause may compare them with the
            ' date.
            sSQL &= " GROUP BY tblDagRegistraties.WerkcodeID, tblDagRegistraties.[Datum], DatumTabel13.Van, DatumTabel13.TM, DatumTabel13.Jaar, DatumTabel13.Week, tblWerkcodes.Omschrijving"
            sSQL &= " HAVING (((DatumTabel13.Van)<=tblDagRegistraties.[Datum]) AND ((DatumTabel13.TM)>=tblDagRegistraties.[Datum]))"

            Dim dtLogPerDag As New DataTable
            PMdbConnClone1.GetData(sSQL, dtLogPerDag)

            '**
            '** Uurbedragen geregistreerd per weekdag overheveln naar juiste kolom en optellen per week en werkcode.
            '**
            If dtLogPerDag.Rows.Count <> 0 Then
                For Each PMDataRow As DataRow In dtLogPerDag.Rows
                    ' DayOfWeek.ToString gives the English enum names whatever the culture. Each
                    ' day's total moves into its weekday column, and the other six stay 0.
                    Select Case CDate(PMDataRow("Datum")).DayOfWeek.ToString
                        Case "Monday"
                            PMDataRow("UrenMa") = CDbl(PMDataRow("UrenAantal"))
                        Case "Tuesday"
                            PMDataRow("UrenDi") = CDbl(PMDataRow("UrenAantal"))
                        Case "Wednesday"
                            PMDataRow("UrenWo") = CDbl(PMDataRow("UrenAantal"))
                        Case "Thursday"
                            PMDataRow("UrenDo") = CDbl(PMDataRow("UrenAantal"))
                        Case "Friday"
                            PMDataRow("UrenVr") = CDbl(PMDataRow("UrenAantal"))
                        Case "Saturday"
                            PMDataRow("UrenZa") = CDbl(PMDataRow("UrenAantal"))
                        Case "Sunday"
                            PMDataRow("UrenZo") = CDbl(PMDataRow("UrenAantal"))
                    End Select

                Next

                ' Regroups the day rows into one row per year, week, code and description, summing
                ' each weekday column. Field(Of T) throws InvalidCastException if Jaar or Week do
                ' not arrive as Integer, or the Uren columns as Decimal.
                Dim PMdtLogPerWeek As Object = From PMrow In dtLogPerDag
                                Group By Jaar = PMrow.Field(Of Integer)("Jaar"), Week = PMrow.Field(Of Integer)("Week"), Werkcode = PMrow.Field(Of String)("Werkcode"), Omschr = PMrow.Field(Of String)("Omschr")
                                Into UrenMa = Sum(PMrow.Field(Of Decimal)("UrenMa")),
                                     UrenDi = Sum(PMrow.Field(Of Decimal)("UrenDi")),
                                     UrenWo = Sum(PMrow.Field(Of Decimal)("UrenWo")),
                                     UrenDo = Sum(PMrow.Field(Of Decimal)("UrenDo")),
                                     UrenVr = Sum(PMrow.Field(Of Decimal)("UrenVr")),
                                     UrenZa = Sum(PMrow.Field(Of Decimal)("UrenZa")),
                                     UrenZo = Sum(PMrow.Field(Of Decimal)("UrenZo"))
                                Select Jaar, Week, Werkcode, Omschr, UrenMa, UrenDi, UrenWo, UrenDo, UrenVr, UrenZa, UrenZo

                ' Replaces the day rows with the weekly rows. Column names follow the Select list,
                ' so the loop below reads Jaar, Week, Werkcode and UrenMa..UrenZo.
                dtLogPerDag = LINQToDataTable(PMdtLogPerWeek)

            End If

            '** Data verzamelen in tabel t.b.v. extra invulling velden in tabel.

            Dim hsRealiseerdeUren As New Hashtable
            ' Uses the same key format as the planning index, so both lookups match the same
            ' report rows.
            Dim sPIDReelezeUren As String = ""
            Dim sJaarReelezeUren As String = ""
            Dim sWeekReelezeUren As String = ""
            Dim sWerkcodeReelezeUren As String = ""

            For Each PMDataRow As DataRow In dtLogPerDag.Rows

                sPIDReelezeUren = iPersoonID.ToString
                sJaarReelezeUren = PMDataRow("Jaar").ToString
                sWeekReelezeUren = PMDataRow("Week").ToString
                sWerkcodeReelezeUren = PMDataRow("Werkcode").ToString

                Dim sKeyReelezeUren As String = sPIDReelezeUren & "_" & sJaarReelezeUren & "_" & sWeekReelezeUren & "_" & sWerkcodeReelezeUren
                ' The grouping above gives one row per key, so Add does not meet a duplicate key
                ' here.
                hsRealiseerdeUren.Add(sKeyReelezeUren, PMDataRow)

            Next

            '** Velden invullen.

            For Each PMDataRowVirtual As DataRow In virtualPMdtVerlofOverzicht.Rows

                sPIDReelezeUren = PMDataRowVirtual("PersoonID").ToString
                sJaarReelezeUren = PMDataRowVirtual("Jaar").ToString
                sWeekReelezeUren = PMDataRowVirtual("Week").ToString
                sWerkcodeReelezeUren = PMDataRowVirtual("Werkcode").ToString

                Dim sKeyReelezeUren As String = sPIDReelezeUren & "_" & sJaarReelezeUren & "_" & sWeekReelezeUren & "_" & sWerkcodeReelezeUren

                Dim PMVirtueleRow As DataRow = Nothing
                If hsRealiseerdeUren.ContainsKey(sKeyReelezeUren) Then
                    PMVirtueleRow = CType(hsRealiseerdeUren(sKeyReelezeUren), DataRow)

                    ' Uses the same in-year filter as the planned hours, so edge-week days outside
                    ' iJaar keep 0 registered hours.
                    If CDate(PMDataRowVirtual("DatumMa")).Year = iJaar Then
                        PMDataRowVirtual("UrenMa") = PMVirtueleRow("UrenMa")
                    End If
                    If CDate(PMDataRowVirtual("DatumDi")).Year = iJaar Then
                        PMDataRowVirtual("UrenDi") = PMVirtueleRow("UrenDi")
                    End If
                    If CDate(PMDataRowVirtual("DatumWo")).Year = iJaar Then
                        PMDataRowVirtual("UrenWo") = PMVirtueleRow("UrenWo")
                    End If
                    If CDate(PMDataRowVirtual("DatumDo")).Year = iJaar Then
                        PMDataRowVirtual("UrenDo") = PMVirtueleRow("UrenDo")
                    End If
                    If CDate(PMDataRowVirtual("DatumVr")).Year = iJaar Then
                        PMDataRowVirtual("UrenVr") = PMVirtueleRow("UrenVr")
                    End If
                    If CDate(PMDataRowVirtual("DatumZa")).Year = iJaar Then
                        PMDataRowVirtual("UrenZa") = PMVirtueleRow("UrenZa")
                    End If
                    If CDate(PMDataRowVirtual("DatumZo")).Year = iJaar Then
                        PMDataRowVirtual("UrenZo") = PMVirtueleRow("UrenZo")
                    End If

                End If

                ' Drops a code-week row whose 14 hour columns sum to 0. Each row was accepted in
                ' MaakVirtueelWeekRecord, so Delete only marks it Deleted and it stays in Rows,
                ' which lets this loop continue. A row still in the Added state would be removed
                ' at once and disturb the enumeration.
                If CDec(PMDataRowVirtual("UrenMa")) + CDec(PMDataRowVirtual("UrenDi")) + CDec(PMDataRowVirtual("UrenWo")) + CDec(PMDataRowVirtual("UrenDo")) + CDec(PMDataRowVirtual("UrenVr")) + CDec(PMDataRowVirtual("UrenZa")) + CDec(PMDataRowVirtual("UrenZo")) _
                  + CDec(PMDataRowVirtual("GeplandMa")) + CDec(PMDataRowVirtual("GeplandDi")) + CDec(PMDataRowVirtual("GeplandWo")) + CDec(PMDataRowVirtual("GeplandDo")) + CDec(PMDataRowVirtual("GeplandVr")) + CDec(PMDataRowVirtual("GeplandZa")) + CDec(PMDataRowVirtual("GeplandZo")) = 0 Then
                    PMDataRowVirtual.Delete()
                End If

            Next

            ' Removes the rows marked Deleted. Reading a field of a deleted row in the next loop
            ' would throw.
            virtualPMdtVerlofOverzicht.AcceptChanges()

            For Each PMDataRowVirtual As DataRow In virtualPMdtVerlofOverzicht.Rows

                ' Blanks the dates that fall outside iJaar. This must run after both hour copies,
                ' because they read these dates to decide which days belong to the year.
                If CDate(PMDataRowVirtual("DatumMa")).Year <> iJaar Then
                    PMDataRowVirtual("DatumMa") = System.DBNull.Value
                End If
                If CDate(PMDataRowVirtual("DatumDi")).Year <> iJaar Then
                    PMDataRowVirtual("DatumDi") = System.DBNull.Value
                End If
                If CDate(PMDataRowVirtual("DatumWo")).Year <> iJaar Then
                    PMDataRowVirtual("DatumWo") = System.DBNull.Value
                End If
                If CDate(PMDataRowVirtual("DatumDo")).Year <> iJaar Then
                    PMDataRowVirtual("DatumDo") = System.DBNull.Value
                End If
                If CDate(PMDataRowVirtual("DatumVr")).Year <> iJaar Then
                    PMDataRowVirtual("DatumVr") = System.DBNull.Value
                End If
                If CDate(PMDataRowVirtual("DatumZa")).Year <> iJaar Then
                    PMDataRowVirtual("DatumZa") = System.DBNull.Value
                End If
                If CDate(PMDataRowVirtual("DatumZo")).Year <> iJaar Then
                    PMDataRowVirtual("DatumZo") = System.DBNull.Value
                End If

                ' Every remaining row carries the same year totals, and the report reads them from
                ' any row.
                PMDataRowVirtual("RechtVV") = decRechtVV
                PMDataRowVirtual("RechtATV") = decRechtATV
                PMDataRowVirtual("RechtSV") = decRechtSV
                PMDataRowVirtual("OpgenomenVV") = decOpgenVV
                PMDataRowVirtual("OpgenomenATV") = decOpgenATV
                PMDataRowVirtual("OpgenomenSV") = decOpgenSV
                PMDataRowVirtual("OpgenomenBV") = decOpgenBV
                PMDataRowVirtual("OpgenomenZV") = decOpgenZV

                PMDataRowVirtual("GetoondVerloftype") = sOptieOmschr

            Next

            virtualPMdtVerlofOverzicht.AcceptChanges()


        Catch ex As Exception
            ' The message shows the exception text. The partly built table is still returned
            ' below.
            PMmisc.msgBoxError("Fout bij genereren van rapport." _
                            & System.Environment.NewLine & System.Environment.NewLine _
                            & ".NET foutmelding: " & ex.Message, ex.Message)
        End Try

        frmMsgBox.Close()
        ' Returns the field itself, not a copy.
        Return virtualPMdtVerlofOverzicht

    End Function

    ''' <summary>
    ''' Builds a DataTable from a sequence of objects. The first record's runtime type fixes the
    ''' columns, one per public property, and each record becomes a row. Nothing or an empty
    ''' sequence gives a table with no columns. Later records are read with the first record's
    ''' properties, so they need the same shape.
    ''' </summary>
    Public Shared Function LINQToDataTable(Of T)(ByVal linqList As IEnumerable(Of T)) As DataTable
        Dim dt As New DataTable()
        Dim columns As PropertyInfo() = Nothing

        If linqList Is Nothing Then
            Return dt
        End If

        For Each record As T In linqList
            If columns Is Nothing Then
                ' Uses the record's runtime type rather than T, so anonymous-type results from a
                ' query still yield their properties.
                columns = record.[GetType]().GetProperties()
                For Each GetProperty As PropertyInfo In columns
                    Dim ColType As Type = GetProperty.PropertyType
                    ' DataColumn does not accept Nullable(Of X), so nullable properties become
                    ' columns of the underlying type X.
                    If (ColType.IsGenericType) AndAlso (ColType.GetGenericTypeDefinition() Is GetType(Nullable(Of ))) Then
                        ColType = ColType.GetGenericArguments()(0)
                    End If
                    dt.Columns.Add(New DataColumn(GetProperty.Name, ColType))
                Next
            End If
            Dim dr As DataRow = dt.NewRow()
            For Each GetProperty As PropertyInfo In columns
                ' Properties that return Nothing are stored as DBNull, because a DataRow cannot
                ' hold Nothing for a typed column.
                dr(GetProperty.Name) = If(GetProperty.GetValue(record, Nothing) Is Nothing, DBNull.Value, GetProperty.GetValue(record, Nothing))
            Next
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Appends five rows for one year and week: one for each leave code, in the order vacation,
    ''' ATV, special, study, sickness. Each row has a fixed label, the week's seven dates and all
    ''' hours set to 0. The codes are read again from the system row on every call.
    ''' </summary>
    Private Sub MaakVirtueelWeekRecord(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal iJaar As Integer, ByVal iWeek As Integer, ByVal iPersoonID As Integer, ByVal sNaam As String)

        Dim pub_VakantieCodeID As String = PMdbConnClone1.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        Dim pub_ATVCodeID As String = PMdbConnClone1.GetValue("ATVCode", "Systeem", "ID=1").ToString
        Dim pub_BijzonderCodeID As String = PMdbConnClone1.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        Dim pub_StudieCodeID As String = PMdbConnClone1.GetValue("StudieCode", "Systeem", "ID=1").ToString
        Dim pub_ZiekteCodeID As String = PMdbConnClone1.GetValue("ZiekteCode", "Systeem", "ID=1").ToString

        Dim sWerkcode As String = ""
        Dim sOmschrijving As String = ""

        Dim datMaandag As DateTime = Nothing
        Dim datDinsdag As DateTime = Nothing
        Dim datWoensdag As DateTime = Nothing
        Dim datDonderdag As DateTime = Nothing
        Dim datVrijdag As DateTime = Nothing
        Dim datZaterdag As DateTime = Nothing
        Dim datZondag As DateTime = Nothing

        ' Each iteration picks one code and its fixed description; all five codes share the week's
        ' dates.
        For iIndex As Integer = 1 To 5
            If iIndex = 1 Then
                sWerkcode = pub_VakantieCodeID
                sOmschrijving = "Vakantieverlof"
            ElseIf iIndex = 2 Then
                sWerkcode = pub_ATVCodeID
                sOmschrijving = "Overwerk/TvT"
            ElseIf iIndex = 3 Then
                sWerkcode = pub_BijzonderCodeID
                sOmschrijving = "Bijz. verlof"
            ElseIf iIndex = 4 Then
                sWerkcode = pub_StudieCodeID
                sOmschrijving = "Studieverlof"
            ElseIf iIndex = 5 Then
                sWerkcode = pub_ZiekteCodeID
                sOmschrijving = "Verzuimverlof"
            End If

            ' The dates are the same on every iteration. If the calendar table has no row for the
            ' week, they keep their initial Nothing value (DateTime.MinValue), whose year never
            ' equals the report year, so these rows get no hours and are deleted later.
            BerekenDatumsWeekDagen(PMdbConnClone1, iJaar, iWeek, datMaandag, datDinsdag, datWoensdag, datDonderdag, datVrijdag, datZaterdag, datZondag)

            Dim PMDataRowVirtual As DataRow = virtualPMdtVerlofOverzicht.NewRow()
            PMDataRowVirtual("PersoonID") = iPersoonID
            PMDataRowVirtual("NaamPersoneel") = sNaam
            PMDataRowVirtual("Jaar") = iJaar
            PMDataRowVirtual("Week") = iWeek

            ' WeekSort is the year followed by a two-digit week: week 7 gives the year digits plus
            ' "07", and week 12 gives the year digits plus "12". This keeps the text sort in week
            ' order.
            Dim sWeekSort As String = iJaar.ToString
            If iWeek.ToString.Length = 1 Then
                sWeekSort &= "0"
            End If
            sWeekSort &= iWeek.ToString
            PMDataRowVirtual("WeekSort") = sWeekSort

            PMDataRowVirtual("Werkcode") = sWerkcode
            PMDataRowVirtual("Omschrijving") = sOmschrijving

            PMDataRowVirtual("DatumMa") = datMaandag
            PMDataRowVirtual("DatumDi") = datDinsdag
            PMDataRowVirtual("DatumWo") = datWoensdag
            PMDataRowVirtual("DatumDo") = datDonderdag
            PMDataRowVirtual("DatumVr") = datVrijdag
            PMDataRowVirtual("DatumZa") = datZaterdag
            PMDataRowVirtual("DatumZo") = datZondag

            ' Starting at 0 instead of DBNull lets the zero-sum check in GetVerlofOverzicht apply
            ' CDec to every column.
            PMDataRowVirtual("GeplandMa") = 0
            PMDataRowVirtual("GeplandDi") = 0
            PMDataRowVirtual("GeplandWo") = 0
            PMDataRowVirtual("GeplandDo") = 0
            PMDataRowVirtual("GeplandVr") = 0
            PMDataRowVirtual("GeplandZa") = 0
            PMDataRowVirtual("GeplandZo") = 0
            PMDataRowVirtual("UrenMa") = 0
            PMDataRowVirtual("UrenDi") = 0
            PMDataRowVirtual("UrenWo") = 0
            PMDataRowVirtual("UrenDo") = 0
            PMDataRowVirtual("UrenVr") = 0
            PMDataRowVirtual("UrenZa") = 0
            PMDataRowVirtual("UrenZo") = 0

            virtualPMdtVerlofOverzicht.Rows.Add(PMDataRowVirtual)
            ' Accepting each row marks it Unchanged, which is what lets the later Delete inside
            ' the For Each mark rows instead of removing them.
            virtualPMdtVerlofOverzicht.AcceptChanges()

        Next

    End Sub

    ''' <summary>
    ''' Reads the week's start date (Van) from the calendar table and returns seven consecutive days
    ''' from it through the ByRef arguments, taking Van as Monday. If several rows match, the last
    ''' one read wins. If none match, the arguments are left unchanged.
    ''' </summary>
    Private Sub BerekenDatumsWeekDagen(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal iJaar As Integer, ByVal iWeek As Integer, ByRef datMaandag As DateTime, ByRef datDinsdag As DateTime, ByRef datWoensdag As DateTime, ByRef datDonderdag As DateTime, ByRef datVrijdag As DateTime, ByRef datZaterdag As DateTime, ByRef datZondag As DateTime)

        Dim sSQL As String = " SELECT Van FROM DatumTabel13 WHERE Jaar=" & iJaar & " AND Week=" & iWeek & ""
        Dim PMdr As Odbc.OdbcDataReader = PMdbConnClone1.GetReader(sSQL)
        While PMdr.Read
            datMaandag = Convert.ToDateTime(PMdr("Van"))
            datDinsdag = datMaandag.AddDays(1)
            datWoensdag = datMaandag.AddDays(2)
            datDonderdag = datMaandag.AddDays(3)
            datVrijdag = datMaandag.AddDays(4)
            datZaterdag = datMaandag.AddDays(5)
            datZondag = datMaandag.AddDays(6)
        End While
        PMdr.Close()

    End Sub

    ''' <summary>
    ''' Returns the total registered hours (Aantal) for one person and code from 1 January to 31
    ''' December of sPeriode, with null amounts counted as 0. If no rows match, SUM gives NULL and
    ''' CDbl throws, which the Catch turns into 0. Any query error also returns 0.
    ''' </summary>
    Public Function BerekenOpgenomenUren(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sPeriode As String, sWerkcode As String, ByVal iPersoonID As Integer) As Double

        Dim sQueryStart As String = "1-1-" & sPeriode
        Dim sQueryStop As String = ""
        ' "1-1-" reads the same in either date order; only the end date must follow the
        ' application's date syntax.
        If App.pub_sDatumSyntax = "MM-DD-YYYY" Then
            sQueryStop = "12-31-" & sPeriode
        Else
            sQueryStop = "31-12-" & sPeriode
        End If

        Dim sSQL As String = " SELECT SUM(CASE WHEN [Aantal] Is Null THEN 0 ELSE [Aantal] END) AS SumAantal FROM tblDagregistraties WHERE PersoonId=" & iPersoonID _
                            & " AND (tblDagregistraties.Datum BETWEEN '" & SqlTekst(sQueryStart) & "' AND '" & SqlTekst(sQueryStop) & "') AND WerkcodeID='" & SqlTekst(sWerkcode) & "'"

        Try
            ' GetRecord returning Nothing is also treated as 0 hours.
            Dim dr As DataRow = PMdbConnClone1.GetRecord(sSQL)
            If Not dr Is Nothing Then
                Return CDbl(dr("SumAantal"))
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Returns the total planned hours for one person and code in sJaar. With bVanafVandaagJN False
    ''' it counts from 1 January. With True it counts from now, returns 0 for a past year, and
    ''' counts from 1 January for a future year.
    ''' </summary>
    Public Function BerekenGeplandeUren(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sJaar As String, sWerkcode As String, ByVal iPersoonID As Integer, ByVal bVanafVandaagJN As Boolean) As Double

        Dim dtVandaagOfBeginJaar As DateTime
        If bVanafVandaagJN = False Then
            dtVandaagOfBeginJaar = Convert.ToDateTime("1-1-" & sJaar)
        Else
            dtVandaagOfBeginJaar = DateTime.Now
            If CInt(sJaar) < DateTime.Now.Year Then
                Return 0
            ElseIf CInt(sJaar) > DateTime.Now.Year Then
                dtVandaagOfBeginJaar = Convert.ToDateTime("1-1-" & sJaar)
            End If
        End If

        ' Builds the start date as a query string from either today or 1 January, as chosen above.
        priv_sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdbConnClone1)
        Dim sStartDatum As String = PMFuncties.sGetQueryDatumString(dtVandaagOfBeginJaar)

        Dim BerekendeUren As Double = 0
        Dim sSQL As String = ""

        Dim sVoorwaarde As String = " AND (Werkcode='" & SqlTekst(sWerkcode) & "') AND (PersoonId=" & iPersoonID & ")"
        ' One SELECT per weekday (Ma..Zo paired with Plan1..Plan7) from the planning view. Each
        ' keeps non-zero plans in sJaar on or after the start date, labels the date as a
        ' zero-padded "DD-MM", and sums hours per person and day.
        Dim sUnion1 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Ma))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD,Ma)) ELSE CONVERT(Char(2), DATEPART(DD,Ma)) END) + '-' + (CASE WHEN LEN(DATEPART(MM,Ma))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM,Ma)) ELSE CONVERT(Char(2), DATEPART(MM,Ma)) END) AS Datum, SUM([Plan1]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan1]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Ma))='" & sJaar & "'" & sVoorwaarde & " AND Ma>='" & sStartDatum & "' GROUP BY PersoonID, Ma "
        Dim sUNion2 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD,Di))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Di)) ELSE CONVERT(Char(2), DATEPART(DD, Di)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Di))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Di)) ELSE CONVERT(Char(2), DATEPART(MM, Di)) END) AS Datum, SUM([Plan2]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan2]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Di))='" & sJaar & "'" & sVoorwaarde & " AND Di>='" & sStartDatum & "' GROUP BY PersoonID, Di "
        Dim sUnion3 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Wo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Wo)) ELSE CONVERT(Char(2), DATEPART(DD, Wo)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Wo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Wo)) ELSE CONVERT(Char(2), DATEPART(MM, Wo)) END) AS Datum, SUM([Plan3]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan3]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Wo))='" & sJaar & "'" & sVoorwaarde & " AND Wo>='" & sStartDatum & "' GROUP BY PersoonID, Wo "
        Dim sUnion4 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Do))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Do)) ELSE CONVERT(Char(2), DATEPART(DD, Do)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Do))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Do)) ELSE CONVERT(Char(2), DATEPART(MM, Do)) END) AS Datum, SUM([Plan4]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan4]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Do))='" & sJaar & "'" & sVoorwaarde & " AND Do>='" & sStartDatum & "' GROUP BY PersoonID, Do "
        Dim sUnion5 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Vr))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Vr)) ELSE CONVERT(Char(2), DATEPART(DD, Vr)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Vr))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Vr)) ELSE CONVERT(Char(2), DATEPART(MM, Vr)) END) AS Datum, SUM([Plan5]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan5]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Vr))='" & sJaar & "'" & sVoorwaarde & " AND Vr>='" & sStartDatum & "' GROUP BY PersoonID, Vr "
        Dim sUnion6 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Za))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Za)) ELSE CONVERT(Char(2), DATEPART(DD, Za)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Za))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Za)) ELSE CONVERT(Char(2), DATEPART(MM, Za)) END) AS Datum, SUM([Plan6]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan6]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Za))='" & sJaar & "'" & sVoorwaarde & " AND Za>='" & sStartDatum & "' GROUP BY PersoonID, Za "
        Dim sUnion7 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Zo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Zo)) ELSE CONVERT(Char(2), DATEPART(DD, Zo)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Zo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Zo)) ELSE CONVERT(Char(2), DATEPART(MM, Zo)) END) AS Datum, SUM([Plan7]) as Uren FROM vwPlanningPerDagDatum WHERE [Plan7]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Zo))='" & sJaar & "'" & sVoorwaarde & " AND Zo>='" & sStartDatum & "' GROUP BY PersoonID, Zo "

        ' The seven weekday queries are combined with UNION into one list of dated planned hours.
        sSQL = sUnion1 & " UNION" & sUNion2 & " UNION" & sUnion3 & " UNION" & sUnion4 & " UNION" & sUnion5 & " UNION" & sUnion6 & " UNION" & sUnion7


        Dim dtPlanning As New DataTable
        PMdbConnClone1.GetData(sSQL, dtPlanning)

        BerekendeUren = 0
        ' Adds up the Uren column over all rows; an empty result gives 0.
        For Each PMdataRow As DataRow In dtPlanning.Rows
            BerekendeUren = BerekendeUren + CDbl(PMdataRow("Uren"))
        Next

        Return BerekendeUren

    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal: a'b becomes
    ''' a''b. Nothing gives an empty string.
    ''' </summary>
    Private Shared Function SqlTekst(ByVal sWaarde As String) As String
        If sWaarde Is Nothing Then
            Return ""
        End If
        Return sWaarde.Replace("'", "''")
    End Function

End Class
