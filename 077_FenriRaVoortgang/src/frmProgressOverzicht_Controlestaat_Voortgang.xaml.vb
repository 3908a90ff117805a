' Checks the input on the second tab. When a row in the per-period client list is selected, it
' also loads a phase timeline for that progress record into a pop-up list. CheckValuesTab2 gathers
' every problem with the year, work-code and period combo boxes into one message and returns False
' when it finds any. The selection handler reads the ID of the selected row and builds one SQL
' statement from four SELECTs joined with UNION, one per phase. It fetches the result through PMdb
' into a DataTable, binds it to lvwKlantenTijdBalk and opens PopUpTijdBalkKlant at the mouse when
' there are rows.
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ProgressReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Returns True when every check passes. Otherwise it shows one info box listing each failed
    ''' check and returns False. Each message is put in front of strCheck, so the check that runs
    ''' last appears at the top of the box. Each failing check moves focus to its own control, so
    ''' after several failures focus ends on the control of the last failing check.
    ''' </summary>
    Private Function CheckValuesTab2() As Boolean
        ' Collects one line per failed check; it stays empty only when all checks pass.
        Dim strCheck As String = ""
        ' Receives the CInt conversions below, which act as numeric checks: a non-numeric entry
        ' makes CInt throw and lands in the matching Catch.
        Dim intCheck As Integer
        Try
            'Check controle jaar
            Dim strJaarControle As String = (CType(Me.cmbJaarTab2.SelectedItem, ComboBoxItem)).Content.ToString
            ' If no item is selected, SelectedItem is Nothing and reading Content throws. If the
            ' item's text is not a whole number, CInt throws. Both cases end in the Catch below,
            ' so only a numeric year item passes.
            intCheck = CInt(strJaarControle)
        Catch ex As Exception
            ' Any exception in the year lookup produces this one message, whatever its cause.
            strCheck = "- U hebt geen controlejaar gekozen!" & System.Environment.NewLine & strCheck
            Me.cmbJaarTab2.Focus()
        End Try

        'Check of er wel een werkzaamheid gekozen is
        If Not Me.cmbWerkcodesTab2.SelectedIndex = -1 Or Not Me.cmbWerkcodesTab2.Text = "" Then
            ' Reached only when the user picked an item or typed text. With neither, this block is
            ' skipped and only the combined check further down can still report the missing work
            ' code.
            Try
                ' Reads the Werkzaamheid column of the data row behind the selected item. An empty
                ' value and any exception from the lookup are both reported as an incorrect
                ' work-code choice.
                Dim strTemp As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbWerkcodesTab2), "Werkzaamheid").ToString
                If strTemp = "" Then
                    strCheck = "- Incorrecte waarde bij het kiezen van een werkzaamheid!" & System.Environment.NewLine & strCheck
                    Me.cmbWerkcodesTab2.Focus()
                End If
            Catch ex As Exception
                ' Same text as the empty-value case, so the user sees one message for both kinds
                ' of failure.
                strCheck = "- Incorrecte waarde bij het kiezen van een werkzaamheid!" & System.Environment.NewLine & strCheck
                Me.cmbWerkcodesTab2.Focus()
            End Try
        End If
        'Check of er wel een periode gekozen is
        If Not Me.cmbPeriodeTab2.SelectedIndex = -1 Or Not Me.cmbPeriodeTab2.Text = "" Then
            Dim strTemp As String
            ' Same pattern as the year check: the content of the selected ComboBoxItem must
            ' convert to an Integer, otherwise the Catch reports an incorrect period.
            Try
                strTemp = (CType(Me.cmbPeriodeTab2.SelectedItem, ComboBoxItem)).Content.ToString
                intCheck = CInt(strTemp)
            Catch ex As Exception
                ' Covers both a missing ComboBoxItem (Nothing) and non-numeric content.
                strCheck = "- Incorrecte waarde bij het kiezen van een periode!" & System.Environment.NewLine & strCheck
                Me.cmbPeriodeTab2.Focus()
            End Try
        End If

        ' Uses And, so this fires only when neither a work code nor a period is selected; a
        ' selection in either one lets this block pass. The message also points to the
        ' year-overview tab for listing all work in a year.
        If Me.cmbWerkcodesTab2.SelectedIndex = -1 And Me.cmbPeriodeTab2.SelectedIndex = -1 Then
            strCheck = "- Kies minimaal een werkzaamheid en een periode!" & System.Environment.NewLine & System.Environment.NewLine & _
            "Indien u een overzicht wilt van àlle voorkomende controlewerkzaamheden in een jaar, gebruikt u dan de opties in het tabblad 'Jaaroverzicht'." & Environment.NewLine & Environment.NewLine & _
            strCheck
            ' Runs after the other checks, so this focus call decides where the cursor ends up
            ' whenever it fires.
            Me.cmbWerkcodesTab2.Focus()
        End If

        ' Shows every collected problem in one box, followed by a fixed request to correct the
        ' values and try again.
        If Not strCheck = "" Then
            ' Assigning to the function name sets the return value; execution still continues to
            ' the message box before the function returns.
            CheckValuesTab2 = False
            PMmisc.msgBoxInfo(strCheck & System.Environment.NewLine & System.Environment.NewLine & _
            "Vul correcte waarden in en probeert u het daarna opnieuw.", MessageBoxButton.OK, Me)
        Else
            ' Nothing was collected, so the caller may go on with the entered year, work code and
            ' period.
            CheckValuesTab2 = True
        End If
    End Function

    ''' <summary>
    ''' Runs on every selection change in the per-period list, including when the selection is
    ''' cleared. It builds a four-phase timeline query for the selected progress record, binds the
    ''' result to the timeline list and opens the pop-up when there are rows. Errors are shown only
    ''' while a row is still selected, and the cursor is reset to the arrow in every case.
    ''' </summary>
    Private Sub lvwKlantenPerPeriodeTab2_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            ' One SELECT text per phase plus the ORDER BY clause; they are joined into a single
            ' statement further down.
            Dim strVoortgangsControle As String = ""
            Dim strVoortgangsControle1 As String = ""
            Dim strVoortgangsControle2 As String = ""
            Dim strVoortgangsControle3 As String = ""
            Dim strVoortgangsControle4 As String = ""
            Dim strVoortgangsControleOrder As String = ""

            ' ID of the selected progress row. If nothing is selected or the value is not numeric,
            ' the lookup or CInt fails and control jumps to the Catch. Because it is an Integer,
            ' it goes into each WHERE clause as a plain number.
            Dim intProgressFKey As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwKlantenPerPeriodeTab2), "ID"))
            ' First phase, using the Ontv columns with default label Ontvangen and tag '1'. All
            ' four SELECTs return the same columns in the same order, which UNION requires:
            ' GroupItem, the sort tag, relation and progress IDs, year, period count, two
            ' executors, category, cells Per1 to Per13, work code, description and phase name.
            ' Categorie takes the first non-zero flag in the order Jaarrekening, Controle,
            ' Administratie, Aangiftes, Salarisverwerking, Trust, AuditPlan, else '-'. For
            ' example, Controle and Trust both non-zero gives 'Accountantscontrole'.
            strVoortgangsControle = " " & _
            "SELECT  tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END + ') - ' + tblNAW.ZoekCode AS GroupItem, '1' AS VolgordeBepaler, tblNAW.RelatieID, tblProgress.ID, tblProgress.Jaar, " & _
            "tblVoortgangsControle.Periodes, CASE WHEN tblPersoneelEigen.PersoneelsId Is NULL OR tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " & _
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " & _
            "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END AS Categorie, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE 'x' END) END AS Per1, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE 'x' END) END AS Per2, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE 'x' END) END AS Per3, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE 'x' END) END AS Per4, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE 'x' END) END AS Per5, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE 'x' END) END AS Per6, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE 'x' END) END AS Per7, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE 'x' END) END AS Per8, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE 'x' END) END AS Per9, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE 'x' END) END AS Per10, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE 'x' END) END AS Per11, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE 'x' END) END AS Per12, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE 'x' END) END AS Per13, " & _
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CASE WHEN tblVoortgangsControle.tekstDatumOntvangen IS NULL OR tblVoortgangsControle.tekstDatumOntvangen='' THEN 'Ontvangen' ELSE tblVoortgangsControle.tekstDatumOntvangen END AS Fase " & _
            "FROM ((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID " & _
            "WHERE (tblVoortgangsControle.LimietDatumOntvangen <>0) AND " & _
            "(tblProgress.ID=" & intProgressFKey & ")"

            ' Second phase, using the Bespreken columns with tag '2'. The period cells follow the
            ' same mask in every phase: a cell is '' when that period is excluded for the Periodes
            ' value, '-' when its date column is Null, and 'x' otherwise. Traced through the
            ' CASEs: Periodes 1 shows only Per1; 2 shows Per6 and Per12; 4 shows Per3, Per6, Per9
            ' and Per12; 12 shows Per1 to Per12 with Per13 blank; any other value shows all
            ' thirteen.
            strVoortgangsControle1 = " UNION " & _
            "SELECT  tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END + ') - ' + tblNAW.ZoekCode AS GroupItem, '2' AS VolgordeBepaler, tblNAW.RelatieID, tblProgress.ID, tblProgress.Jaar, " & _
            "tblVoortgangsControle.Periodes, CASE WHEN tblPersoneelEigen.PersoneelsId Is NULL OR tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " & _
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " & _
            "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END AS Categorie, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per1, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per2, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per3, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per4, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per5, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per6, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per7, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per8, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per9, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per10, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per11, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per12, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per13, " & _
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CASE WHEN tblVoortgangsControle.tekstDatumBespreken IS NULL OR tblVoortgangsControle.tekstDatumBespreken='' THEN 'Bespreken' ELSE tblVoortgangsControle.tekstDatumBespreken END AS Fase " & _
            "FROM ((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID " & _
            "WHERE (tblVoortgangsControle.LimietDatumBespreken <>0) AND " & _
            "(tblProgress.ID=" & intProgressFKey & ")"

            ' Third phase, using the Ger columns with default label Behandelen and tag '3'.
            ' tblVoortgangsControle is LEFT JOINed, but the WHERE on its LimietDatum column drops
            ' progress rows without a matching record, because Null <> 0 is not true. A phase
            ' whose limit value is 0 adds no row. tblPersoneelEigen is joined twice, once under an
            ' alias, to resolve both Verantw1 and Verantw2; a missing or empty PersoneelsId shows
            ' as '-'.
            strVoortgangsControle2 = " UNION " & _
            "SELECT  tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END + ') - ' + tblNAW.ZoekCode AS GroupItem, '3' AS VolgordeBepaler, tblNAW.RelatieID, tblProgress.ID, tblProgress.Jaar, " & _
            "tblVoortgangsControle.Periodes, CASE WHEN tblPersoneelEigen.PersoneelsId Is NULL OR tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " & _
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " & _
            "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END AS Categorie, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE 'x' END) END AS Per1, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE 'x' END) END AS Per2, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE 'x' END) END AS Per3, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE 'x' END) END AS Per4, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE 'x' END) END AS Per5, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE 'x' END) END AS Per6, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE 'x' END) END AS Per7, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE 'x' END) END AS Per8, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE 'x' END) END AS Per9, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE 'x' END) END AS Per10, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE 'x' END) END AS Per11, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE 'x' END) END AS Per12, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE 'x' END) END AS Per13, " & _
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CASE WHEN tblVoortgangsControle.tekstDatumBehandelen IS NULL OR tblVoortgangsControle.tekstDatumBehandelen='' THEN 'Behandelen' ELSE tblVoortgangsControle.tekstDatumBehandelen END AS Fase " & _
            "FROM ((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID " & _
            "WHERE (tblVoortgangsControle.LimietDatumBehandelen <>0) AND " & _
            "(tblProgress.ID=" & intProgressFKey & ")"

            ' Fourth phase, using the Ver columns with default label Verzenden and tag '4'. In
            ' every phase, Fase is the tekstDatum text stored in tblVoortgangsControle, falling
            ' back to the fixed phase name when that text is Null or empty. UNION removes only
            ' duplicates within one phase, since the sort tag differs between phases. Each
            ' matching phase record therefore keeps its own row.
            strVoortgangsControle3 = " UNION " & _
            "SELECT  tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ' (' + CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END + ') - ' + tblNAW.ZoekCode AS GroupItem, '4' AS VolgordeBepaler, tblNAW.RelatieID, tblProgress.ID, tblProgress.Jaar, " & _
            "tblVoortgangsControle.Periodes, CASE WHEN tblPersoneelEigen.PersoneelsId Is NULL OR tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " & _
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " & _
            "CASE WHEN Jaarrekening<>0 THEN 'Jaarrekening' ELSE (CASE WHEN Controle<>0 THEN 'Accountantscontrole' " & _
            "ELSE (CASE WHEN Administratie<>0 THEN 'Administratie' ELSE (CASE WHEN Aangiftes<>0 THEN 'Aangifte' ELSE (CASE WHEN Salarisverwerking<>0 THEN 'Salarisverwerking' " & _
            "ELSE (CASE WHEN Trust<>0 THEN 'Trust' ELSE (CASE WHEN AuditPlan<>0 THEN 'Audit Plan' " & _
            "ELSE '-' END) END) END) END) END) END) END AS Categorie, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE 'x' END) END AS Per1, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE 'x' END) END AS Per2, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE 'x' END) END AS Per3, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE 'x' END) END AS Per4, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE 'x' END) END AS Per5, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE 'x' END) END AS Per6, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE 'x' END) END AS Per7, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE 'x' END) END AS Per8, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE 'x' END) END AS Per9, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE 'x' END) END AS Per10, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE 'x' END) END AS Per11, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE 'x' END) END AS Per12, " & _
            "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE 'x' END) END AS Per13, " & _
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CASE WHEN tblVoortgangsControle.tekstDatumVerzenden IS NULL OR tblVoortgangsControle.tekstDatumVerzenden='' THEN 'Verzenden' ELSE tblVoortgangsControle.tekstDatumVerzenden END AS Fase " & _
            "FROM ((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID " & _
            "WHERE (tblVoortgangsControle.LimietDatumVerzenden <>0) AND " & _
            "(tblProgress.ID=" & intProgressFKey & ")"

            ' VolgordeBepaler is a one-character string, so sorting descending puts phase 4 first
            ' and phase 1 last. This text ordering matches numeric order only while all tags stay
            ' single digits.
            strVoortgangsControleOrder = " ORDER BY VolgordeBepaler DESC"

            ' The ORDER BY must stay at the very end, because it sorts the combined UNION result
            ' and not just the last SELECT.
            strVoortgangsControle = strVoortgangsControle & _
            strVoortgangsControle1 & _
            strVoortgangsControle2 & _
            strVoortgangsControle3 & _
            strVoortgangsControleOrder

            Dim dtProgress As New DataTable
            ' Fills the new table; problems are read afterwards through PMdb.ErrorCount, which is
            ' why the next line checks it explicitly.
            PMdb.GetData(strVoortgangsControle, _
                                dtProgress)
            ' Turns a database error into an exception so it reaches the Catch below and is shown
            ' with the text from GetErrorText(1).
            If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
            ' The timeline list receives the whole table as its DataContext, replacing the result
            ' of any earlier selection.
            Me.lvwKlantenTijdBalk.DataContext = dtProgress
            ' Clears the selection in the timeline list, so no row appears picked when the pop-up
            ' opens with fresh data.
            Me.lvwKlantenTijdBalk.SelectedIndex = -1

            'doevents is nodig om x-waarden te tonen in de tijdbalken.
            PMmisc.DoEvents()

            'Open hier de popup
            If Me.lvwKlantenTijdBalk.Items.Count > 0 Then
                ' The pop-up opens only when the query returned rows. It is placed at the mouse
                ' pointer, and StaysOpen False lets WPF close it as soon as the user clicks
                ' outside it.
                Me.PopUpTijdBalkKlant.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
                Me.PopUpTijdBalkKlant.StaysOpen = False
                Me.PopUpTijdBalkKlant.IsOpen = True
            End If
        Catch ex As Exception
            ' With no selected row, errors are dropped without a message, so clearing the list
            ' selection does not produce an error box.
            If Not Me.lvwKlantenPerPeriodeTab2.SelectedIndex = -1 Then
                PMmisc.msgBoxError("Fout bij het ophalen van de tijdbalk:" & System.Environment.NewLine & ex.Message, ex.Message, Me)
            End If
        End Try

        ' Sits after the Try block, so it runs on both the success and the error path. It restores
        ' the window's arrow cursor and clears any application-wide cursor override.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

End Class
