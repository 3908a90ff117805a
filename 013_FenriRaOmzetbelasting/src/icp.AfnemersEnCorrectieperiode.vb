' Edits the ICP customer rows of the declaration window and the correction period attached to each
' row. Controls are bound to currentICPDataRow by hand: each control's name, minus its prefix, is
' the column name. ZetGridWaardenICP copies the row into the controls, and the click and LostFocus
' handlers write edits back. Totals over virtualPMdtICPMeervoudig are shown as summary text and as
' the list's tooltip, and VAT numbers are checked in bulk against the EU checkVat web service. The
' correction-period popup takes its year, period type and period from the ICP row, or from
' currentOpgaafDataRow when the row has none, and shows the begin and end dates of the chosen
' period.
Imports BRANODEX
Imports System.Net
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports FenriRaOmzetbelasting.eu.europa.ec
Partial Class IcpDeclarationWindow
    Inherits System.Windows.Window


#Region " ICP "

    ''' <summary>
    ''' Opens the country picker on the current code and writes the chosen code, and its country
    ''' name, to both the controls and the current ICP row.
    ''' </summary>
    Private Sub cmdICPLandcode_Click(sender As Object, e As RoutedEventArgs)

        Dim sWaarde As String = txtCountryCodeISOEC.Text
        Dim sKolom As String = "Alpha2"

        ' The dialog receives the current code and the column it is matched on, so it can start
        ' from the existing selection.
        Dim f As New LandCodesWindow(sWaarde, sKolom)
        PMdtLandCodes.DefaultView.RowFilter = "Type=1"   ' Nederland(1) uitfilteren
        f.lvwLandcodes.DataContext = PMdtLandCodes
        ' Dims this window while the modal picker is open and restores it once ShowDialog returns.
        Opacity = 0.8
        f.ShowDialog()
        Opacity = 1
        sWaarde = f.sLandcode
        ' The picker reports cancellation with the literal "Annuleren" in sLandcode, which leaves
        ' the controls and the row unchanged.
        If sWaarde = "Annuleren" Then Exit Sub
        txtICPLand.Text = HaalLand(sWaarde, sKolom)
        txtCountryCodeISOEC.Text = sWaarde
        ' The column name comes from the control name: "txtCountryCodeISOEC" becomes
        ' "CountryCodeISOEC".
        ZetDataRowWaardeICP(sWaarde, txtCountryCodeISOEC.Name.Replace("txt", ""))

    End Sub

    ''' <summary>
    ''' Writes the text box value into the column named after the sender, minus "txtICP". For
    ''' example, txtICPAfnemer writes to "Afnemer". Nothing is stored while no ICP row is current.
    ''' </summary>
    Private Sub txtICPAfnemer_LostFocus(sender As Object, e As RoutedEventArgs)

        If currentICPDataRow Is Nothing Then Exit Sub

        Dim oTextBox As TextBox = CType(sender, TextBox)
        currentICPDataRow.Item(oTextBox.Name.Replace("txtICP", "")) = oTextBox.Text

    End Sub

    Private Sub txtVATIdentificationNumberNational_LostFocus(sender As Object, e As RoutedEventArgs)

        ' CheckDataTextBoxLostFocus takes no arguments, so the sender is handed over through the
        ' shared currentTextBox field, which must be set first.
        currentTextBox = CType(sender, TextBox)
        CheckDataTextBoxLostFocus()

    End Sub

    ''' <summary>
    ''' Normalises the entered number by removing spaces and dots, so "12.34 56" becomes "123456".
    ''' </summary>
    Private Sub txtOpgaafKvknummer_LostFocus(sender As Object, e As RoutedEventArgs)

        Dim oTextBox As TextBox = CType(sender, TextBox)

        oTextBox.Text = oTextBox.Text.Replace(" ", "")
        oTextBox.Text = oTextBox.Text.Replace(".", "")

    End Sub

    Private Sub txtOpgaafOmzetbelastingnummer_LostFocus(sender As Object, e As RoutedEventArgs)

        Dim oTextBox As TextBox = CType(sender, TextBox)

        ' On a failed check, the box takes focus back and the fiscal-unit handling below is
        ' skipped.
        If CheckOmzetbelastingnummer(oTextBox) = False Then

            Try
                ' Calling Focus directly inside LostFocus would be undone when focus moves on to
                ' the next control. Queuing it on the dispatcher at Input priority runs it after
                ' that move. Any failure here is ignored.
                oTextBox.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New Action(Sub() oTextBox.Focus()))
            Catch ex As Exception

            End Try
            Exit Sub

        End If

        ' Only the fiscal-unit tax number box looks up a relation. The result is compared with
        ' pub_iRelatieID_FiscaleEenheid to decide whether the declarant address must be refreshed.
        If oTextBox.Name = txtOpgaafOmzetbelastingnummerFiscaleEenheid.Name Then

            Dim RelatieID_FiscaleEenheid_nieuw As Long = HaalRelatieID_FiscaleEenheid()
            ' Case one: a relation was found and it differs from the one already known, so the
            ' address is refilled for the new relation.
            If RelatieID_FiscaleEenheid_nieuw <> 0 And RelatieID_FiscaleEenheid_nieuw <> pub_iRelatieID_FiscaleEenheid Then   ' fiscale eenheid gevonden in BRANODEX-Record (via omzetbelastingsnummer gekoppeld aan fiscaal eenheid handelingsvertegenwoordiger)

                LeegmakenOfVullenAdresDeclarantFiscaleEenheid()

            ElseIf RelatieID_FiscaleEenheid_nieuw = 0 And pub_iRelatieID_FiscaleEenheid <> 0 Then   ' fiscale eenheid niet gevonden in BRANODEX-Record (via omzetbelastingsnummer), maar wel al eerder gevonden (omzetbelastingnummer bediteerd????)

                ' The popup is kept open while the modal message has focus, so PopupSBR does not
                ' close behind it. It goes back to closing on outside clicks afterwards.
                PopupSBR.StaysOpen = True
                PMmisc.Information("Het ingevoerde omzetbelastingnummer is niet bekend in BRANODEX-Record, waardoor de applicatie geen gegevens kan achterhalen van de fiscale eenheid." & Environment.NewLine & Environment.NewLine _
                                   & "Vul hierboven zelf het KvK-nummer van de fiscale eenheid in om te kunnen verzenden via BRANODEX-SBR Manager." & Environment.NewLine & Environment.NewLine _
                                   & "Tip: mogelijk heeft u een verkeerd nummer ingevoerd of leg het juiste omzetbelastingnummer ook in BRANODEX-Record vast bij de fiscale eenheid.", Me)
                LeegmakenOfVullenAdresDeclarantFiscaleEenheid()
                PopupSBR.StaysOpen = False

            ElseIf RelatieID_FiscaleEenheid_nieuw = 0 And pub_iRelatieID_FiscaleEenheid = 0 Then   ' fiscale eenheid niet gevonden in BRANODEX-Record (via omzetbelastingsnummer), en ook eerder niet gezocht (eerder ook niet gevonden)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies every field of the current ICP row into its control. It is called when the selection
    ''' changes and after bulk validation may have rewritten the row.
    ''' </summary>
    Private Sub ZetGridWaardenICP()

        If currentICPDataRow Is Nothing Then Exit Sub
        Dim oDataRow As DataRow = currentICPDataRow

        chkICPIsCorrectie.IsChecked = CType(oDataRow.Item(chkICPIsCorrectie.Name.Replace("chkICP", "")), Boolean)
        txtICPAfnemer.Text = oDataRow.Item(txtICPAfnemer.Name.Replace("txtICP", "")).ToString
        txtVATIdentificationNumberNational.Text = oDataRow.Item(txtVATIdentificationNumberNational.Name.Replace("txt", "")).ToString
        Dim sAlpha2 As String = oDataRow.Item(txtCountryCodeISOEC.Name.Replace("txt", "")).ToString
        txtCountryCodeISOEC.Text = sAlpha2
        txtICPLand.Text = HaalLand(sAlpha2, "Alpha2")
        txtSuppliesAmount.Text = oDataRow.Item(txtSuppliesAmount.Name.Replace("txt", "")).ToString
        txtServicesAmount.Text = oDataRow.Item(txtServicesAmount.Name.Replace("txt", "")).ToString
        txtSuppliesABCAmount.Text = oDataRow.Item(txtSuppliesABCAmount.Name.Replace("txt", "")).ToString
        ' An empty begin or end date clears the picker rather than failing the Date conversion.
        If oDataRow.Item("Begindatum") Is DBNull.Value Then
            txtICPBegindatum.SelectedDate = Nothing      ' om de placeholder text weer te geven
        Else
            txtICPBegindatum.SelectedDate = CType(oDataRow.Item("Begindatum"), Date)
        End If
        If oDataRow.Item("Einddatum") Is DBNull.Value Then
            txtICPEinddatum.SelectedDate = Nothing      ' om de placeholder text weer te geven
        Else
            txtICPEinddatum.SelectedDate = CType(oDataRow.Item("Einddatum"), Date)
        End If

        ' Once a customer's VAT number is validated, its box is locked, so the stored validation
        ' keeps matching the number.
        If CType(oDataRow.Item("IsGevalideerd"), Boolean) Then   ' afnemer-ICP is gevalideerd
            txtVATIdentificationNumberNational.IsEnabled = False
        Else
            txtVATIdentificationNumberNational.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Stores a value in the current ICP row, turning Nothing into DBNull. Passing "0" as
    ''' sDefaultValue also recalculates the ICP totals, so amount edits keep the summary up to date.
    ''' </summary>
    Private Sub ZetDataRowWaardeICP(sWaarde As Object, sKolom As String, Optional sDefaultValue As String = "")

        If currentICPDataRow Is Nothing Then Exit Sub

        If sWaarde Is Nothing Then
            currentICPDataRow.Item(sKolom) = DBNull.Value
        Else
            currentICPDataRow.Item(sKolom) = sWaarde
        End If
        If sDefaultValue = "0" Then BerekenTotalenICP()

    End Sub

    ''' <summary>
    ''' Looks up a country name by code in the given column, searching only land-code rows with
    ''' Type=1. An empty code, or a code with no match, yields "".
    ''' </summary>
    Private Function HaalLand(sWaardeCode As String, sAlphaKolom As String) As String

        If sWaardeCode = "" Then Return ""

        Dim rows As DataRow() = PMdtLandCodes.Select("Type=1")   ' Nederland(1) uitfilteren
        For Each row As DataRow In rows
            If row.Item(sAlphaKolom).ToString = sWaardeCode Then Return row.Item("Naam").ToString
        Next

        Return ""

    End Function

    ''' <summary>
    ''' Builds the ICP count and amount summary and the list tooltip from totals that HaalTotalenICP
    ''' accumulates into these zeroed locals.
    ''' </summary>
    Private Sub BerekenTotalenICP()

        Dim iAantalICP As Long = 0
        Dim iAantalICPCorrecties As Long = 0
        Dim dLeveringen As Double = 0.0
        Dim dDiensten As Double = 0.0
        Dim dLeveringenABC As Double = 0.0
        Dim dCorrectieLeveringen As Double = 0.0
        Dim dCorrectieDiensten As Double = 0.0
        Dim dCorrectieLeveringenABC As Double = 0.0
        HaalTotalenICP(dLeveringen, dDiensten, dLeveringenABC, dCorrectieLeveringen, dCorrectieDiensten, dCorrectieLeveringenABC, iAantalICP, iAantalICPCorrecties)

        ' Amounts are formatted with the "0" format, so they show without decimals.
        Dim sBedragenICP As String = "Leveringen: " & Convert.ToChar(8364) & " " & dLeveringen.ToString("0") & " | Diensten: " & Convert.ToChar(8364) & " " & dDiensten.ToString("0") & " | ABC leveringen: " & Convert.ToChar(8364) & " " & dLeveringenABC.ToString("0")
        Dim sBedragenICPCorrecties As String = "Leveringen: " & Convert.ToChar(8364) & " " & dCorrectieLeveringen.ToString("0") & " | Diensten: " & Convert.ToChar(8364) & " " & dCorrectieDiensten.ToString("0") & " | ABC leveringen: " & Convert.ToChar(8364) & " " & dCorrectieLeveringenABC.ToString("0")
        ' Regular totals are shown when there are regular rows, or when there are no corrections
        ' at all. With 3 regular rows and 0 corrections the text is "Aantal icp's: 3". With 3
        ' regular rows and 2 corrections, "(excl correcties)" is added. With 0 regular rows and 2
        ' corrections, the correction totals are shown instead. With 0 and 0, the count 0 is shown
        ' with zero amounts.
        If iAantalICP <> 0 Or iAantalICPCorrecties = 0 Then
            txtInfoICPAantal.Text = IIf(iAantalICPCorrecties = 0, "Aantal icp's: ", "Aantal icp's (excl correcties): ") & iAantalICP.ToString
            txtInfoICPBedragen.Text = sBedragenICP
        ElseIf iAantalICPCorrecties <> 0 Then
            txtInfoICPAantal.Text = "Aantal icp correcties: " & iAantalICPCorrecties.ToString
            txtInfoICPBedragen.Text = sBedragenICPCorrecties
        End If

        ' The tooltip lists whichever of the regular and correction totals are non-zero, then
        ' always ends with the right-click hint.
        Dim sToolTip As String = ""
        If iAantalICP <> 0 Then sToolTip = "Aantal icp's: " & iAantalICP.ToString & Environment.NewLine & sBedragenICP
        If iAantalICPCorrecties <> 0 Then
            If sToolTip <> "" Then sToolTip &= Environment.NewLine
            sToolTip &= "Aantal icp correcties: " & iAantalICPCorrecties.ToString & Environment.NewLine & sBedragenICPCorrecties
        End If
        If sToolTip <> "" Then sToolTip &= Environment.NewLine & Environment.NewLine
        sToolTip &= "Klik met de rechtermuisknop in de lijst voor verschillende opties"
        lvwICP.ToolTip = sToolTip

    End Sub

    ''' <summary>
    ''' Adds the amounts of every row in virtualPMdtICPMeervoudig to the ByRef totals, split by
    ''' IsCorrectie, and counts rows per group. It adds to the values passed in, so callers must
    ''' start from zero. An empty list leaves them untouched.
    ''' </summary>
    Private Sub HaalTotalenICP(ByRef dLeveringen As Double, ByRef dDiensten As Double, ByRef dLeveringenABC As Double, ByRef dCorrectieLeveringen As Double, ByRef dCorrectieDiensten As Double, ByRef dCorrectieLeveringenABC As Double, ByRef iAantal As Long, ByRef iAantalCorrectie As Long)

        If lvwICP.HasItems = False Then Exit Sub

        ' An empty filter string selects all rows.
        Dim rows As DataRow() = virtualPMdtICPMeervoudig.Select("")
        For Each rRow As DataRow In rows
            Dim bIsCorrectie As Boolean = CType(rRow.Item("IsCorrectie"), Boolean)
            Dim sSuppliesAmount As String = rRow.Item("SuppliesAmount").ToString
            Dim sServicesAmount As String = rRow.Item("ServicesAmount").ToString
            Dim sSuppliesABCAmount As String = rRow.Item("SuppliesABCAmount").ToString
            If bIsCorrectie = False Then
                iAantal += 1
                ' Empty or non-numeric amounts are skipped. A row with "abc" as its services
                ' amount still counts as a row but adds nothing to dDiensten.
                If sSuppliesAmount <> "" And IsNumeric(sSuppliesAmount) = True Then dLeveringen += Convert.ToDouble(sSuppliesAmount)
                If sServicesAmount <> "" And IsNumeric(sServicesAmount) = True Then dDiensten += Convert.ToDouble(sServicesAmount)
                If sSuppliesABCAmount <> "" And IsNumeric(sSuppliesABCAmount) = True Then dLeveringenABC += Convert.ToDouble(sSuppliesABCAmount)
            Else
                iAantalCorrectie += 1
                If sSuppliesAmount <> "" And IsNumeric(sSuppliesAmount) = True Then dCorrectieLeveringen += Convert.ToDouble(sSuppliesAmount)
                If sServicesAmount <> "" And IsNumeric(sServicesAmount) = True Then dCorrectieDiensten += Convert.ToDouble(sServicesAmount)
                If sSuppliesABCAmount <> "" And IsNumeric(sSuppliesABCAmount) = True Then dCorrectieLeveringenABC += Convert.ToDouble(sSuppliesABCAmount)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Validates VAT numbers of ICP rows one by one through CheckVat. Each row is updated with the
    ''' result, and a summary of valid, invalid and failed checks is shown at the end. bAlle chooses
    ''' between all rows and only those not yet validated.
    ''' </summary>
    Private Sub CheckMeerdereVat(bAlle As Boolean)

        Dim sMelding As String = ""
        Dim sMeldingValid As String = ""
        Dim sMeldingError As String = ""
        Dim iTeller As Integer = 0
        Dim iTellerValid As Integer = 0
        Dim iTellerInvalid As Integer = 0
        Dim iTellerError As Integer = 0
        ' The wait cursor covers the whole loop, because each row makes a web service call.
        Mouse.OverrideCursor = Cursors.Wait

        Dim sFilter As String = "IsGevalideerd=0"   ' Standaard de niet gevalideerde klanten vatten (opgeslagen in data vanuit default scherm)
        If bAlle = True Then sFilter = ""           ' Alle klanten ter validatie aanbieden (i.v.m. verwisseling nummers bij leveranciers)

        Dim rows As DataRow() = virtualPMdtICPMeervoudig.Select(sFilter)
        For Each row As DataRow In rows

            iTeller += 1
            Dim sVatIdentificationNumber As String = row.Item("VATIdentificationNumberNational").ToString
            Dim sCountryCodeISO As String = row.Item("CountryCodeISOEC").ToString

            Dim sAfnemer As String = ""
            Dim sAfnemerAdres As String = ""
            Dim sFoutmelding As String = ""
            Dim bValide As Boolean = False
            ' A returned value means the service answered. Nothing means the call failed, and
            ' sFoutmelding then holds the reason.
            Dim dCheckDatum As Object = CheckVat(sCountryCodeISO, sVatIdentificationNumber, bValide, sAfnemer, sAfnemerAdres, sFoutmelding, False)

            If dCheckDatum IsNot Nothing Then
                row.Item("IsGevalideerd") = bValide
                ' The customer name from the service replaces the stored one only when it is not
                ' empty or "---".
                If sAfnemer <> "" And sAfnemer <> "---" Then row.Item("Afnemer") = sAfnemer
                If bValide Then
                    iTellerValid += 1
                    ' Only a valid answer stores the returned value as validation date, together
                    ' with the address. An invalid answer clears both and adds the number to the
                    ' list reported as not valid.
                    row.Item("DatumValidatie") = dCheckDatum
                    row.Item("AfnemerAdres") = sAfnemerAdres
                Else
                    iTellerInvalid += 1
                    row.Item("DatumValidatie") = DBNull.Value
                    row.Item("AfnemerAdres") = ""
                    If iTellerInvalid > 1 Then sMeldingValid &= Environment.NewLine
                    sMeldingValid &= sCountryCodeISO & " " & sVatIdentificationNumber
                End If
            Else
                ' Failed calls leave the row unchanged and are listed with their reason, or
                ' "Onbekende fout" when none was given.
                iTellerError += 1
                If iTellerError > 1 Then sMeldingError &= Environment.NewLine
                sMeldingError &= sCountryCodeISO & " " & sVatIdentificationNumber & " - "
                If sFoutmelding = "" Then
                    sMeldingError &= "Onbekende fout"
                Else
                    sMeldingError &= sFoutmelding
                End If
            End If

        Next

        Mouse.OverrideCursor = Nothing

        ' The controls are reloaded because the current row may have been rewritten. The total
        ' counts every processed row, so valid, not valid and failed add up to it. Nothing is
        ' shown when no row matched the filter.
        If iTeller <> 0 Then
            ZetGridWaardenICP()
            sMelding = "Aantal gevalideerd: " & iTeller.ToString & Environment.NewLine
            sMelding &= "Aantal valide: " & iTellerValid.ToString & Environment.NewLine
            sMelding &= "Aantal niet valide: " & iTellerInvalid.ToString & Environment.NewLine
            sMelding &= "Aantal foutmelding: " & iTellerError.ToString
            If iTellerInvalid > 0 Then sMelding &= Environment.NewLine & Environment.NewLine & "De volgende nummers zijn niet valide bevonden:" & Environment.NewLine & sMeldingValid
            If iTellerError > 0 Then sMelding &= Environment.NewLine & Environment.NewLine & "De validatie van de volgende nummers is niet gelukt:" & Environment.NewLine & sMeldingError
            PMmisc.Information(sMelding, Me)
        End If

    End Sub

    ''' <summary>
    ''' Calls the EU checkVat service with a new proxy for each call. It returns the service's
    ''' result value and fills the validity, name and address ByRef outputs. On any exception it
    ''' returns Nothing and fills sFoutmelding. bEnkeleCheck adds the technical message only to
    ''' connection errors.
    ''' </summary>
    Private Function CheckVat(sLandcode As String, sIdentificatienummer As String, ByRef bValide As Boolean, ByRef sAfnemer As String, ByRef sAfnemerAdres As String, ByRef sFoutmelding As String, Optional bEnkeleCheck As Boolean = False) As Object
        Dim checkVatService As New FenriRaOmzetbelasting.eu.europa.ec.checkVatService
        Dim dCheckDatum As Object = Nothing
        Try
            dCheckDatum = checkVatService.checkVat(sLandcode, sIdentificatienummer, bValide, sAfnemer, sAfnemerAdres)
            ' The service's "---" for an unknown name is passed on as an empty name.
            If sAfnemer = "---" Then sAfnemer = ""
        Catch e As WebException
            sFoutmelding = "De validatieserver is niet bereikbaar. Mogelijk heeft u geen actieve internetverbinding."
            If bEnkeleCheck = True Then sFoutmelding &= Environment.NewLine & Environment.NewLine & "Technische melding: " & Environment.NewLine & e.Message
        Catch e As System.Web.Services.Protocols.SoapHeaderException
            Dim sMsg As String = e.Message
            ' Known SOAP fault codes get a Dutch explanation appended to the code. Unknown codes
            ' are passed on unchanged.
            If sMsg = "INVALID_INPUT" Then
                sMsg &= ": Input van onvolledige (BTW + lidstaat) of onjuiste gegevens."
            ElseIf sMsg = "SERVICE_UNAVAILABLE" Then
                sMsg &= ": Dienst niet beschikbaar. Gelieve uw aanvraag later opnieuw in te dienen (d.w.z. dat er een probleem is met het netwerk of de webapplicatie)."
            ElseIf sMsg = "MS_UNAVAILABLE" Then
                sMsg &= ": Dienst lidstaat niet beschikbaar. Gelieve uw aanvraag later opnieuw in te dienen (d.w.z. dat de applicatie in de lidstaat waarvoor u de geldigheid van een BTW-identificatienummer wilt verifiëren, niet beschikbaar is)."
            ElseIf sMsg = "TIMEOUT" Then
                sMsg &= ": Gelieve uw aanvraag later opnieuw in te dienen."
            ElseIf sMsg = "SERVER_BUSY" Then
                sMsg &= ": De dienst kan uw aanvraag niet verwerken. Gelieve uw aanvraag later opnieuw in te dienen."
            End If
            sFoutmelding = sMsg
        Catch e As Exception
            sFoutmelding = e.Message
        End Try
        Return dCheckDatum
    End Function

    Private Sub cmdICPCorrectiePeriode_Click(sender As Object, e As RoutedEventArgs)
        ToonPopupCorrectiePeriode(False)
    End Sub

    ''' <summary>
    ''' Prepares and opens the correction-period popup at the mouse position. It uses the current
    ''' ICP row's Jaar, Tijdvak and Aangifteperiode when all three are set. Otherwise it falls back
    ''' to first-time defaults.
    ''' </summary>
    Private Sub ToonPopupCorrectiePeriode(bEersteKeer As Boolean)

        Dim iJaar As Integer = -1
        Dim iTijdvak As Integer = -1
        Dim iAangifteperiode As Integer = -1

        ' Any empty period column forces first-time defaults, whatever the caller passed.
        If IsDBNull(currentICPDataRow.Item("Jaar")) = True Or IsDBNull(currentICPDataRow.Item("Tijdvak")) = True Or IsDBNull(currentICPDataRow.Item("Aangifteperiode")) = True Then
            bEersteKeer = True
        End If

        If bEersteKeer = True Then
            ' First-time defaults take the period type from the declaration. When the declaration
            ' is in period 1, the year is _opgaafYear minus one, otherwise _opgaafYear itself. The
            ' period is left unselected.
            iTijdvak = CInt(currentOpgaafDataRow.Item("Tijdvak"))
            iAangifteperiode = CInt(currentOpgaafDataRow.Item("Aangifteperiode"))
            If iTijdvak = 1 Then
                iJaar = _opgaafYear - 1
            Else
                iJaar = _opgaafYear
            End If
            iTijdvak = -1
        Else
            iJaar = CInt(currentICPDataRow.Item("Jaar"))
            iTijdvak = CInt(currentICPDataRow.Item("Tijdvak"))
            iAangifteperiode = CInt(currentICPDataRow.Item("Aangifteperiode"))
        End If

        ZetComboItem(cmbPopupCorrectiePeriodeJaar, iJaar.ToString)

        ' Kwartaal is the fallback when Aangifteperiode matches none of the four known types.
        Dim oCheckbox As RadioButton = chkPopupCorrectiePeriodeKwartaal
        If iAangifteperiode = PMspecials.Aangifteperiode.Maand Then
            oCheckbox = chkPopupCorrectiePeriodeMaand
        ElseIf iAangifteperiode = PMspecials.Aangifteperiode.Kwartaal Then
            oCheckbox = chkPopupCorrectiePeriodeKwartaal
        ElseIf iAangifteperiode = PMspecials.Aangifteperiode.Jaar Then
            oCheckbox = chkPopupCorrectiePeriodeJaar
        ElseIf iAangifteperiode = PMspecials.Aangifteperiode.TweeMaands Then
            oCheckbox = chkPopupCorrectiePeriode2Maands
        End If
        ' Unchecking first makes setting IsChecked raise Checked even when the button was already
        ' checked, so the period combo is refilled for this row.
        If oCheckbox.IsChecked Then oCheckbox.IsChecked = False
        oCheckbox.IsChecked = True

        ' Tijdvak is 1-based, so Tijdvak 3 selects index 2. The year type is skipped because its
        ' single item is selected while the combo is filled.
        If iTijdvak <> -1 And chkPopupCorrectiePeriodeJaar.IsChecked = False Then
            cmbPopupCorrectiePeriodeTijdvak.SelectedIndex = iTijdvak - 1
        ElseIf iTijdvak = -1 Then
            cmbPopupCorrectiePeriodeTijdvak.SelectedIndex = -1
        End If

        PopupCorrectiePeriode.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupCorrectiePeriode.IsOpen = True
        PopupCorrectiePeriode.StaysOpen = False

    End Sub

    Private Sub chkPopupCorrectiePeriodeMaand_Checked(sender As Object, e As RoutedEventArgs)
        VulComboTijdvakCorrectiePeriode()
    End Sub

    ''' <summary>
    ''' Refills the period combo from the checked period type. The semicolon-separated value lists
    ''' are split into one item per entry. For the year type, the only item is the year itself, and
    ''' it is then selected.
    ''' </summary>
    Private Sub VulComboTijdvakCorrectiePeriode()

        cmbPopupCorrectiePeriodeTijdvak.Items.Clear()
        Dim sWaarden As String = ""
        Dim iJaar As Integer = 0
        Try
            Dim oComboboxItemJaar As ComboBoxItem = CType(cmbPopupCorrectiePeriodeJaar.SelectedItem, ComboBoxItem)
            If oComboboxItemJaar IsNot Nothing Then iJaar = CInt(oComboboxItemJaar.Content.ToString)
        Catch ex As Exception

        End Try

        ' With no year selected, or a year that is not numeric, the year defaults to _opgaafYear
        ' minus one.
        If iJaar = 0 Then iJaar = _opgaafYear - 1

        If chkPopupCorrectiePeriodeMaand.IsChecked = True Then
            sWaarden = sWaardenMaand
        ElseIf chkPopupCorrectiePeriodeKwartaal.IsChecked = True Then
            sWaarden = sWaardenKwartaal
        ElseIf chkPopupCorrectiePeriodeJaar.IsChecked = True Then
            sWaarden = iJaar.ToString
        ElseIf chkPopupCorrectiePeriode2Maands.IsChecked = True Then
            sWaarden = sWaarden2Maands
        End If
        Dim sList As String() = sWaarden.Split(CChar(";"))
        For i As Integer = 0 To sList.Length - 1
            Dim oComboboxItem As New ComboBoxItem()
            oComboboxItem.Content = sList(i).ToString
            cmbPopupCorrectiePeriodeTijdvak.Items.Add(oComboboxItem)
        Next

        If chkPopupCorrectiePeriodeJaar.IsChecked = True Then ZetComboItem(cmbPopupCorrectiePeriodeTijdvak, iJaar.ToString)

    End Sub

    ''' <summary>
    ''' On a year change, years before 2010 lock the period-type choice to Kwartaal. For the year
    ''' type, the combo is refilled so it holds the new year. The begin and end dates are recomputed
    ''' when a period is selected.
    ''' </summary>
    Private Sub cmbPopupCorrectiePeriodeJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Dim iJaar As Integer = -1
        Try
            Dim oComboboxItemJaar As ComboBoxItem = CType(cmbPopupCorrectiePeriodeJaar.SelectedItem, ComboBoxItem)
            If oComboboxItemJaar IsNot Nothing Then iJaar = CInt(oComboboxItemJaar.Content.ToString)
        Catch ex As Exception

        End Try

        If iJaar <> -1 Then
            stpPopupCorrectiePeriodeAangifteperiode.IsEnabled = True
            If iJaar < 2010 Then
                stpPopupCorrectiePeriodeAangifteperiode.IsEnabled = False
                chkPopupCorrectiePeriodeKwartaal.IsChecked = True   ' Voor het jaar 2010 momenteel als geen kwartalen ondersteund.
            ElseIf chkPopupCorrectiePeriodeJaar.IsChecked = True Then
                VulComboTijdvakCorrectiePeriode()
            End If
            If cmbPopupCorrectiePeriodeTijdvak.SelectedIndex <> -1 Then
                ' The period number is the selected index plus one, so index 0 gives period 1.
                Dim iTijdvak As Integer = cmbPopupCorrectiePeriodeTijdvak.SelectedIndex + 1
                ZetBeginEinddatumPopupCorrectie(iTijdvak, iJaar)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the popup dates from the selected year and period. A missing selection, or a year
    ''' that cannot be read, passes -1, and the dates are then cleared.
    ''' </summary>
    Private Sub cmbPopupCorrectiePeriodeTijdvak_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Dim iJaar As Integer = -1
        Dim iTijdvak As Integer = -1
        Try
            Dim oComboboxItemJaar As ComboBoxItem = CType(cmbPopupCorrectiePeriodeJaar.SelectedItem, ComboBoxItem)
            If oComboboxItemJaar IsNot Nothing Then iJaar = CInt(oComboboxItemJaar.Content.ToString)
            Dim oComboboxItemJaartijdvak As ComboBoxItem = CType(cmbPopupCorrectiePeriodeTijdvak.SelectedItem, ComboBoxItem)
            If oComboboxItemJaartijdvak IsNot Nothing Then iTijdvak = cmbPopupCorrectiePeriodeTijdvak.SelectedIndex + 1 Else iTijdvak = -1
        Catch ex As Exception
            iJaar = -1
            iTijdvak = -1
        End Try

        ZetBeginEinddatumPopupCorrectie(iTijdvak, iJaar)

    End Sub

    ''' <summary>
    ''' Asks PMfuncties.HaalBeginEnEinddatumTijdvak for the begin and end dates of the period, using
    ''' the checked period type. When the year or period is -1, both pickers are set to Nothing.
    ''' With no type checked, the type passed stays 0.
    ''' </summary>
    Private Sub ZetBeginEinddatumPopupCorrectie(iTijdvak As Integer, iJaar As Integer)

        Dim dBegindatum As Object = Nothing
        Dim dEinddatum As Object = Nothing
        If iTijdvak <> -1 And iJaar <> -1 Then
            Dim iTypeTijdvak As Integer = 0
            If chkPopupCorrectiePeriodeMaand.IsChecked = True Then
                iTypeTijdvak = PMspecials.Aangifteperiode.Maand
            ElseIf chkPopupCorrectiePeriodeKwartaal.IsChecked = True Then
                iTypeTijdvak = PMspecials.Aangifteperiode.Kwartaal
            ElseIf chkPopupCorrectiePeriodeJaar.IsChecked = True Then
                iTypeTijdvak = PMspecials.Aangifteperiode.Jaar
            ElseIf chkPopupCorrectiePeriode2Maands.IsChecked = True Then
                iTypeTijdvak = PMspecials.Aangifteperiode.TweeMaands
            End If

            PMfuncties.HaalBeginEnEinddatumTijdvak(iJaar, iTypeTijdvak, iTijdvak, dBegindatum, dEinddatum)
        End If

        txtPopupCorrectiePeriodeBegindatum.SelectedDate = dBegindatum
        txtPopupCorrectiePeriodeEinddatum.SelectedDate = dEinddatum

    End Sub

#End Region
End Class
