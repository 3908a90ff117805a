' Decides which input controls of the balance-sheet and income-statement notes window are shown,
' enabled or emptied, based on three active selections: the legal form (sActieveRechtsvorm), the
' reporting basis (sActieveGrondslagType) and the statement type (sActieveJaarrekeningType). Each
' Zichtbaarheid method first sets a few fixed controls. It then walks the rows of
' PMfuncties.PMdtElementen that carry its own tag column, finds the control named by prefix plus
' element ID, and enables or hides it depending on whether the row's tag matches the active
' selection. Afterwards it recomputes the totals and, unless bGecontroleerd is set, re-enables the
' edit grids. The two Check functions answer the same question for a single element ID without
' touching the UI, returning False when the ID belongs to an excluded form, type or basis.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window
    Implements INotifyPropertyChanged

#Region "BIBLIOTHEKEN"

    ''' <summary>
    ''' Maps the active legal form to a one-letter tag: "R" for the two company forms and "N" for
    ''' the sole-proprietorship and partnership forms. Element rows tagged with the other letter are
    ''' then disabled or hidden. Because this method and ZichtbaarheidJaarrekeningType both set the
    ''' visibility of cmdBalansNaarToelichtingAandeelDerden and
    ''' cmdBalansNaarToelichtingGroepsvermogen, whichever of the two runs last decides those
    ''' buttons.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()

        ' Stays empty only on the Case Else path, which exits, so the loop below always compares
        ' against "R" or "N".
        Dim sRechtsvormId As String = ""

        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormId = "R" 'vennootschappen

                'TAB BALANSANALYSE
                cmbFinancialStatementType.IsEnabled = True
                cmbAlgemeenGrondslagType.IsEnabled = True

                'TAB WINST/VERLIESREKENING-ANALYSE
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = True

                'TAB BALANSANALYSE
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = False
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = False

                'TAB BALANSANALYSE
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."

                'TAB BALANSANALYSE
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Visible
                ' Each setting in this branch is repeated in the other branch with the opposite
                ' value, so for any known legal form exactly one of the share-capital and
                ' natural-person equity specification buttons is visible.
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Visible

                'TAB BALANSANALYSE
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False

                ' The labels and the expander header are renamed per legal form; the other branch
                ' writes its own wording to the same controls.
                txtInfoWenv1.Text = "Nettoresultaat na belastingen"
                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"

                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Visible

                expToelichtingWenvResultaat.Header = "Nettoresultaat na belastingen"

                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Visibility.Visible
                cmdBusinessPartnersSpecification.Visibility = Visibility.Hidden

                'TAB BALANSANALYSE
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden

                ' For the company forms the group-equity and noncontrolling-interest boxes and
                ' their labels are hidden and their text emptied before the totals are recomputed
                ' at the end of this method; the other branch makes them visible again but does
                ' not restore any text.
                txtInfoEquityGroup.Visibility = Visibility.Hidden
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Visibility.Hidden

                txtInfoNoncontrollingInterest.Visibility = Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Visibility.Hidden

            Case "Eenmanszaak", "Maatschap", "Vennootschap onder firma", "Commanditaire vennootschap"
                sRechtsvormId = "N"

                'TAB BALANSANALYSE
                cmbFinancialStatementType.IsEnabled = False
                cmbAlgemeenGrondslagType.IsEnabled = False

                'TAB WINST/VERLIESREKENING-ANALYSE
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = False

                'TAB BALANSANALYSE
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = True
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = True

                'TAB BALANSANALYSE
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."

                'TAB BALANSANALYSE
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Hidden
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Hidden

                'TAB BALANSANALYSE
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True

                txtInfoWenv1.Text = "Resultaat"
                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"

                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Hidden

                expToelichtingWenvResultaat.Header = "Resultaat"

                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Visibility.Hidden
                cmdBusinessPartnersSpecification.Visibility = Visibility.Visible

                'TAB BALANSANALYSE
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

                txtInfoEquityGroup.Visibility = Visibility.Visible
                txtEquityGroup.Visibility = Visibility.Visible

                txtInfoNoncontrollingInterest.Visibility = Visibility.Visible
                txtNoncontrollingInterest.Visibility = Visibility.Visible

            ' An unknown or empty legal form returns before the element loop, so nothing is
            ' recomputed and the grids keep their current IsEnabled state.
            Case Else
                Exit Sub

        End Select

        'voor alle tekstboxes, checkboxes en comboboxes uit ook deze uit disabled en hidden
        Dim sElementId As String

        ' Only rows with a non-empty RechtsvormID take part. Example: with a BV active the tag is
        ' "R", so a row tagged "N" gets bIsEnabled False, Hidden and bVeldLeeg True, while a row
        ' tagged "R" is re-enabled and shown.
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID<>''")

            sElementId = dr("ID").ToString()
            ' Only rows of ElementType "E" are matched to controls; other element types are
            ' skipped.
            If dr("ElementType").ToString() = "E" Then

                Try
                    ' The control is looked up by name as "txt", then "chk", then "cmb" plus the
                    ' element ID, and the first hit wins; an ID with none of these names in the
                    ' window's name scope is skipped silently.
                    Dim ctrElement As Object = FindName("txt" & sElementId)
                    If ctrElement Is Nothing Then
                        ctrElement = FindName("chk" & sElementId)
                        If ctrElement Is Nothing Then
                            ctrElement = FindName("cmb" & sElementId)
                        End If
                    End If

                    If ctrElement IsNot Nothing Then

                        ' These defaults describe a row whose tag matches: enabled, visible and
                        ' keeping its value.
                        Dim bIsEnabled As Boolean = True
                        Dim viVisibility As Visibility = Visibility.Visible
                        Dim bVeldLeeg As Boolean = False

                        If dr("RechtsvormID").ToString() <> sRechtsvormId Then
                            bVeldLeeg = True
                            bIsEnabled = False
                            viVisibility = Visibility.Hidden
                        End If

                        If TypeOf ctrElement Is TextBox Then
                            Dim txt As TextBox = ctrElement
                            ' The text boxes in this list are shown or hidden together with their
                            ' txtInfo label rather than disabled; every other text box keeps its
                            ' visibility and is only enabled or disabled.
                            If (txt.Name = txtShareCapital.Name) Or (txt.Name = txtEquityBusinessNaturalPersons.Name) Or
                            (txt.Name = txtNumberOfManagingDirectorsInFTEs.Name) Or (txt.Name = txtNumberOfSupervisoryDirectorsInFTEs.Name) Or (txt.Name = txtNumberOfBusinessPartnersInFTEs.Name) Or
                            (txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name) Or (txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount.Name) Or (txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments.Name) Or (txt.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate.Name) Or
                            (txt.Name = txtRemunerationManagingDirectorsFormerManagingDirectors.Name) Or (txt.Name = txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors.Name) Or (txt.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name) Or
                            (txt.Name = txtResultBeforeTaxOrdinaryActivities.Name) Or (txt.Name = txtResultAfterTax.Name) Or (txt.Name = txtTotalResult.Name) Or (txt.Name = txtResultAttributableNoncontrollingInterest.Name) Or (txt.Name = txtNetResultAfterTax.Name) Or
                            (txt.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name) Or (txt.Name = txtResultOrdinaryActivitiesDisclosure.Name) Or (txt.Name = txtNetResultAfterTaxDisclosure.Name) Or (txt.Name = txtTotalResultDisclosure.Name) Then

                                txt.Visibility = viVisibility

                                'als er omschrijvende tekst is, is er ook een groen balkje met omschrijvende tekst
                                Dim ctrInfoElement As Object = FindName("txtInfo" & sElementId)
                                ' The label is cast to TextBlock, so a txtInfo element of another
                                ' type would throw, and the empty Catch below would then skip the
                                ' rest of this row, including the clearing step.
                                If ctrInfoElement IsNot Nothing Then
                                    CType(ctrInfoElement, TextBlock).Visibility = viVisibility
                                End If

                            Else
                                ' A mismatching field handled here stays on screen but cannot be
                                ' edited.
                                txt.IsEnabled = bIsEnabled
                            End If

                            'verwijder alle onjuiste data.
                            If bVeldLeeg = True Then
                                ' Text is emptied only for a mismatching row whose DataType is
                                ' none of "string", "date", "integer" or "decimal"; for those four
                                ' types the value remains in the now disabled or hidden box.
                                Select Case dr("DataType").ToString()
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        txt.Text = "" 'alle tekst wissen die niet bij die rechtsvorm hoort
                                End Select
                            End If

                        ElseIf TypeOf ctrElement Is CheckBox Then
                            ' Check boxes, combo boxes and date pickers are only enabled or
                            ' disabled; their values are never reset here.
                            Dim chk As CheckBox = ctrElement
                            chk.IsEnabled = bIsEnabled

                        ElseIf TypeOf ctrElement Is ComboBox Then
                            Dim cmb As ComboBox = ctrElement
                            cmb.IsEnabled = bIsEnabled

                        ElseIf TypeOf ctrElement Is BRANODEX.DatePicker Then
                            Dim dtp As BRANODEX.DatePicker = ctrElement
                            dtp.IsEnabled = bIsEnabled

                        End If

                    End If

                Catch ex As Exception

                End Try
            End If
        Next

        ' TotaalTellingBalans receives True in each of the three Zichtbaarheid methods; only this
        ' method also runs ResultaatTellingWenV.
        TotaalTellingBalans(True)

        'functie aanroepen waarmee de rekening wordt uitgevoerd
        ResultaatTellingWenV(True)

        ' The grids are only switched on here, never off, and only while bGecontroleerd is False;
        ' unlike the other two Zichtbaarheid methods, this one also enables the income-statement
        ' and other-notes grids.
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True

            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True

            grdOverigeToelichtingen.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Maps the reporting basis "Commercieel" to tag "C" and "Fiscaal" to "F" and writes the basis
    ''' name into both header labels, then enables only elements whose GrondslagTypeID matches.
    ''' Unlike the legal-form pass it never hides a control, and it recomputes only the balance
    ''' totals. Any other basis text returns at once with nothing changed.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()

        Dim sGrondslagId As String = ""

        Select Case sActieveGrondslagType
            Case "Commercieel"
                sGrondslagId = "C"

                txtInfoBalansFiscComm.Text = "Commercieel"
                txtInfoWenvFiscComm.Text = "Commercieel"

            Case "Fiscaal"
                sGrondslagId = "F"

                txtInfoBalansFiscComm.Text = "Fiscaal"
                txtInfoWenvFiscComm.Text = "Fiscaal"
            Case Else
                Exit Sub
        End Select

        'voor alle tekstboxes, checkboxes en comboboxes uit ook deze uit disabled en hidden
        Dim sElementId As String

        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")

            sElementId = dr("ID").ToString()
            ' Substring(3) strips the three-letter "txt" prefix to get the element ID. When the
            ' legal form is not one of the two company forms, the deferred-tax-assets row is
            ' skipped entirely, so this pass leaves its enabled state and text unchanged.
            If Not ((sElementId = txtDeferredTaxAssetsCurrent.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap")) Then
                If dr("ElementType").ToString() = "E" Then

                    Try
                        Dim ctrElement As Object = FindName("txt" & sElementId)
                        If ctrElement Is Nothing Then
                            ctrElement = FindName("chk" & sElementId)
                            If ctrElement Is Nothing Then
                                ctrElement = FindName("cmb" & sElementId)
                            End If
                        End If

                        If ctrElement IsNot Nothing Then

                            Dim bIsEnabled As Boolean = True

                            Dim bVeldLeeg As Boolean = False

                            ' Example: with "Fiscaal" active (tag "F"), a row tagged "C" is
                            ' disabled and marked for clearing, and a row tagged "F" is
                            ' re-enabled.
                            If dr("GrondslagTypeID").ToString() <> sGrondslagId Then
                                bVeldLeeg = True
                                bIsEnabled = False
                            End If

                            If TypeOf ctrElement Is TextBox Then
                                Dim txt As TextBox = ctrElement
                                txt.IsEnabled = bIsEnabled

                                'verwijder alle onjuiste data.
                                If bVeldLeeg = True Then
                                    ' Same clearing rule as in the legal-form pass: only rows
                                    ' whose data type is outside the four listed ones are emptied.
                                    Select Case dr("DataType").ToString()
                                        Case "string", "date", "integer", "decimal"
                                        Case Else
                                            txt.Text = "" 'alle tekst wissen die niet bij die grondslag type hoort
                                    End Select
                                End If

                            ElseIf TypeOf ctrElement Is CheckBox Then
                                Dim chk As CheckBox = ctrElement
                                chk.IsEnabled = bIsEnabled
                            ElseIf TypeOf ctrElement Is ComboBox Then
                                Dim cmb As ComboBox = ctrElement
                                cmb.IsEnabled = bIsEnabled
                            ElseIf TypeOf ctrElement Is BRANODEX.DatePicker Then
                                Dim dtp As BRANODEX.DatePicker = ctrElement
                                dtp.IsEnabled = bIsEnabled
                            End If

                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If
        Next

        'functie aanroepen waarmee de rekening wordt uitgevoerd
        TotaalTellingBalans(True)

        ' Only the two balance grids are re-enabled here, matching the single balance
        ' recalculation above.
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' For "Geconsolideerd" and "Partieel geconsolideerd" the tag is "C" and the consolidation
    ''' specification buttons are enabled. For any other statement type, such as "Enkelvoudig" or an
    ''' empty value, the buttons are disabled and the tag stays empty. With an empty tag every row
    ''' that has a JaarrekeningTypeID mismatches, so all such controls are disabled, hidden where
    ''' applicable and marked for clearing. There is no early exit, so this method always recomputes
    ''' the balance totals.
    ''' </summary>
    Private Sub ZichtbaarheidJaarrekeningType()

        Dim sJaarrekeningId As String = ""

        Select Case sActieveJaarrekeningType
            Case "Geconsolideerd", "Partieel geconsolideerd"
                sJaarrekeningId = "C"

                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True

                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

            Case Else
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False

                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden

        End Select

        'voor alle tekstboxes, checkboxes en comboboxes uit ook deze uit disabled en hidden
        Dim sElementId As String

        ' Example: with "Enkelvoudig" active, sJaarrekeningId is "", so a row tagged "C" compares
        ' "C" <> "" and is disabled; with "Geconsolideerd" the same row is re-enabled.
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")

            sElementId = dr("ID").ToString()
            ' For the group-equity and noncontrolling-interest rows under a non-company legal
            ' form, the row's control is not touched at all. Instead the two balance-to-notes
            ' buttons are forced visible, overriding the Hidden set in the Case Else above. These
            ' two boxes therefore follow the statement type only for the two company forms.
            If ((sElementId = txtEquityGroup.Name.Substring(3) Or
             sElementId = txtNoncontrollingInterest.Name.Substring(3)) _
            And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap")) Then
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
            Else

                If dr("ElementType").ToString() = "E" Then

                    Try
                        Dim ctrElement As Object = FindName("txt" & sElementId)
                        If ctrElement Is Nothing Then
                            ctrElement = FindName("chk" & sElementId)
                            If ctrElement Is Nothing Then
                                ctrElement = FindName("cmb" & sElementId)
                            End If
                        End If

                        If ctrElement IsNot Nothing Then

                            Dim bIsEnabled As Boolean = True
                            Dim vis As Visibility = Visibility.Visible

                            Dim bVeldLeeg As Boolean = False

                            If dr("JaarrekeningTypeID").ToString() <> sJaarrekeningId Then
                                bVeldLeeg = True
                                bIsEnabled = False
                                vis = Visibility.Hidden
                            End If

                            If TypeOf ctrElement Is TextBox Then
                                Dim txt As TextBox = ctrElement
                                ' The two group-equity boxes are shown or hidden along with their
                                ' txtInfo label; other consolidation-tagged text boxes are only
                                ' enabled or disabled.
                                If (txt.Name = txtEquityGroup.Name Or txt.Name = txtNoncontrollingInterest.Name) Then
                                    txt.Visibility = vis

                                    Dim ctrInfoElement As Object = FindName("txtInfo" & sElementId)
                                    If ctrInfoElement IsNot Nothing Then
                                        CType(ctrInfoElement, TextBlock).Visibility = vis
                                    End If

                                Else
                                    txt.IsEnabled = bIsEnabled
                                End If

                                'verwijder alle onjuiste data.
                                If bVeldLeeg = True Then
                                    ' Same clearing rule as in the other two passes.
                                    Select Case dr("DataType").ToString()
                                        Case "string", "date", "integer", "decimal"
                                        Case Else
                                            txt.Text = "" 'alle tekst wissen die niet bij die jaarrekening type hoort
                                    End Select
                                End If

                            ElseIf TypeOf ctrElement Is CheckBox Then
                                Dim chk As CheckBox = ctrElement
                                chk.IsEnabled = bIsEnabled

                            ElseIf TypeOf ctrElement Is ComboBox Then
                                Dim cmb As ComboBox = ctrElement
                                cmb.IsEnabled = bIsEnabled

                            ElseIf TypeOf ctrElement Is BRANODEX.DatePicker Then
                                Dim dtp As BRANODEX.DatePicker = ctrElement
                                dtp.IsEnabled = bIsEnabled

                            End If

                        End If

                    Catch ex As Exception

                    End Try
                End If

            End If
        Next

        'functie aanroepen waarmee de rekening wordt uitgevoerd
        TotaalTellingBalans(True)

        ' As in the basis pass, only the balance grids are re-enabled, and only while
        ' bGecontroleerd is False.
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns whether element ID sCode is allowed under all three active selections. It checks
    ''' legal form, then statement type, then reporting basis, and stops at the first exclusion.
    ''' Each step picks the tag of the excluded group and returns False when sCode appears among the
    ''' rows carrying that tag. An unknown legal form returns False straight away, and an unknown
    ''' basis or any statement type other than "Enkelvoudig" skips its step.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(ByVal sCode As String) As Boolean

        ' The letters are swapped relative to ZichtbaarheidRechtsvorm: here the variable holds the
        ' tag of the other legal form, the one to exclude. Example: for a BV it is "N", so any ID
        ' tagged "N", which the visibility pass hides for a BV, returns False.
        Dim sRechtsvormId As String = ""

        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormId = "N" 'vennootschappen

            Case "Eenmanszaak", "Maatschap", "Vennootschap onder firma", "Commanditaire vennootschap"
                sRechtsvormId = "R"

            Case Else
                Return False

        End Select

        'eerst altijd de rechtsvorm checken
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID='" & sRechtsvormId & "'") 'selecteer elementen
            ' Linear scan over the selected rows; the first matching ID ends the function with
            ' False.
            If dr("ID").ToString() = sCode Then 'voer een type in
                Return False
            End If
        Next

        'daarna deze op consolidatie type
        sRechtsvormId = ""
        ' The variable is reused for the statement-type tag. Only "Enkelvoudig" excludes the
        ' consolidation-tagged ("C") elements; for every other statement type this step is
        ' skipped.
        If sActieveJaarrekeningType = "Enkelvoudig" Then
            sRechtsvormId = "C" 'consolidatie
        End If

        If sRechtsvormId <> "" Then
            For Each dr As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sRechtsvormId & "'")
                ' Mirrors the exception in ZichtbaarheidJaarrekeningType: under a non-company
                ' legal form, this step never rejects the group-equity and noncontrolling-interest
                ' IDs. The test depends only on sCode and the legal form, not on the row, so it
                ' gives the same answer on every iteration.
                If ((sCode = txtEquityGroup.Name.Substring(3) Or sCode = txtNoncontrollingInterest.Name.Substring(3)) _
                And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap")) = False Then
                    If dr("ID").ToString() = sCode Then 'voer een type in
                        Return False
                    End If
                End If
            Next
        End If

        'en daarna deze op commercieel of fiscaal type
        sRechtsvormId = ""
        ' The excluded basis is the opposite of the active one: "Commercieel" rejects "F"-tagged
        ' IDs and "Fiscaal" rejects "C"-tagged IDs; any other value skips the check.
        If sActieveGrondslagType = "Commercieel" Then
            sRechtsvormId = "F" 'fiscaal
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sRechtsvormId = "C" 'commercieel
        End If

        If sRechtsvormId <> "" Then
            For Each dr As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sRechtsvormId & "'")
                If dr("ID").ToString() = sCode Then 'voer een type in
                    Return False
                End If
            Next
        End If

        ' Reached only when sCode is in none of the excluded groups. With a known legal form, an
        ' ID that is absent from the element table, or that has no tags, also gets True.
        Return True
    End Function

    ''' <summary>
    ''' Hard-coded counterpart for specification IDs. It returns False for the business-partners
    ''' specification under a company form, for the directors specification under the other forms,
    ''' and for the five consolidation specifications when the statement type is "Enkelvoudig".
    ''' Every other ID returns True.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieTuple(ByVal sID As String) As Boolean

        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                If sID = "BusinessPartnersSpecification" Then
                    Return False
                End If

            Case "Eenmanszaak", "Maatschap", "Vennootschap onder firma", "Commanditaire vennootschap"
                If sID = "ManagingSupervisoryDirectorsSpecification" Then
                    Return False
                End If

            ' Unlike CheckRechtsvormEnConsolidatieEnCommFiscCode, an unknown legal form does not
            ' reject the ID here; the statement-type check below still runs.
            Case Else

        End Select

        ' Only "Enkelvoudig" rejects the five consolidation specifications; any other statement
        ' type, including an empty one, lets them through.
        Select Case sActieveJaarrekeningType
            Case "Enkelvoudig"
                If sID = "ConsolidationFullyIncludedSpecification" Or
                        sID = "ConsolidationPartiallyIncludedSpecification" Or
                        sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" Or
                        sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or
                        sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
                    Return False
                End If
            Case Else

        End Select

        Return True

    End Function

#End Region
End Class
End Namespace
