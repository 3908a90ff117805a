' Loads the window's selection lists for customers, work codes or articles, and tariff codes from
' the database, based on the registration type and the chosen date. It also sets the tariff-choice
' checkboxes and fills the week overview with contract hours and registered hours per weekday.
' Each combo box is bound by setting its DataContext to a DataTable, its SelectedValuePath to a
' key column name and its Tag to a display column name. Selection-changed handlers are detached
' while a combo is rebound and then attached again. The registration type, the chosen date,
' _database and the shared _dataTable are state kept on the window. CountGeregistreerdeUren
' colours its rectangles against the contract-hour fields that CountContractUrenMedewerker sets,
' so the contract hours must be counted first for the colours to match the current week.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
   Inherits System.Windows.Window

#Region "cmbKlant"

   ''' <summary>
   ''' Fills or clears the customer combo depending on the registration type. Independently of that,
   ''' it enables the entity combo when the user has the right to change entities.
   ''' </summary>
   Private Sub GetKlanten()

      'controleren van aan te pas komende mutatierechten tgv wijzigingen op de combobox cmbEntiteit
      If App.IsWijzigenEntiteitenAllowed Then cmbEntiteit.IsEnabled = True

      ' Only direct hour lines and article lines take a customer; every other registration type
      ' clears and disables the customer controls.
      If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel OrElse priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then

         'comboboxen klant enablen
         cmbKlant.IsEnabled = True
         imgKlantZoeken.IsEnabled = True
         imgKlantInfo.IsEnabled = True

         'klantenrecordset ophalen
         _dataTable = New DataTable
         ' The chosen date is turned into the query string form used by PMfuncties, so the
         ' customer list matches what is valid on that date.
         Dim sQueryDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
         _dataTable = PMDTfiller.dtGetKLanten(_database, priv_sSelectedValuePathKlanten, priv_KlantenTypeValue, priv_bNieuweRegel, sQueryDatum)
         ' The combo is bound to DefaultView rather than the table, so this sort on colFirst is
         ' the order the user sees.
         _dataTable.DefaultView.Sort = "colFirst"

         'datasource, valuepath, displaypath en tag definiëren
         RemoveHandler cmbKlant.SelectionChanged, AddressOf cmbKlant_SelectionChanged
         ' The SelectionChanged handler was detached just above, so the rebinding and the reset to
         ' index -1 below do not run cmbKlant_SelectionChanged. It is attached again after the
         ' reset.
         cmbKlant.DataContext = _dataTable.DefaultView
         ' Columns.Item(name).ToString yields the column name, so SelectedValuePath becomes
         ' "RelatieID" and the Tag holds the text "BedrijfsNaam".
         cmbKlant.SelectedValuePath = _dataTable.Columns.Item("RelatieID").ToString
         cmbKlant.Tag = _dataTable.Columns.Item("BedrijfsNaam").ToString
         cmbKlant.SelectedIndex = -1
         txtKlantBedrijfsNaam.Text = ""
         AddHandler cmbKlant.SelectionChanged, AddressOf cmbKlant_SelectionChanged
      Else
         ' The handler stays attached here, so clearing an existing selection can still raise
         ' cmbKlant_SelectionChanged.
         cmbKlant.SelectedIndex = -1
         txtKlantBedrijfsNaam.Text = ""
         txtEntiteitOmschrijving.Text = ""

         'comboboxen klant disablen
         cmbKlant.IsEnabled = False
         imgKlantZoeken.IsEnabled = False
         imgKlantInfo.IsEnabled = False
      End If
   End Sub

#End Region

#Region "cmbWerkcode"
   'werkcodes van zelfde groep vullen in combobox cmbWerkcodes; Opbouwen van query ivm afhankelijk incl/exclusief stuks
   Private Sub GetWerkcodesOfArtikelen()
      ' Reloads the work code or article list for the current registration type. It tries to keep
      ' the previous selection when an existing line is being edited.
      Try

         Dim sQueryDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
         PMdtArtikelenOfWerkcodes = New DataTable

         'werkcodes of artikelen ophalen naargelang iRegistratietype
         If priv_RegistratieTypeValue = RegistratieType.RegistratieType_Undefined Then               'werkcodes ophalen

            ' An undefined registration type loads the list with the filter flag off.
            PMdtArtikelenOfWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(_database, sQueryDatum, priv_RegistratieTypeValue, False)

         ElseIf priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then

            'werkcodes ophalen
            If chkTariefWerkcode.IsChecked Then                   'filteren obv aankruistoestand van chkTariefWerkcode
               ' For direct hour lines the fourth argument follows chkTariefWerkcode. A Nothing
               ' IsChecked value is treated as unchecked and goes to the Else branch.
               PMdtArtikelenOfWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(_database, sQueryDatum, priv_RegistratieTypeValue, True)
            Else 'False
               PMdtArtikelenOfWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(_database, sQueryDatum, priv_RegistratieTypeValue, False)
            End If

         ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
            ' Article lines always load without the filter flag.
            PMdtArtikelenOfWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(_database, sQueryDatum, priv_RegistratieTypeValue, False)
         End If

         'tussenschrijven van selectedvalue werkcode in een string variable
         Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcode), "Werkcode")

         'cmbWerkcode definiëren
         cmbWerkcode.IsEnabled = True
         ' The current work code is read from the selected row before DataContext is replaced,
         ' because rebinding changes the items and loses the old selection.
         RemoveHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged
         cmbWerkcode.DataContext = PMdtArtikelenOfWerkcodes
         RemoveHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged
         cmbWerkcode.SelectedValuePath = PMdtArtikelenOfWerkcodes.Columns.Item("Werkcode").ToString
         cmbWerkcode.Tag = PMdtArtikelenOfWerkcodes.Columns.Item("Omschrijving").ToString
         ' The old value is restored only when a code was selected and the action is not a new
         ' line. Edits and deletes keep the row order, so the same code can be looked up again.
         If Not sWerkcode = "" AndAlso Not priv_bNieuweRegel Then 'positie behouden bij andere actie dan creëren nieuwe regel. Zowel edit als verwijderen doet geen shift in de tabel

            ' If the saved code is not in the new list, SelectedValue stays Nothing and the
            ' description and amount are cleared below.
            cmbWerkcode.SelectedValue = sWerkcode
            If cmbWerkcode.SelectedValue Is Nothing Then
               txtWerkcodeOmschrijving.Text = ""
               lblBedrag.Text = ""
            End If

         Else
            ' For a new line, or when nothing was selected, the combo is reset and the subs button
            ' is configured as off.
            cmbWerkcode.SelectedIndex = -1
            txtWerkcodeOmschrijving.Text = ""
            ConfigureerSubsKnop(False)
            lblBedrag.Text = ""
         End If
         AddHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged


      Catch ex As Exception
         ' Shows the user an error dialog that includes the .NET exception message.
         PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de werkcodes (Sub GetWerkcodesOfArtikelen)!" & Environment.NewLine & Environment.NewLine _
                                      & ".NET foutmelding: " & ex.Message, ex.Message, Me)
      Finally
         RemoveHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged
         AddHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged
      End Try
   End Sub
#End Region
#Region "Tariefkeuzes"
   'tariefkeuzes van persoon-werkcode-tariefcode tonen naargelang toegangsrechten    
   Private Sub ShowTariefcodesOfArtikelprijzen()

      ' Direct hour lines show all three tariff-choice checkboxes. The personnel and work code
      ' choices are always enabled; the own-tariff choice is enabled only with tariff code access.
      If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then

         lblTariefCodeDefault.Opacity = 1           'tariefkeuzeteks tonen
         lblTariefCodeDefault.Visibility = Visibility.Visible
         chkTariefPersoneel.Visibility = Visibility.Visible
         chkTariefWerkcode.Visibility = Visibility.Visible
         chkTariefEigen.Visibility = Visibility.Visible
         chkTariefPersoneel.IsEnabled = True
         chkTariefWerkcode.IsEnabled = True
         If App.IsToegangTariefcodesAllowed Then chkTariefEigen.IsEnabled = True
         lblTariefcode.Text = "Tariefcode"

         'standaardwaarden
         If priv_sStandaardTariefKeuze = "Persoon" Then
            ' A stored default of "Persoon" checks only the personnel tariff.
            chkTariefWerkcode.IsChecked = False
            chkTariefPersoneel.IsChecked = True
            chkTariefEigen.IsChecked = False
         ElseIf priv_sStandaardTariefKeuze = "Werkcode" Then
            ' A stored default of "Werkcode" checks only the work code tariff.
            chkTariefWerkcode.IsChecked = True
            chkTariefPersoneel.IsChecked = False
            chkTariefEigen.IsChecked = False

         Else
            ' Any other default selects the own tariff, but only when the user has tariff code
            ' access; otherwise no checkbox is checked.
            chkTariefWerkcode.IsChecked = False
            chkTariefPersoneel.IsChecked = False
            If App.IsToegangTariefcodesAllowed Then chkTariefEigen.IsChecked = True

         End If
      ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
         ' Article lines show the tariff field as an article price, and the checkboxes keep their
         ' current state.
         lblTariefcode.Text = "Artikelprijs"

      End If
   End Sub

#End Region

#Region "cmbTariefcode"

   ''' <summary>
   ''' Loads the tariff codes valid on the chosen date into cmbTariefcode and leaves nothing
   ''' selected.
   ''' </summary>
   Private Sub GetTariefcodes()
      Try

         PMdtTariefCodes = New DataTable

         Dim sQueryDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)

         ' The visibility right decides the boolean passed to dtGetTariefcodes.
         If App.IsTarievenZichtbaarAllowed Then
            PMdtTariefCodes = PMDTfiller.dtGetTariefcodes(_database, sQueryDatum, True)
         Else
            PMdtTariefCodes = PMDTfiller.dtGetTariefcodes(_database, sQueryDatum, False)
         End If
         cmbTariefcode.DataContext = PMdtTariefCodes
         cmbTariefcode.SelectedValuePath = PMdtTariefCodes.Columns.Item("TariefcodeID").ToString
         ' The Tag holds the column name "UurtariefDecimaal", while the selected value comes from
         ' TariefcodeID.
         cmbTariefcode.Tag = PMdtTariefCodes.Columns.Item("UurtariefDecimaal").ToString
         cmbTariefcode.SelectedIndex = -1

      Catch ex As Exception
      End Try
   End Sub


   ''' <summary>
   ''' Returns True unless pieces are unchecked, the personnel tariff is checked and no open-ended
   ''' tariff exists for the person. As a side effect it stores the person's default tariff code, or
   ''' an empty string when no tariff is found.
   ''' </summary>
   Private Function IsPersoonTariefcodeOK() As Boolean
      IsPersoonTariefcodeOK = True

      If (Not chkStuks.IsChecked) AndAlso (chkTariefPersoneel.IsChecked) Then 'chkTariefPersoneel IsChecked

         Dim sQueryDatum As String = PMfuncties.sGetQueryDatumString(priv_dGekozenDatum)
         ' Looks up the person's tariff code that started on or before the chosen date and has no
         ' end date.
         Dim sSqlTariefcode As String = " SELECT Tariefcode FROM tblPersoneelTariefcodes LEFT JOIN tblWnTarieven ON tblWnTarieven.Tariefcode=tblPersoneelTariefcodes.TariefcodeID" _
                  & " WHERE PersoonID=" & pub_iPersoonId & " AND (StartDatum<='" & sQueryDatum & "' AND EindDatum Is Null)"
         ' A Nothing record means no matching tariff. For example, with pieces unchecked, the
         ' personnel tariff checked and no open tariff row, the function returns False and the
         ' stored code becomes "".
         Dim dr As DataRow = _database.GetRecord(sSqlTariefcode)
         If dr IsNot Nothing Then
            priv_sStandaardTariefCode = dr.Item("Tariefcode").ToString
            IsPersoonTariefcodeOK = True
         Else
            priv_sStandaardTariefCode = ""
            IsPersoonTariefcodeOK = False
         End If
      End If
   End Function

#End Region

#Region "Contract- en priv_iBesteedUren"
   ''' <summary>
   ''' Resets every weekday's contract hours to zero first, so days without a matching contract row
   ''' show 0,00. It then fills each day from the database and totals the week.
   ''' </summary>
   Private Sub CountContractUrenMedewerker()
      priv_iContractUrenMa = 0
      priv_iContractUrenDi = 0
      priv_iContractUrenWo = 0
      priv_iContractUrenDo = 0
      priv_iContractUrenVr = 0
      priv_iContractUrenZa = 0
      priv_iContractUrenZo = 0
      txtMaContractUren.Text = "0,00"
      txtDiContractUren.Text = "0,00"
      txtWoContractUren.Text = "0,00"
      txtDoContractUren.Text = "0,00"
      txtVrContractUren.Text = "0,00"
      txtZaContractUren.Text = "0,00"
      txtZoContractUren.Text = "0,00"
      Dim sQueryDatum As String = ""
      Dim sColumnDag As String = ""
      Dim sColumnContractUren As String = ""

      'contractuur(oneven of even) van de dag bepalen adhv weeknummer
      If priv_iWeekNummer Mod 2 <> 0 Then
         ' Contract hours alternate by week parity. For example, week 7 reads the column MaOneven
         ' for Monday and week 8 reads MaEven.
         sColumnContractUren = "Oneven"
      Else
         sColumnContractUren = "Even"
      End If
      'contractuur erbij tellen
      For i = 0 To 6
         ' Maps the loop index 0 to 6 onto the day prefix Ma to Zo. Combined with the parity, this
         ' gives column names such as DiEven.
         If i = 0 Then
            sColumnDag = "Ma"
         End If
         If i = 1 Then
            sColumnDag = "Di"

         End If
         If i = 2 Then
            sColumnDag = "Wo"

         End If
         If i = 3 Then
            sColumnDag = "Do"

         End If
         If i = 4 Then
            sColumnDag = "Vr"

         End If
         If i = 5 Then
            sColumnDag = "Za"

         End If
         If i = 6 Then
            sColumnDag = "Zo"

         End If
         ' Day i of the week is Monday's date plus i, so i=2 queries the Wednesday date.
         sQueryDatum = PMfuncties.sGetQueryDatumString(priv_dDagDatumMa.AddDays(i))
         ' Sums the day's contract column over the person's function rows that are valid on that
         ' date, either between BeginDatum and EindDatum or open-ended. Grouping by person and
         ' filtering with HAVING yields at most one row, and that row's column alias is the day
         ' prefix.
         Dim sSql As String = " SELECT SUM(" & sColumnDag & sColumnContractUren & ") AS " & sColumnDag &
                  " FROM tblPersoneelEigen" &
                  " LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID" &
                  " WHERE ('" & sQueryDatum & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sQueryDatum & "' AND EindDatum Is Null)" &
                  " GROUP BY tblPersoneelEigen.persoonID HAVING tblPersoneelEigen.persoonID=" & pub_iPersoonId & ""
         Dim dt As New DataTable
         _database.GetData(sSql, dt)

         ' When no row matches, the loop body never runs and the day keeps 0,00.
         For Each dr As DataRow In dt.Rows

            'deze controls afzonderlijk behandelen, dit geeft de mogelijkheid om een afwijkende kleur per control toe te kennen
            For Each grd As Object In grdDagDatums.Children
               ' Finds the day's nested Grid named "grd" plus the day, then its TextBlock named
               ' "txt" plus the day plus "ContractUren". Handling each day's controls separately
               ' allows a different colour per control.
               If TypeOf (grd) Is Grid AndAlso grd.Name = "grd" & sColumnDag Then
                  For Each nestedElement As Object In grd.Children

                     If TypeOf (nestedElement) Is TextBlock AndAlso nestedElement.Name = "txt" & sColumnDag & "ContractUren" Then 'kleur extra onderscheid ma-di-wo-do-vr-za-zo-totalen
                        ' The format #0.00 gives at least one integer digit and two decimals, so
                        ' 7.5 hours is shown as 7.50 with the culture's decimal separator.
                        nestedElement.Text = String.Format("{0:#0.00}", Convert.ToDouble(dr.Item(sColumnDag & "")))

                     End If
                  Next

               End If
            Next
         Next
      Next
      ' The contract-hour fields are taken back from the displayed text, so they carry the rounded
      ' two-decimal values.
      priv_iContractUrenMa = CDec(txtMaContractUren.Text)
      priv_iContractUrenDi = CDec(txtDiContractUren.Text)
      priv_iContractUrenWo = CDec(txtWoContractUren.Text)
      priv_iContractUrenDo = CDec(txtDoContractUren.Text)
      priv_iContractUrenVr = CDec(txtVrContractUren.Text)
      priv_iContractUrenZa = CDec(txtZaContractUren.Text)
      priv_iContractUrenZo = CDec(txtZoContractUren.Text)

      'som doen
      Dim dTotaalContractUren As Decimal = priv_iContractUrenMa + priv_iContractUrenDi + priv_iContractUrenWo + priv_iContractUrenDo + priv_iContractUrenVr + priv_iContractUrenZa + priv_iContractUrenZo
      ' The week total is the sum of the seven rounded day values.
      txtTotaalContractUren.Text = String.Format("{0:#0.00}", CDbl(dTotaalContractUren))
   End Sub

   ''' <summary>
   ''' Shows the hours registered per weekday for the selected week and colours each day's rectangle
   ''' against its contract hours. It then fills the analog text fields.
   ''' </summary>
   Public Sub CountGeregistreerdeUren()
      txtMaGeregistreerdeUren.Text = "0,00"
      txtDiGeregistreerdeUren.Text = "0,00"
      txtWoGeregistreerdeUren.Text = "0,00"
      txtDoGeregistreerdeUren.Text = "0,00"
      txtVrGeregistreerdeUren.Text = "0,00"
      txtZaGeregistreerdeUren.Text = "0,00"
      txtZoGeregistreerdeUren.Text = "0,00"

      ' Each rectangle is first coloured with zero registered hours, so days without registrations
      ' keep that colour.
      PMBrushVuller.BepaalRectangleKleur(recMa, priv_iContractUrenMa, 0)
      PMBrushVuller.BepaalRectangleKleur(recDi, priv_iContractUrenDi, 0)
      PMBrushVuller.BepaalRectangleKleur(recWo, priv_iContractUrenWo, 0)
      PMBrushVuller.BepaalRectangleKleur(recDo, priv_iContractUrenDo, 0)
      PMBrushVuller.BepaalRectangleKleur(recVr, priv_iContractUrenVr, 0)
      PMBrushVuller.BepaalRectangleKleur(recZa, priv_iContractUrenZa, 0)
      PMBrushVuller.BepaalRectangleKleur(recZo, priv_iContractUrenZo, 0)
      PMBrushVuller.BepaalRectangleKleur(recTotaal, priv_iContractUrenMa + priv_iContractUrenDi + priv_iContractUrenWo + priv_iContractUrenDo + priv_iContractUrenVr + priv_iContractUrenZa + priv_iContractUrenZo, 0)

      'query string maken van het einddatum van het huidige weeknummer
      Dim dEindDatumGeklikteWeek As Date = CDate(_database.GetValue("TM", "DatumTabel13", "Jaar=" & priv_iJaar & " AND Week=" & priv_iWeekNummer & ""))
      Dim sQueryDatumStart As String = PMfuncties.sGetQueryDatumString(priv_dDagDatumMa)
      Dim sQueryDatumEinde As String = PMfuncties.sGetQueryDatumString(dEindDatumGeklikteWeek)


      'recordset opbouwen
      Dim sSql As String = " SELECT Sum([Aantal]) AS SumUren, Datum, 0 AS Weekdag" &
                           " FROM tblDagRegistraties" &
                           " WHERE PersoonID=" & pub_iPersoonId &
                           " AND (WerkcodeID Is Not Null AND WerkcodeID<>'')" &
                           " AND Datum BETWEEN '" & sQueryDatumStart & "' AND '" & sQueryDatumEinde & "'" &
                           " GROUP BY Datum"

      'datatable vullen
      _dataTable = New DataTable
      ' The query sums Aantal per date for the person, counting only rows with a non-empty
      ' WerkcodeID within the week. The Weekdag column starts at 0 and is filled in below.
      _database.GetData(sSql, _dataTable)

      Dim dTotaalUrenPerWeek As Decimal = 0
      If _dataTable.Rows.Count <> 0 Then
         Dim iWeekdag As Integer

         For Each dr As DataRow In _dataTable.Rows
            For iWeekdag = 0 To 6
               ' Numbers each row 1 to 7 by matching its date to Monday plus an offset; a
               ' Wednesday row, for example, gets 3. A row that matches no day keeps 0 and is
               ' skipped by the loop over days 1 to 7.
               If CDate(dr.Item("Datum")) = priv_dDagDatumMa.AddDays(iWeekdag) Then dr.Item("Weekdag") = iWeekdag + 1
            Next
         Next
         ' Commits the Weekdag edits so that the rows are unchanged before Select is applied.
         _dataTable.AcceptChanges()

         For iWeekdag = 1 To 7
            'vervolgens records verwerken naargelang weekdag
            'per weekdag
            Dim drarr As DataRow() = _dataTable.Select("Weekdag=" & iWeekdag & "")

            ' A day without rows keeps its 0,00 text and the colour it was given with zero hours.
            If drarr.Length = 0 Then
            Else
               For i As Integer = 0 To drarr.Length - 1

                  ' Because the query groups by date, each weekday normally has one row, and the
                  ' week total adds up every matched row.
                  dTotaalUrenPerWeek += CDec(drarr(i).Item("SumUren"))                                                    'som over alle dagen in week
                  If iWeekdag = 1 Then
                     txtMaGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recMa, priv_iContractUrenMa, Convert.ToDouble(drarr(i).Item("SumUren")))

                  ElseIf iWeekdag = 2 Then
                     txtDiGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recDi, priv_iContractUrenDi, Convert.ToDouble(drarr(i).Item("SumUren")))

                  ElseIf iWeekdag = 3 Then
                     txtWoGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recWo, priv_iContractUrenWo, Convert.ToDouble(drarr(i).Item("SumUren")))

                  ElseIf iWeekdag = 4 Then
                     txtDoGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recDo, priv_iContractUrenDo, Convert.ToDouble(drarr(i).Item("SumUren")))

                  ElseIf iWeekdag = 5 Then
                     txtVrGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recVr, priv_iContractUrenVr, Convert.ToDouble(drarr(i).Item("SumUren")))

                  ElseIf iWeekdag = 6 Then
                     txtZaGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recZa, priv_iContractUrenZa, Convert.ToDouble(drarr(i).Item("SumUren")))

                  ElseIf iWeekdag = 7 Then
                     txtZoGeregistreerdeUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(drarr(i).Item("SumUren")))
                     PMBrushVuller.BepaalRectangleKleur(recZo, priv_iContractUrenZo, Convert.ToDouble(drarr(i).Item("SumUren")))
                  End If
               Next
            End If
         Next
      End If
      txtTotaalGeregistreerdeUren.Text = String.Format("{0:#0.00}", CDbl(dTotaalUrenPerWeek))
      'kleureninstelling voor het totaal
      PMBrushVuller.BepaalRectangleKleur(recTotaal, priv_iContractUrenMa + priv_iContractUrenDi + priv_iContractUrenWo + priv_iContractUrenDo + priv_iContractUrenVr + priv_iContractUrenZa + priv_iContractUrenZo, dTotaalUrenPerWeek)

      ' The analog values are derived from each textbox's already formatted text, so they must be
      ' computed after the numeric texts have been set above.
      txtMaGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtMaGeregistreerdeUren)
      txtDiGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtDiGeregistreerdeUren)
      txtWoGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtWoGeregistreerdeUren)
      txtDoGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtDoGeregistreerdeUren)
      txtVrGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtVrGeregistreerdeUren)
      txtZaGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtZaGeregistreerdeUren)
      txtZoGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtZoGeregistreerdeUren)
      txtTotaalGeregistreerdeUrenAnaloog.Text = CountDagUrenAnaloog(txtTotaalGeregistreerdeUren)

   End Sub

#End Region
End Class
End Namespace
