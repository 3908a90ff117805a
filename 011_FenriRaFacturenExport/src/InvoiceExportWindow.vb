' Builds a SQL query from the filter controls on the first tab, loads the grouped invoice list
' into a new DataTable bound to the list view, and stores the query and a readable selection
' summary for the report button. FilterUitvoeren chooses the SELECT and ORDER BY parts from the
' grouping option, then appends a WHERE condition for each filled-in criterion: entity, declarant,
' batch, invoice numbers, client, period and export state. After binding, it recomputes totals and
' renames the column headers to match the grouping. cmdRapporten_Click reuses strSQLrapport and
' sRapportSelectieInfo, which FilterUitvoeren clears whenever the query returns no rows.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class InvoiceExportWindow
  Inherits System.Windows.Window


  ''' <summary>
  ''' Runs the whole filter in one pass. Each criterion yields either an empty string or a fragment
  ''' starting with " AND", so missing criteria simply drop out of the concatenation at the end.
  ''' </summary>
  Private Sub FilterUitvoeren()
    ' Unbinding first keeps the previous results off screen while the new query runs.
    viewTab1LijstFacturen.Source = Nothing

    Tab1BerekenTotalen()
    ' melding opvoeren..
    Dim frmM As New frmMsgBox
    ' The wait window is shown without blocking, so the code below keeps running. The Finally
    ' block closes it even when the query or binding throws.
    frmM.txtMsg.Text = "Uitvoeren van query..."
    frmM.txtProcedureInfo.Text = "De applicatie zoekt naar facturen op basis van uw selectie. Een ogenblik geduld s.v.p."
    frmM.Show()
    Try
      PMmisc.DoEvents() ' nodig om messagebox te laten zien.

      ' query definieren (voor aftekenen zie onder..)

      Const cSG As String = " Select CONVERT(Char(10), tblFacturen.Datum, 105) As GroupItem, tblEntiteiten.Entiteit As VariabelItem3, tblPersoneelEigen.NaamPersoneel As VariabelItem4, tblNAW.ZoekCode As VariabelItem1, Klanten.KlantNr As VariabelItem2,"
      ' Invoice numbers sort as text, so within one group "100" comes before "99".
      Const cOB As String = " ORDER BY tblFacturen.Datum DESC, CONVERT(Varchar, tblFacturen.Factuurnummer) ASC"
      Const cZK As String = " Select tblEntiteiten.Entiteit As GroupItem, CONVERT(Char(10), tblFacturen.Datum, 105) As VariabelItem2, tblPersoneelEigen.NaamPersoneel As VariabelItem3, tblNAW.ZoekCode As VariabelItem1, Klanten.KlantNr As VariabelItem4,"
      Const cAO As String = " ORDER BY tblEntiteiten.Entiteit ASC, CONVERT(Varchar, tblFacturen.Factuurnummer) ASC"
      Const cDL As String = " Select tblPersoneelEigen.NaamPersoneel As GroupItem, tblEntiteiten.Entiteit As VariabelItem3, CONVERT(Char(10), tblFacturen.Datum, 105) As VariabelItem2, tblNAW.ZoekCode As VariabelItem1, Klanten.KlantNr As VariabelItem4,"
      Const cAF As String = " ORDER BY tblPersoneelEigen.NaamPersoneel ASC, CONVERT(Varchar, tblFacturen.Factuurnummer) ASC"
      Const cKL As String = " Select Klanten.KlantNr As GroupItem, tblEntiteiten.Entiteit As VariabelItem3, tblPersoneelEigen.NaamPersoneel As VariabelItem4, tblNAW.ZoekCode As VariabelItem1, CONVERT(Char(10), tblFacturen.Datum, 105) As VariabelItem2,"
      ' LEFT JOINs keep invoices that have no NAW, client, declarant or entity row. Those columns
      ' then come back as NULL instead of the invoice disappearing.
      Const cDL2 As String = " FROM ((((tblFacturen LEFT JOIN tblNAW ON tblFacturen.RelatieID = tblNAW.RelatieID) LEFT JOIN Klanten ON tblFacturen.RelatieID = Klanten.RelatieID) LEFT JOIN tblPersoneelEigen ON Klanten.Declarant = tblPersoneelEigen.PersoonID) LEFT JOIN tblEntiteiten ON tblFacturen.EntiteitID = tblEntiteiten.ID)"

      ' Every non-aggregated column from the SELECT heads and sBtw1 must appear here. Any column
      ' added to a head has to be added to this GROUP BY too, or the query fails.
      Const cDL3 As String = " GROUP BY CONVERT(Varchar, tblFacturen.Factuurnummer), tblFacturen.ExportDatum, tblFacturen.Datum, tblFacturen.ExportBatchID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, Klanten.KlantNr, tblPersoneelEigen.NaamPersoneel, tblEntiteiten.Entiteit"

      Dim strSQL As String = ""
      Dim sSelect As String = ""
      Dim sFrom As String = ""
      Dim sWhere As String = ""
      Dim sOB As String = ""
      Dim sGroupby As String = ""
      Dim sExportDatum As String = ""
      Dim sEntiteit As String = ""
      Dim sDecl As String = ""
      Dim sBatch As String = ""
      Dim sFactuurnummer As String = ""
      Dim sKlantCode As String = ""
      Dim sDatum As String = ""
      Dim sKolom1 As String = ""
      Dim sKolom2 As String = ""
      Dim sKolom3 As String = ""
      Dim sKolom4 As String = ""
      Dim sKolom5 As String = ""
      ' This field collects the human-readable selection for this run only, so it is reset before
      ' any criterion adds a line.
      sTab1SelectieInfo = ""

      Dim dDatumVan As System.DateTime
      Dim dDatumTot As System.DateTime
      Dim sPeriodeInfo As String
      Dim sGroupedByInfo As String

      ' Kolommen die nu weergegeven worden zijn afhankelijk van de groepering..
      If chkTab1Datum.IsChecked = True Then
        sKolom1 = "Datum"
        sKolom2 = "Zoekcode"
        sKolom3 = "Klantnummer"
        sKolom4 = "Entiteit"
        sKolom5 = "Declarant"
        sSelect = cSG
        sOB = cOB
      ElseIf chkTab1Entiteit.IsChecked = True Then
        sKolom1 = "Entiteit"
        sKolom2 = "Zoekcode"
        sKolom3 = "Datum"
        sKolom4 = "Declarant"
        sKolom5 = "Klantnummer"
        sSelect = cZK
        sOB = cAO
      ElseIf chkTab1Declarant.IsChecked = True Then
        sKolom1 = "Declarant"
        sKolom2 = "Zoekcode"
        sKolom3 = "Datum"
        sKolom4 = "Entiteit"
        sKolom5 = "Klantnummer"
        sSelect = cDL
        sOB = cAF
      ElseIf chkTab1Klant.IsChecked = True Then
        ' Within client grouping, chkKlantNr chooses between client number and search code. The
        ' same checkbox also decides which column the client filter further down compares against.
        If chkKlantNr.IsChecked = True Then
          sKolom1 = "Klantnummer"
          sKolom2 = "Zoekcode"
          sKolom3 = "Datum"
          sKolom4 = "Entiteit"
          sKolom5 = "Declarant"
          sSelect = cKL
          sOB = " ORDER BY Klanten.KlantNr ASC, CONVERT(Varchar, tblFacturen.Factuurnummer) ASC"
        Else
          sKolom1 = "Zoekcode"
          sKolom2 = "Klantnummer"
          sKolom3 = "Datum"
          sKolom4 = "Entiteit"
          sKolom5 = "Declarant"
          sSelect = " Select tblNAW.ZoekCode As GroupItem, tblEntiteiten.Entiteit As VariabelItem3, tblPersoneelEigen.NaamPersoneel As VariabelItem4, CONVERT(Char(10), tblFacturen.Datum, 105) As VariabelItem2, Klanten.KlantNr As VariabelItem1,"
          sOB = " ORDER BY tblNAW.ZoekCode ASC, CONVERT(Varchar, tblFacturen.Factuurnummer) ASC"
        End If

      End If

      ' statische kolommen invoegen
      Const sBtw1 As String = " '' AS LeegVeld, CONVERT(Varchar, tblFacturen.Factuurnummer) AS FaktuurNr, (CASE WHEN (tblFacturen.ExportDatum IS NULL) THEN 'False' ELSE 'True' END) AS Geexporteerd, (CASE WHEN (tblFacturen.ExportDatum IS NULL) THEN '-' ELSE CONVERT(char(10), tblFacturen.ExportDatum, 105) END) AS DatumExport, (CASE WHEN (tblFacturen.ExportDatum IS NULL) OR (tblFacturen.ExportBatchID IS NULL) THEN '-' ELSE CAST(tblFacturen.ExportBatchID AS varchar(10)) END) AS BatchID, (CASE WHEN tblFacturen.ExportDatum IS NULL THEN 1 ELSE 0 END) AS ExportJN, tblNAW.BedrijfsNaam, CONVERT(NUMERIC(10,2), SUM(ROUND(CAST(tblFacturen.[BedragExBTW] AS DECIMAL(18,5)),2)) ) AS Netto, CONVERT(NUMERIC(10,2), SUM(ROUND(CAST(tblFacturen.BtwBedrag AS DECIMAL(18,5)),2)) ) AS BTW, CONVERT(NUMERIC(10,2), SUM(ROUND(CAST(tblFacturen.Totaalbedrag AS DECIMAL(18,5)),2)) ) AS Bruto"
      sSelect &= sBtw1


      ' Join-string
      sFrom = cDL2

      ' GROUP BY
      sGroupby = cDL3

      ' Where-string aan eerste criterium koppelen
      sWhere = " WHERE FactuurstatusID<>1"

      ' entiteit selecteren: string voor criteria aanmaken
      Try
        ' Comparing with Nothing means comparing with the type's default value. Any exception
        ' while evaluating this leaves the entity unfiltered.
        If pub_iEntiteitID <> Nothing Then
          sEntiteit = " AND (tblFacturen.EntiteitID=" & pub_iEntiteitID & ")"
          sTab1SelectieInfo &= "- entiteit: " & cmbEntiteit.Text & Environment.NewLine
        End If
      Catch ex As Exception
        sEntiteit = ""
      End Try
      ' declarant selecteren: string voor criteria aanmaken

      ' Eerst declarant
      Dim lDeclarantID As Long
      Try
        ' Any exception while reading the selected declarant row ends up in the Catch, and the
        ' query then has no declarant condition.
        lDeclarantID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbDeclarant), "PersoonID")

        ' For a Long, Nothing equals 0, so a declarant ID of 0 adds no condition.
        If lDeclarantID <> Nothing Then
          sDecl = " AND (Klanten.Declarant=" & lDeclarantID & ")"
          sTab1SelectieInfo &= "- declarant: " & cmbDeclarant.Text & Environment.NewLine
        End If
      Catch ex As Exception
        sDecl = ""
      End Try

      ' Batch
      Try
        ' Same pattern as the declarant: an ID of 0 or an exception while reading the combo leaves
        ' the batch unfiltered.
        Dim lExportBatchID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbBatch), "ExportBatchID")
        If lExportBatchID <> Nothing Then
          sBatch = " AND (tblFacturen.ExportBatchID=" & lExportBatchID & ")"
          sTab1SelectieInfo &= "- batch: " & cmbBatch.Text & Environment.NewLine
        End If
      Catch ex As Exception
        sBatch = ""
      End Try

      ' Factuurnummer
      Dim sFactVan As String = ""
      Dim sFactTot As String = ""

      Dim iFactVan As Int32 = 0
      Dim iFactTot As Int32 = 0

      ' All four reads share one Try, so a failure stops the remaining reads. If the numbers are
      ' not numeric, the text values are already set but CInt throws, and the integers stay 0. For
      ' example, "A12" to "A20" gives two strings and iFactVan = 0. If only the Tot value is
      ' non-numeric, iFactVan is set but iFactTot stays 0.
      Try
        ' Factuurnummer is tekst en niet altijd numeriek
        sFactVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFactuurNrVan), "Factuurnummer").ToString
        sFactTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFactuurNrTot), "Factuurnummer").ToString
        iFactVan = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFactuurNrVan), "Factuurnummer"))
        iFactTot = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFactuurNrTot), "Factuurnummer"))
      Catch ex As Exception

      End Try

      ' Gekozen Factuurnummers.
      If sFactVan <> "" AndAlso sFactTot <> "" Then
        ' Numeric comparison is used only when both bounds converted to non-zero integers. The
        ' CASE turns stored numbers of 1 to 18 digits into bigint and everything else into NULL,
        ' which BETWEEN excludes. With bounds 5 and 12 this matches "9" and "10". As text, BETWEEN
        ' '5' AND '12' would match nothing, because '5' sorts after '12'.
        If iFactVan <> 0 AndAlso iFactTot <> 0 Then
          sFactuurnummer = " AND ((CASE WHEN LTRIM(RTRIM(tblFacturen.Factuurnummer)) NOT LIKE '%[^0-9]%' AND LEN(LTRIM(tblFacturen.Factuurnummer)) BETWEEN 1 AND 18 THEN CONVERT(bigint, LTRIM(RTRIM(tblFacturen.Factuurnummer))) END) BETWEEN " & iFactVan & " AND " & iFactTot & ") "
        Else
          ' Fallback text range for non-numeric bounds. Single quotes are doubled so the value
          ' stays inside its string literal.
          sFactuurnummer = " AND ((tblFacturen.Factuurnummer) BETWEEN '" & Replace(sFactVan, "'", "''") & "' AND '" & Replace(sFactTot, "'", "''") & "') "
        End If
        sTab1SelectieInfo &= "- factuurnummer: van " & sFactVan & " t/m " & sFactTot & Environment.NewLine

      ElseIf sFactVan <> "" Then
        sFactuurnummer = " AND ((tblFacturen.Factuurnummer) = '" & Replace(sFactVan, "'", "''") & "') "
        sTab1SelectieInfo &= "- factuurnummer: " & sFactVan & Environment.NewLine
      ElseIf sFactTot <> "" Then
        sFactuurnummer = " AND ((tblFacturen.Factuurnummer) = '" & Replace(sFactTot, "'", "''") & "') "
        sTab1SelectieInfo &= "- factuurnummer: " & sFactTot & Environment.NewLine
      Else
        ' geen selectie voor factuurnummer
        sFactuurnummer = ""
      End If

      ' Klant / Relatie-code
      ' klantnummer en zoekcode
      Dim sKlantNrVan As String = ""
      Dim sKlantNrTot As String = ""

      Try
        ' Both bounds come from the ZoekWaarde column of the selected rows. If reading the Van row
        ' throws, the Tot value is not read either.
        sKlantNrVan = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "ZoekWaarde")
        sKlantNrTot = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "ZoekWaarde")
      Catch ex As Exception

      End Try

      ' The same ZoekWaarde values are compared with tblNAW.ZoekCode or with Klanten.KlantNr,
      ' depending on chkKlantNr.
      If chkKlantNr.IsChecked = False Then
        ' zoekcode is geselecteerd
        If sKlantNrVan <> "" And sKlantNrTot <> "" Then
          sKlantCode = " AND ((tblNAW.ZoekCode) BETWEEN '" & Replace(sKlantNrVan, "'", "''") & "' AND '" & Replace(sKlantNrTot, "'", "''") & "') "
          sTab1SelectieInfo &= "- zoekcode: van " & sKlantNrVan & " t/m " & sKlantNrTot & Environment.NewLine
        ElseIf sKlantNrVan <> "" Then
          sKlantCode = " AND ((tblNAW.ZoekCode) = '" & Replace(sKlantNrVan, "'", "''") & "') "
          sTab1SelectieInfo &= "- zoekcode: " & sKlantNrVan & Environment.NewLine
        ElseIf sKlantNrTot <> "" Then
          sKlantCode = " AND ((tblNAW.ZoekCode) = '" & Replace(sKlantNrTot, "'", "''") & "') "
          sTab1SelectieInfo &= "- zoekcode: " & sKlantNrTot & Environment.NewLine
        Else
          sKlantCode = ""
        End If
      Else
        ' klantnummer is geselecteerd
        If sKlantNrVan <> "" And sKlantNrTot <> "" Then
          sKlantCode = " AND ((Klanten.KlantNr) BETWEEN '" & Replace(sKlantNrVan, "'", "''") & "' AND '" & Replace(sKlantNrTot, "'", "''") & "') "
          sTab1SelectieInfo &= "- klantnummer: van " & sKlantNrVan & " t/m " & sKlantNrTot & Environment.NewLine
        ElseIf sKlantNrVan <> "" Then
          sKlantCode = " AND ((Klanten.KlantNr) = '" & Replace(sKlantNrVan, "'", "''") & "') "
          sTab1SelectieInfo &= "- klantnummer: " & sKlantNrVan & Environment.NewLine
        ElseIf sKlantNrTot <> "" Then
          sKlantCode = " AND ((Klanten.KlantNr) = '" & Replace(sKlantNrTot, "'", "''") & "') "
          sTab1SelectieInfo &= "- klantnummer: " & sKlantNrTot & Environment.NewLine
        Else
          sKlantCode = ""
        End If
      End If


      ' Datums of Jaar+weken en Jaar?
      Dim sDatumVan As String = ""
      Dim sDatumTot As String = ""
      ' The period comes from the date pickers, from year and week, or from year and month or
      ' quarter. When neither chkViaDatum nor chkViaJaar is checked, no date condition is added.
      If chkViaDatum.IsChecked = True Then
        ' A picker without a date leaves that bound empty. The one-sided rules at the date
        ' formatting then apply.
        If IsDate(dpDatumVan.SelectedDate) Then
          dDatumVan = dpDatumVan.SelectedDate
          sDatumVan = PMfuncties.GetSQLDatum(dDatumVan)
        Else
          sDatumVan = ""
        End If
        If IsDate(dpDatumTot.SelectedDate) Then
          dDatumTot = dpDatumTot.SelectedDate
          sDatumTot = PMfuncties.GetSQLDatum(dDatumTot)
        Else
          sDatumTot = ""
        End If
      Else

        ' Jaren en weken achterhalen
        If chkViaJaar.IsChecked = True Then
          Dim sDag1 As String = ""
          Dim sMaand1 As String = ""
          Dim sJaar1 As String = ""
          Dim sDag2 As String = ""
          Dim sMaand2 As String = ""
          Dim sJaar2 As String = ""

          ' Eerst het geval dat gekozen is voor weken
          If chkWeek.IsChecked Then

            ' Week mode needs all four combos filled. Otherwise both bounds stay empty and no
            ' period filter is applied.
            If cmbWeekVan.Text <> "" And cmbJaarVan.Text <> "" And cmbJaarTot.Text <> "" And cmbWeekTot.Text <> "" Then
              ' Weeknummer en jaar opzoeken in DatumTabel13.
              Dim iJaar As Int32 = CInt(cmbJaarVan.Text)
              Dim iWeek As Int32 = CInt(cmbWeekVan.Text)
              ' Begindatum ophalen
              sDatumVan = PMdb.GetValue("Van", "DatumTabel13", "Jaar=" & iJaar & "AND Week=" & iWeek, "").ToString
              ' Date zetten
              Try
                dDatumVan = Convert.ToDateTime(sDatumVan)
                sDatumVan = PMfuncties.GetSQLDatum(dDatumVan)
              Catch ex As Exception
                sDatumVan = ""
              End Try

              iJaar = CInt(cmbJaarTot.Text)
              iWeek = CInt(cmbWeekTot.Text)
              ' Einddatum ophalen
              sDatumTot = PMdb.GetValue("TM", "DatumTabel13", "Jaar=" & iJaar & "AND Week=" & iWeek, "").ToString
              ' Date zetten
              Try
                dDatumTot = Convert.ToDateTime(sDatumTot)
                sDatumTot = PMfuncties.GetSQLDatum(dDatumTot)
              Catch ex As Exception
                sDatumTot = ""
              End Try

            Else
              sDatumTot = ""
              sDatumVan = ""
            End If

          Else
            ' periode in maanden: begindatum is altijd eerste dag van de maand
            ' Jaar begindatum bepalen. Indien "" dan het eerste jaar in tblFacturen.Datum

            If cmbJaarVan.Text <> "" Then
              sJaar1 = cmbJaarVan.Text
            Else
              sJaar1 = Year((PMdb.GetMin("Datum", "tblFacturen"))).ToString
            End If

            ' Jaar einddatum bepalen. Indien "" dan het laatste jaar in tblFacturen.Datum
            If cmbJaarTot.Text <> "" Then
              sJaar2 = cmbJaarTot.Text
            Else
              sJaar2 = Year((PMdb.GetMax("Datum", "tblFacturen"))).ToString
            End If

            ' Maand van begindatum bepalen uit cmbWeekVan, maand van einddatum uit cmbWeekTot.
            ' VanMaand
            If cmbWeekVan.Text <> "" Then
              ' cmbWeekVan holds a month number or a quarter number here, depending on chkMaand or
              ' chkKwartaal. A quarter maps to its first month, for example quarter 3 becomes
              ' month 7.
              If chkMaand.IsChecked Then
                sMaand1 = cmbWeekVan.Text

              ElseIf chkKwartaal.IsChecked Then
                If cmbWeekVan.Text = "1" Then
                  sMaand1 = "1"
                ElseIf cmbWeekVan.Text = "2" Then
                  sMaand1 = "4"
                ElseIf cmbWeekVan.Text = "3" Then
                  sMaand1 = "7"
                ElseIf cmbWeekVan.Text = "4" Then
                  sMaand1 = "10"
                End If

              End If
            Else
              ' indien niks geselecteerd, kiezen we defaultwaarden.
              sMaand1 = "1"
            End If

            ' TotMaand
            If cmbWeekTot.Text <> "" Then
              ' A quarter maps to its last month for the end bound, for example quarter 3 becomes
              ' month 9. An empty combo means December.
              If chkMaand.IsChecked Then
                sMaand2 = cmbWeekTot.Text

              ElseIf chkKwartaal.IsChecked Then
                If cmbWeekTot.Text = "1" Then
                  sMaand2 = "3"
                ElseIf cmbWeekTot.Text = "2" Then
                  sMaand2 = "6"
                ElseIf cmbWeekTot.Text = "3" Then
                  sMaand2 = "9"
                ElseIf cmbWeekTot.Text = "4" Then
                  sMaand2 = "12"
                End If

              End If
            Else
              ' indien niks geselecteerd, kiezen we defaultwaarden.
              sMaand2 = "12"
            End If

            ' The start is always day 1. The end day depends on the end month and on whether the
            ' end year is a leap year.
            sDag1 = "1"
            sDag2 = PMfuncties.GetLastDayOfMonth(sMaand2, PMfuncties.IsLeapYear(sJaar2))

            ' Samenvoegen volgens de ingestelde datumsyntax
            If PMfuncties.sDatumSyntax = "MM-DD-YYYY" Then
              sDatumVan = sMaand1 & "-" & sDag1 & "-" & sJaar1
              sDatumTot = sMaand2 & "-" & sDag2 & "-" & sJaar2
            Else
              sDatumVan = sDag1 & "-" & sMaand1 & "-" & sJaar1
              sDatumTot = sDag2 & "-" & sMaand2 & "-" & sJaar2
            End If

          End If

        End If

      End If

      ' formatteren datumselectie
      If sDatumVan <> "" And sDatumTot <> "" Then
        ' Both bounds give an inclusive BETWEEN. With only one bound, the filter requires that
        ' exact date.
        sDatum = " AND ((tblFacturen.Datum) BETWEEN '" & Replace(sDatumVan, "'", "''") & "' AND '" & Replace(sDatumTot, "'", "''") & "') "
        sTab1SelectieInfo &= "- periode: van " & sDatumVan & " t/m " & sDatumTot & Environment.NewLine
      ElseIf sDatumVan <> "" Then
        sDatum = " AND ((tblFacturen.Datum) = '" & Replace(sDatumVan, "'", "''") & "') "
        sTab1SelectieInfo &= "- periode: " & sDatumVan & Environment.NewLine
      ElseIf sDatumTot <> "" Then
        sDatum = " AND ((tblFacturen.Datum) = '" & Replace(sDatumTot, "'", "''") & "') "
        sTab1SelectieInfo &= "- periode: " & sDatumTot & Environment.NewLine
      Else
        sDatum = ""
      End If

      Dim sNietGeexp As String = ""

      ' By default only invoices without an export date are listed. Checking the box drops that
      ' condition.
      If chkTab1AlleFacturenZoeken.IsChecked = False Then
        sExportDatum = " AND (tblFacturen.ExportDatum IS NULL)"
        sNietGeexp = "Lijst toont alleen niet-geëxporteerde facturen."
      Else
        sExportDatum = ""
        sNietGeexp = "Lijst toont niet-geëxporteerde en geëxporteerde facturen."
      End If

      ' query aftekenen
      strSQL = sSelect & sFrom & sWhere & sEntiteit & sDecl & sBatch & sFactuurnummer & sKlantCode & sDatum & sExportDatum & sGroupby & sOB

      ' A fresh table per run makes the binding below replace the old rows instead of adding to
      ' them.
      PMdtFacturen = New DataTable

      ' view opvullen
      PMdb.GetData(strSQL, PMdtFacturen)

      ' The handler is detached while the source and selection are changed from code, so
      ' lvwTab1FacturenLijst_SelectionChanged does not run for these changes. It is attached again
      ' afterwards.
      RemoveHandler lvwTab1FacturenLijst.SelectionChanged, AddressOf lvwTab1FacturenLijst_SelectionChanged
      viewTab1LijstFacturen.Source = PMdtFacturen
      lvwTab1FacturenLijst.SelectedIndex = -1
      AddHandler lvwTab1FacturenLijst.SelectionChanged, AddressOf lvwTab1FacturenLijst_SelectionChanged

      ' totalen berekenen
      Tab1BerekenTotalen()

      ' The summary always starts with the export-state line, and "Gefilterd op:" is added only
      ' when at least one criterion was used.
      If sTab1SelectieInfo <> "" Then
        sTab1SelectieInfo = sNietGeexp & Environment.NewLine &
                            "Gefilterd op:" & Environment.NewLine &
                            sTab1SelectieInfo
      Else
        sTab1SelectieInfo = sNietGeexp & Environment.NewLine
      End If

      ' Rapportage mogelijk?
      If PMdtFacturen.Rows.Count = 0 Then
        strSQLrapport = ""
        sRapportSelectieInfo = ""
        cmdRapporten.IsEnabled = False
      Else
        strSQLrapport = strSQL
        sRapportSelectieInfo = sTab1SelectieInfo
        cmdRapporten.IsEnabled = True
      End If

      ' Info voor gekozen groepering samenstellen
      sGroupedByInfo = "Gegroepeerd op: " & Environment.NewLine

      ' Uses the same precedence as the column choice above, so the summary matches the grouping
      ' that was actually queried.
      If chkTab1Datum.IsChecked Then
        sGroupedByInfo &= "- datum"
      ElseIf chkTab1Entiteit.IsChecked Then
        sGroupedByInfo &= "- entiteit"
      ElseIf chkTab1Declarant.IsChecked Then
        sGroupedByInfo &= "- declarant"
      ElseIf chkTab1Klant.IsChecked Then
        sGroupedByInfo &= "- klant"
      End If

      ' Aantal rijen opnemen in Selectie-Info
      sPeriodeInfo = "Aantal facturen in lijst: " & PMdtFacturen.Rows.Count.ToString
      sTab1SelectieInfo &= sGroupedByInfo & Environment.NewLine & sPeriodeInfo

      ' Kolom-header titels wijzigen naar de actuele groepeerselectie
      Dim gvFacturen As System.Windows.Controls.GridView = TryCast(lvwTab1FacturenLijst.View, System.Windows.Controls.GridView)
      Dim sColumnTitle As String = ""

      For Each column As GridViewColumn In gvFacturen.Columns
        sColumnTitle = column.Header.ToString
        If sColumnTitle = sGroupItemOud Then
          column.Header = sKolom1
        ElseIf sColumnTitle = sVariabelItem1Oud Then
          column.Header = sKolom2
        ElseIf sColumnTitle = sVariabelItem2Oud Then
          column.Header = sKolom3
        ElseIf sColumnTitle = sVariabelItem3Oud Then
          column.Header = sKolom4
        ElseIf sColumnTitle = sVariabelItem4Oud Then
          column.Header = sKolom5
        End If
      Next

      ' Actuele kolomtitels onthouden
      sGroupItemOud = sKolom1
      sVariabelItem1Oud = sKolom2
      sVariabelItem2Oud = sKolom3
      sVariabelItem3Oud = sKolom4
      sVariabelItem4Oud = sKolom5

      PMmisc.DoEvents()
    Finally
      frmM.Close()
    End Try

  End Sub

#Region "Uitvoeren facturenrapport"


  ' de actuele selectie gebruiken voor het overzicht van factuurbedragen

  Private Sub cmdRapporten_Click(sender As Object, e As RoutedEventArgs)

    ' The button only does work after a filter run that returned rows, because FilterUitvoeren
    ' clears strSQLrapport otherwise.
    If strSQLrapport <> "" Then
      ' The wait cursor is set on the window and also globally through Mouse.OverrideCursor. Both
      ' are restored after the report call returns.
      Me.Cursor = Cursors.Wait
      Mouse.OverrideCursor = Me.Cursor
      ' Passes the stored query and selection summary together with the names of the report,
      ' dataset and table that the report is filled from.
      PMfuncties.GenereerUrenRapportInFrmReport(PMdb, "tblOverzichtFactuurbedragen", "dsFacturen_tblOverzichtFactuurbedragen", "rptOverzichtFactuurBedragen", "Overzicht factuurbedragen per klant", sRapportSelectieInfo, strSQLrapport, Nothing)
      Me.Cursor = Cursors.Arrow
      Mouse.OverrideCursor = Nothing
    End If

  End Sub

#End Region

End Class
