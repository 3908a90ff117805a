' Builds one SQL query that lists each progress item of a chosen year once per tracked phase
' (received, discuss, handle, send), runs it into a DataTable and hands the result to a list view
' on one of the window's tabs. VulKlantenDT_Tab3of4of5 reads the year, either a work filter or a
' plan-date filter, the sort checkboxes, the inactive-client setting and an optional responsible
' person. It then joins four nearly identical SELECT branches with UNION and fills
' priv_PMdtLijstKlanten through PMdb.GetData. For the progress list view it also refreshes the
' client filter combo and keeps that table in priv_PMdtLijstKlanten_Tab3. A wait window and wait
' cursor are shown while this runs and are removed afterwards, after success or after an error
' shown to the user.
Imports FenriRaVoortgang.PMdp
Imports FenriRaVoortgang.PMdp.Business
Imports FenriRaVoortgang.PMdp.ControlPanel
Imports FenriRaVoortgang.PMmisc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Windows.Markup

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

    ''' <summary>
    ''' Shared by several tabs: cboJaren supplies the year, cboWerkzaamheden the work code, lvw the
    ''' target list view, and sGroupSource is passed on unchanged to VulKlantenLijst_Tab3of4of5. An
    ''' iUitvoerderID of 0 means no filter on the responsible person. When bPlandatumJN is True, the
    ''' plan date chosen in cmbPlandatums filters the rows and cboWerkzaamheden is not read at all.
    ''' </summary>
    Private Sub VulKlantenDT_Tab3of4of5(cboJaren As ComboBox, cboWerkzaamheden As ComboBox, lvw As ListView, iUitvoerderID As Integer, sGroupSource As String, bPlandatumJN As Boolean)

        ' The wait cursor is set on the window, and Mouse.OverrideCursor makes it apply across the
        ' whole application while the query runs; both are reset at the end of the method.
        Me.Cursor = Input.Cursors.Wait
        ' OverrideCursor takes precedence over every element's own Cursor, so it must be cleared
        ' with Nothing later, or the wait cursor stays for the rest of the session.
        Mouse.OverrideCursor = Me.Cursor
        ' The message window is created before the Try so it still exists when it is closed after
        ' the Try, including after a caught error.
        Dim frmWait As New frmMsgBox
        frmWait.txtMsg.Text = "De applicatie zoekt naar werkzaamheden. Een ogenblik a.u.b."
        frmWait.txtProcedureInfo.Text = "Bezig met ophalen van gegevens..."
        ' Show is non-modal, so execution continues straight into the query while the message
        ' stays on screen.
        frmWait.Show()

        ' Every failure from here on, whether the combo reads, the SQL build, the query or the
        ' list filling, ends in the Catch below, and the steps after End Try still close the wait
        ' window and reset the cursor.
        Try

            ' The selected year is taken from the ComboBoxItem's text and converted with CInt. If
            ' no item is selected or the text is not a number, this line throws, and the Catch
            ' reports the error before any query runs.
            Dim iJaar As Integer = CInt(DirectCast(cboJaren.SelectedItem, ComboBoxItem).Content.ToString)
            ' Each SQL fragment starts as an empty string, so a filter that does not apply adds
            ' nothing when the fragments are concatenated later.
            Dim sSQL As String = "" 'slaat volledige SQL-statement op nadat de andere stringvariabelen toegevoegd zijn
            Dim sInactieveRelaties As String = ""
            Dim sConditieSelectie As String = ""
            Dim sConditieIB As String = ""
            Dim sConditieUitvoerder As String = ""
            Dim sPart_OrderBy As String = ""

            'bepaal of inactieve klanten getoond moeten worden
            If pub_bToonInactieveKlanten = False Then
                ' Appended to the WHERE of every UNION branch, so hiding inactive clients removes
                ' their rows from all four phases at once.
                sInactieveRelaties = " AND (Klanten.Vervallen=0)"
            End If

            ' Plan-date mode and work-code mode exclude each other: in plan-date mode
            ' sConditieSelectie stays empty, and otherwise sConditieIB stays empty.
            If bPlandatumJN Then

                ' The Plandatum value of the row selected in cmbPlandatums is read as text, and
                ' its single quotes are doubled so that the value stays inside the quoted SQL
                ' literal it is placed in.
                Dim sPlandatum_ As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPlandatums), "Plandatum").ToString.Replace("'", "''")

                ' The optJR option chooses which plan date is compared and which work code group
                ' is required: the annual-accounts date with group ID 1, or the IB return date
                ' with the group named 'Inkomstenbelasting PD'.
                If optJR.IsChecked = True Then
                    ' CONVERT(char(5), ..., 105) keeps only the dd-mm part of a dd-mm-yyyy string.
                    ' The match is therefore on day and month, and the selected Plandatum text
                    ' must be in that same five-character form to match.
                    sConditieIB = " AND (CONVERT(char(5), PlanDatumJaarrekening, 105)='" & sPlandatum_ & "') AND (tblWerkcodegroepen.ID = 1)"
                Else
                    ' This uses the same day-month comparison as the annual-accounts branch. The
                    ' group is matched by its name instead of by its ID, so renaming that group in
                    ' tblWerkcodegroepen would make this filter return nothing.
                    sConditieIB = " AND (CONVERT(char(5), PlanDatumIBAangifte, 105)='" & sPlandatum_ & "') AND (tblWerkcodegroepen.Naam = 'Inkomstenbelasting PD')"
                End If

            Else

                ' The Werkzaamheid field of the row selected in the work combo is read. Its value
                ' is compared with the literal " Alle", including the leading space, to decide
                ' whether any work filter applies.
                Dim sWerkzaamheid_ As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cboWerkzaamheden), "Werkzaamheid").ToString
                ' " Alle" means every work code, so no condition is added; any other value
                ' restricts tblProgress.Werkzaamheid to exactly that code.
                If Not (sWerkzaamheid_ = " Alle") Then
                    ' Single quotes in the work code are doubled so the value stays a single SQL
                    ' string literal.
                    sConditieSelectie = " AND (tblProgress.Werkzaamheid='" & sWerkzaamheid_.Replace("'", "''") & "')"
                End If

            End If

            ' This holds the start of the SELECT list, shared by all four branches, so the column
            ' order chosen by the checkboxes is the same in every branch, as UNION requires.
            Dim sSort_Filter As String

            ' The checkboxes are tested in order, so when both are checked the search-code layout
            ' wins. When neither is checked, the company name becomes colFirst.
            If chkZoekcodeTab3.IsChecked = True Then
                ' For example, with chkZoekcodeTab3 checked a row gets Zoekcode as colFirst,
                ' KlantNr as colSecond and BedrijfsNaam as colThird. Only the aliases move; the
                ' same three source fields are always selected.
                sSort_Filter = " SELECT Klanten.KlantNr AS colSecond, tblNAW.Zoekcode AS colFirst, tblNAW.BedrijfsNaam AS colThird,"
            ElseIf chkKlantnrTab3.IsChecked = True Then
                ' Client number layout: KlantNr becomes colFirst and Zoekcode colSecond, with the
                ' company name kept as colThird.
                sSort_Filter = " SELECT Klanten.KlantNr AS colFirst, tblNAW.Zoekcode AS colSecond, tblNAW.BedrijfsNaam AS colThird,"
            Else
                ' Default layout: BedrijfsNaam becomes colFirst, Zoekcode colSecond and KlantNr
                ' colThird.
                sSort_Filter = " SELECT Klanten.KlantNr AS colThird, tblNAW.Zoekcode AS colSecond, tblNAW.BedrijfsNaam AS colFirst,"
            End If
            ' The received-phase branch, tagged VolgordeBepaler '1', reads the PerNOntv date
            ' columns. The Periodes value decides which period columns are blank: for 1 only Per1
            ' is filled; for 2 only Per6 and Per12; for 4 Per3, Per6, Per9 and Per12; for 12 Per1
            ' to Per12; and for any other value all 13. A filled column shows 'x' when a date is
            ' present and '-' when it is NULL, and PerNDatum gives that date as dd-mm-yy (style
            ' 5). Fase falls back to 'Ontvangen' when tekstDatumOntvangen is empty.
            Dim sPart_Ontvangen As String = sSort_Filter & " tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' (' + tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '1' AS VolgordeBepaler, tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, tblWerkcodegroepen.Naam AS Categorie, " &
            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, (CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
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
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, CASE WHEN tblVoortgangsControle.tekstDatumOntvangen IS NULL OR tblVoortgangsControle.tekstDatumOntvangen='' THEN 'Ontvangen' ELSE tblVoortgangsControle.tekstDatumOntvangen END AS Fase " &
            "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
            "WHERE (tblVoortgangsControle.LimietDatumOntvangen <>0) AND (tblProgress.Jaar=" & iJaar & ")" & sConditieSelectie & sInactieveRelaties & sConditieIB

            ' The discuss-phase branch, tagged VolgordeBepaler '2', starts with " UNION" so that
            ' it attaches directly after the previous branch and its appended conditions. It reads
            ' the PerNBespreken columns with the same Periodes blanking rules as the received
            ' branch. Because UNION matches columns by position, its column list must keep exactly
            ' the same count and order as the first branch, and any new column has to be added to
            ' all four branches. Fase falls back to 'Bespreken'. Commentaar is converted to
            ' VarChar(500) in every branch, so every branch returns the same type, and longer
            ' comments are cut to 500 characters.
            Dim sPart_Bespreken As String = " UNION" & sSort_Filter & " tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' (' + tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '2' AS VolgordeBepaler, tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, tblWerkcodegroepen.Naam AS Categorie, " &
            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, (CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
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
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, CASE WHEN tblVoortgangsControle.tekstDatumBespreken IS NULL OR tblVoortgangsControle.tekstDatumBespreken='' THEN 'Bespreken' ELSE tblVoortgangsControle.tekstDatumBespreken END AS Fase " &
            "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
            "WHERE (tblVoortgangsControle.LimietDatumBespreken <>0) AND (tblProgress.Jaar=" & iJaar & ")" & sConditieSelectie & sInactieveRelaties & sConditieIB

            ' The handle-phase branch, tagged VolgordeBepaler '3', reads the PerNGer columns with
            ' the same period rules and falls back to 'Behandelen' for Fase. Its WHERE keeps only
            ' work codes whose LimietDatumBehandelen is nonzero. Because that test is on a column
            ' from the LEFT JOINed tblVoortgangsControle, progress rows without a matching control
            ' record also drop out here, since NULL <> 0 is not true.
            Dim sPart_Behandelen As String = " UNION" & sSort_Filter & " tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' (' + tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '3' AS VolgordeBepaler, tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, tblWerkcodegroepen.Naam AS Categorie, " &
            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, (CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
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
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, CASE WHEN tblVoortgangsControle.tekstDatumBehandelen IS NULL OR tblVoortgangsControle.tekstDatumBehandelen='' THEN 'Behandelen' ELSE tblVoortgangsControle.tekstDatumBehandelen END AS Fase " &
            "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
            "WHERE (tblVoortgangsControle.LimietDatumBehandelen <>0) AND (tblProgress.Jaar=" & iJaar & ")" & sConditieSelectie & sInactieveRelaties & sConditieIB

            ' The send-phase branch, tagged VolgordeBepaler '4', reads the PerNVer columns and
            ' falls back to 'Verzenden' for Fase. A single progress row can therefore show up to
            ' four times, once for each phase whose limit value is nonzero for its work code.
            ' UNION rather than UNION ALL drops identical rows only within the same branch,
            ' because the tag differs between branches.
            Dim sPart_Verzenden As String = " UNION" & sSort_Filter & " tblNAW.ZoekCode + ' - ' + tblNAW.BedrijfsNaam + ' (' + tblProgress.Werkzaamheid + ' - ' + tblWerkcodes.Omschrijving + ')' AS GroupItem, '4' AS VolgordeBepaler, tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.Bedrijfsnaam, Klanten.KlantNr, tblGroepen.Groepsnaam, tblProgress.ID, tblProgress.Jaar, tblVoortgangsControle.Periodes, " &
            "Case When tblPersoneelEigen.PersoneelsId Is NULL Or tblPersoneelEigen.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen.PersoneelsId END AS Uitvoerder1, " &
            "CASE WHEN tblPersoneelEigen_1.PersoneelsId Is NULL OR tblPersoneelEigen_1.PersoneelsId='' THEN '-' ELSE tblPersoneelEigen_1.PersoneelsId END AS Uitvoerder2, tblWerkcodegroepen.Naam AS Categorie, " &
            "(CASE WHEN PlanDatumJaarrekening Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumJaarrekening, 105) END) AS PlandatumJaarrekening, (CASE WHEN PlanDatumIBAangifte Is Null THEN '-' ELSE CONVERT(char(5), PlanDatumIBAangifte, 105) END) AS PlandatumIBAangifte, " &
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
            "tblProgress.Werkzaamheid AS Werkcode, tblWerkcodes.Omschrijving, CONVERT(VarChar(500), Commentaar) AS Commentaar, CASE WHEN tblVoortgangsControle.tekstDatumVerzenden IS NULL OR tblVoortgangsControle.tekstDatumVerzenden='' THEN 'Verzenden' ELSE tblVoortgangsControle.tekstDatumVerzenden END AS Fase " &
            "FROM (((((((tblProgress LEFT JOIN tblNAW ON tblProgress.RelatieID = tblNAW.RelatieID) LEFT JOIN tblVoortgangsControle ON tblProgress.Werkzaamheid = tblVoortgangsControle.Werkcode) LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode) LEFT JOIN tblWerkcodegroepen ON tblWerkcodegroepen.ID = tblWerkcodes.WerkcodegroepID) LEFT JOIN tblPersoneelEigen ON tblProgress.Verantw1 = tblPersoneelEigen.PersoonID) LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON tblProgress.Verantw2 = tblPersoneelEigen_1.PersoonID) LEFT JOIN Klanten ON tblProgress.RelatieID=Klanten.RelatieID) LEFT JOIN tblGroepen ON Klanten.Groepsnaam=tblGroepen.ID " &
            "WHERE (tblVoortgangsControle.LimietDatumVerzenden <>0) AND (tblProgress.Jaar=" & iJaar & ")" & sConditieSelectie & sInactieveRelaties & sConditieIB

            ' An ID of 0 disables this filter. Any other ID keeps a row when that person is either
            ' the first or the second responsible person.
            If Not iUitvoerderID = 0 Then
                ' For example, an ID of 7 adds AND ((tblProgress.Verantw1=7) OR
                ' (tblProgress.Verantw2=7)). This text is built after the branch strings and is
                ' concatenated behind each of them in the next step.
                sConditieUitvoerder = " AND ((tblProgress.Verantw1=" & iUitvoerderID & ") OR (tblProgress.Verantw2=" & iUitvoerderID & "))"
            End If

            ' A single ORDER BY after the last branch sorts the whole union: first by search code,
            ' then by the phase tag in descending order. Each client's rows therefore run from
            ' send ('4') back to received ('1'). The tags are one-character strings, so text order
            ' and numeric order are the same.
            sPart_OrderBy = " ORDER BY tblNAW.ZoekCode, VolgordeBepaler DESC"

            ' The responsible-person condition is placed directly after each branch, so it extends
            ' that branch's WHERE before the next " UNION" begins. Adding it only once at the end
            ' would filter the last branch alone.
            sSQL = sPart_Ontvangen & sConditieUitvoerder &
                   sPart_Bespreken & sConditieUitvoerder &
                   sPart_Behandelen & sConditieUitvoerder &
                   sPart_Verzenden & sConditieUitvoerder & sPart_OrderBy

            ' A new DataTable is created for every call instead of clearing the old one. A table
            ' referenced elsewhere, such as priv_PMdtLijstKlanten_Tab3, therefore keeps its
            ' earlier rows when another tab is filled later.
            priv_PMdtLijstKlanten = New DataTable

            ' PMdb.GetData runs the assembled query and fills priv_PMdtLijstKlanten; any exception
            ' it raises is handled by the Catch below.
            PMdb.GetData(sSQL, priv_PMdtLijstKlanten)

            ' The list view is identified by its Name string, so renaming
            ' lvwWerkzaamhedenVoortgang in the markup would silently skip the two steps below.
            If lvw.Name = "lvwWerkzaamhedenVoortgang" Then
                ' The client filter combo is filled from the rows that were just loaded, before
                ' the list itself is filled.
                VulKlantenFilterComboTab3(priv_PMdtLijstKlanten)
                ' This stores a reference to the same table rather than a copy. Later calls assign
                ' a new table to priv_PMdtLijstKlanten, so this field keeps the progress tab's
                ' data.
                priv_PMdtLijstKlanten_Tab3 = priv_PMdtLijstKlanten
            End If

            ' This runs for every list view and only after the table field has been replaced,
            ' passing on the target list view and the group source given by the caller.
            VulKlantenLijst_Tab3of4of5(lvw, sGroupSource)

        Catch ex As Exception

            ' The user sees a Dutch error text followed by the .NET exception message, and the
            ' exception message is also passed as the second argument. No rethrow follows, so the
            ' method continues to the cleanup below.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de klantenlijst!" & Environment.NewLine &
                        Environment.NewLine & ".NET foutmelding: " & ex.Message,
                        ex.Message, Me)

        End Try

        ' The wait window is closed after the Try block, so it closes both after a normal run and
        ' after an error has been reported.
        frmWait.Close()

        ' The window's own cursor goes back to the arrow that was replaced at the start of the
        ' method.
        Me.Cursor = Input.Cursors.Arrow
        ' Clearing the override returns cursor control to the individual elements across the
        ' application.
        Mouse.OverrideCursor = Nothing

    End Sub


End Class
