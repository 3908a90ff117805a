' Saves the active VAT return from this window's text boxes and check boxes to tblOmzetbelasting,
' tracks unsaved edits, picks the rates that apply to the selected period and handles several
' control events. OpslaanAangifte passes each text box to HaalEnZetWaardeInHashTable, which adds
' the value to the update Hashtable and returns the trimmed text. That text becomes the matching
' pub_ baseline field. CheckZijnErWijzigingen compares the controls against those baselines, and
' CheckOpslaan uses that result to ask the user whether to save. The shared state is the pub_
' fields, iActieveAangifte and bVerzonden, plus "-" in pub_Betaaldatum, which marks a failed save
' and makes the next change check report unsaved edits.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Threading
Imports FenriRaOmzetbelasting.PM.Data
Imports PMdb = PM.Data.clsDatabase
Imports PMmisc = PM.Components.clsMisc

Partial Public Class VatReturnWindow
    Inherits Window

#Region "Private procedures"

#Region "Opslaan"

    ''' <summary>
    ''' Builds a Hashtable keyed by column name from the window's controls and writes it to the
    ''' tblOmzetbelasting row whose ID is iActieveAangifte. Each pub_ baseline is updated as soon as
    ''' its control is read, so a full save leaves the baselines equal to what was written. The wait
    ''' cursor and progress form are restored on every path before any error is reported.
    ''' </summary>
    Private Sub OpslaanAangifte()
        Mouse.OverrideCursor = Cursors.Wait

        ' The progress form is shown non-modally, and DoEvents lets it paint before the save work
        ' blocks the UI thread.
        Dim formMelding As New frmMsgBox
        formMelding.txtMsg.Text = "Opslaan van data..."
        formMelding.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende aangifte. Een ogenblik geduld s.v.p."
        formMelding.Show()
        PMmisc.DoEvents()

        ' The exception is kept and reported only after the progress form is closed and the cursor
        ' is reset, so the message box never appears behind the wait state.
        Dim exOpslaan As Exception = Nothing

        Try
            ' The keys of ht become column names in UpdateRecords. Hashtable.Add throws on a
            ' duplicate key, so each control may be added only once per save.
            Dim ht As New Hashtable
            Dim sTemp1 As String = ""

            ' bTypeString True stores the text as a String. Passing Not bTypeString (False) makes
            ' HaalEnZetWaardeInHashTable convert the text to Int64.
            Dim bTypeString As Boolean = True

            ' When bVerzonden is True, the amount fields are not added to ht at all. The update
            ' then leaves those columns alone, and their pub_ baselines keep the values they had.
            If Not bVerzonden Then

                ' Example: txtTaxedTurnoverSuppliesServicesGeneralTariff holding " 1500 " adds key
                ' "TaxedTurnoverSuppliesServicesGeneralTariff" with value 1500 as Int64, and the
                ' baseline becomes "1500".
                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTaxedTurnoverSuppliesServicesGeneralTariff, Not bTypeString)
                pub_TaxedTurnoverSuppliesServicesGeneralTariff = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxSuppliesServicesGeneralTariff, Not bTypeString)
                pub_ValueAddedTaxSuppliesServicesGeneralTariff = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTaxedTurnoverSuppliesServicesReducedTariff, Not bTypeString)
                pub_TaxedTurnoverSuppliesServicesReducedTariff = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxSuppliesServicesReducedTariff, Not bTypeString)
                pub_ValueAddedTaxSuppliesServicesReducedTariff = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTaxedTurnoverSuppliesServicesOtherRates, Not bTypeString)
                pub_TaxedTurnoverSuppliesServicesOtherRates = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxSuppliesServicesOtherRates, Not bTypeString)
                pub_ValueAddedTaxSuppliesServicesOtherRates = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTaxedTurnoverPrivateUse, Not bTypeString)
                pub_TaxedTurnoverPrivateUse = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxPrivateUse, Not bTypeString)
                pub_ValueAddedTaxPrivateUse = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtSuppliesServicesNotTaxed, Not bTypeString)
                pub_SuppliesServicesNotTaxed = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred, Not bTypeString)
                pub_TurnoverSuppliesServicesByWhichVATTaxationIsTransferred = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred, Not bTypeString)
                pub_ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtSuppliesToCountriesOutsideTheEC, Not bTypeString)
                pub_SuppliesToCountriesOutsideTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtSuppliesToCountriesWithinTheEC, Not bTypeString)
                pub_SuppliesToCountriesWithinTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtInstallationDistanceSalesWithinTheEC, Not bTypeString)
                pub_InstallationDistanceSalesWithinTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC, Not bTypeString)
                pub_TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC, Not bTypeString)
                pub_ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC, Not bTypeString)
                pub_TurnoverFromTaxedSuppliesFromCountriesWithinTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC, Not bTypeString)
                pub_ValueAddedTaxOnSuppliesFromCountriesWithinTheEC = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxOwed, Not bTypeString)
                pub_ValueAddedTaxOwed = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxOnInput, Not bTypeString)
                pub_ValueAddedTaxOnInput = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtSmallEntrepreneurProvisionReduction, Not bTypeString)
                pub_SmallEntrepreneurProvisionReduction = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtEstimateFromPreviousReturns, Not bTypeString)
                pub_EstimateFromPreviousReturns = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtEstimateOnThisReturn, Not bTypeString)
                pub_EstimateOnThisReturn = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxAmountTotalNew, Not bTypeString)
                pub_ValueAddedTaxAmountTotalNew = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxAmountTotalOld, Not bTypeString)
                pub_ValueAddedTaxAmountTotalOld = sTemp1

                sTemp1 = HaalEnZetWaardeInHashTable(ht, txtValueAddedTaxOwedToBePaidBack, Not bTypeString)
                pub_ValueAddedTaxOwedToBePaidBack = sTemp1

            End If

            '
            ' Overige waarden
            '
            sTemp1 = HaalEnZetWaardeInHashTable(ht, txtLaatsteFactuur, Not bTypeString)
            ' These remaining fields sit outside the bVerzonden check, so they are written whether
            ' or not the return has been sent.
            pub_LaatsteFactuur = sTemp1

            sTemp1 = HaalEnZetWaardeInHashTable(ht, txtBetaald, Not bTypeString)
            pub_Betaald = sTemp1

            ' Only the remark box is stored as text. Any other non-empty box must convert to
            ' Int64, or the save stops with an exception.
            sTemp1 = HaalEnZetWaardeInHashTable(ht, txtOpmerking, bTypeString)
            pub_Opmerking = sTemp1

            sTemp1 = HaalEnZetWaardeInHashTable(ht, txtSubtotaal5c, Not bTypeString)
            pub_Subtotaal5c = sTemp1

            sTemp1 = HaalEnZetWaardeInHashTable(ht, txtSchuld, Not bTypeString)
            pub_Schuld = sTemp1

            '
            ' Datum Betaald
            '
            If txtBetaaldatum.SelectedDate Is Nothing Then
                ' An empty date picker writes a null date and sets an empty baseline.
                ' CheckZijnErWijzigingen treats that pair as unchanged.
                ht.Add("Betaaldatum", Nothing)
                pub_Betaaldatum = ""
            Else
                ht.Add("Betaaldatum", CType(txtBetaaldatum.SelectedDate, Date))
                ' The baseline uses the same "dd-MM-yyyy" format that CheckZijnErWijzigingen
                ' applies to the picker, so an unchanged date compares equal.
                pub_Betaaldatum = Format(CType(txtBetaaldatum.SelectedDate, Date), "dd-MM-yyyy")
            End If

            '
            '  Omzetbelasting, AlgemeenTariefVrij en Lage Tarief Vrij
            '
            Dim bOmzet As Boolean

            ' The Boolean goes both into ht and into the baseline, so the later comparison with
            ' IsChecked matches when nothing has changed.
            bOmzet = CType(chkInvoerOmzetbelasting.IsChecked, Boolean)
            ht.Add("InvoerOmzetbelasting", bOmzet)
            pub_InvoerOmzetbelasting = bOmzet

            Dim bAlgemeen As Boolean

            bAlgemeen = CType(chkInvoerAlgemeenTariefVrij.IsChecked, Boolean)
            ht.Add("InvoerAlgemeenTariefVrij", bAlgemeen)
            pub_InvoerAlgemeenTariefVrij = bAlgemeen

            Dim bGereduceerd As Boolean

            bGereduceerd = CType(chkInvoerGereduceerdTariefVrij.IsChecked, Boolean)
            ht.Add("InvoerGereduceerdTariefVrij", bGereduceerd)
            pub_InvoerGereduceerdTariefVrij = bGereduceerd

            ' The where Hashtable limits the update to the row with the active return's ID.
            Dim htWhere As New Hashtable
            htWhere.Add("ID", iActieveAangifte)
            PMdb.UpdateRecords("tblOmzetbelasting", ht, htWhere)

        Catch ex As Exception
            ' This catches a failed Int64 conversion, a duplicate key or a failure in
            ' UpdateRecords. Baselines assigned before the failure already hold the new text, so
            ' the "-" date baseline is what keeps these edits reported as unsaved.
            exOpslaan = ex
            ' A baseline that never matches, so CheckZijnErWijzigingen keeps reporting the unsaved edits.
            pub_Betaaldatum = "-"
        End Try

        ' Pending UI work is processed before the progress form closes and the normal cursor
        ' returns.
        PMmisc.DoEvents()
        formMelding.Close()
        Mouse.OverrideCursor = Nothing

        ' The user is told of an exception caught above, or else of failures that PMdb itself has
        ' counted in ErrorCount.
        If exOpslaan IsNot Nothing Then
            ' The exception message sits between two fixed Dutch sentences, and the dialog is
            ' owned by this window.
            PMmisc.Information("Er is iets fout gegaan bij het opslaan van de gegevens:" & _
                               Environment.NewLine & Environment.NewLine & _
                               exOpslaan.Message & _
                               Environment.NewLine & Environment.NewLine & _
                               "De gegevens zijn niet opgeslagen", Me)
        ElseIf PMdb.ErrorCount > 0 Then
            ' As after an exception, a baseline that never matches keeps the unsaved edits reported.
            pub_Betaaldatum = "-"
            ' ErrorCount is checked only when no exception was caught, so the user gets at most
            ' one error dialog per save.
            PMmisc.Information("Er is iets fout gegaan bij het opslaan van de gegevens:" & _
                               Environment.NewLine & Environment.NewLine & _
                               PMdb.GetErrorMessages(False) & _
                               Environment.NewLine & Environment.NewLine & _
                               "De gegevens zijn niet opgeslagen", Me)
        End If

    End Sub

    ''' <summary>
    ''' Derives the column key by dropping the first three characters of the control name, for
    ''' example "txtSchuld" becomes "Schuld". It adds the trimmed text as Nothing when empty, as a
    ''' String when bTypeString is True, and otherwise as an Int64. It returns the trimmed text so
    ''' the caller can store it as the baseline. A name shorter than three characters makes
    ''' Substring throw.
    ''' </summary>
    Private Function HaalEnZetWaardeInHashTable(ByVal ht As Hashtable, _
                                               ByVal myTextBox As TextBox, _
                                               Optional ByVal bTypeString As Boolean = False) As String
        ' The value 3 matches the three-letter "txt" prefix shared by every text box passed in
        ' from this window.
        Dim iIndex As Integer = 3
        Dim sKey As String = myTextBox.Name.Substring(iIndex)
        Dim sTemp As String = myTextBox.Text.Trim

        ' Empty or whitespace-only input is written as a database null, not as zero.
        If sTemp = "" Then
            ht.Add(sKey, Nothing)
        Else
            ' Text that cannot be converted to Int64 raises an exception that reaches the caller,
            ' so the save is not completed.
            Try
                ' The Add calls throw ArgumentException when the key is already in ht, just as a
                ' failed conversion throws.
                If bTypeString Then
                    ht.Add(sKey, sTemp)
                Else
                    ' CType from String to Int64 throws InvalidCastException for text that is not
                    ' numeric, for example "abc".
                    ht.Add(sKey, CType(sTemp, System.Int64))
                End If
            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its original stack,
                ' so OpslaanAangifte's catch receives it unchanged.
                Throw
            End Try
        End If

        Return sTemp
    End Function

#End Region

#Region "Check"

    ''' <summary>
    ''' Returns False when the user picks Cancel or the save after Yes fails; the caller should then
    ''' stay on the current return. Every other path allows it to continue.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean
        Dim bReturn As Boolean

        ' With no active return, an ID of 0, there is nothing to save, so the caller may continue.
        If iActieveAangifte = 0 Then
            bReturn = True
        Else
            ' Without edits the user is not asked anything.
            If Not CheckZijnErWijzigingen() Then
                bReturn = True
            Else
                Dim msgButtons As MessageBoxButton = MessageBoxButton.YesNoCancel
                ' IIf inserts "suppletie " only for the Suppletie category. The question then
                ' reads "Wilt u de huidige suppletie aangifte opslaan?", and otherwise just
                ' "aangifte".
                Dim sMsg As String = "Wilt u de huidige " & IIf(iActieveCategorie = ECategorie.Suppletie, "suppletie ", "") & "aangifte opslaan?" & _
                                     Environment.NewLine & Environment.NewLine & _
                                     "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
                ' The three buttons map to continue without saving, save and then continue, or
                ' stay.
                Dim msgResult As MessageBoxResult = PMmisc.Question(sMsg, msgButtons, Me)

                If msgResult = MessageBoxResult.No Then
                    bReturn = True
                ElseIf msgResult = MessageBoxResult.Yes Then
                    ' OpslaanAangifte reports its own errors, so this path shows no extra message.
                    OpslaanAangifte()
                    ' A failed save leaves the "-" baseline and keeps the caller on this return.
                    bReturn = (pub_Betaaldatum <> "-")
                ElseIf msgResult = MessageBoxResult.Cancel Then
                    bReturn = False
                Else
                    ' Any other result, such as a dialog closed without a button, is treated like
                    ' No.
                    bReturn = True
                End If
            End If
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Returns True as soon as one control differs from its pub_ baseline, testing them in a fixed
    ''' order. It checks the amount boxes first, then the last invoice and paid amount, then the
    ''' payment date, and finally the remark, subtotal, debt and the three check boxes. It returns
    ''' False only when every comparison matches. It reads the same controls that OpslaanAangifte
    ''' writes, so a control added to the save must be added here too, or its edits go unnoticed.
    ''' </summary>
    Private Function CheckZijnErWijzigingen() As Boolean
        Dim bReturn As Boolean

        ' Each comparison uses the box's Text against the baseline string set during the save. The
        ' amount boxes are compared even when bVerzonden is True, and then their baselines still
        ' hold the earlier values.
        If txtTaxedTurnoverSuppliesServicesGeneralTariff.Text <> pub_TaxedTurnoverSuppliesServicesGeneralTariff Then
            bReturn = True
        Else
            If txtValueAddedTaxSuppliesServicesGeneralTariff.Text <> pub_ValueAddedTaxSuppliesServicesGeneralTariff Then
                bReturn = True
            Else
                If txtTaxedTurnoverSuppliesServicesReducedTariff.Text <> pub_TaxedTurnoverSuppliesServicesReducedTariff Then
                    bReturn = True
                Else
                    If txtValueAddedTaxSuppliesServicesReducedTariff.Text <> pub_ValueAddedTaxSuppliesServicesReducedTariff Then
                        bReturn = True
                    Else
                        If txtTaxedTurnoverSuppliesServicesOtherRates.Text <> pub_TaxedTurnoverSuppliesServicesOtherRates Then
                            bReturn = True
                        Else
                            If txtValueAddedTaxSuppliesServicesOtherRates.Text <> pub_ValueAddedTaxSuppliesServicesOtherRates Then
                                bReturn = True
                            Else
                                If txtTaxedTurnoverPrivateUse.Text <> pub_TaxedTurnoverPrivateUse Then
                                    bReturn = True
                                Else
                                    If txtValueAddedTaxPrivateUse.Text <> pub_ValueAddedTaxPrivateUse Then
                                        bReturn = True
                                    Else
                                        If txtSuppliesServicesNotTaxed.Text <> pub_SuppliesServicesNotTaxed Then
                                            bReturn = True
                                        Else
                                            If txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred.Text <> pub_TurnoverSuppliesServicesByWhichVATTaxationIsTransferred Then
                                                bReturn = True
                                            Else
                                                If txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.Text <> pub_ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred Then
                                                    bReturn = True
                                                Else
                                                    If txtSuppliesToCountriesOutsideTheEC.Text <> pub_SuppliesToCountriesOutsideTheEC Then
                                                        bReturn = True
                                                    Else
                                                        If txtSuppliesToCountriesWithinTheEC.Text <> pub_SuppliesToCountriesWithinTheEC Then
                                                            bReturn = True
                                                        Else
                                                            If txtInstallationDistanceSalesWithinTheEC.Text <> pub_InstallationDistanceSalesWithinTheEC Then
                                                                bReturn = True
                                                            Else
                                                                If txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC.Text <> pub_TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC Then
                                                                    bReturn = True
                                                                Else
                                                                    If txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.Text <> pub_ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC Then
                                                                        bReturn = True
                                                                    Else
                                                                        If txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC.Text <> pub_TurnoverFromTaxedSuppliesFromCountriesWithinTheEC Then
                                                                            bReturn = True
                                                                        Else
                                                                            If txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.Text <> pub_ValueAddedTaxOnSuppliesFromCountriesWithinTheEC Then
                                                                                bReturn = True
                                                                            Else
                                                                                If txtValueAddedTaxOwed.Text <> pub_ValueAddedTaxOwed Then
                                                                                    bReturn = True
                                                                                Else
                                                                                    If txtValueAddedTaxOnInput.Text <> pub_ValueAddedTaxOnInput Then
                                                                                        bReturn = True
                                                                                    Else
                                                                                        If txtSmallEntrepreneurProvisionReduction.Text <> pub_SmallEntrepreneurProvisionReduction Then
                                                                                            bReturn = True
                                                                                        Else
                                                                                            If txtEstimateFromPreviousReturns.Text <> pub_EstimateFromPreviousReturns Then
                                                                                                bReturn = True
                                                                                            Else
                                                                                                If txtEstimateOnThisReturn.Text <> pub_EstimateOnThisReturn Then
                                                                                                    bReturn = True
                                                                                                Else
                                                                                                    If txtValueAddedTaxAmountTotalNew.Text <> pub_ValueAddedTaxAmountTotalNew Then
                                                                                                        bReturn = True
                                                                                                    Else
                                                                                                        If txtValueAddedTaxAmountTotalOld.Text <> pub_ValueAddedTaxAmountTotalOld Then
                                                                                                            bReturn = True
                                                                                                        Else
                                                                                                            If txtValueAddedTaxOwedToBePaidBack.Text <> pub_ValueAddedTaxOwedToBePaidBack Then
                                                                                                                bReturn = True
                                                                                                            Else
                                                                                                                If txtLaatsteFactuur.Text <> pub_LaatsteFactuur Then
                                                                                                                    bReturn = True
                                                                                                                Else
                                                                                                                    If txtBetaald.Text <> pub_Betaald Then
                                                                                                                        bReturn = True
                                                                                                                    Else
                                                                                                                        ' An empty picker counts as unchanged only when the
                                                                                                                        ' baseline is "". The "-" set after a failed save
                                                                                                                        ' therefore always counts as a change.
                                                                                                                        If txtBetaaldatum.SelectedDate Is Nothing Then
                                                                                                                            If pub_Betaaldatum <> "" Then
                                                                                                                                bReturn = True
                                                                                                                            End If
                                                                                                                        Else
                                                                                                                            ' A selected date is formatted exactly as in
                                                                                                                            ' OpslaanAangifte. A formatted date can never equal
                                                                                                                            ' "-", so a failed save is also detected here.
                                                                                                                            If Format(txtBetaaldatum.SelectedDate, "dd-MM-yyyy") <> pub_Betaaldatum Then
                                                                                                                                bReturn = True
                                                                                                                            End If
                                                                                                                        End If

                                                                                                                        ' This guard is needed because the date test above
                                                                                                                        ' may already have set bReturn, and the rest of the
                                                                                                                        ' chain would otherwise run for nothing.
                                                                                                                        If Not bReturn Then
                                                                                                                            If txtOpmerking.Text <> pub_Opmerking Then
                                                                                                                                bReturn = True
                                                                                                                            Else
                                                                                                                                If txtSubtotaal5c.Text <> pub_Subtotaal5c Then
                                                                                                                                    bReturn = True
                                                                                                                                Else
                                                                                                                                    If txtSchuld.Text <> pub_Schuld Then
                                                                                                                                        bReturn = True
                                                                                                                                    Else
                                                                                                                                        ' IsChecked is a nullable Boolean. If it is Nothing,
                                                                                                                                        ' the comparison yields Nothing, which If treats as
                                                                                                                                        ' False, so that box counts as unchanged.
                                                                                                                                        If chkInvoerOmzetbelasting.IsChecked <> pub_InvoerOmzetbelasting Then
                                                                                                                                            bReturn = True
                                                                                                                                        Else
                                                                                                                                            If chkInvoerAlgemeenTariefVrij.IsChecked <> pub_InvoerAlgemeenTariefVrij Then
                                                                                                                                                bReturn = True
                                                                                                                                            Else
                                                                                                                                                If chkInvoerGereduceerdTariefVrij.IsChecked <> pub_InvoerGereduceerdTariefVrij Then
                                                                                                                                                    bReturn = True
                                                                                                                                                Else

                                                                                                                                                    ' This is reached only when every earlier comparison
                                                                                                                                                    ' matched.
                                                                                                                                                    bReturn = False

                                                                                                                                                End If
                                                                                                                                            End If
                                                                                                                                        End If
                                                                                                                                    End If
                                                                                                                                End If
                                                                                                                            End If
                                                                                                                        End If

                                                                                                                    End If
                                                                                                                End If
                                                                                                            End If
                                                                                                        End If
                                                                                                    End If
                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return bReturn
    End Function

#End Region

#Region "Zetten"

    ''' <summary>
    ''' Chooses the general tariff for the active return. A ticked chkInvoerAlgemeenTariefVrij sets
    ''' b19en21 and leaves iAlgemeenTarief untouched. Otherwise the return year is compared with the
    ''' year of dVanafdatum21: a later year takes iAlgemeenTarief21 and an earlier year takes
    ''' iAlgemeenTarief19. In that same year the selected period decides, and iAlgemeenTarief stays
    ''' as it was when no row is selected.
    ''' </summary>
    Private Sub ZetAlgemeenTariefOf19en21()
        ' The flag and the check box visibility are reset on every call, so a previous period's
        ' forced state does not carry over.
        b19en21 = False

        chkInvoerAlgemeenTariefVrij.Visibility = Windows.Visibility.Visible
        If chkInvoerAlgemeenTariefVrij.IsChecked Then
            b19en21 = True
        Else
            If iAangifteJaar > dVanafdatum21.Year Then
                iAlgemeenTarief = iAlgemeenTarief21

            ElseIf iAangifteJaar < dVanafdatum21.Year Then
                iAlgemeenTarief = iAlgemeenTarief19
            Else
                Dim rowCurrent As DataRow
                ' The period comes from the row selected in lvwAangiftes, not from stored fields,
                ' so the outcome depends on the current list selection.
                rowCurrent = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)

                If Not rowCurrent Is Nothing Then
                    Dim dBegin As Date = CType(rowCurrent.Item("Begindatum"), Date)
                    Dim dEind As Date = CType(rowCurrent.Item("Einddatum"), Date)

                    ' A period that starts before dVanafdatum21 but ends on or after it still gets
                    ' iAlgemeenTarief21. Only a period lying wholly before that date gets
                    ' iAlgemeenTarief19.
                    If dBegin >= dVanafdatum21 Or dEind >= dVanafdatum21 Then
                        iAlgemeenTarief = iAlgemeenTarief21

                        ' Only these three exact begin and end pairs force b19en21. Hiding the
                        ' check box keeps the user from changing that choice for them. Any other
                        ' period within the year keeps the box visible.
                        If (dBegin = #1/1/2012# And dEind = #12/31/2012#) Or _
                           (dBegin = #8/1/2012# And dEind = #10/31/2012#) Or _
                           (dBegin = #9/1/2012# And dEind = #11/30/2012#) _
                        Then
                            b19en21 = True
                            chkInvoerAlgemeenTariefVrij.Visibility = Windows.Visibility.Hidden
                        End If
                    Else
                        iAlgemeenTarief = iAlgemeenTarief19
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Chooses the reduced tariff like ZetAlgemeenTariefOf19en21, using dVanafdatum9 and
    ''' iGereduceerdTarief6 or iGereduceerdTarief9. One difference: in the boundary year it sets
    ''' iGereduceerdTarief9 first, before reading the selected row, so that value applies even when
    ''' no row is selected.
    ''' </summary>
    Private Sub ZetGereduceerdTariefOf6en9()
        b6en9 = False

        chkInvoerGereduceerdTariefVrij.Visibility = Windows.Visibility.Visible
        If chkInvoerGereduceerdTariefVrij.IsChecked Then
            b6en9 = True
        Else

            If iAangifteJaar > dVanafdatum9.Year Then
                iGereduceerdTarief = iGereduceerdTarief9

            ElseIf iAangifteJaar < dVanafdatum9.Year Then
                iGereduceerdTarief = iGereduceerdTarief6

            Else
                iGereduceerdTarief = iGereduceerdTarief9

                Dim rowCurrent As DataRow
                rowCurrent = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)

                If Not rowCurrent Is Nothing Then
                    ' Only rows whose AangiftePeriode is 3 can force b6en9. Other periods in the
                    ' boundary year keep iGereduceerdTarief9 with the check box visible.
                    If CType(rowCurrent.Item("AangiftePeriode"), Integer) = 3 Then
                        '   Een kwartaal
                        Dim dBegin As Date = CType(rowCurrent.Item("Begindatum"), Date)
                        Dim dEind As Date = CType(rowCurrent.Item("Einddatum"), Date)

                        ' Only the months are compared. A period from month 11 to month 1, or from
                        ' month 12 to month 2, forces b6en9 and hides the check box.
                        If (dBegin.Month = 11 And dEind.Month = 1) Or _
                           (dBegin.Month = 12 And dEind.Month = 2) Then

                            b6en9 = True
                            chkInvoerGereduceerdTariefVrij.Visibility = Windows.Visibility.Hidden

                        End If
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region "Event"

    ''' <summary>
    ''' Validates the VAT number in the box that lost focus, and if it is invalid selects all of its
    ''' text so the user can retype it. The payment reference is recomputed from
    ''' HaalBetalingskenmerk whether or not the number is valid.
    ''' </summary>
    Private Sub txtAangifteOmzetbelastingnummer_LostFocus(sender As Object, e As RoutedEventArgs)
        Dim currentTextBox As TextBox = CType(sender, TextBox)
        Dim bReturn As Boolean = CheckOmzetbelastingnummer(currentTextBox)

        If Not bReturn Then

            Try
                ' BeginInvoke at Input priority queues the selection to run after the focus change
                ' has finished. The empty catch means a failure to queue it leaves the focus
                ' handling as it was.
                currentTextBox.Dispatcher.BeginInvoke(DispatcherPriority.Input, New System.Action(Sub()
                                                                                                      Dim box As TextBox = currentTextBox
                                                                                                      box.SelectionStart = 0
                                                                                                      box.SelectionLength = box.Text.Length
                                                                                                  End Sub))
            Catch ex As Exception

            End Try
        End If

        txtAangifteBetalingskenmerk.Text = HaalBetalingskenmerk()
    End Sub

    ''' <summary>
    ''' Trims the paid amount in place, then recomputes the debt through SchuldTellingAangifte when
    ''' the value is empty, "0" or passes the "monetaryNoDecimals10V" check. When the check fails it
    ''' shows the field label, the value, the data type and sTekstOmschrijvingDataTypeFout, selects
    ''' the text and skips the recount.
    ''' </summary>
    Private Sub txtBetaald_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The form-level currentTextBox is set here, as in the other LostFocus handlers.
        currentTextBox = CType(sender, TextBox)
        ' The lambda captures this local copy, so the queued selection still targets this box if
        ' currentTextBox is changed before it runs.
        Dim currentTextBox1 As TextBox = currentTextBox

        currentTextBox1.Text = currentTextBox1.Text.Trim
        Dim sValue As String = currentTextBox1.Text

        ' Empty and "0" skip the data type check and go straight to the recount.
        If sValue = "" Or sValue = "0" Then
            SchuldTellingAangifte()
        Else
            If Not CheckWaardeObvDataType(sValue, "monetaryNoDecimals10V", True) Then
                '   Het past niet bij het bepaalde datatype
                sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine & _
                                  "Veld" & vbTab & vbTab & txtInfoBetaald.Text & Environment.NewLine & _
                                  "Waarde" & vbTab & vbTab & sValue & Environment.NewLine & _
                                  "Datatype" & vbTab & vbTab & "monetaryNoDecimals10V" & Environment.NewLine & _
                                  "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine & Environment.NewLine & _
                                  "Wijzig dit eerst alvorens u verder gaat."
                PMmisc.Information(sTekstCheckData, Me)

                Try
                    currentTextBox1.Dispatcher.BeginInvoke(DispatcherPriority.Input, New System.Action(Sub()
                                                                                                           Dim box As TextBox = currentTextBox1
                                                                                                           box.SelectionStart = 0
                                                                                                           box.SelectionLength = box.Text.Length
                                                                                                       End Sub))
                Catch ex As Exception

                End Try
            Else
                SchuldTellingAangifte()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Strips spaces and dots, so "12.34 56.78" becomes "12345678".
    ''' </summary>
    Private Sub txtAangifteKvknummer_LostFocus(sender As Object, e As RoutedEventArgs)
        Dim currentTextBox As TextBox = CType(sender, TextBox)
        currentTextBox.Text = currentTextBox.Text.Replace(" ", "")
        currentTextBox.Text = currentTextBox.Text.Replace(".", "")
    End Sub

    ''' <summary>
    ''' Only restyles the input fields; no values are recalculated.
    ''' </summary>
    Private Sub chkInvoerOmzet_Checked(sender As Object, e As RoutedEventArgs)
        ZetStylesKeuzeInvoer()
    End Sub

    ''' <summary>
    ''' The rate is chosen first so that ZetStylesKeuzeInvoer and ZetLabelsAangifte see the updated
    ''' b19en21 and iAlgemeenTarief.
    ''' </summary>
    Private Sub chkInvoerAlgemeenTariefVrij_Click(sender As Object, e As RoutedEventArgs)
        ZetAlgemeenTariefOf19en21()
        ZetStylesKeuzeInvoer()
        ZetLabelsAangifte()
    End Sub

    Private Sub chkInvoerGereduceerdTariefVrij_Click(sender As Object, e As RoutedEventArgs)

        ' The same order as for the general tariff: first b6en9 and iGereduceerdTarief, then
        ' styles and labels.
        ZetGereduceerdTariefOf6en9()
        ZetStylesKeuzeInvoer()
        ZetLabelsAangifte()
    End Sub

    ''' <summary>
    ''' The handler uses sender, not the named box, so it can serve any text box wired to it. It
    ''' sets the form-level currentTextBox before calling CheckDataTextBoxLostFocus, which takes no
    ''' argument.
    ''' </summary>
    Private Sub txtTaxedTurnoverSuppliesServicesGeneralTariff_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataTextBoxLostFocus()
    End Sub

    ''' <summary>
    ''' Zet de toolTip met omschrijving van de columnnaam bij mouseEnter
    ''' </summary>
    Private Sub txtTaxedTurnoverSuppliesServicesGeneralTariff_MouseEnter(sender As Object, _
                                                                    e As System.Windows.Input.MouseEventArgs)
        ' The tooltip is rebuilt on every mouse enter from PMdtTotalenPerCategorie and the box's
        ' current text.
        Dim txtMyBox As TextBox = CType(sender, TextBox)

        ' Totals are shown only in the Grootboek category; in other categories the tooltip is
        ' cleared.
        If iActieveCategorie <> ECategorie.Grootboek Then
            txtMyBox.ToolTip = Nothing
        Else

            ' With no totals table the tooltip keeps whatever it held before.
            If PMdtTotalenPerCategorie Is Nothing Then

            Else
                Dim sTekst As String = ""
                ' These form-level totals are cleared first, so a category missing from the table
                ' shows "-" rather than a value left from an earlier box.
                sTotalenBedragAangiftes = ""
                sTotalenBedragSuppleties = ""

                If PMdtTotalenPerCategorie.Rows.Count = 0 Then
                    sTekst = "Er zijn geen gegevens aanwezig van de categoriën 'Aangifte' en 'Suppletie aangifte'."
                Else
                    ' The column name is the box name without its "txt" prefix, matching the keys
                    ' used when saving.
                    Dim sColumn As String = txtMyBox.Name.Substring(3)
                    Dim sAftrekken As String

                    ' Uitlezen waarden
                    For Each row As DataRow In PMdtTotalenPerCategorie.Select("")
                        Dim iCategorie As Integer = CInt(row.Item("Categorie"))
                        Dim sVerzonden As String = ""

                        If Not row.Item(sColumn).ToString = "" Then
                            ' Format with "0" rounds to a whole number, for example 1234.6 becomes
                            ' "1235". An empty cell leaves sVerzonden as "".
                            sVerzonden = Format(CType(row.Item(sColumn).ToString, Double), "0")
                        End If

                        If iCategorie = ECategorie.Aangifte Then
                            sTotalenBedragAangiftes = sVerzonden
                        ElseIf iCategorie = ECategorie.Suppletie Then
                            sTotalenBedragSuppleties = sVerzonden
                        End If
                    Next

                    sAftrekken = txtMyBox.Text

                    ' The box text and the Aangifte total go to AlgemeneAfTrekking with the other
                    ' three arguments empty, and its result is shown as "Verschil".
                    Dim sVerschil As String = AlgemeneAfTrekking(sAftrekken, sTotalenBedragAangiftes, "", "", "")

                    sTekst = String.Format("Dubbelklik om in te zoomen") & Environment.NewLine
                    ' {0,-15} left-aligns the label in 15 characters and {1,15} right-aligns the
                    ' value in 15, so the rows line up. Empty values show as "-".
                    sTekst = sTekst & String.Format("{0,-15} {1,15}", "Aangiftes:", IIf(sTotalenBedragAangiftes = "", "-", sTotalenBedragAangiftes)) & Environment.NewLine
                    sTekst = sTekst & String.Format("{0,-15} {1,15}", "Grootboek:", IIf(sAftrekken = "", "-", sAftrekken)) & Environment.NewLine
                    sTekst = sTekst & String.Format("{0,-15} {1,15}", "Verschil:", IIf(sVerschil = "", "-", sVerschil)) & Environment.NewLine
                    ' The Suppleties placeholder carries extra leading spaces inside its
                    ' right-aligned field.
                    sTekst = sTekst & String.Format("{0,-15} {1,15}", "Suppleties:", IIf(sTotalenBedragSuppleties = "", "   -", sTotalenBedragSuppleties))

                End If
                ' The tooltip is assigned in both branches, so when the table has no rows it shows
                ' the Dutch "no data" sentence.
                txtMyBox.ToolTip = sTekst
            End If
        End If

    End Sub

#End Region

#End Region

End Class
