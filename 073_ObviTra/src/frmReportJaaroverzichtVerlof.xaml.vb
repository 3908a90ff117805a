' Builds a yearly leave-hours report per employee and shows it in a hosted report viewer. The
' constructor reads five work codes from the Systeem row and fills the year list. After the window
' content is rendered, the department list is filled and the report is built once. VulRapport
' loads one row per person with their entitlements and zeroed taken-hour columns, indexes those
' rows by PersoonID, then adds the booked hours of the selected year into the matching taken
' column before passing the table to the report generator. Changing either combo box rebuilds the
' whole report.
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Configuration

Public Class VacationYearReportWindow
    ''' <summary>
    ''' Connection for every query in this window, opened from the configured ODBC connection
    ''' string.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMdb2 As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    ''' <summary>
    ''' Result table of the last VulRapport run; its rows get the taken hours written into them and
    ''' are then passed to the report.
    ''' </summary>
    Private PMdt As DataTable = Nothing
    Dim pub_sWerkcodeVV As String = ""                  'Werkcode voor vakantie en verlof
    Dim pub_sWerkcodeTvT As String = ""                 'Werkcode voor ATV / tijd voor tijd
    Dim pub_sWerkcodeBV As String = ""                  'Werkcode voor bijzonder verlof
    Dim pub_sWerkcodeSV As String = ""                  'Werkcode voor studieverlof
    Dim pub_sWerkcodeZV As String = ""                  'Werkcode voor ziekteverlof
    ''' <summary>
    ''' Read by VulAfdelingCombo when content is rendered, so a caller must set it before the window
    ''' is shown for the department filter to take effect.
    ''' </summary>
    Public pub_bIsAfdelingshoofdJOV As Boolean          'Is afdelingshoofd voor de jaaroverzicht verlof
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        'Haal voor het project relevante werkcodes op
        pub_sWerkcodeVV = PMdb.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = PMdb.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = PMdb.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = PMdb.GetValue("StudieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeZV = PMdb.GetValue("ZiekteCode", "Systeem", "ID=1").ToString

        ' The year list is filled before rendering, but its change handler is only attached in
        ' ContentRendered, so this binding does not start a report.
        VulJaarCombo()
    End Sub

    Private Sub frmReportJaaroverzichtVerlof_ContentRendered(sender As Object, e As EventArgs)
        ' Departments are filled first, so the single VulRapport call below already sees the
        ' default ' Alle' selection.
        VulAfdelingCombo()
        AddHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        VulRapport()
    End Sub

    Private Sub VulJaarCombo()
        ' Only years later than the current year minus seven are offered, newest first; future
        ' years present in the table are included too.
        Dim PMsql = "SELECT DISTINCT tblPersoneelEigenVerlofRegelingen.Jaar FROM tblPersoneelEigenVerlofRegelingen WHERE tblPersoneelEigenVerlofRegelingen.Jaar>Year(GetDate())-7 ORDER BY tblPersoneelEigenVerlofRegelingen.Jaar DESC"
        Dim dt1 As New DataTable
        PMdb.GetData(PMsql, dt1)
        ' The handler is detached so rebinding cannot trigger a report; removing a handler that is
        ' not attached does nothing.
        RemoveHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        cmbJaar.DataContext = dt1
        ' DataColumn.ToString returns the column name, so both paths become "Jaar".
        cmbJaar.DisplayMemberPath = dt1.Columns.Item("Jaar").ToString
        cmbJaar.SelectedValuePath = dt1.Columns.Item("Jaar").ToString
    End Sub

    Private Sub VulAfdelingCombo()
        Dim PMsql = ""
        ' Both queries add an ' Alle' row with ID 0; UNION drops its duplicates, and the leading
        ' space sorts it before names that start with a letter. A department head only gets the
        ' departments they head.
        If Not (pub_bIsAfdelingshoofdJOV) Then     'Niet afdelingshoofd; alle afdelingen selecteerbaar
            PMsql = " SELECT 0 AS AfdelingID, ' Alle' AS Afdeling FROM tblAfdelingen " &
                        "UNION SELECT tblAfdelingen.AfdelingID, tblAfdelingen.Afdeling FROM tblAfdelingen ORDER BY Afdeling"
        Else                                        'Is afdelingshoofd; alleen eigen afdeling(en) selecteerbaar
            PMsql = " SELECT 0 AS AfdelingID, ' Alle' AS Afdeling FROM tblAfdelingen " &
                        "UNION SELECT tblAfdelingen.AfdelingID, tblAfdelingen.Afdeling FROM tblAfdelingen " &
                            "WHERE Afdelingshoofd=" & App.PersoonID &
                                " ORDER BY Afdeling"
        End If
        ' Any failure here is swallowed and leaves the combo unbound.
        Try
            Dim dt1 As New DataTable
            PMdb.GetData(PMsql, dt1)
            RemoveHandler cmbAfdeling.SelectionChanged, AddressOf cmbAfdeling_SelectionChanged
            cmbAfdeling.DataContext = dt1
            cmbAfdeling.DisplayMemberPath = dt1.Columns.Item("Afdeling").ToString
            cmbAfdeling.SelectedValuePath = dt1.Columns.Item("AfdelingID").ToString
            ' Index 0 is set while the handler is detached, so no report runs until
            ' ContentRendered calls VulRapport.
            cmbAfdeling.SelectedIndex = 0
            AddHandler cmbAfdeling.SelectionChanged, AddressOf cmbAfdeling_SelectionChanged
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbAfdeling_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulRapport()
    End Sub

    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulRapport()
    End Sub

    Private Sub VulRapport()
        ' The override shows the wait cursor over the whole application until the report is done.
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Dim PMsql As String = ""
        Dim PMsqlV As String = ""
        Dim PMsqlW As String = ""
        Dim PMsqlG As String = ""
        Dim PMsqlO As String = ""
        Dim sGeselJaar As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar").ToString
        Dim sGeselAfdelingID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAfdeling), "AfdelingID").ToString
        Dim sDatum As String = ""
        ' This is the last day of the selected year in the app's date syntax: year Y gives 12-31-Y
        ' or 31-12-Y. The '1-1-' literals below read the same in both syntaxes.
        If App.pub_sDatumSyntax = "MM-DD-YYYY" Then
            sDatum = "12-31-" & sGeselJaar
        Else
            sDatum = "31-12-" & sGeselJaar
        End If

        'Geef de juiste personen weer
        PMsqlV = " SELECT Jaar, tblPersoneelEigenVerlofRegelingen.PersoonID, PersoneelsID, NaamPersoneel, " &
                    "CONVERT(NUMERIC(10,2), AantalUrenVakV) AS RechtVV, " &
                    "CONVERT(NUMERIC(10,2), AantalUrenADV) AS RechtATV, " &
                    "CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS RechtSV, " &
                    "CONVERT(NUMERIC(10,2), 0) AS OpgenomenVV, " &
                    "CONVERT(NUMERIC(10,2), 0) AS OpgenomenATV, " &
                    "CONVERT(NUMERIC(10,2), 0) AS OpgenomenSV, " &
                    "CONVERT(NUMERIC(10,2), 0) AS OpgenomenBV, " &
                    "CONVERT(NUMERIC(10,2), 0) AS OpgenomenZV " &
                "FROM (((tblPersoneelEigenVerlofRegelingen LEFT JOIN tblPersoneelEigen ON tblPersoneelEigenVerlofRegelingen.PersoonID = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID) LEFT JOIN tblAfdelingen ON tblPersoneelEigenFuncties.AfdelingID = tblAfdelingen.AfdelingID)"
        ' Keeps people with a PersoneelsID and a leave scheme for the year. The Admin login is
        ' excluded. A person must not have left before 1 January, and their function period must
        ' overlap the year: it starts on or before 31 December and ends on or after 1 January, or
        ' has no end date.
        PMsqlW = " WHERE (Jaar='" & sGeselJaar & "') AND (PersoneelsID Is Not Null) AND (Inlognaam<>'Admin') " &
                    "AND (DatumUitDienst Is Null OR DatumUitDienst>'1-1-" & sGeselJaar & "') " &       'Niet uit dienst gegaan voor de start van het jaar
                    "AND (tblPersoneelEigenFuncties.BeginDatum<='" & sDatum & "') " &                   'Zoek via tblPersoneelEigenFuncties naar de data dat Personen uit dienst gaan
                    "AND (tblPersoneelEigenFuncties.EindDatum>='1-1-" & sGeselJaar & "' OR tblPersoneelEigenFuncties.EindDatum Is Null)"

        'Als er een afdeling geselecteerd is, laat dan alleen personeel in de geselecteerde afdeling zien
        If sGeselAfdelingID <> "" AndAlso sGeselAfdelingID <> "0" Then
            ' Shows staff of the chosen department, plus the current user's own rows even when
            ' their function is in another department.
            PMsqlW &= " AND ((tblPersoneelEigenFuncties.AfdelingID=" & CInt(sGeselAfdelingID) & ") " &
                        "OR (tblPersoneelEigenFuncties.AfdelingID<>" & CInt(sGeselAfdelingID) & " AND tblPersoneelEigen.PersoonID=" & App.PersoonID & "))"
        Else        'Geen afdeling geselecteerd, dan alle afdelingen laten zien
            'Alleen voor beheerder alle afdelingen tonen
            If Not App.IsBeheerder Then
                ' Collects the IDs of the departments the current user heads into a list such as
                ' ", 3, 7".
                Dim sAfdelingen As String = "SELECT Afdeling AS Naam, AfdelingID " &
                        "FROM tblAfdelingen WHERE Afdelingshoofd=" & App.PersoonID & ""
                Dim dt2 As New DataTable
                PMdb.GetData(sAfdelingen, dt2)
                sAfdelingen = ""
                For Each dataRow As DataRow In dt2.Rows
                    sAfdelingen &= ", " & dataRow("AfdelingID").ToString
                Next
                Try
                    ' Strips the leading ", ". If the user heads no department, the string is
                    ' empty, Substring throws, and the catch limits the report to the user and the
                    ' people whose leave they are responsible for.
                    sAfdelingen = sAfdelingen.Substring(2)
                    ' Because AND binds tighter than OR, this means: in a headed department, or
                    ' the user's own row outside those departments, or a person whose
                    ' VerlofVerantw is the user.
                    PMsqlW &= " AND ((tblPersoneelEigenFuncties.AfdelingID In (" & sAfdelingen &
                                                            ")) OR (tblPersoneelEigenFuncties.AfdelingID Not In (" &
                                        sAfdelingen & ")) AND (tblPersoneelEigen.PersoonID=" & App.PersoonID & ") OR (tblPersoneelEigen.VerlofVerantw=" & App.PersoonID & "))"
                Catch ex As Exception
                    PMsqlW &= " AND ((tblPersoneelEigen.PersoonID=" & App.PersoonID & ") OR (tblPersoneelEigen.VerlofVerantw=" & App.PersoonID & "))"
                End Try
            End If
        End If

        ' The joins can give several function rows per person; grouping on the selected columns
        ' merges them into one row when the entitlements are equal.
        PMsqlG = " GROUP BY Jaar, tblPersoneelEigenVerlofRegelingen.PersoonID, PersoneelsID, NaamPersoneel, AantalUrenVakV, AantalUrenADV, AantalUrenStudieV"
        PMsqlO = " ORDER BY NaamPersoneel"
        PMsql = PMsqlV & PMsqlW & PMsqlG & PMsqlO
        PMdt = New DataTable
        PMdb.GetData(PMsql, PMdt)

        'Zet tblPersoneelEigenVerlofRegelingen in een collection; Memory is goedkoper dan database toegang
        Dim VerlofRegelingPerPersoon As Collections.Hashtable = New Collections.Hashtable
        For Each drVerlofrrgeling As DataRow In PMdt.Select
            Dim sKey As String = drVerlofrrgeling("PersoonID").ToString
            Try
                VerlofRegelingPerPersoon.Add(sKey, drVerlofrrgeling)
            Catch ex As Exception
            End Try
        Next

        'Vul nu de opgenomen verlofuren op de correcte datum voor de relevante werkcodes
        PMsql = " SELECT tblDagRegistraties.PersoonID, WerkcodeID AS Wcode, " &
                    "SUM(tblDagRegistraties.[Aantal]) AS GeboekteUren, YEAR(tblDagRegistraties.Datum) AS Jaar " &
                "FROM tblDagRegistraties LEFT JOIN tblPersoneelEigen ON (tblPersoneelEigen.PersoonID = tblDagRegistraties.PersoonID) " &
                "WHERE (WerkcodeID='" & pub_sWerkcodeVV & "' OR WerkcodeID='" & pub_sWerkcodeTvT & "' OR WerkcodeID='" & pub_sWerkcodeBV & "' OR WerkcodeID='" & pub_sWerkcodeSV & "' OR WerkcodeID='" & pub_sWerkcodeZV & "') " &
                    "AND YEAR(tblDagRegistraties.Datum) BETWEEN " & CInt(sGeselJaar) - 1 & " AND " & CInt(sGeselJaar) + 1 &
                 " GROUP BY tblDagRegistraties.PersoonID, WerkcodeID, YEAR(tblDagRegistraties.Datum) " &
                 "ORDER BY YEAR(tblDagRegistraties.Datum)"
        ' Hours are summed per person, code and calendar year over the selected year plus and
        ' minus one; for 2023 that is 2022 to 2024. Only rows of the selected year are used below.
        Dim dtDagregistraties As New DataTable
        PMdb.GetData(PMsql, dtDagregistraties)
        For Each drDagRegistratie As DataRow In dtDagregistraties.Select
            Dim sPersoonID As String = drDagRegistratie("PersoonID").ToString
            Dim drPersoneel As DataRow = Nothing
            ' Registrations of people who are not in the report are skipped.
            If VerlofRegelingPerPersoon.ContainsKey(sPersoonID) Then
                drPersoneel = VerlofRegelingPerPersoon.Item(sPersoonID)
                Dim sWerkcode As String = drDagRegistratie("Wcode").ToString
                Dim decUrenRecord As Decimal = 0
                'Alleen recal als het om het geselecteerde jaar gaat
                If drDagRegistratie("Jaar").ToString = sGeselJaar Then
                    ' The ElseIf chain adds each sum to exactly one column, so if two codes share
                    ' a value, only the first matching column receives the hours.
                    If sWerkcode = pub_sWerkcodeVV Then
                        decUrenRecord = CDec(drPersoneel.Item("OpgenomenVV"))
                        decUrenRecord = decUrenRecord + CDec(drDagRegistratie("GeboekteUren"))
                        drPersoneel.Item("OpgenomenVV") = decUrenRecord
                    ElseIf sWerkcode = pub_sWerkcodeTvT Then
                        decUrenRecord = CDec(drPersoneel.Item("OpgenomenATV"))
                        decUrenRecord = decUrenRecord + CDec(drDagRegistratie("GeboekteUren"))
                        drPersoneel.Item("OpgenomenATV") = decUrenRecord
                    ElseIf sWerkcode = pub_sWerkcodeBV Then
                        decUrenRecord = CDec(drPersoneel.Item("OpgenomenBV"))
                        decUrenRecord = decUrenRecord + CDec(drDagRegistratie("GeboekteUren"))
                        drPersoneel.Item("OpgenomenBV") = decUrenRecord
                    ElseIf sWerkcode = pub_sWerkcodeSV Then
                        decUrenRecord = CDec(drPersoneel.Item("OpgenomenSV"))
                        decUrenRecord = decUrenRecord + CDec(drDagRegistratie("GeboekteUren"))
                        drPersoneel.Item("OpgenomenSV") = decUrenRecord
                    ElseIf sWerkcode = pub_sWerkcodeZV Then
                        decUrenRecord = CDec(drPersoneel.Item("OpgenomenZV"))
                        decUrenRecord = decUrenRecord + CDec(drDagRegistratie("GeboekteUren"))
                        drPersoneel.Item("OpgenomenZV") = decUrenRecord
                    End If
                End If
            End If
        Next
        ' Marks the edited rows as unchanged before the table is handed to the report.
        PMdt.AcceptChanges()

        Try
            ' Report errors are swallowed so that the cursor is always reset below.
            FunctiesLocal.GenereerLocaalRapport(PMdb, "tblVerlofPerJaar", "dsVerlofUrenStaat_tblVerlofPerJaar",
                "rptVerlofJaarOverzicht", "Jaaroverzicht verlofuren en overwerk",
                "- voor alle relevante medewerkers die in het betreffende jaar in de verlofregeling zijn opgenomen",
                wfReportViewer, PMdt, "", True)
        Catch ex As Exception
        End Try

        Cursor = Cursors.Arrow
        ' Clearing the override restores the normal cursor everywhere in the application.
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("http://help.example/handleiding_personeel/personeelskaart.html")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    Private Sub frmReportJaaroverzichtVerlof_Closing(sender As Object, e As CancelEventArgs)
        ' Counts down the app-wide open-window total; when it reaches zero, Kill ends the process
        ' immediately, so no further shutdown code runs.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        End If
    End Sub
End Class
