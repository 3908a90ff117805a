' Rebuilds the list shown in the 'Door mij afgevinkt' tab from the progress items recorded so far
' in the in-memory table priv_virtualPMdt. VulAfvinkLijstTab7 appends the new item to that table,
' turns every recorded ProgressID into a filter, and runs one four-branch UNION query that returns
' one row per phase (Ontvangen, Bespreken, Behandelen, Verzenden) for each item. It then matches
' the result against the recorded Field names and writes "y" into the matching period cell, so
' those cells stand apart from 'x' (date present) and '-' (no date). priv_virtualPMdt and
' priv_virtualID live on the window and persist between calls, so the list grows with each call.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Data
Imports System.Windows.Input
Imports PMDAL
Imports PMExports
Imports PMCommon
Imports PMBase
Imports PMLogin

Partial Public Class ProgressWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged
#Region "Subs die het verrichten van de afvink-vervolgstap beheren"
    ''' <summary>
    ''' iID is a tblProgress.ID and sField names one period cell as "Per" + period number + phase
    ''' suffix, for example "Per3Ger" or "Per12Ontv". The suffixes the code recognises are Ontv,
    ''' Bespreken, Ger and Ver. Any failure inside the main Try is reported through
    ''' PMmisc.msgBoxError rather than rethrown, so the caller always gets control back.
    ''' </summary>
    Private Sub VulAfvinkLijstTab7(ByVal iID As Integer, ByVal sField As String)
        ' The message window is created outside the Try so that the Close at the end can reach it
        ' whether or not the query succeeds.
        Dim frmMelding = New frmMsgBox
        frmMelding.txtMsg.Text = "Bezig met bijwerken van de lijst met afgevinkte werkzaamheden..."
        frmMelding.txtProcedureInfo.Text = "De applicatie actualiseert de diverse tabbladen"
        frmMelding.Show()
        ' Runs after the message window is shown and before the long query starts.
        PMmisc.DoEvents()

        Try
            Dim dtUpdateRow As DataRow
            ' The new row takes its columns from priv_virtualPMdt's schema, which must contain
            ' virtualID, ProgressID and Field or the assignments below throw into the outer Catch.
            dtUpdateRow = priv_virtualPMdt.NewRow
            ' priv_virtualID is incremented before use, so each recorded row gets a number one
            ' higher than the previous call's row, starting from whatever value the field held
            ' before the first call.
            priv_virtualID += 1
            dtUpdateRow("virtualID") = priv_virtualID
            dtUpdateRow("ProgressID") = iID
            dtUpdateRow("Field") = sField
            ' The row is added before the Select below, so the filter that follows always contains
            ' at least one ID and never becomes an empty " AND ()".
            priv_virtualPMdt.Rows.Add(dtUpdateRow)

            ' An empty filter string makes Select return every current row, including the one just
            ' added. That includes earlier calls' rows, and a repeated iID gives two rows for the
            ' same ID.
            Dim rowsAfvink As DataRow() = priv_virtualPMdt.Select("")
            Dim selectStatement As String = ""
            ' Starts the extra filter that is appended to each of the four WHERE clauses. The
            ' opening bracket here and the closing bracket added after the loop keep the OR terms
            ' grouped, so the AND with the LimietDatum test applies to all of them.
            Dim WhereStatementVirtual As String = " AND ("
            Dim WhereStatementCombined As String = ""
            ' index only tells the first ID apart from the rest, so that " OR " is placed between
            ' terms and not before the first.
            Dim index As Integer = 0
            For Each row As DataRow In rowsAfvink
                index += 1
                If index = 1 Then
                    ' CInt then CStr means only the integer's digits (and a possible minus sign)
                    ' go into the SQL text. A ProgressID that cannot convert to Integer throws and
                    ' lands in the outer Catch. For IDs 5 and 7 the finished filter reads " AND
                    ' ((tblProgress.ID=5) OR (tblProgress.ID=7))".
                    WhereStatementVirtual = WhereStatementVirtual & "(tblProgress.ID=" & CStr(CInt(row("ProgressID"))) & ")"
                Else
                    WhereStatementVirtual = WhereStatementVirtual & " OR (tblProgress.ID=" & CStr(CInt(row("ProgressID"))) & ")"
                End If
            Next
            WhereStatementVirtual = WhereStatementVirtual & ")"

            Dim selectStatement3 As String
            Dim selectStatement4 As String
            Dim selectStatement5 As String
            Dim selectStatement6 As String

            ' First UNION branch, phase '1', built from the PerNOntv dates. Each branch has the
            ' same column list and order, which UNION requires. For PerN, the Periodes value
            ' decides which cells are blanked with '': Periodes=1 shows only Per1; 2 shows Per6
            ' and Per12; 4 shows Per3, Per6, Per9 and Per12; 12 shows Per1 to Per12. Any other
            ' value shows all 13. A shown cell is 'x' when the date is set and '-' when it is
            ' NULL. PerNDatum uses CONVERT style 5 (dd-mm-yy), and the plan dates use char(5) of
            ' style 105, which keeps only dd-mm. GroupItem is built with +, so a NULL part from a
            ' LEFT JOIN makes the whole GroupItem NULL under SQL Server's default null
            ' concatenation. Commentaar is converted to VarChar(500), which gives all branches the
            ' same type and cuts longer comments at 500 characters. The WHERE test on
            ' tblVoortgangsControle.LimietDatumOntvangen drops items with no matching
            ' tblVoortgangsControle row, because NULL <> 0 is not true.
            selectStatement3 = " SELECT tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' - ' + tblProgress.Werkzaamheid + ' (' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '1' AS VolgordeBepaler, " &
                "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                "tblWerkcodegroepen.Naam AS Categorie, (CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 Or tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per1Ontv, 5) END) END AS Per1Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per2Ontv, 5) END) END AS Per2Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per3Ontv, 5) END) END AS Per3Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per4Ontv, 5) END) END AS Per4Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per5Ontv, 5) END) END AS Per5Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per6Ontv, 5) END) END AS Per6Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per7Ontv, 5) END) END AS Per7Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per8Ontv, 5) END) END AS Per8Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per9Ontv, 5) END) END AS Per9Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per10Ontv, 5) END) END AS Per10Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per11Ontv, 5) END) END AS Per11Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per12Ontv, 5) END) END AS Per12Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ontv Is Null THEN '-' ELSE CONVERT(char(10),Per13Ontv, 5) END) END AS Per13Datum, " &
                "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                "CASE WHEN tblVoortgangsControle.tekstDatumOntvangen IS NULL OR tblVoortgangsControle.tekstDatumOntvangen='' THEN 'Ontvangen' ELSE tblVoortgangsControle.tekstDatumOntvangen END AS Fase " &
                "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                "WHERE (tblVoortgangsControle.LimietDatumOntvangen <>0)" & WhereStatementVirtual

            ' Second branch, phase '2', built from the PerNBespreken dates and filtered on
            ' LimietDatumBespreken. It uses the same Periodes blanking and formats as the first
            ' branch. The leading " UNION" joins it to the previous text. Plain UNION removes
            ' duplicate rows, but the differing VolgordeBepaler literal keeps each phase's row for
            ' an item separate.
            selectStatement4 = " UNION SELECT tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' - ' + tblProgress.Werkzaamheid + ' (' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '2' AS VolgordeBepaler, " &
                "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                "tblWerkcodegroepen.Naam AS Categorie, (CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per1Bespreken, 5) END) END AS Per1Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per2Bespreken, 5) END) END AS Per2Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per3Bespreken, 5) END) END AS Per3Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per4Bespreken, 5) END) END AS Per4Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per5Bespreken, 5) END) END AS Per5Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per6Bespreken, 5) END) END AS Per6Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per7Bespreken, 5) END) END AS Per7Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per8Bespreken, 5) END) END AS Per8Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per9Bespreken, 5) END) END AS Per9Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per10Bespreken, 5) END) END AS Per10Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per11Bespreken, 5) END) END AS Per11Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per12Bespreken, 5) END) END AS Per12Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Bespreken Is Null THEN '-' ELSE CONVERT(char(10),Per13Bespreken, 5) END) END AS Per13Datum, " &
                "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                "CASE WHEN tblVoortgangsControle.tekstDatumBespreken IS NULL OR tblVoortgangsControle.tekstDatumBespreken='' THEN 'Bespreken' ELSE tblVoortgangsControle.tekstDatumBespreken END AS Fase " &
                "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                "WHERE (tblVoortgangsControle.LimietDatumBespreken <>0)" & WhereStatementVirtual

            ' Third branch, phase '3', built from the PerNGer dates and filtered on
            ' LimietDatumBehandelen. An item appears only in the phases whose LimietDatum value is
            ' non-zero, so it can have between zero and four rows in the result.
            selectStatement5 = " UNION SELECT tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' - ' + tblProgress.Werkzaamheid + ' (' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '3' AS VolgordeBepaler, " &
                "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                "tblWerkcodegroepen.Naam AS Categorie, (CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ger Is Null THEN '-' ELSE CONVERT(char(10),Per1Ger, 5) END) END AS Per1Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ger Is Null THEN '-' ELSE CONVERT(char(10),Per2Ger, 5) END) END AS Per2Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ger Is Null THEN '-' ELSE CONVERT(char(10),Per3Ger, 5) END) END AS Per3Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ger Is Null THEN '-' ELSE CONVERT(char(10),Per4Ger, 5) END) END AS Per4Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ger Is Null THEN '-' ELSE CONVERT(char(10),Per5Ger, 5) END) END AS Per5Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ger Is Null THEN '-' ELSE CONVERT(char(10),Per6Ger, 5) END) END AS Per6Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ger Is Null THEN '-' ELSE CONVERT(char(10),Per7Ger, 5) END) END AS Per7Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ger Is Null THEN '-' ELSE CONVERT(char(10),Per8Ger, 5) END) END AS Per8Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ger Is Null THEN '-' ELSE CONVERT(char(10),Per9Ger, 5) END) END AS Per9Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ger Is Null THEN '-' ELSE CONVERT(char(10),Per10Ger, 5) END) END AS Per10Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ger Is Null THEN '-' ELSE CONVERT(char(10),Per11Ger, 5) END) END AS Per11Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ger Is Null THEN '-' ELSE CONVERT(char(10),Per12Ger, 5) END) END AS Per12Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ger Is Null THEN '-' ELSE CONVERT(char(10),Per13Ger, 5) END) END AS Per13Datum, " &
                "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                "CASE WHEN tblVoortgangsControle.tekstDatumBehandelen IS NULL OR tblVoortgangsControle.tekstDatumBehandelen='' THEN 'Behandelen' ELSE tblVoortgangsControle.tekstDatumBehandelen END AS Fase " &
                "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                "WHERE (tblVoortgangsControle.LimietDatumBehandelen <>0)" & WhereStatementVirtual

            ' Fourth branch, phase '4', built from the PerNVer dates and filtered on
            ' LimietDatumVerzenden. When tekstDatumVerzenden is NULL or empty, the Fase label
            ' falls back to the literal 'Verzenden', as the other branches do with their own
            ' labels.
            selectStatement6 = " UNION SELECT tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' - ' + tblProgress.Werkzaamheid + ' (' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '4' AS VolgordeBepaler, " &
                "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
                "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
                "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, " &
                "tblWerkcodegroepen.Naam AS Categorie, (CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, " &
                "(CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE 'x' END) END AS Per1, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE 'x' END) END AS Per2, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE 'x' END) END AS Per3, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE 'x' END) END AS Per4, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE 'x' END) END AS Per5, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE 'x' END) END AS Per6, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE 'x' END) END AS Per7, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE 'x' END) END AS Per8, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE 'x' END) END AS Per9, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE 'x' END) END AS Per10, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE 'x' END) END AS Per11, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE 'x' END) END AS Per12, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE 'x' END) END AS Per13, " &
                "CASE WHEN tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per1Ver Is Null THEN '-' ELSE CONVERT(char(10),Per1Ver, 5) END) END AS Per1Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per2Ver Is Null THEN '-' ELSE CONVERT(char(10),Per2Ver, 5) END) END AS Per2Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per3Ver Is Null THEN '-' ELSE CONVERT(char(10),Per3Ver, 5) END) END AS Per3Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per4Ver Is Null THEN '-' ELSE CONVERT(char(10),Per4Ver, 5) END) END AS Per4Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per5Ver Is Null THEN '-' ELSE CONVERT(char(10),Per5Ver, 5) END) END AS Per5Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per6Ver Is Null THEN '-' ELSE CONVERT(char(10),Per6Ver, 5) END) END AS Per6Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per7Ver Is Null THEN '-' ELSE CONVERT(char(10),Per7Ver, 5) END) END AS Per7Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per8Ver Is Null THEN '-' ELSE CONVERT(char(10),Per8Ver, 5) END) END AS Per8Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 THEN '' ELSE (CASE WHEN Per9Ver Is Null THEN '-' ELSE CONVERT(char(10),Per9Ver, 5) END) END AS Per9Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per10Ver Is Null THEN '-' ELSE CONVERT(char(10),Per10Ver, 5) END) END AS Per10Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 THEN '' ELSE (CASE WHEN Per11Ver Is Null THEN '-' ELSE CONVERT(char(10),Per11Ver, 5) END) END AS Per11Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 THEN '' ELSE (CASE WHEN Per12Ver Is Null THEN '-' ELSE CONVERT(char(10),Per12Ver, 5) END) END AS Per12Datum, " &
                "CASE WHEN tblVoortgangsControle.Periodes =1 OR tblVoortgangsControle.Periodes =2 OR tblVoortgangsControle.Periodes =4 OR tblVoortgangsControle.Periodes =12 THEN '' ELSE (CASE WHEN Per13Ver Is Null THEN '-' ELSE CONVERT(char(10),Per13Ver, 5) END) END AS Per13Datum, " &
                "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, " &
                "CASE WHEN tblVoortgangsControle.tekstDatumVerzenden IS NULL OR tblVoortgangsControle.tekstDatumVerzenden='' THEN 'Verzenden' ELSE tblVoortgangsControle.tekstDatumVerzenden END AS Fase " &
                "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) " &
                "LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) " &
                "LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
                "WHERE (tblVoortgangsControle.LimietDatumVerzenden <>0)" & WhereStatementVirtual

            ' selectStatement is still empty here. The first branch starts with a plain SELECT and
            ' the next three start with " UNION", so simple concatenation gives one valid
            ' statement.
            selectStatement = selectStatement & selectStatement3 & selectStatement4 &
                selectStatement5 & selectStatement6

            ' Despite its name, WhereStatementCombined holds only the ORDER BY, which applies to
            ' the whole UNION. VolgordeBepaler DESC puts an item's rows in the order '4', '3',
            ' '2', '1'. The phases are one-digit strings, so text sorting gives the same order as
            ' numbers would.
            WhereStatementCombined = " ORDER BY tblNAW.ZoekCode, Werkzaamheid, VolgordeBepaler DESC"
            selectStatement = selectStatement & WhereStatementCombined

            ' A fresh DataTable is made on every call. The DataSet below can take it only because
            ' it does not already belong to another DataSet; adding a reused table would throw.
            priv_PMdtLijstAfgevinkt = New DataTable("MijnAfhandelingen")
            ' PMdb.GetData fills the table with the query result. Its column names (ID,
            ' VolgordeBepaler, Per1 to Per13 and so on) are what the loop below indexes by.
            PMdb.GetData(selectStatement, priv_PMdtLijstAfgevinkt)

            Dim ds As New DataSet
            ds.Tables.Add(priv_PMdtLijstAfgevinkt)
            ' Every result row is compared with every recorded row, so the work grows with result
            ' rows times recorded rows. For 3 recorded items, each with 4 phases, that is 12 × 3
            ' comparisons.
            For Each dsRow As DataRow In ds.Tables("MijnAfhandelingen").Rows
                For Each rowAfvink As DataRow In rowsAfvink
                    ' Only recorded rows for the same progress item can mark this result row. A
                    ' phase row of another item is never touched.
                    If CInt(dsRow("ID")) = CInt(rowAfvink("ProgressID")) Then
                        Dim sAfvinkLetter As String = ""
                        ' Maps the phase number of this result row to the suffix used in Field
                        ' names: '1' to Ontv, '2' to Bespreken, '3' to Ger and '4' to Ver. Any
                        ' other value leaves the suffix empty, and no Field can then match.
                        If dsRow("VolgordeBepaler").ToString = "1" Then
                            sAfvinkLetter = "Ontv"
                        End If
                        If dsRow("VolgordeBepaler").ToString = "2" Then
                            sAfvinkLetter = "Bespreken"
                        End If
                        If dsRow("VolgordeBepaler").ToString = "3" Then
                            sAfvinkLetter = "Ger"
                        End If
                        If dsRow("VolgordeBepaler").ToString = "4" Then
                            sAfvinkLetter = "Ver"
                        End If
                        Dim sAfvinkPeriode As String = ""
                        ' Splits a Field name such as "Per12Ger" into the column name "Per12" and
                        ' the suffix "Ger". The result's Per columns and the Field suffixes must
                        ' follow the same "Per" + number + suffix form.
                        Dim sAfvinkveldnaam As String = rowAfvink("Field").ToString
                        Dim itest As Integer
                        Try
                            ' Tries a two-digit period first. For "Per12Ger" the characters at
                            ' positions 3 and 4 are "12", which converts, giving suffix "Ger" and
                            ' column "Per12". For "Per1Ontv" the pair is "1O", CInt throws, and
                            ' the Catch branch takes over.
                            itest = CInt(sAfvinkveldnaam.Substring(3, 2))
                            sAfvinkPeriode = sAfvinkveldnaam.Substring(5)
                            sAfvinkveldnaam = sAfvinkveldnaam.Substring(0, 5)
                        Catch ex As Exception
                            ' One-digit fallback: "Per1Ontv" gives column "Per1" and suffix
                            ' "Ontv". A Field shorter than four characters, including an empty
                            ' one, makes this Substring throw as well. That error goes up to the
                            ' outer Catch, which shows the error message and leaves the tab
                            ' unfilled.
                            itest = CInt(sAfvinkveldnaam.Substring(3, 1))
                            sAfvinkPeriode = sAfvinkveldnaam.Substring(4)
                            sAfvinkveldnaam = sAfvinkveldnaam.Substring(0, 4)
                        End Try
                        ' A recorded Field marks only the row of its own phase. "Per3Ger" changes
                        ' Per3 on the '3' row of that item and leaves its '1', '2' and '4' rows as
                        ' the query returned them.
                        If sAfvinkLetter = sAfvinkPeriode Then
                            Try
                                ' Replaces the 'x' or '-' from the query with "y". A failure
                                ' writing to this column is ignored, so the cell keeps its query
                                ' value and the loop goes on.
                                dsRow(sAfvinkveldnaam) = "y"
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Next

            ' Marks the "y" edits as unchanged, so the table handed to the view carries no pending
            ' modifications.
            ds.Tables("MijnAfhandelingen").AcceptChanges()

            ' Replacing the Source of the CollectionViewSource resource makes the bound view
            ' rebuild from the new table. The lookup throws into the outer Catch if the resource
            ' is missing or is not a CollectionViewSource.
            CType(Resources("GroupSourceAfgevinkt"), CollectionViewSource).Source = ds.Tables("MijnAfhandelingen")
            ' Clears the selection, because the previous selected item belonged to the table that
            ' was just replaced.
            lvwWerkzaamhedenAfgevinkt.SelectedIndex = -1
        Catch ex As Exception
            ' The message includes the .NET exception text. Because the error is not rethrown, the
            ' cleanup lines below still run after a failure.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de lijst in het tabblad 'Door mij afgevinkt'!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Runs after both success and failure, since the Catch above does not leave the method.
        frmMelding.Close()
        Me.Cursor = Cursors.Arrow
        ' This method never sets a busy cursor itself, but it resets both the window cursor and
        ' any global override. Whatever cursor is active when it is called is therefore gone when
        ' it returns.
        Mouse.OverrideCursor = Nothing

    End Sub
#End Region
End Class
