' Loads the active VAT return record into the window's text boxes, keeping a copy of every loaded
' value in a matching pub_ field, and then derives the screen's state from it. VulAangifte is the
' entry point: it reads the row by ID, fills the boxes through HaalEnZetWaardeUitDatarow, then
' calls ZichtbaarheidAangifteVerzenden, ZetLabelsAangifte and ZetStylesKeuzeInvoer in that order.
' The window is driven by shared state: iActieveAangifte, iActieveCategorie, iAangifteJaar,
' bVerzonden and the IsObVoor2015, IsObVoor2022 and IsSuppletieSbr flags. For a single return it
' also builds a message reference and a 16-digit payment reference. For the other category it
' loads per-category yearly totals instead.
Imports System.ComponentModel
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Public Class VatReturnWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Fills every field of the return whose ID is iActieveAangifte. Each box is filled first and
    ''' its value is then copied into the pub_ field of the same name, so the two always start out
    ''' equal.
    ''' </summary>
    Private Sub VulAangifte()
        ' The row is fetched by iActieveAangifte alone. Every later step reads from dRowVraag, so
        ' this row must exist.
        Dim dRowVraag As DataRow = PMdb.GetRecord("SELECT * FROM tblOmzetbelasting WHERE ID=" & iActieveAangifte)
        'Actief hetdatarow en alle gerelateerde velden vullen
        Dim s As String = ""
        ' The column name comes from the text box's own name, so renaming a box also changes which
        ' column it reads.
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTaxedTurnoverSuppliesServicesGeneralTariff)
        pub_TaxedTurnoverSuppliesServicesGeneralTariff = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxSuppliesServicesGeneralTariff)
        pub_ValueAddedTaxSuppliesServicesGeneralTariff = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTaxedTurnoverSuppliesServicesReducedTariff)
        pub_TaxedTurnoverSuppliesServicesReducedTariff = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxSuppliesServicesReducedTariff)
        pub_ValueAddedTaxSuppliesServicesReducedTariff = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTaxedTurnoverSuppliesServicesOtherRates)
        pub_TaxedTurnoverSuppliesServicesOtherRates = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxSuppliesServicesOtherRates)
        pub_ValueAddedTaxSuppliesServicesOtherRates = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTaxedTurnoverPrivateUse)
        pub_TaxedTurnoverPrivateUse = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxPrivateUse)
        pub_ValueAddedTaxPrivateUse = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtSuppliesServicesNotTaxed)
        pub_SuppliesServicesNotTaxed = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred)
        pub_TurnoverSuppliesServicesByWhichVATTaxationIsTransferred = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred)
        pub_ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtSuppliesToCountriesOutsideTheEC)
        pub_SuppliesToCountriesOutsideTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtSuppliesToCountriesWithinTheEC)
        pub_SuppliesToCountriesWithinTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtInstallationDistanceSalesWithinTheEC)
        pub_InstallationDistanceSalesWithinTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC)
        pub_TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC)
        pub_ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC)
        pub_TurnoverFromTaxedSuppliesFromCountriesWithinTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC)
        pub_ValueAddedTaxOnSuppliesFromCountriesWithinTheEC = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxOwed)
        pub_ValueAddedTaxOwed = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxOnInput)
        pub_ValueAddedTaxOnInput = s
        ' Box 5d is only loaded for years before 2022. Otherwise both the box and its pub_ copy
        ' are blanked, so a stored value never reaches the screen or the totals.
        If IsObVoor2022 Then
            s = HaalEnZetWaardeUitDatarow(dRowVraag, txtSmallEntrepreneurProvisionReduction)
            pub_SmallEntrepreneurProvisionReduction = s
        Else
            txtSmallEntrepreneurProvisionReduction.Text = ""
            pub_SmallEntrepreneurProvisionReduction = ""
        End If
        ' The two estimate fields (5e/5f) only exist before 2015. From 2015 on they are cleared in
        ' both places, in the same way as 5d above.
        If IsObVoor2015 Then
            s = HaalEnZetWaardeUitDatarow(dRowVraag, txtEstimateFromPreviousReturns)
            pub_EstimateFromPreviousReturns = s
            s = HaalEnZetWaardeUitDatarow(dRowVraag, txtEstimateOnThisReturn)
            pub_EstimateOnThisReturn = s
        Else
            txtEstimateFromPreviousReturns.Text = ""
            pub_EstimateFromPreviousReturns = ""
            txtEstimateOnThisReturn.Text = ""
            pub_EstimateOnThisReturn = ""
        End If
        ' For an SBR supplement the same screen slots hold the new and old totals. For any other
        ' return they are emptied.
        If IsSuppletieSbr Then
            s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxAmountTotalNew)
            pub_ValueAddedTaxAmountTotalNew = s
            s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxAmountTotalOld)
            pub_ValueAddedTaxAmountTotalOld = s
        Else
            txtValueAddedTaxAmountTotalNew.Text = ""
            pub_ValueAddedTaxAmountTotalNew = ""
            txtValueAddedTaxAmountTotalOld.Text = ""
            pub_ValueAddedTaxAmountTotalOld = ""
        End If
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtValueAddedTaxOwedToBePaidBack)
        pub_ValueAddedTaxOwedToBePaidBack = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtLaatsteFactuur)
        pub_LaatsteFactuur = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtBetaald)
        pub_Betaald = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtOpmerking)
        pub_Opmerking = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtSubtotaal5c)
        pub_Subtotaal5c = s
        s = HaalEnZetWaardeUitDatarow(dRowVraag, txtSchuld)
        pub_Schuld = s
        ' A null payment date clears the picker and stores an empty string. Otherwise the pub_
        ' copy is kept as "dd-MM-yyyy" text, for example "05-03-2023".
        If dRowVraag.Item("Betaaldatum") IsNot DBNull.Value Then
            txtBetaaldatum.SelectedDate = CDate(dRowVraag.Item("Betaaldatum"))
            pub_Betaaldatum = Format(txtBetaaldatum.SelectedDate, "dd-MM-yyyy")
        Else
            txtBetaaldatum.SelectedDate = Nothing
            pub_Betaaldatum = ""
        End If
        ' These two flags are converted straight to Boolean without a Try. Unlike
        ' InvoerOmzetbelasting further down, their columns must hold a value.
        Dim bValue As Boolean = dRowVraag.Item("InvoerAlgemeenTariefVrij")
        chkInvoerAlgemeenTariefVrij.IsChecked = bValue
        pub_InvoerAlgemeenTariefVrij = bValue
        bValue = dRowVraag.Item("InvoerGereduceerdTariefVrij")
        chkInvoerGereduceerdTariefVrij.IsChecked = bValue
        pub_InvoerGereduceerdTariefVrij = bValue

        ZetAlgemeenTariefOf19en21()
        ZetGereduceerdTariefOf6en9()

        ' The list-view selection decides the period fields. If nothing is selected, the dates,
        ' references and totals are left as they were.
        Dim dRowSelected As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)
        If dRowSelected IsNot Nothing Then
            ' A return or a supplement gets period dates, a message reference and a payment
            ' reference. Any other category gets cleared dates and a yearly totals query.
            If iActieveCategorie = ECategorie.Aangifte Or iActieveCategorie = ECategorie.Suppletie Then
                'Alle aangiftes niet verzonden
                txtAangifteBegindatum.SelectedDate = CDate(dRowSelected.Item("Begindatum"))
                txtAangifteEinddatum.SelectedDate = CDate(dRowSelected.Item("Einddatum"))

                Try
                    ' A missing or unreadable Tijdvak column, or a year shorter than four digits,
                    ' jumps to the catch. The catch writes a fixed "000-00" period part instead.
                    Dim sTijdvak As String = dRowSelected("Tijdvak").ToString
                    Dim sAangifteperiode As String = "-0" & iActieveCategorie.ToString
                    ' Pads a one-digit period to two digits. For example, Tijdvak 3 becomes "03"
                    ' and then "T03", while "12" stays "T12".
                    If sTijdvak.Length = 1 Then sTijdvak = "0" & sTijdvak
                    sTijdvak = "T" & sTijdvak
                    ' The reference is "OB-", then "SUP" for an SBR supplement, then the last two
                    ' year digits, the period and "-0" with the category text. For example, year
                    ' 2023 and period 3 give "OB-23T03-0" followed by the category.
                    txtMessageReferenceSupplierVAT.Text = "OB-" & IIf(IsSuppletieSbr, "SUP", "") & iAangifteJaar.ToString.Substring(2, 2) & sTijdvak & sAangifteperiode
                Catch ex As Exception
                    txtMessageReferenceSupplierVAT.Text = "OB-" & IIf(IsSuppletieSbr, "SUP", "") & iAangifteJaar.ToString.Substring(2, 2) & "000-00"
                End Try

                ' An empty string comes back whenever the payment reference cannot be built.
                txtAangifteBetalingskenmerk.Text = HaalBetalingskenmerk()
            Else
                ' No single period applies to this category, so the dates and the payment
                ' reference are blanked.
                txtAangifteBegindatum.SelectedDate = Nothing
                txtAangifteEinddatum.SelectedDate = Nothing
                txtAangifteBetalingskenmerk.Text = ""

                'Totaal bedragen voor alle verzonden aangiftes
                Dim sSQL As String = "SELECT Categorie, SUM(TaxedTurnoverSuppliesServicesGeneralTariff) AS TaxedTurnoverSuppliesServicesGeneralTariff, " & _
                                            "SUM(ValueAddedTaxSuppliesServicesGeneralTariff) AS ValueAddedTaxSuppliesServicesGeneralTariff, " & _
                                            "SUM(TaxedTurnoverSuppliesServicesReducedTariff) AS TaxedTurnoverSuppliesServicesReducedTariff, " & _
                                            "SUM(ValueAddedTaxSuppliesServicesReducedTariff) AS ValueAddedTaxSuppliesServicesReducedTariff, " & _
                                            "SUM(TaxedTurnoverSuppliesServicesOtherRates) AS TaxedTurnoverSuppliesServicesOtherRates, " & _
                                            "SUM(ValueAddedTaxSuppliesServicesOtherRates) AS ValueAddedTaxSuppliesServicesOtherRates, " & _
                                            "SUM(TaxedTurnoverPrivateUse) AS TaxedTurnoverPrivateUse, " & _
                                            "SUM(ValueAddedTaxPrivateUse) AS ValueAddedTaxPrivateUse, " & _
                                            "SUM(SuppliesServicesNotTaxed) AS SuppliesServicesNotTaxed, " & _
                                            "SUM(TurnoverSuppliesServicesByWhichVATTaxationIsTransferred) AS TurnoverSuppliesServicesByWhichVATTaxationIsTransferred, " & _
                                            "SUM(ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred) AS ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred, " & _
                                            "SUM(SuppliesToCountriesOutsideTheEC) AS SuppliesToCountriesOutsideTheEC, " & _
                                            "SUM(SuppliesToCountriesWithinTheEC) AS SuppliesToCountriesWithinTheEC, " & _
                                            "SUM(InstallationDistanceSalesWithinTheEC) AS InstallationDistanceSalesWithinTheEC, " & _
                                            "SUM(TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC) AS TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC, " & _
                                            "SUM(ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC) AS ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC, " & _
                                            "SUM(TurnoverFromTaxedSuppliesFromCountriesWithinTheEC) AS TurnoverFromTaxedSuppliesFromCountriesWithinTheEC, " & _
                                            "SUM(ValueAddedTaxOnSuppliesFromCountriesWithinTheEC) AS ValueAddedTaxOnSuppliesFromCountriesWithinTheEC, " & _
                                            "SUM(ValueAddedTaxOwed) AS ValueAddedTaxOwed, " & _
                                            "SUM(ValueAddedTaxOnInput) AS ValueAddedTaxOnInput, " & _
                                            "SUM(Subtotaal5c) AS Subtotaal5c, " & _
                                            "SUM(SmallEntrepreneurProvisionReduction) AS SmallEntrepreneurProvisionReduction, " & _
                                            "SUM(EstimateFromPreviousReturns) AS EstimateFromPreviousReturns, " & _
                                            "SUM(EstimateOnThisReturn) AS EstimateOnThisReturn, " & _
                                            "SUM(ValueAddedTaxAmountTotalNew) AS ValueAddedTaxAmountTotalNew, " & _
                                            "SUM(ValueAddedTaxAmountTotalOld) AS ValueAddedTaxAmountTotalOld, " & _
                                            "SUM(ValueAddedTaxOwedToBePaidBack) AS ValueAddedTaxOwedToBePaidBack, " & _
                                            "SUM(Betaald) AS Betaald, " & _
                                            "SUM(Schuld) AS Schuld FROM tblOmzetbelasting WHERE RelatieID=" & pub_iRelatieID & " AND Jaar=" & iAangifteJaar & " " & _
                                            "AND (Categorie=0 OR Categorie=1) GROUP BY Categorie ORDER BY Categorie ASC"
                ' The table is replaced with a new one on every load, so the totals never mix
                ' years or relations. It holds at most two rows, one for each of category 0 and 1
                ' that has records, sorted by category.
                PMdtTotalenPerCategorie = New DataTable()
                PMdb.GetData(sSQL, PMdtTotalenPerCategorie)
            End If

        End If

        ' Defaults to False when the column is missing or the value cannot be converted. In that
        ' case entry by turnover is selected.
        Dim bInvoerOmzetbelasting As Boolean = False
        Try
            bInvoerOmzetbelasting = dRowVraag.Item("InvoerOmzetbelasting")
        Catch ex As Exception

        End Try
        ' Only the chosen check box is set to True. The other one is not touched here.
        If bInvoerOmzetbelasting Then
            chkInvoerOmzetbelasting.IsChecked = True
        Else
            chkInvoerOmzet.IsChecked = True
        End If
        pub_InvoerOmzetbelasting = bInvoerOmzetbelasting

        ' These steps run last: the labels read the 5g amount and the styles read the check box
        ' state, and both are set above.
        ZichtbaarheidAangifteVerzenden()

        ZetLabelsAangifte()
        ZetStylesKeuzeInvoer()

    End Sub

    ''' <summary>
    ''' Copies one column into a text box and returns the same text. The column is the box's name
    ''' without its first three characters, for example txtBetaald reads "Betaald".
    ''' </summary>
    Private Function HaalEnZetWaardeUitDatarow(dRow As DataRow, myTextBox As TextBox) As String
        Dim sKolomnaam As String = myTextBox.Name.Substring(3)
        Dim s As String = ""
        Try
            ' A DBNull value gives an empty string. A missing column throws, the exception is
            ' swallowed, and the box is emptied too.
            If dRow.Item(sKolomnaam) IsNot DBNull.Value Then s = dRow.Item(sKolomnaam).ToString
        Catch ex As Exception

        End Try
        myTextBox.Text = s
        Return s
    End Function

    ''' <summary>
    ''' Sets which buttons, icons and panels are shown, and whether the amounts grid can be edited.
    ''' The choice depends on the category, the sent state and whether sending is allowed.
    ''' </summary>
    Private Sub ZichtbaarheidAangifteVerzenden()
        ' Cleared first, so the tooltip only remains when the unsendable-supplement branch sets it
        ' again.
        grdBedragen.ToolTip = Nothing

        If iActieveCategorie = ECategorie.Aangifte Or iActieveCategorie = ECategorie.Suppletie Then
            ' "Verzenden" knop enkel zichtbaar bij niet verzonden aangifte
            If bVerzonden Then
                cmdNaarVerzenden.Visibility = Windows.Visibility.Collapsed
                imgVrij.Visibility = Windows.Visibility.Visible
                imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
                grdBedragen.IsEnabled = False
            ElseIf Not bVerzendenToegestaan Then
                cmdNaarVerzenden.Visibility = Windows.Visibility.Collapsed
                imgVrij.Visibility = Windows.Visibility.Collapsed
                imgGeblokkeerd.Visibility = Windows.Visibility.Visible
                grdBedragen.IsEnabled = True
            Else
                cmdNaarVerzenden.Visibility = Windows.Visibility.Visible
                imgVrij.Visibility = Windows.Visibility.Collapsed
                imgGeblokkeerd.Visibility = Windows.Visibility.Visible
                grdBedragen.IsEnabled = True
                cmdNaarVerzenden.IsEnabled = True
                ' A supplement that is not SBR keeps the send button visible but disabled. The
                ' tooltip on the amounts grid explains why.
                If iActieveCategorie = ECategorie.Suppletie And Not IsSuppletieSbr Then    'Suppletie aangifte
                    cmdNaarVerzenden.IsEnabled = False
                    grdBedragen.ToolTip = "Verzenden van suppletie aangiftes via de module SBR Omzetbelasting is pas mogelijk vanaf aangiftejaar 2015." & _
                                        Environment.NewLine & Environment.NewLine & _
                                        "Verschillen van meer dan 1000 euro in aangegeven omzetbelasting dient u verplicht te melden via een speciaal suppletieformulier." & _
                                        Environment.NewLine & Environment.NewLine & _
                                        "Verschillen tot 1000 euro kunt u verwerken in de eerstvolgende aangifte." & _
                                        Environment.NewLine & Environment.NewLine & _
                                        "Let op: het niet tijdig indienen van de suppletie aangifte leidt tot een boete!"
                End If
            End If
            cmdVerschillen.Visibility = Windows.Visibility.Collapsed
            txtInfoLaatsteFactuur.Visibility = Windows.Visibility.Visible
            txtLaatsteFactuur.Visibility = Windows.Visibility.Visible
        Else
            ' The other category has no send flow. It shows the differences button and hides the
            ' last-invoice field, using Hidden so its layout space is kept.
            imgVrij.Visibility = Windows.Visibility.Collapsed
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
            grdBedragen.IsEnabled = True
            cmdNaarVerzenden.Visibility = Windows.Visibility.Collapsed
            cmdVerschillen.Visibility = Windows.Visibility.Visible
            txtInfoLaatsteFactuur.Visibility = Windows.Visibility.Hidden
            txtLaatsteFactuur.Visibility = Windows.Visibility.Hidden
        End If
        ' With no active return, only the list is shown. The left pane widens to 12*83+4 = 1000
        ' and the list grows to 7*55+2+65+45 = 497.
        If iActieveAangifte = 0 Then    'Enkel tracering tonen, er is nog geen aangifte
            grdRechts.Visibility = Windows.Visibility.Collapsed
            grdAangifteOpmerking.Visibility = Windows.Visibility.Collapsed
            grdLinks.Width = 12 * 83 + 4
            grdAangiftes.Height = 7 * 55 + 2 + 65 + 45
            imgGeblokkeerd.Visibility = Windows.Visibility.Collapsed
            SbrKnoppenPaneel.Visibility = Windows.Visibility.Collapsed
        Else
            SbrKnoppenPaneel.Visibility = Windows.Visibility.Visible

            ' The narrower sizes, 83*5+61 = 476 wide and 55*5+2+65+45 = 387 high, are applied only
            ' when the right pane was hidden. Repeated calls while it is visible keep the current
            ' sizes.
            If grdRechts.Visibility <> Windows.Visibility.Visible Then
                grdLinks.Width = 83 * 5 + 61
                grdAangiftes.Height = 55 * 5 + 2 + 65 + 45
            End If
            grdRechts.Visibility = Windows.Visibility.Visible
            grdAangifteOpmerking.Visibility = Windows.Visibility.Visible

        End If
    End Sub

    ''' <summary>
    ''' Builds the caption texts. These are the 1a/1b tariff wording, the title with its colour, the
    ''' payment headings and the 5, 5d–5f labels, ending with the 5g label.
    ''' </summary>
    Private Sub ZetLabelsAangifte()
        Dim sAangifteID As String = ""
        Dim cColor As Color
        Dim sBetaalTekst As String = ""
        Dim sOmschrijving1a As String = "1a  Belast met"
        Dim sOmschrijving1b As String = "1b  Belast met verlaagd tarief"
        ' In the combined-rate case no percentage is shown. Otherwise the text names whichever
        ' tariff matches. If neither matches, the label stays at "1a  Belast met".
        If b19en21 Then
            sOmschrijving1a = sOmschrijving1a & " hoog tarief"
        Else
            If iAlgemeenTarief = iAlgemeenTarief19 Then
                sOmschrijving1a = sOmschrijving1a & " algemeen tarief (19%)"
            ElseIf iAlgemeenTarief = iAlgemeenTarief21 Then
                sOmschrijving1a = sOmschrijving1a & " hoog tarief (21%)"
            End If
        End If
        ' The reduced-rate label gets "(6%)" or "(9%)" only in the single-rate case. If neither
        ' value matches, no suffix is added.
        If Not b6en9 Then
            If iGereduceerdTarief = iGereduceerdTarief6 Then
                sOmschrijving1b = sOmschrijving1b & " (6%)"
            ElseIf iGereduceerdTarief = iGereduceerdTarief9 Then
                sOmschrijving1b = sOmschrijving1b & " (9%)"
            End If
        End If
        ' The ledger view gets a dark red title with the year, a "Schuld" heading, and no payment
        ' reference box.
        If iActieveCategorie = ECategorie.Grootboek Then   'Verzonden aangifte
            sAangifteID = "Cumulatieve grootboek gegevens " & iAangifteJaar.ToString
            cColor = Colors.DarkRed
            sBetaalTekst = "Schuld"
            txtAangifteBetalingskenmerk.Visibility = Windows.Visibility.Hidden
        Else
            If iActieveCategorie = ECategorie.Suppletie Then
                sAangifteID = "Suppletie aangifte"
            Else
                sAangifteID = "Aangifte"
            End If
            cColor = Color.FromRgb(31, 68, 103)
            sBetaalTekst = "Betalingskenmerk / Schuld"
            txtAangifteBetalingskenmerk.Visibility = Windows.Visibility.Visible
            Dim sPeriode As String = ""
            Try
                Dim sVariabelItem As String = ""
                ' The period text is read from a different column of the selected row depending on
                ' the category check box. Any failure leaves it empty, and then no period is
                ' added.
                If chkAangifteCategorie.IsChecked Then
                    sVariabelItem = "VariabelItem"
                Else
                    sVariabelItem = "GroupItem"
                End If
                sPeriode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwAangiftes), sVariabelItem)
            Catch ex As Exception

            End Try
            If sPeriode <> "" Then
                ' The year is appended unless the period text is already the year. For example,
                ' "Maart" in 2023 gives "Aangifte - maart 2023", while "2023" gives "Aangifte -
                ' 2023".
                sAangifteID = sAangifteID & " - " & sPeriode.ToLower & IIf(iAangifteJaar.ToString = sPeriode, "", " " & iAangifteJaar.ToString)
            End If
        End If

        Dim sBetaaldOmschrijving As String
        If iActieveCategorie = ECategorie.Grootboek Then
            sBetaaldOmschrijving = "Grootboekdatum en betaald bedrag"
        Else
            sBetaaldOmschrijving = "Betaaldatum en betaald bedrag"
        End If
        txtInfoBetaald.Text = sBetaaldOmschrijving
        txtInfoSchuld.Text = sBetaalTekst
        txtInfoOmschrijving1a.Text = sOmschrijving1a
        txtInfoOmschrijving1b.Text = sOmschrijving1b
        txtInfoAangifte.Text = sAangifteID
        txtInfoAangifte.Foreground = New SolidColorBrush(cColor)

        ' The box 5 heading lists only the parts that exist for the year. Before 2015 it becomes
        ' "5 - Voorbelasting, kleineondernemersregeling, schatting en eindtotaal".
        Dim sOmschrijving5 As String = "5 - Voorbelasting"
        If IsObVoor2022 Then sOmschrijving5 = sOmschrijving5 & ", kleineondernemersregeling"
        If IsObVoor2015 Then sOmschrijving5 = sOmschrijving5 & ", schatting"
        sOmschrijving5 = sOmschrijving5 & " en eindtotaal"
        txtInfoOmschrijving5.Text = sOmschrijving5
        Dim sOmschrijving5d As String = "5d  Vermindering volgens de kleineondernemersregeling"
        If Not IsObVoor2022 Then sOmschrijving5d = sOmschrijving5d & " (vervallen vanaf 2022)"
        txtInfoOmschrijving5d.Text = sOmschrijving5d
        Dim sOmschrijving5e As String = "5e  Schatting vorige aangifte(n)"
        Dim sOmschrijving5f As String = "5f  Schatting deze aangifte"
        ' From 2015 on, an SBR supplement reuses the 5e/5f slots for the new and old totals. Other
        ' returns mark them as no longer in use.
        If Not IsObVoor2015 Then
            If IsSuppletieSbr Then
                sOmschrijving5e = "5e  Nieuw totaal bedrag"
                sOmschrijving5f = "5f  Oud totaal bedrag"
            Else
                sOmschrijving5e = sOmschrijving5e & " (vervallen vanaf 2015)"
                sOmschrijving5f = sOmschrijving5f & " (vervallen vanaf 2015)"
            End If
        End If
        txtInfoOmschrijving5e.Text = sOmschrijving5e
        txtInfoOmschrijving5f.Text = sOmschrijving5f
        ZetLabel5g()
    End Sub

    ''' <summary>
    ''' Chooses the 5g wording from the sign of the amount in its box. Text that is empty or not
    ''' numeric counts as 0, which reads as "te betalen".
    ''' </summary>
    Private Sub ZetLabel5g()
        Dim sOmschrijving5g As String = "5g  Totaal "
        Dim dBedrag As Double = 0
        If txtValueAddedTaxOwedToBePaidBack.Text <> "" And IsNumeric(txtValueAddedTaxOwedToBePaidBack.Text) Then
            dBedrag = txtValueAddedTaxOwedToBePaidBack.Text
        End If

        ' For example, -150 gives "5g  Totaal terug te vragen". An amount of 200 on an SBR
        ' supplement gives "5g  Totaal bij te betalen".
        If dBedrag < 0 Then
            sOmschrijving5g = sOmschrijving5g & "terug te vragen"
        Else
            If IsSuppletieSbr Then sOmschrijving5g = sOmschrijving5g & "bij "
            sOmschrijving5g = sOmschrijving5g & "te betalen"
        End If
        txtInfoOmschrijving5g.Text = sOmschrijving5g
    End Sub

    ''' <summary>
    ''' Chooses which of the paired turnover and VAT boxes can be edited. By default turnover gets
    ''' the editable numeric style and VAT the read-only one. Ticking entry by VAT swaps them.
    ''' </summary>
    Private Sub ZetStylesKeuzeInvoer()
        ' FindResource throws if either style key cannot be found in the resource lookup.
        Dim sIn1 As Style = Me.FindResource("PMTextBoxNumeric")
        Dim sIn2 As Style = Me.FindResource("PMTextBoxNumericReadOnly")
        Dim sOm1 As Style = sIn1
        Dim sOm2 As Style = sIn2
        If chkInvoerOmzetbelasting.IsChecked Then
            sOm1 = sIn2
            sOm2 = sIn1
        End If

        ' In the combined-rate case, both general-tariff boxes can be edited regardless of the
        ' entry choice. The same holds for the reduced tariff below.
        If b19en21 Then
            txtTaxedTurnoverSuppliesServicesGeneralTariff.Style = sIn1
            txtValueAddedTaxSuppliesServicesGeneralTariff.Style = sIn1
        Else
            txtTaxedTurnoverSuppliesServicesGeneralTariff.Style = sOm1
            txtValueAddedTaxSuppliesServicesGeneralTariff.Style = sOm2
        End If

        If b6en9 Then
            txtTaxedTurnoverSuppliesServicesReducedTariff.Style = sIn1
            txtValueAddedTaxSuppliesServicesReducedTariff.Style = sIn1
        Else
            txtTaxedTurnoverSuppliesServicesReducedTariff.Style = sOm1
            txtValueAddedTaxSuppliesServicesReducedTariff.Style = sOm2
        End If
        ' Recalculates the totals after a style change. This is skipped for a sent return, so its
        ' stored amounts are left as loaded.
        If Not bVerzonden Then TotaalTellingAangifte(True)
    End Sub

    ''' <summary>
    ''' Builds the 16-digit payment reference. It is made of one check digit followed by 15 digits:
    ''' 8 from the VAT number, type "1", the last digit of the year, 2 more digits from the VAT
    ''' number, 2 period digits and "0".
    ''' </summary>
    Private Function HaalBetalingskenmerk() As String
        Dim sMand As String = ""
        Dim sType As String = ""
        Dim sJaarcode As String = ""
        Dim sLB As String = ""
        Dim sVolgNr As String = ""
        Dim sTijd As String = ""
        Dim iTijdvak As Integer
        Dim iAangifteperiode As Integer
        Dim sBetaalKenmerk As String = ""
        Dim dRowActieveAangifte As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)
        If dRowActieveAangifte IsNot Nothing Then
            Try
                ' The VAT number text must have at least 12 characters, because characters 0–7 and
                ' 10–11 are used. A shorter text throws, and the catch returns "".
                sMand = txtAangifteOmzetbelastingnummer.Text.Substring(0, 8)
                sType = "1" 'OB
                ' Uses the fourth character of the year, for example 2023 gives "3", so this
                ' assumes a four-digit year.
                sJaarcode = iAangifteJaar.ToString.Substring(3, 1) 'LAATSTE CIJFER VAN HET JAAR
                sLB = txtAangifteOmzetbelastingnummer.Text.Substring(10, 2)
                sTijd = ""
                sVolgNr = "0"

                iTijdvak = dRowActieveAangifte("Tijdvak")
                iAangifteperiode = dRowActieveAangifte("Aangifteperiode")
                ' The period code comes back through the ByRef argument. If the combination is not
                ' mapped, sTijd stays "", the string has only 13 digits, and the Substring(14, 1)
                ' below throws into the catch.
                HaalBetalingskenmerkTijdvak(iAangifteperiode, iTijdvak, sTijd)

                Dim sWaarden14m As String = sMand & sType & sJaarcode & sLB & sTijd & sVolgNr

                '-------Controlecijfer
                Dim p10 As Integer = 2 * CInt(sWaarden14m.Substring(14, 1))
                Dim p9 As Integer = 4 * CInt(sWaarden14m.Substring(13, 1))
                Dim p8 As Integer = 8 * CInt(sWaarden14m.Substring(12, 1))
                Dim p7 As Integer = 5 * CInt(sWaarden14m.Substring(11, 1))
                Dim p6 As Integer = 10 * CInt(sWaarden14m.Substring(10, 1))
                Dim p5 As Integer = 9 * CInt(sWaarden14m.Substring(9, 1))
                Dim p4 As Integer = 7 * CInt(sWaarden14m.Substring(8, 1))
                Dim p3 As Integer = 3 * CInt(sWaarden14m.Substring(7, 1))
                Dim p2 As Integer = 6 * CInt(sWaarden14m.Substring(6, 1))
                Dim p1 As Integer = 1 * CInt(sWaarden14m.Substring(5, 1))
                Dim p22 As Integer = 2 * CInt(sWaarden14m.Substring(4, 1))
                Dim p21 As Integer = 4 * CInt(sWaarden14m.Substring(3, 1))
                Dim p20 As Integer = 8 * CInt(sWaarden14m.Substring(2, 1))
                Dim p19 As Integer = 5 * CInt(sWaarden14m.Substring(1, 1))
                Dim p18 As Integer = 10 * CInt(sWaarden14m.Substring(0, 1))

                Dim iTotaal As Integer = p10 + p9 + p8 + p7 + p6 + p5 + p4 + p3 + p2 + p1 + p22 + p21 + p20 + p19 + p18
                ' Check digit = 11 minus (sum mod 11), with 10 mapped to 1 and 11 mapped to 0, so
                ' it is always one digit. For example, a sum of 100 gives 100 mod 11 = 1, so 10,
                ' which becomes 1. A sum of 110 gives 11, which becomes 0.
                Dim iRest As Integer = 11 - (iTotaal Mod 11)
                If iRest = 10 Then
                    iRest = 1
                ElseIf iRest = 11 Then
                    iRest = 0
                End If

                '-------
                Dim sBetalingskenmerk19 As String = iRest.ToString & sWaarden14m
                ' Any input that does not give exactly 15 digits plus the check digit produces an
                ' empty reference instead of a malformed one.
                If sBetalingskenmerk19.Length <> 16 Then
                    sBetaalKenmerk = ""
                    Exit Try
                End If
                ' CLng drops a leading zero when the check digit is 0, but the "0000 0000 0000
                ' 0000" pattern pads it back to 16 digits in four groups. Non-digit characters
                ' from the VAT number make CLng throw, which ends in "".
                sBetalingskenmerk19 = Format(CLng(sBetalingskenmerk19), "0000 0000 0000 0000")
                sBetaalKenmerk = sBetalingskenmerk19

            Catch ex As Exception
                sBetaalKenmerk = ""
            End Try
        Else
            sBetaalKenmerk = ""
        End If

        Return sBetaalKenmerk
    End Function

    ''' <summary>
    ''' Converts a declaration period type and period number into the two-digit period code. The
    ''' result is returned through the ByRef argument.
    ''' </summary>
    Private Sub HaalBetalingskenmerkTijdvak(iAangiftePeriode As Integer, iTijdvak As Integer, ByRef s14tm15 As String)
        'Aanpassing OB naar vier maanden
        'Berekenwijze tijdvak
        'Kwartaal = tijdvak 
        '(1 = Jan./Feb./Maa. T01 testdocumenten,
        '2 = Apr./Mei/Jun.. T02
        '3 = Jul./Aug./Sep.. T03
        '4 = Okt./Nov./Dec.. T04)
        'Maand = tijdvak
        '(15 = Januari .......T15)
        'vier maanden
        '(21 = Jan./febr./mrt./apr.    T01
        '24 = mei/jun./jul./aug   T02
        '27 = sep/okt/nov/dec      T03
        'laatste trim  30 jan./febr./mrt.   T04
        Select Case iAangiftePeriode
            ' Period type 0 uses the period number itself, padded to two digits. For example, 3
            ' gives "03" and 12 gives "12".
            Case 0
                s14tm15 = iTijdvak.ToString("00")
            Case 1
                ' Only periods 1 to 4 are mapped here. Any other number leaves the argument
                ' unchanged.
                Select Case iTijdvak
                    Case 1
                        s14tm15 = "21"  'Jan.-apr.
                    Case 2
                        s14tm15 = "24"  'mei-aug.
                    Case 3
                        s14tm15 = "27"  'sept.-dec.
                    Case 4
                        s14tm15 = "30"  'jan.-mrt.
                End Select
            Case 2
                s14tm15 = "40"  'jaar
            Case 3
                ' Only periods 1 to 8 are mapped for this type. Period 9 and higher, and any
                ' period type not listed, leave the argument unchanged.
                Select Case iTijdvak
                    Case 1
                        s14tm15 = "31"  'jan.
                    Case 2
                        s14tm15 = "32"  'feb.
                    Case 3
                        s14tm15 = "22"  'maa.
                    Case 4
                        s14tm15 = "23"  'apr.
                    Case 5
                        s14tm15 = "25"  'mei
                    Case 6
                        s14tm15 = "26"  'jun.
                    Case 7
                        s14tm15 = "28"  'jul.
                    Case 8
                        s14tm15 = "29"  'aug.
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Saves only when a return is active (ID not 0) and the change check reports differences.
    ''' Otherwise nothing is written.
    ''' </summary>
    Private Sub OpslaanIndienNodig()
        If iActieveAangifte = 0 Then Exit Sub
        If CheckZijnErWijzigingen() Then OpslaanAangifte()
    End Sub

End Class
