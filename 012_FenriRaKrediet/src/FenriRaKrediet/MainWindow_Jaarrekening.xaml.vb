' Adjusts which balance-sheet, income-statement and notes controls are shown, enabled or cleared,
' according to the active legal form (sActieveRechtsvorm), basis type (sActieveGrondslagType) and
' statement type (sActieveJaarrekeningType). The three Zichtbaarheid methods share one pattern:
' set fixed controls directly, then walk the element rows in PMfuncties.PMdtElementen that carry
' the relevant type ID, resolve each row to a control by name and disable or hide it when its ID
' differs from the active code. Each then recalculates totals and re-enables the grids unless
' bGecontroleerd is set. The two Check functions use the same tables and settings to decide
' whether a given element code or tuple ID applies to the current settings.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

#Region "Visibility"

    ''' <summary>
    ''' Maps the active legal form to code "R" (BV/NV) or "N" (the partnership and sole-trader
    ''' forms), switches the fixed controls for that form, then syncs every element tagged with a
    ''' legal-form code and finally recomputes the balance sheet and income statement.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()
        Dim sRechtsvormType As String = ""
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormType = "R"
                cmbFinancialStatementType.IsEnabled = True
                cmbAlgemeenGrondslagType.IsEnabled = True
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = True
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = False
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = False
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."
                'visibility
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Visible
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False
                txtInfoWenv1.Text = "Nettoresultaat na belastingen"
                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Visible
                expToelichtingWenvResultaat.Header = "Nettoresultaat na belastingen"
                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Visibility.Visible
                cmdBusinessPartnersSpecification.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
                txtInfoEquityGroup.Visibility = Visibility.Hidden
                ' Both group-equity fields are emptied before hiding, so no stale amount remains
                ' in them once they are invisible.
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Visibility.Hidden
                txtInfoNoncontrollingInterest.Visibility = Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Visibility.Hidden
            ' In this branch the group-equity fields are only made visible, and their text is left
            ' as it was.
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvormType = "N"
                cmbFinancialStatementType.IsEnabled = False
                cmbAlgemeenGrondslagType.IsEnabled = False
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = False
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = True
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = True
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."

                'visibility
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Hidden
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True
                txtInfoWenv1.Text = "Resultaat"
                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Hidden
                expToelichtingWenvResultaat.Header = "Resultaat"
                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Visibility.Hidden
                cmdBusinessPartnersSpecification.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
                txtInfoEquityGroup.Visibility = Visibility.Visible
                txtEquityGroup.Visibility = Visibility.Visible
                txtInfoNoncontrollingInterest.Visibility = Visibility.Visible
                txtNoncontrollingInterest.Visibility = Visibility.Visible
            ' For an unrecognised legal form the method returns here, so no element is touched, no
            ' totals are recalculated and the grids keep their state.
            Case Else
                Exit Sub
        End Select

        Dim sElementID As String
        ' Only rows with a non-empty RechtsvormID are visited, and only those with ElementType "E"
        ' reach a control.
        For Each dr0 As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
            sElementID = dr0("ID").ToString
            If dr0("ElementType").ToString = "E" Then
                ' Any exception raised while handling one element, for example a "txtInfo" control
                ' that is not a TextBlock, leaves that element as it is, and the loop moves on to
                ' the next row.
                Try
                    ' The control is found by name convention: the element ID prefixed with "txt",
                    ' then "chk", then "cmb", and the first match is used. An element without such
                    ' a named control is skipped.
                    Dim oControl As Object = FindName("txt" & sElementID)
                    If oControl Is Nothing Then
                        oControl = FindName("chk" & sElementID)
                        If oControl Is Nothing Then
                            oControl = FindName("cmb" & sElementID)
                        End If
                    End If
                    If oControl Is Nothing Then Continue For

                    Dim bEnabled As Boolean = True
                    Dim bVisibility As Visibility = Windows.Visibility.Visible

                    Dim bFill As Boolean = False
                    ' A row whose code differs from the active one is switched off. For example,
                    ' with a BV active (code "R"), a row tagged "N" gets bEnabled False, Hidden
                    ' and bFill True, while a row tagged "R" is enabled and visible.
                    If dr0("RechtsvormID").ToString <> sRechtsvormType Then
                        bFill = True
                        bEnabled = False
                        bVisibility = Windows.Visibility.Hidden
                    End If

                    If TypeOf oControl Is TextBox Then
                        Dim txt As TextBox = CType(oControl, TextBox)
                        ' The text boxes in this list are shown or hidden instead of enabled or
                        ' disabled, together with their "txtInfo"+ID label. Every other text box
                        ' stays visible and is only enabled or disabled.
                        If txt.Name = txtShareCapital.Name Or txt.Name = txtEquityBusinessNaturalPersons.Name Or txt.Name = txtNumberOfManagingDirectorsInFTEs.Name Or txt.Name = txtNumberOfSupervisoryDirectorsInFTEs.Name Or txt.Name = txtNumberOfBusinessPartnersInFTEs.Name Or txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name Or
                            txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount.Name Or txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments.Name Or txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate.Name Or txt.Name = txtRemunerationManagingDirectorsFormerManagingDirectors.Name Or txt.Name = txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors.Name Or txt.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name Or
                            txt.Name = txtResultBeforeTaxOrdinaryActivities.Name Or txt.Name = txtResultAfterTax.Name Or txt.Name = txtTotalResult.Name Or txt.Name = txtResultAttributableNoncontrollingInterest.Name Or txt.Name = txtNetResultAfterTax.Name Or txt.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name Or txt.Name = txtResultOrdinaryActivitiesDisclosure.Name Or
                            txt.Name = txtNetResultAfterTaxDisclosure.Name Or txt.Name = txtTotalResultDisclosure.Name Then
                            txt.Visibility = bVisibility
                            Dim oInfoControl As Object = FindName("txtInfo" & sElementID)
                            If Not oInfoControl Is Nothing Then
                                CType(oInfoControl, TextBlock).Visibility = bVisibility
                            End If
                        Else
                            txt.IsEnabled = bEnabled
                        End If
                        ' Mismatched text boxes are cleared only when the row's DataType is none
                        ' of "string", "date", "integer" or "decimal". Rows with one of those four
                        ' types keep their text.
                        If bFill Then
                            Dim sDataType As String = dr0("DataType").ToString
                            If sDataType <> "string" And sDataType <> "date" And sDataType <> "integer" And sDataType <> "decimal" Then
                                txt.Text = ""
                            End If
                        End If
                    ElseIf TypeOf oControl Is CheckBox Then
                        CType(oControl, CheckBox).IsEnabled = bEnabled
                    ElseIf TypeOf oControl Is ComboBox Then
                        CType(oControl, ComboBox).IsEnabled = bEnabled
                    ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                        CType(oControl, BRANODEX.DatePicker).IsEnabled = bEnabled
                    End If
                Catch ex As Exception

                End Try
            End If
        Next

        ' Totals are recomputed after the loop because fields may have been cleared above. The
        ' True argument is passed through unchanged.
        TotaalTellingBalans(True)
        ResultaatTellingWenV(True)
        ' The grids are only ever enabled here and never disabled. When bGecontroleerd is set,
        ' they keep whatever state they had.
        If Not bGecontroleerd Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps the basis type to "C" (Commercieel) or "F" (Fiscaal), writes that label into both
    ''' headers, and enables only the elements tagged with the matching GrondslagTypeID. Unlike the
    ''' legal-form sync, nothing is hidden here.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()
        Dim sElementID As String

        Dim sGrondslagType As String = ""
        If sActieveGrondslagType = "Commercieel" Then
            sGrondslagType = "C"
            txtInfoBalansFiscComm.Text = "Commercieel"
            txtInfoWenvFiscComm.Text = "Commercieel"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sGrondslagType = "F"
            txtInfoBalansFiscComm.Text = "Fiscaal"
            txtInfoWenvFiscComm.Text = "Fiscaal"
        Else
            ' Any other basis type value ends the method before the loop, leaving controls, labels
            ' and totals untouched.
            Exit Sub
        End If

        For Each dr0 As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")
            sElementID = dr0("ID").ToString
            ' Substring(3) strips the "txt" prefix to get the element ID. The
            ' DeferredTaxAssetsCurrent element is left alone unless the form is a BV or NV, so its
            ' state then comes only from the legal-form sync.
            If sElementID = txtDeferredTaxAssetsCurrent.Name.Substring(3) And sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then Continue For
            If dr0("ElementType").ToString = "E" Then
                Try
                    Dim oControl As Object = FindName("txt" & sElementID)
                    If oControl Is Nothing Then
                        oControl = FindName("chk" & sElementID)
                        If oControl Is Nothing Then
                            oControl = FindName("cmb" & sElementID)
                        End If
                    End If
                    If oControl Is Nothing Then Continue For

                    Dim bEnabled As Boolean = True

                    Dim bFill As Boolean = False
                    ' Example: with "Fiscaal" active, a row tagged "C" is disabled and may be
                    ' cleared, while a row tagged "F" is enabled.
                    If dr0("GrondslagTypeID").ToString <> sGrondslagType Then
                        bFill = True
                        bEnabled = False
                    End If

                    If TypeOf oControl Is TextBox Then
                        Dim txt As TextBox = CType(oControl, TextBox)
                        txt.IsEnabled = bEnabled
                        If bFill Then
                            Dim sDataType As String = dr0("DataType").ToString
                            If sDataType <> "string" And sDataType <> "date" And sDataType <> "integer" And sDataType <> "decimal" Then
                                txt.Text = ""
                            End If
                        End If
                    ElseIf TypeOf oControl Is CheckBox Then
                        CType(oControl, CheckBox).IsEnabled = bEnabled
                    ElseIf TypeOf oControl Is ComboBox Then
                        CType(oControl, ComboBox).IsEnabled = bEnabled
                    ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                        CType(oControl, BRANODEX.DatePicker).IsEnabled = bEnabled
                    End If
                Catch ex As Exception

                End Try
            End If
        Next

        ' Only the balance total is recalculated and only two grids are re-enabled, because
        ' basis-type elements are handled here as balance-side fields.
        TotaalTellingBalans(True)
        If Not bGecontroleerd Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the consolidation buttons and enables, shows or hides elements tagged with a
    ''' statement-type ID. Consolidated and partially consolidated statements map to "C".
    ''' </summary>
    Private Sub ZichtbaarheidJaarrekeningType()
        Dim sJaarrekeningType As String = ""

        Select Case sActieveJaarrekeningType
            Case "Geconsolideerd", "Partieel geconsolideerd"
                sJaarrekeningType = "C"
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True
                'visibility
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
            ' Here sJaarrekeningType stays empty, so every row with a non-empty JaarrekeningTypeID
            ' counts as a mismatch. With "Enkelvoudig", for instance, all "C" elements are
            ' disabled or hidden.
            Case Else
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False
                'visibility
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
        End Select

        Dim sElementID As String
        For Each dr0 As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")
            sElementID = dr0("ID").ToString

            ' For non-BV/NV forms, the group-equity and minority-interest rows keep their controls
            ' as the legal-form sync left them. Only the two buttons are forced visible, and that
            ' override applies even for a single-entity statement.
            If (sElementID = txtEquityGroup.Name.Substring(3) Or sElementID = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
            Else
                If dr0("ElementType").ToString = "E" Then
                    Try
                        Dim oControl As Object = FindName("txt" & sElementID)
                        If oControl Is Nothing Then
                            oControl = FindName("chk" & sElementID)
                            If oControl Is Nothing Then
                                oControl = FindName("cmb" & sElementID)
                            End If
                        End If
                        If oControl Is Nothing Then Continue For

                        Dim bEnabled As Boolean = True
                        Dim bVisibility As Visibility = Windows.Visibility.Visible

                        Dim bFill As Boolean = False
                        If dr0("JaarrekeningTypeID").ToString <> sJaarrekeningType Then
                            bFill = True
                            bEnabled = False
                            bVisibility = Windows.Visibility.Hidden
                        End If

                        If TypeOf oControl Is TextBox Then
                            Dim txt As TextBox = CType(oControl, TextBox)
                            ' Only these two fields are hidden. Other statement-type text boxes
                            ' are disabled but stay visible.
                            If txt.Name = txtEquityGroup.Name Or txt.Name = txtNoncontrollingInterest.Name Then
                                txt.Visibility = bVisibility
                                Dim oInfoControl As Object = FindName("txtInfo" & sElementID)
                                If Not oInfoControl Is Nothing Then
                                    CType(oInfoControl, TextBlock).Visibility = bVisibility
                                End If
                            Else
                                txt.IsEnabled = bEnabled
                            End If
                            If bFill Then
                                Dim sDataType As String = dr0("DataType").ToString
                                If sDataType <> "string" And sDataType <> "date" And sDataType <> "integer" And sDataType <> "decimal" Then
                                    txt.Text = ""
                                End If
                            End If
                        ElseIf TypeOf oControl Is CheckBox Then
                            CType(oControl, CheckBox).IsEnabled = bEnabled
                        ElseIf TypeOf oControl Is ComboBox Then
                            CType(oControl, ComboBox).IsEnabled = bEnabled
                        ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                            CType(oControl, BRANODEX.DatePicker).IsEnabled = bEnabled
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        Next

        ' Only the balance total is recomputed, since these elements affect the balance sheet and
        ' its notes.
        TotaalTellingBalans(True)
        If Not bGecontroleerd Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns False when sCode belongs to a different legal form, statement type or basis type
    ''' than the active ones, and True otherwise. An unknown legal form always gives False.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(sCode As String) As Boolean
        Dim sRechtsvormType As String = ""
        ' The codes are deliberately the opposite of those in the Zichtbaarheid methods, because
        ' this lookup collects the elements that do not apply. A BV looks up rows tagged "N", so
        ' an "N" element code returns False.
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormType = "N"
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvormType = "R"
            Case Else
                Return False
        End Select
        ' The element code is only compared with the row IDs here. The filter value is one of the
        ' fixed codes, never sCode itself.
        For Each dr0 As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID='" & sRechtsvormType & "'")
            If dr0("ID").ToString = sCode Then
                Return False
            End If
        Next

        sRechtsvormType = ""
        ' Only a single-entity statement excludes anything: consolidated-only elements (tagged
        ' "C") are then rejected. Consolidated types skip this check.
        If sActieveJaarrekeningType = "Enkelvoudig" Then
            sRechtsvormType = "C"
        End If
        If sRechtsvormType <> "" Then
            For Each dr0 As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sRechtsvormType & "'")
                ' This condition does not depend on the row. For group equity or minority interest
                ' under a non-BV/NV form, every row is skipped, so those two codes are never
                ' rejected by this check.
                If (sCode = txtEquityGroup.Name.Substring(3) Or sCode = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then Continue For
                If dr0("ID").ToString = sCode Then
                    Return False
                End If
            Next
        End If

        sRechtsvormType = ""
        ' With the basis types reversed again, Commercieel rejects elements tagged "F" and Fiscaal
        ' rejects those tagged "C". Any other value skips the check.
        If sActieveGrondslagType = "Commercieel" Then
            sRechtsvormType = "F"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sRechtsvormType = "C"
        End If
        If sRechtsvormType <> "" Then
            For Each dr0 As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sRechtsvormType & "'")
                If dr0("ID").ToString = sCode Then
                    Return False
                End If
            Next
        End If
        ' Reached only when sCode was found in none of the exclusion sets, or when the
        ' statement-type and basis-type checks were skipped.
        Return True

    End Function

    ''' <summary>
    ''' Applies the same legal-form and statement-type rules to tuple IDs by fixed names rather than
    ''' table lookups. It returns False only for the named specifications that do not fit the active
    ''' settings.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieTuple(sID As String) As Boolean
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                If sID = "BusinessPartnersSpecification" Then
                    Return False
                End If
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                If sID = "ManagingSupervisoryDirectorsSpecification" Then
                    Return False
                End If
            ' Unlike the element-code check, an unknown legal form excludes nothing here, and
            ' evaluation continues with the statement type.
            Case Else
        End Select
        ' Only "Enkelvoudig" rejects the five consolidation and non-consolidation specifications.
        ' Any other statement type allows them.
        Select Case sActieveJaarrekeningType
            Case "Enkelvoudig"
                If sID = "ConsolidationFullyIncludedSpecification" Or sID = "ConsolidationPartiallyIncludedSpecification" Or sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" Or sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
                    Return False
                End If
        End Select
        ' Every ID not named in the checks above is accepted, whatever the settings.
        Return True

    End Function

#End Region

End Class
End Namespace
