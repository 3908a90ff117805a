' Keeps the VAT return form's amount fields consistent and checks the return before it is sent.
' Edits pass through SubTellingAangifte, which may recompute one rate pair (turnover and VAT) and
' then always runs TotaalTellingAangifte. That method sums section 5 and derives the subtotal, the
' amount owed and the remaining debt. All arithmetic goes through HaalWaarde, AlgemeneOpTelling
' and AlgemeneAfTrekking, which work on text so that empty fields stay empty. The ledger-category
' handlers compare ledger totals with the summed returns, while the send and check buttons apply
' field, date and number checks before opening PopupSBR.
Imports BRANODEX
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports FenriRaOmzetbelasting.clsGlobals

Partial Public Class VatReturnWindow
    Inherits Window
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Holds one row per category, identified by its "Categorie" column. Every other column name is
    ''' an element code that maps to a TextBox named "txt" plus that code; cmdVerschillen_Click
    ''' relies on this naming.
    ''' </summary>
    Private PMdtTotalenPerCategorie As DataTable
    ''' <summary>
    ''' Set only while the totals dialog is shown from a double-click, and cleared again after
    ''' ShowDialog returns.
    ''' </summary>
    Private PMfrmTotalen As FenriRaOmzetbelasting.TotalsWindow

    ''' <summary>
    ''' SubTellingAangifte reads this field's Name to decide which rate pair to recompute; when it
    ''' is Nothing, only the totals are recalculated.
    ''' </summary>
    Private currentTextBox As TextBox

    Friend WithEvents txtOpmerking As TextBox
    Friend WithEvents txtBetaald As TextBox
    Friend WithEvents txtSchuld As TextBox
    Friend WithEvents chkInvoerOmzetbelasting As RadioButton
    Friend WithEvents txtTaxedTurnoverSuppliesServicesGeneralTariff As TextBox
    Friend WithEvents txtAangifteEinddatum As BRANODEX.DatePicker
    Friend WithEvents txtDateTimeCreation As TextBox
    Friend WithEvents tabVerzender As TabItem
    Friend WithEvents txtTaxConsultantNumber As TextBox


#Region "Totaal grootboek versus totaal aangiftes"

    ''' <summary>
    ''' Works only in the ledger category. It shows the ledger amount next to the return and
    ''' supplement totals in a modal dialog, then writes the (possibly edited) ledger amount from
    ''' the dialog back into this field.
    ''' </summary>
    Private Sub txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        Dim txt As TextBox = CType(sender, TextBox)

        If iActieveCategorie <> ECategorie.Grootboek Then Exit Sub

        ' The element code is the control name without its three-character "txt" prefix, the same
        ' convention cmdVerschillen_Click uses in reverse.
        Dim sElement As String = txt.Name.Substring(3)
        Dim sOmschrijving As String = HaalOmschrijvingVanElement(sElement)

        ' The 5c subtotal has no element description of its own, so it gets a fixed title instead
        ' of an empty one.
        If sOmschrijving = "" And txt.Name = txtSubtotaal5c.Name Then
            sOmschrijving = "Subtotaal"
        End If

        PMfrmTotalen = New FenriRaOmzetbelasting.TotalsWindow

        With PMfrmTotalen
            .txtInfoTotalenTitel.Text = sOmschrijving
            .txtTotalenAangiftes.Text = sTotalenBedragAangiftes
            .txtTotalenGrootboek.Text = txt.Text
            ' Difference is ledger minus returns. For example, a ledger of 1200 against returns of
            ' 1000 gives "200"; if both are blank the difference stays "".
            .txtTotalenVerschil.Text = AlgemeneAfTrekking(txt.Text, sTotalenBedragAangiftes)
            .txtTotalenSuppleties.Text = sTotalenBedragSuppleties
            ' style toevoegen
            Dim iStyle As System.Windows.Style
            ' Copying the field's style lets the dialog's ledger box look like the field it came
            ' from.
            iStyle = txt.Style
            PMfrmTotalen.txtTotalenGrootboek.Style = iStyle
        End With

        ' Dims this window while the modal dialog is open, and restores full opacity after
        ' ShowDialog returns.
        Me.Opacity = 0.8

        PMfrmTotalen.ShowDialog()

        Me.Opacity = 1

        ' Reading back after the dialog closes means a value changed in the dialog replaces the
        ' ledger amount here.
        txt.Text = PMfrmTotalen.txtTotalenGrootboek.Text
        txt.Focus()
        txt.Select(0, 0)

        PMfrmTotalen = Nothing

    End Sub

    ''' <summary>
    ''' Compares each ledger field with the summed returns and, if any amount differs, opens a text
    ''' report of every compared element. With no table, or more than two category rows, it exits
    ''' without a message.
    ''' </summary>
    Private Sub cmdVerschillen_Click(sender As Object, e As RoutedEventArgs)

        If PMdtTotalenPerCategorie Is Nothing Then Exit Sub
        If PMdtTotalenPerCategorie.Rows.Count > 2 Then Exit Sub

        Dim sVerschil As String

        Select Case PMdtTotalenPerCategorie.Rows.Count

            Case 0
                PMmisc.Information("Er zijn geen gegevens aanwezig van de categorieën 'Aangifte' en 'Suppletie aangifte'.", Me)
                Exit Sub

            Case Else

                ' Select("") returns every row. If two rows share a category, the later one wins
                ' in the loop below.
                Dim DataRowen As DataRow() = PMdtTotalenPerCategorie.Select("")

                Dim draAangifte As DataRow = Nothing
                Dim draSuppletie As DataRow = Nothing

                For Each Row As DataRow In DataRowen

                    Select Case CInt(Row.Item("Categorie"))

                        Case ECategorie.Aangifte
                            draAangifte = Row

                        Case ECategorie.Suppletie
                            draSuppletie = Row

                    End Select

                Next

                Dim hashCodeNumeric As Hashtable = Nothing
                Dim hashCodeAlfanumeric As String = ""

                Dim bIsBoverschot As Boolean = False

                ' Columns are visited in table order. Paid and debt are therefore listed only when
                ' they come after the first column that already showed a difference.
                For Each column As DataColumn In PMdtTotalenPerCategorie.Columns

                    Dim sCode As String = column.ColumnName
                    Dim txt As TextBox = Nothing

                    ' FindName gives Nothing when no element has that name. A matching element
                    ' that is not a TextBox makes CType throw, and the empty Catch turns that into
                    ' a skip.
                    Try
                        txt = CType(Me.FindName("txt" & sCode), TextBox)
                    Catch ex As Exception

                    End Try

                    If txt Is Nothing Then Continue For

                    If txt.Name = txtBetaald.Name Or txt.Name = txtSchuld.Name Then
                        If Not bIsBoverschot Then
                            Continue For
                        Else
                            ' Zodra duidelijk is dat er een verschil omtrent bedragen is, dan worden alle rijen getoond
                        End If
                    End If

                    ' The small-entrepreneur reduction is compared only for periods before 2022.
                    If IsObVoor2022 Then
                        'OK
                    Else
                        If txt.Name = txtSmallEntrepreneurProvisionReduction.Name Then
                            Continue For
                        End If
                    End If

                    ' Before 2015 the old/new total fields are left out; from 2015 on the estimate
                    ' fields are left out instead.
                    If IsObVoor2015 Then
                        If txt.Name = txtValueAddedTaxAmountTotalNew.Name Or txt.Name = txtValueAddedTaxAmountTotalOld.Name Then
                            Continue For
                        End If
                    Else
                        If txt.Name = txtEstimateFromPreviousReturns.Name Or txt.Name = txtEstimateOnThisReturn.Name Then
                            Continue For
                        End If
                    End If

                    Dim sTotaal As String = ""
                    Dim sPerSuppleties As String = ""
                    Dim sGrootboekTotaal As String = ""

                    If Not draAangifte Is Nothing Then
                        If Not draAangifte(sCode) Is System.DBNull.Value Then
                            sTotaal = draAangifte(sCode).ToString
                        End If
                    End If

                    If Not draSuppletie Is Nothing Then
                        If Not draSuppletie(sCode) Is System.DBNull.Value Then
                            sPerSuppleties = draSuppletie(sCode).ToString
                        End If
                    End If

                    sGrootboekTotaal = txt.Text

                    ' Non-empty text that is not numeric is skipped entirely: it is not compared
                    ' and not included in the report.
                    If sGrootboekTotaal <> "" And Not IsNumeric(sGrootboekTotaal) Then

                        ' do nothing

                    Else

                        ' The difference is measured against the return total only; supplement
                        ' amounts are reported but not subtracted. AlgemeneAfTrekking returns ""
                        ' only when both inputs are blank.
                        sVerschil = AlgemeneAfTrekking(sGrootboekTotaal, sTotaal)

                        If sVerschil <> "" And sVerschil <> "0" Then
                            bIsBoverschot = True
                        End If

                        If hashCodeNumeric Is Nothing Then
                            hashCodeNumeric = New Hashtable
                        End If
                        If sGrootboekTotaal <> "" Then
                            hashCodeNumeric.Add(sCode, CLng(sGrootboekTotaal))
                        End If

                        Dim sOmschrijving As String = HaalOmschrijvingVanElement(sCode)

                        hashCodeAlfanumeric &= "Omschrijving" & vbTab & sOmschrijving & System.Environment.NewLine
                        hashCodeAlfanumeric &= "Code" & vbTab & vbTab & sCode & System.Environment.NewLine
                        hashCodeAlfanumeric &= "Aangiftes" & vbTab & vbTab & sTotaal & System.Environment.NewLine
                        hashCodeAlfanumeric &= "Grootboek" & vbTab & vbTab & sGrootboekTotaal & System.Environment.NewLine
                        hashCodeAlfanumeric &= "Verschil" & vbTab & vbTab & sVerschil & System.Environment.NewLine
                        hashCodeAlfanumeric &= "Suppleties" & vbTab & vbTab & sPerSuppleties & System.Environment.NewLine
                        hashCodeAlfanumeric &= System.Environment.NewLine

                    End If

                Next

                If Not bIsBoverschot Then
                    PMmisc.Information("Er zijn geen relevante verschillen geconstateerd tussen de cumulatieve grootboek gegevens en het totaal van de aangiftes.", Me)
                    Exit Sub
                End If

                ' The heading is prepended only once the whole report is built, so an analysis
                ' with no differences never produces text.
                hashCodeAlfanumeric = "De volgende analyse is uitgevoerd:" & System.Environment.NewLine & System.Environment.NewLine & hashCodeAlfanumeric

                ' The confirmation message is shown only when opening the temporary file reports
                ' success.
                If PMfuncties.OpenTempBestandInKladblak(hashCodeAlfanumeric) Then
                    PMmisc.Information("Voor het gemak is er een bestand geopend met alle gegevens, zodat u eventueel eenvoudig waarden kunt overnemen in een suppletie aangifte.", Me)
                End If

        End Select

    End Sub
#End Region

#Region "Subtotaal 5c"

    ''' <summary>
    ''' Converts field text to a number. Blank or non-numeric text counts as 0, so for example "abc"
    ''' adds nothing to a sum.
    ''' </summary>
    Private Function HaalWaarde(ByVal sWaarde As String) As Double


        If sWaarde = "" Or Not IsNumeric(sWaarde) Then
            HaalWaarde = 0
        Else
            HaalWaarde = CDbl(sWaarde)
        End If

    End Function
    ''' <summary>
    ''' Adds up to fifteen text amounts and returns the result as text. It returns "" only when
    ''' every argument is blank; otherwise blanks and non-numeric values count as 0. For example,
    ''' ("10", "abc", "5") gives "15".
    ''' </summary>
    Private Function AlgemeneOpTelling(ByVal sWaarde1 As String, _
                                       ByVal sWaarde2 As String, _
                                       Optional ByVal sWaarde3 As String = "", _
                                       Optional ByVal sWaarde4 As String = "", _
                                       Optional ByVal sWaarde5 As String = "", _
                                       Optional ByVal sWaarde6 As String = "", _
                                       Optional ByVal sWaarde7 As String = "", _
                                       Optional ByVal sWaarde8 As String = "", _
                                       Optional ByVal sWaarde9 As String = "", _
                                       Optional ByVal sWaarde10 As String = "", _
                                       Optional ByVal sWaarde11 As String = "", _
                                       Optional ByVal sWaarde12 As String = "", _
                                       Optional ByVal sWaarde13 As String = "", _
                                       Optional ByVal sWaarde14 As String = "", _
                                       Optional ByVal sWaarde15 As String = "") As String

        Dim sValues As String
        ' The values are joined with "|" and split again so that all fifteen parameters can be
        ' handled in a single loop.
        sValues = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5 & "|" & _
                  sWaarde6 & "|" & sWaarde7 & "|" & sWaarde8 & "|" & sWaarde9 & "|" & sWaarde10 & "|" & _
                  sWaarde11 & "|" & sWaarde12 & "|" & sWaarde13 & "|" & sWaarde14 & "|" & sWaarde15

        If sValues.Replace("|", "") = "" Then
            AlgemeneOpTelling = ""
            Exit Function
        End If

        Dim aValues() As String = sValues.Split(Char.Parse("|"))

        Dim dTotaal As Double = 0

        For iWaarde As Integer = 0 To aValues.Length - 1
            Dim sValue As String = aValues(iWaarde).ToString

            If sValue = "" Then
                'Do nothing
            Else
                dTotaal = dTotaal + HaalWaarde(sValue)
            End If
        Next

        AlgemeneOpTelling = dTotaal.ToString

    End Function
    ''' <summary>
    ''' Subtracts the second to fifth amounts from the first. A blank first value counts as 0, so
    ''' ("", "30") gives "-30" and ("100", "30") gives "70". It returns "" only when all arguments
    ''' are blank.
    ''' </summary>
    Private Function AlgemeneAfTrekking(ByVal sWaarde1 As String, _
                                         ByVal sWaarde2 As String, _
                                         Optional ByVal sWaarde3 As String = "", _
                                         Optional ByVal sWaarde4 As String = "", _
                                         Optional ByVal sWaarde5 As String = "") As String

        Dim sValues As String
        sValues = sWaarde1 & "|" & sWaarde2 & "|" & sWaarde3 & "|" & sWaarde4 & "|" & sWaarde5

        If sValues.Replace("|", "") = "" Then
            AlgemeneAfTrekking = ""
            Exit Function
        End If

        Dim aValues() As String = sValues.Split(Char.Parse("|"))

        Dim dTotaal As Double = HaalWaarde(aValues(0).ToString)

        For iWaarde As Integer = 1 To aValues.Length - 1
            Dim sValue As String = aValues(iWaarde).ToString

            If sValue = "" Then
                'Do nothing
            Else
                dTotaal = dTotaal - HaalWaarde(sValue)
            End If
        Next

        AlgemeneAfTrekking = dTotaal.ToString

    End Function

    ''' <summary>
    ''' Keeps the general-rate turnover and VAT in step, in the direction chosen by
    ''' chkInvoerOmzetbelasting. When b19en21 is set it does nothing, which is why
    ''' cmdNaarVerzenden_Click then requires both fields to be filled in by hand.
    ''' </summary>
    Private Sub AlgemeenTariefTelling()

        Dim sWaarde As String = ""
        Dim sWaardeOpposite As String = ""
        Dim dWaarde As Double = 0

        If b19en21 Then
            Exit Sub
        End If

        ' When VAT is the input, turnover is derived by dividing by iAlgemeenTarief and rounding
        ' away from zero. For example, with a factor of 0.25, a VAT of 250 gives a turnover of
        ' 1000 and 250.2 gives 1001. A blank VAT clears the turnover.
        If chkInvoerOmzetbelasting.IsChecked Then

            sWaardeOpposite = txtValueAddedTaxSuppliesServicesGeneralTariff.Text

            If sWaardeOpposite <> "" Then
                dWaarde = HaalWaarde(sWaardeOpposite)
                If dWaarde < 0 Then
                    sWaarde = Format(System.Math.Floor(dWaarde / iAlgemeenTarief), "0")
                Else
                    sWaarde = Format(System.Math.Ceiling(dWaarde / iAlgemeenTarief), "0")
                End If
            End If
            txtTaxedTurnoverSuppliesServicesGeneralTariff.Text = sWaarde
        Else
            ' When turnover is the input, VAT is derived by multiplying by iAlgemeenTarief and
            ' truncating toward zero. With a factor of 0.25, a turnover of 1003 gives
            ' Floor(250.75) = 250 and -1003 gives -250. A blank turnover clears the VAT.
            sWaarde = txtTaxedTurnoverSuppliesServicesGeneralTariff.Text
            If sWaarde <> "" Then
                dWaarde = HaalWaarde(sWaarde)
                If dWaarde < 0 Then
                    sWaardeOpposite = Format(System.Math.Ceiling(dWaarde * iAlgemeenTarief), "0")
                Else
                    sWaardeOpposite = Format(System.Math.Floor(dWaarde * iAlgemeenTarief), "0")
                End If
            End If
            txtValueAddedTaxSuppliesServicesGeneralTariff.Text = sWaardeOpposite
        End If
    End Sub
    ''' <summary>
    ''' Same two-way derivation as AlgemeenTariefTelling, but for the reduced rate using
    ''' iGereduceerdTarief. It is skipped entirely when b6en9 is set.
    ''' </summary>
    Private Sub GereduceerdTariefTelling()

        Dim sWaarde As String = ""
        Dim sWaardeOpposite As String = ""
        Dim dWaarde As Double = 0

        If b6en9 Then
            Exit Sub
        End If

        If chkInvoerOmzetbelasting.IsChecked Then
            sWaardeOpposite = txtValueAddedTaxSuppliesServicesReducedTariff.Text
            If sWaardeOpposite <> "" Then
                dWaarde = HaalWaarde(sWaardeOpposite)
                If dWaarde < 0 Then
                    sWaarde = Format(System.Math.Floor(dWaarde / iGereduceerdTarief), "0")
                Else
                    sWaarde = Format(System.Math.Ceiling(dWaarde / iGereduceerdTarief), "0")
                End If
            End If
            txtTaxedTurnoverSuppliesServicesReducedTariff.Text = sWaarde
        Else
            sWaarde = txtTaxedTurnoverSuppliesServicesReducedTariff.Text

            If sWaarde <> "" Then
                dWaarde = HaalWaarde(sWaarde)
                If dWaarde < 0 Then
                    sWaardeOpposite = Format(System.Math.Ceiling(dWaarde * iGereduceerdTarief), "0")
                Else
                    sWaardeOpposite = Format(System.Math.Floor(dWaarde * iGereduceerdTarief), "0")
                End If
            End If
            txtValueAddedTaxSuppliesServicesReducedTariff.Text = sWaardeOpposite
        End If
    End Sub

    ''' <summary>
    ''' Recalculates section 5 from the individual VAT fields; it does nothing once the return has
    ''' been sent. Pass True to recompute both rate pairs first, which is needed when the input
    ''' direction or the rates may have changed.
    ''' </summary>
    Private Sub TotaalTellingAangifte(Optional ByVal bTelOokAlleSubTellingen As Boolean = False)
        If bVerzonden Then Exit Sub

        If bTelOokAlleSubTellingen Then
            AlgemeenTariefTelling()
            GereduceerdTariefTelling()
        End If

        txtValueAddedTaxOwed.Text = AlgemeneOpTelling(txtValueAddedTaxSuppliesServicesGeneralTariff.Text, _
                                                      txtValueAddedTaxSuppliesServicesReducedTariff.Text, _
                                                      txtValueAddedTaxSuppliesServicesOtherRates.Text, _
                                                      txtValueAddedTaxPrivateUse.Text, _
                                                      txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.Text, _
                                                      txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.Text, _
                                                      txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.Text)

        ' Total VAT owed is forced to "0" rather than blank so that the subtotal below always has
        ' a first operand.
        If txtValueAddedTaxOwed.Text = "" Then txtValueAddedTaxOwed.Text = "0"

        ' Example: 5a of 1000 minus input tax of 300 gives a subtotal of "700".
        txtSubtotaal5c.Text = AlgemeneAfTrekking(txtValueAddedTaxOwed.Text, txtValueAddedTaxOnInput.Text)

        ' For a supplement, the new total is the subtotal minus the reduction minus the previous
        ' estimate plus this estimate, and the amount payable is that new total minus the old
        ' total. For example, 700 - 0 - 100 + 50 = 650 new, minus 600 old, leaves 50.
        If IsSuppletieSbr Then
            txtValueAddedTaxAmountTotalNew.Text = (HaalWaarde(txtSubtotaal5c.Text) - HaalWaarde(txtSmallEntrepreneurProvisionReduction.Text) - HaalWaarde(txtEstimateFromPreviousReturns.Text) + HaalWaarde(txtEstimateOnThisReturn.Text)).ToString
            txtValueAddedTaxOwedToBePaidBack.Text = (HaalWaarde(txtValueAddedTaxAmountTotalNew.Text) - HaalWaarde(txtValueAddedTaxAmountTotalOld.Text)).ToString
        Else
            txtValueAddedTaxOwedToBePaidBack.Text = (HaalWaarde(txtSubtotaal5c.Text) - HaalWaarde(txtSmallEntrepreneurProvisionReduction.Text) - HaalWaarde(txtEstimateFromPreviousReturns.Text) + HaalWaarde(txtEstimateOnThisReturn.Text)).ToString
        End If

        ' The debt calculation must run last because it reads the amount payable set just above.
        ZetLabel5g()
        SchuldTellingAangifte()

    End Sub
#End Region

#Region "Schuld"
    Private Sub SchuldTellingAangifte()
        ' Debt is the amount payable minus the amount already paid. For example, 650 minus 400
        ' paid gives "250"; if both fields are blank the debt stays blank.
        txtSchuld.Text = AlgemeneAfTrekking(txtValueAddedTaxOwedToBePaidBack.Text, txtBetaald.Text)
    End Sub
#End Region

    ''' <summary>
    ''' Entry point after a field edit: it recomputes only the rate pair the edited field belongs
    ''' to, then the totals.
    ''' </summary>
    Private Sub SubTellingAangifte()

        If bVerzonden Then Exit Sub

        Dim sElement As String = ""
        ' When currentTextBox is Nothing the exception is swallowed and sElement stays "", so no
        ' Case matches and only the totals are recomputed.
        Try
            sElement = currentTextBox.Name
        Catch ex As Exception

        End Try

        Select Case sElement

            Case txtTaxedTurnoverSuppliesServicesGeneralTariff.Name, txtValueAddedTaxSuppliesServicesGeneralTariff.Name
                AlgemeenTariefTelling()

            Case txtTaxedTurnoverSuppliesServicesReducedTariff.Name, txtValueAddedTaxSuppliesServicesReducedTariff.Name
                GereduceerdTariefTelling() ' & 1b

        End Select

        TotaalTellingAangifte()

    End Sub

#Region "Opmerking"
    ''' <summary>
    ''' Stamps the note with the staff ID and the current time when it gains focus, and places the
    ''' caret just after that header. It saves both the original text and the stamped text so that
    ''' LostKeyboardFocus can tell whether anything was typed.
    ''' </summary>
    Private Sub txtOpmerking_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        sOpmerkingOud = txtOpmerking.Text
        Dim sHeader As String = "Door " & Application.PersoneelsID & " d.d. " & Format(Date.Now, "d-M-yyyy HH:mm") & ":"
        Dim iLengthHeader As Integer = sHeader.Length + 1
        If txtOpmerking.Text = "" Then
            txtOpmerking.Text = sHeader & System.Environment.NewLine
        Else
            txtOpmerking.Text = sHeader & System.Environment.NewLine & System.Environment.NewLine & System.Environment.NewLine & txtOpmerking.Text
        End If

        txtOpmerking.SelectionStart = iLengthHeader
        sOpmerkingNieuw = txtOpmerking.Text
    End Sub
    Private Sub txtOpmerking_LostKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        ' If nothing was typed after the header was added, the original note is restored, so
        ' merely passing through the field does not pile up empty headers.
        If txtOpmerking.Text = sOpmerkingNieuw Then
            txtOpmerking.Text = sOpmerkingOud
        End If
    End Sub

#End Region

#Region "Knop voor SBR"
    ''' <summary>
    ''' Runs the checks that must pass before the send popup may open, in this order: both values of
    ''' a split-rate pair, the required section 5 amounts, an end date in the past, and the sending
    ''' deadline. The first failing check shows its message and stops.
    ''' </summary>
    Private Sub cmdNaarVerzenden_Click(sender As Object, e As RoutedEventArgs)

        ' When two general rates apply, automatic derivation is switched off, so a turnover
        ' without its VAT (or the reverse) must be refused here.
        If (b19en21 And txtTaxedTurnoverSuppliesServicesGeneralTariff.Text = "" And txtValueAddedTaxSuppliesServicesGeneralTariff.Text <> "") _
        Or (b19en21 And txtValueAddedTaxSuppliesServicesGeneralTariff.Text = "" And txtTaxedTurnoverSuppliesServicesGeneralTariff.Text <> "") Then
            PMmisc.Information("Er ontbreekt een waarde bij het algemene/hoge tarief (1a). Als gevolg van twee geldende tarieven in deze aangifteperiode (19% en 21%), dienen zowel de omzet als de omzetbelasting handmatig ingevuld te worden. Wijzig dit eerst.", Me)
            Exit Sub
        End If

        ' And binds more tightly than Or, so this reads as two complete alternatives, each of
        ' which requires b6en9 to be set.
        If b6en9 And txtTaxedTurnoverSuppliesServicesReducedTariff.Text = "" And txtValueAddedTaxSuppliesServicesReducedTariff.Text <> "" Or _
           b6en9 And txtValueAddedTaxSuppliesServicesReducedTariff.Text = "" And txtTaxedTurnoverSuppliesServicesReducedTariff.Text <> "" Then
            PMmisc.Information("Er ontbreekt een waarde bij het verlaagde tarief (1b). Als gevolg van twee geldende tarieven in deze aangifteperiode (6% en 9%), dienen zowel de omzet als de omzetbelasting handmatig ingevuld te worden. Wijzig dit eerst.", Me)
            Exit Sub
        End If

        Dim sMessageErrorEmptyReturn As String = ""

        If IsSuppletieSbr Then
            If txtValueAddedTaxOwed.Text = "" Or txtValueAddedTaxAmountTotalNew.Text = "" Or txtValueAddedTaxAmountTotalOld.Text = "" Then
                sMessageErrorEmptyReturn = "De suppletie aangifte bevat geen bedragen (5a, 5e, 5f en 5g zijn verplicht). Wijzig dit eerst."
            End If
        Else
            If txtValueAddedTaxOwed.Text = "" Then
                sMessageErrorEmptyReturn = "De aangifte bevat geen bedragen (5a en 5g zijn verplicht). Wijzig dit eerst."
            End If
        End If

        If sMessageErrorEmptyReturn <> "" Then
            PMmisc.Information(sMessageErrorEmptyReturn, Me)
            Exit Sub
        End If

        ' An end date equal to today is refused as well, not only dates later than today.
        If txtAangifteEinddatum.SelectedDate >= Date.Today Then
            PMmisc.Information("De einddatum van de aangifteperiode mag niet in de toekomst liggen. " & _
                               "U kunt nog geen " & IIf(iActieveCategorie = ECategorie.Suppletie, "suppletie ", "") & "aangifte doen voor deze periode.", Me)
            Exit Sub
        End If

        If Not PMfuncties.IsUitersteVerzendDatumGeldig(IIf(IsSuppletieSbr, sBerichtsoortSuppletie, sBerichtsoortOmzetbelasting), iAangifteJaar) Then
            PMmisc.Information("De uiterste datum om het SBR bericht te verzenden is verstreken. " & _
                               "U kunt geen " & IIf(iActieveCategorie = ECategorie.Suppletie, "suppletie ", "") & "aangifte meer doen voor deze periode.", Me)
            Exit Sub
        End If

        ' StaysOpen False lets the popup close when the user clicks outside it.
        PopupSBR.Placement = Primitives.PlacementMode.Center
        PopupSBR.IsOpen = True
        PopupSBR.StaysOpen = False

        ' Records the creation moment as 12 digits: year, month, day, hour and minute, with no
        ' separators.
        txtDateTimeCreation.Text = Format(Now, "yyyyMMddHHmm")

        tabAlgemeneGegevens.Focus()

    End Sub
    ''' <summary>
    ''' Does nothing when no return is active. After a passing check, StaysOpen is temporarily True
    ''' so the popup stays open while the confirmation message is shown.
    ''' </summary>
    Private Sub cmdControleren_Click(sender As Object, e As RoutedEventArgs)
        If iActieveAangifte = 0 Then Exit Sub

        If Controleren() Then
            PopupSBR.StaysOpen = True

            PMmisc.Information("De " & IIf(iActieveCategorie = ECategorie.Suppletie, "suppletie ", "") & "aangifte is gecontroleerd en goed bevonden. U kunt nu eventueel een SBR aanlevering aanmaken in BRANODEX-SBR Manager middels de knop 'Aanmaken SBR'.", Me)

            PopupSBR.StaysOpen = False

        End If

    End Sub

    ''' <summary>
    ''' Stops at the first failing check and focuses the tab holding the faulty field. The VAT
    ''' number is checked first, then the tax consultant number, then the export data.
    ''' </summary>
    Private Function Controleren() As Boolean

        If Not CheckOmzetbelastingnummer(txtAangifteOmzetbelastingnummer) Then
            tabAlgemeneGegevens.Focus()
            Controleren = False
            Exit Function
        End If

        If Not CheckBeconnummer(txtTaxConsultantNumber) Then
            tabVerzender.Focus()
            Controleren = False
            Exit Function
        End If

        If Not CheckDataVoorExport() Then
            Controleren = False
            Exit Function
        End If

        Controleren = True

    End Function
    ''' <summary>
    ''' Warns when the VAT number differs from the one on the most recently sent return for this
    ''' relation, and lets the user continue only by answering Yes. Ties on send date are resolved
    ''' by the highest ID.
    ''' </summary>
    Private Function ControleerAfwijkingenInOmzetbelastingnummers() As Boolean

        Dim sOmzetbelastingnummerHuidig = txtAangifteOmzetbelastingnummer.Text
        Dim sOmzetbelastingnummerVorige As String = ""

        ' Any database error leaves the previous number blank, which means no warning is shown and
        ' the function returns True.
        Try

            Dim sSQL As String
            sSQL = "SELECT Omzetbelastingnummer FROM tblOmzetbelasting WHERE Verzonden=1 AND RelatieID=" & pub_iRelatieID & " ORDER BY DatumVerzonden DESC, ID DESC"

            Dim dtrResultSet As DataRow
            dtrResultSet = PMdb.GetRecord(sSQL)

            If Not dtrResultSet Is Nothing Then
                sOmzetbelastingnummerVorige = dtrResultSet.Item("Omzetbelastingnummer").ToString
            End If

        Catch ex As Exception

        End Try

        Dim sAfwijking As String = ""

        ' No warning is given when there is no earlier sent return to compare with.
        If sOmzetbelastingnummerVorige <> "" And _
           sOmzetbelastingnummerVorige <> sOmzetbelastingnummerHuidig Then

            sAfwijking &= "Het omzetbelastingnummer dat u heeft ingevuld wijkt af van het vorige gebruikte nummer." & System.Environment.NewLine & _
                          System.Environment.NewLine & _
                          "Huidige: " & sOmzetbelastingnummerHuidig & System.Environment.NewLine & _
                          "Vorige: " & sOmzetbelastingnummerVorige & System.Environment.NewLine & _
                          System.Environment.NewLine

        End If

        If sAfwijking <> "" Then
            sAfwijking = "Let op!" & System.Environment.NewLine & System.Environment.NewLine & sAfwijking & "Weet u zeker dat u door wilt gaan?"

            Dim button As MessageBoxButton = MessageBoxButton.YesNoCancel

            ' The popup is kept open while the question is asked, then allowed to close on an
            ' outside click again.
            PopupSBR.StaysOpen = True

            Dim antwoord As MessageBoxResult = PMmisc.Question(sAfwijking, button, Me)

            PopupSBR.StaysOpen = False

            ' Both No and Cancel stop the process; only Yes continues.
            If antwoord <> MessageBoxResult.Yes Then
                Return False
            End If

        End If

        Return True

    End Function


#End Region
End Class
