' Shows, hides, enables or disables form controls according to three active choices: legal form
' (sActieveRechtsvorm), valuation basis (sActieveGrondslagType) and annual accounts type
' (sActieveJaarrekeningType). Each Zichtbaarheid routine maps its choice to a one-letter code and
' sets a few fixed controls. It then walks the rows of PMfuncties.PMdtElementen tagged for that
' choice, finds the matching control by name, and restricts it when the row's code differs. The
' two Check functions answer the same question for a single element or tuple ID without touching
' the UI. Rechtsvorm and JaarrekeningType both set cmdBalansNaarToelichtingAandeelDerden and
' cmdBalansNaarToelichtingGroepsvermogen, so whichever of them runs last decides those menus.
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window

#Region "M3_UserRightsRestrictions"

    ''' <summary>
    ''' Toon de specifieke tuples in het formulier afhankelijk van de Rechtsvorm in PMdtElementen
    ''' En enable/disable de controls afhankelijk van deze Rechtsvorm binnen elke Tuple
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()

        ' Holds the element ID of the current row; control names are built by putting a prefix in
        ' front of it.
        Dim sID As String
        Dim sRechtsvormID As String = ""

        Select Case sActieveRechtsvorm

            ' Legal entities map to "R"; in the loop below, every row whose RechtsvormID is not
            ' "R" is disabled or hidden.
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormID = "R"      'Rechtspersoon
                ' Zorg ervoor dat de fiscale/commerciele keuze voor NV/BV enabled is.
                ' Deze was mogelijk disabled bij het vorige bestand
                cmbFinancialStatementType.IsEnabled = True
                ' These combos must be switched back on here because the natural-persons branch
                ' disables them, and nothing else in this routine re-enables them.
                cmbAlgemeenGrondslagType.IsEnabled = True
                ' Zorg ervoor dat de Aanmaak VerwerkingsVoorstel de juiste ToolTip heeft
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."
                ' Zorg ervoor dat de specificatie Aandelenkapitaal in de Balans getoond wordt
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Visible
                ' Hidden keeps the button's layout space, so the neighbouring buttons do not shift
                ' when the legal form changes.
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Hidden
                ' Schakel in in Toelichting Wenv
                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Visible
                cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Visible
                ' The private-use button stays visible for both groups and is only toggled through
                ' IsEnabled, unlike the three buttons above it.
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False
                ' Zorg ervoor dat de specificatie Aandelenkapitaal in Toelichting Balans getoond wordt
                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
                ' Zorg ervoor dat de specificaties in Toelichting Balans en Toelichting Wenv visible zijn
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Visible
                expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Visible
                ' Overige toelichtingen
                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                ' The same split between directors and business partners is applied per tuple by
                ' CheckRechtsvormEnConsolidatieTuple.
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Visibility.Visible
                cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Visible
                cmdBusinessPartnersSpecification.Visibility = Visibility.Hidden

                ' Schakel uit in geconsolideerde balans
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
                txtInfoEquityGroup.Visibility = Visibility.Hidden
                ' The text is emptied before the field is hidden, so a value entered under a
                ' natural-persons form does not linger in an invisible box.
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Visibility.Hidden
                txtInfoNoncontrollingInterest.Visibility = Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Visibility.Hidden

            ' Natural-person forms map to "N"; rows tagged "R" become disabled or hidden in the
            ' loop.
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvormID = "N"      'Natuurlijke personen
                ' Zorg ervoor dat de fiscale/commerciele keuze disabled is.
                cmbFinancialStatementType.IsEnabled = False
                ' Disabled only, not reset: the combos keep whatever basis was last selected.
                cmbAlgemeenGrondslagType.IsEnabled = False
                ' Zorg ervoor dat de Aanmaak VerwerkingsVoorstel de juiste ToolTip heeft
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."
                ' Verberg de specificatie Aandelenkapitaal in de Balans
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Hidden
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Visible
                ' Schakel uit in Toelichting Wenv
                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Hidden
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True

                ' Zorg ervoor dat de specificatie Eigen vermogen in Toelichting Balans getoond wordt
                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
                ' Verberg de specificaties in Toelichting Balans en Toelichting Wenv
                cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Hidden
                ' Collapsed, unlike the Hidden used elsewhere, removes the expander from layout,
                ' so the controls below it move up.
                expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Collapsed
                ' Overige toelichtingen
                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Visibility.Hidden
                cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Hidden
                cmdBusinessPartnersSpecification.Visibility = Visibility.Visible

                ' Schakel in in geconsolideerde balans
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                ' This branch shows the consolidated equity fields but does not clear their text,
                ' unlike the legal-entity branch.
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
                txtInfoEquityGroup.Visibility = Visibility.Visible
                txtEquityGroup.Visibility = Visibility.Visible
                txtInfoNoncontrollingInterest.Visibility = Visibility.Visible
                txtNoncontrollingInterest.Visibility = Visibility.Visible

            ' Any other legal form, including an empty one, leaves every control as it was and
            ' skips the totals and grid steps at the end.
            Case Else
                Exit Sub

        End Select

        ' Only rows with a non-empty RechtsvormID take part; elements without a legal-form tag are
        ' never touched by this pass.
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
            sID = dr.Item("ID").ToString
            ' Only rows of ElementType "E" are mapped to controls; other rows are passed over.
            If dr.Item("ElementType").ToString = "E" Then

                ' The Catch is empty, so any exception for one row, such as a txtInfo control that
                ' is not a TextBlock, ends the work for that row and the loop goes on with the
                ' next.
                Try

                    ' Lookup order is txt, then chk, then cmb; the first name found wins. A
                    ' BRANODEX.DatePicker is only reached if it is registered under one of these
                    ' three prefixes.
                    Dim objControl = Me.FindName("txt" & sID)
                    If objControl Is Nothing Then
                        objControl = Me.FindName("chk" & sID)
                        If objControl Is Nothing Then
                            objControl = Me.FindName("cmb" & sID)
                        End If
                    End If

                    ' An element ID with no matching control is skipped silently.
                    If objControl Is Nothing Then
                        Continue For
                    End If

                    Dim bEnabled As Boolean = True
                    Dim eVisibility As Visibility = Visibility.Visible

                    Dim bControlCleared As Boolean = False      'Bepaal of nodig om tekst van de control te kuisen

                    ' Example: with legal form "Besloten vennootschap" the code is "R". A row
                    ' tagged "N" gets disabled, hidden and marked for clearing, while a row tagged
                    ' "R" gets enabled and made visible again.
                    If dr.Item("RechtsvormID").ToString <> sRechtsvormID Then
                        bControlCleared = True
                        bEnabled = False            'Disable the control
                        eVisibility = Visibility.Hidden
                    End If

                    If TypeOf objControl Is TextBox Then

                        Dim objTextbox As TextBox = CType(objControl, TextBox)
                        ' Only the text boxes listed here are shown or hidden; every other text
                        ' box always stays visible and is only enabled or disabled.
                        If (objTextbox.Name = txtShareCapital.Name) _
                        Or (objTextbox.Name = txtEquityBusinessNaturalPersons.Name) _
                        Or (objTextbox.Name = txtNumberOfManagingDirectorsInFTEs.Name) _
                        Or (objTextbox.Name = txtNumberOfSupervisoryDirectorsInFTEs.Name) _
                        Or (objTextbox.Name = txtNumberOfBusinessPartnersInFTEs.Name) _
                        Or (objTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name) _
                        Or (objTextbox.Name = txtRemunerationManagingDirectorsCurrentFormer.Name) _
                        Or (objTextbox.Name = txtRemunerationSupervisoryDirectorsCurrentFormer.Name) _
                        Or (objTextbox.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name) _
                        Or (objTextbox.Name = txtResultBeforeTaxOrdinaryActivities.Name) _
                        Or (objTextbox.Name = txtIncomeTaxExpenseOrdinaryActivities.Name) _
                        Or (objTextbox.Name = txtResultOrdinaryActivities.Name) _
                        Or (objTextbox.Name = txtResultAfterTaxOrdinaryActivities.Name) _
                        Or (objTextbox.Name = txtResultExtraordinaryItems.Name) _
                        Or (objTextbox.Name = txtResultAfterTaxExtraordinaryItems.Name) _
                        Or (objTextbox.Name = txtIncomeTaxExpenseExtraordinaryItems.Name) _
                        Or (objTextbox.Name = txtTotalResult.Name) _
                        Or (objTextbox.Name = txtNetResultAfterTax.Name) _
                        Or (objTextbox.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name) _
                        Or (objTextbox.Name = txtResultOrdinaryActivitiesDisclosure.Name) _
                        Or (objTextbox.Name = txtResultAfterTaxExtraordinaryItemsDisclosure.Name) _
                        Or (objTextbox.Name = txtNetResultAfterTaxDisclosure.Name) _
                        Or (objTextbox.Name = txtTotalResultDisclosure.Name) _
                        Then
                            objTextbox.Visibility = eVisibility      'Visibility ipv enabled
                            ' The caption is found as "txtInfo" plus the element ID and is hidden
                            ' or shown together with its text box.
                            Dim objInfo = Me.FindName("txtInfo" & sID)
                            If objInfo IsNot Nothing Then
                                CType(objInfo, TextBlock).Visibility = eVisibility
                            End If
                        Else
                            objTextbox.IsEnabled = bEnabled
                        End If

                        ' Clearing only runs for restricted rows, and only when DataType is none
                        ' of "string", "date", "integer" or "decimal" (compared case-sensitively).
                        ' A restricted "decimal" field therefore keeps its text while disabled or
                        ' hidden.
                        If bControlCleared Then
                            Dim sDataType As String = dr.Item("DataType").ToString
                            If sDataType <> "string" And sDataType <> "date" And sDataType <> "integer" And sDataType <> "decimal" Then
                                objTextbox.Text = ""
                            End If
                        End If

                    ElseIf TypeOf objControl Is CheckBox Then
                        ' Check boxes, combo boxes and date pickers are only enabled or disabled,
                        ' never hidden or cleared.
                        Dim objCheckBox As CheckBox = CType(objControl, CheckBox)
                        objCheckBox.IsEnabled = bEnabled
                    ElseIf TypeOf objControl Is ComboBox Then
                        Dim objcomboBox As ComboBox = CType(objControl, ComboBox)
                        objcomboBox.IsEnabled = bEnabled
                    ElseIf TypeOf objControl Is BRANODEX.DatePicker Then
                        Dim objDatePicker As BRANODEX.DatePicker = CType(objControl, BRANODEX.DatePicker)
                        objDatePicker.IsEnabled = bEnabled
                    End If


                Catch ex As Exception

                End Try
            End If
        Next

        ' Zorg dat nu ook het totaal van de tallano netjes getoond wordt
        TotaalTellingBalans(True)

        ' Zorg dat nu ook de totaal baten en lasten netjes getoond wordt
        ResultaatTellingWenV(True)

        'Indien het een nieuw dossier is (niet gecontroleerd): grids inschakelen
        If Not bGecontroleerd Then
            ' Grids are only switched on when bGecontroleerd is False; for a checked file they
            ' keep their current state. The totals above are recalculated in both cases.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Toon de specifieke tuples in het formulier afhankelijk van de Commerciele/Fiscale grondslag
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()

        ' Holds the element ID of the current row, used to build control names.
        Dim sID As String
        Dim sGrondslagTypeID As String = ""

        ' Only "Commercieel" and "Fiscaal" are handled. Any other value exits before the captions,
        ' the element loop or the totals are updated.
        If sActieveGrondslagType = "Commercieel" Then
            sGrondslagTypeID = "C"      'Commerciele grondslag
            txtInfoBalansFiscComm.Text = "Commercieel"
            txtInfoWenvFiscComm.Text = "Commercieel"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sGrondslagTypeID = "F"      'Fiscale grondslag
            txtInfoBalansFiscComm.Text = "Fiscaal"
            txtInfoWenvFiscComm.Text = "Fiscaal"
        Else
            Exit Sub
        End If

        ' Only rows with a non-empty GrondslagTypeID take part.
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")
            sID = dr.Item("ID").ToString
            ' Substring(3) strips the three-character "txt" prefix, giving the bare element ID.
            ' For any legal form other than BV or NV, this one element is left to the legal-form
            ' pass and its state is not changed here.
            If sID = txtDeferredTaxAssetsCurrent.Name.Substring(3) And sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                'Do nothing
            Else
                ' The lookup follows the same txt, chk, cmb order as the legal-form pass, and a
                ' missing control again skips the row.
                If dr.Item("ElementType").ToString = "E" Then

                    Try

                        Dim objControl = Me.FindName("txt" & sID)
                        If objControl Is Nothing Then
                            objControl = Me.FindName("chk" & sID)
                            If objControl Is Nothing Then
                                objControl = Me.FindName("cmb" & sID)
                            End If
                        End If

                        If objControl Is Nothing Then
                            Continue For
                        End If

                        Dim bEnabled As Boolean = True
                        Dim bControlCleared As Boolean = False      'Bepaal of nodig om tekst van de control te kuisen

                        ' Example: "Fiscaal" gives "F", so rows tagged "C" are disabled. This pass
                        ' only enables or disables and never changes visibility.
                        If dr.Item("GrondslagTypeID").ToString <> sGrondslagTypeID Then
                            bControlCleared = True
                            bEnabled = False                    'Disable the control
                        End If

                        If TypeOf objControl Is TextBox Then

                            Dim objTextbox As TextBox = CType(objControl, TextBox)
                            objTextbox.IsEnabled = bEnabled

                            ' Uses the same clearing rule as the legal-form pass: only data types
                            ' outside the four listed names lose their text.
                            If bControlCleared Then
                                Dim sDataType As String = dr.Item("DataType").ToString
                                If sDataType <> "string" And sDataType <> "date" And sDataType <> "integer" And sDataType <> "decimal" Then
                                    objTextbox.Text = ""
                                End If
                            End If

                        ElseIf TypeOf objControl Is CheckBox Then
                            Dim objCheckBox As CheckBox = CType(objControl, CheckBox)
                            objCheckBox.IsEnabled = bEnabled
                        ElseIf TypeOf objControl Is ComboBox Then
                            Dim objcomboBox As ComboBox = CType(objControl, ComboBox)
                            objcomboBox.IsEnabled = bEnabled
                        ElseIf TypeOf objControl Is BRANODEX.DatePicker Then
                            Dim objDatePicker As BRANODEX.DatePicker = CType(objControl, BRANODEX.DatePicker)
                            objDatePicker.IsEnabled = bEnabled
                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If
        Next

        ' Zorg dat nu ook het totaal van de tallano netjes getoond wordt
        TotaalTellingBalans(True)

        'Indien het een nieuw dossier is (niet gecontroleerd): grids inschakelen
        If Not bGecontroleerd Then
            ' Only the balance sheet grids are switched on here, and only TotaalTellingBalans is
            ' rerun. The profit-and-loss grids and ResultaatTellingWenV are left to the legal-form
            ' pass.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Toon de specifieke tuples in het formulier afhankelijk van het JaarrekeningType (Vennootschappelijk/Geconsolideerd/PartieelGeconsolideerd) in PMdtElementen
    ''' </summary>
    Private Sub ZichtbaarheidJaarrekeningType()
        ' Holds the element ID of the current row, used to build control names.
        Dim sID As String
        Dim sJaarrekeningTypeID As String = ""

        ' Only the two consolidated types map to "C". Every other value, including an empty one,
        ' keeps the code at "". In the loop that makes every row with a non-empty
        ' JaarrekeningTypeID mismatch, so all of them get restricted.
        Select Case sActieveJaarrekeningType
            Case "Geconsolideerd", "Partieel geconsolideerd"
                sJaarrekeningTypeID = "C"
                ' These five specification buttons are enabled or disabled together; the same five
                ' tuples are rejected by CheckRechtsvormEnConsolidatieTuple for
                ' "Vennootschappelijk".
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True
                ' Schakel menu's in voor overnemen van de toelichtingen vanuit geconsolideerd
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

            Case Else       'Vennootschappelijk
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False
                ' Schakel menu's uit voor overnemen van de toelichtingen vanuit geconsolideerd
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
        End Select
        ' Unlike the other two passes, this routine ends after the loop: it does not recalculate
        ' totals or enable grids.
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")
            sID = dr.Item("ID").ToString
            ' For EquityGroup or NoncontrollingInterest under a non-BV/NV legal form, the row
            ' skips control handling. The two menu buttons are made visible again, overriding the
            ' hiding done in Case Else above.
            If (sID = txtEquityGroup.Name.Substring(3) Or sID = txtNoncontrollingInterest.Name.Substring(3)) _
            And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                ' Schakel menu's in voor overnemen van de toelichtingen vanuit geconsolideerd
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
            Else
                If dr.Item("ElementType").ToString = "E" Then

                    Try

                        Dim objControl = Me.FindName("txt" & sID)
                        If objControl Is Nothing Then
                            objControl = Me.FindName("chk" & sID)
                            If objControl Is Nothing Then
                                objControl = Me.FindName("cmb" & sID)
                            End If
                        End If

                        If objControl Is Nothing Then
                            Continue For
                        End If

                        Dim bEnabled As Boolean = True
                        Dim eVisibility As Visibility = Visibility.Visible
                        Dim bControlCleared As Boolean = False      'Bepaal of nodig om tekst van de control te kuisen

                        ' Example: for "Vennootschappelijk" the code is "", so a row tagged "C"
                        ' mismatches and is disabled, hidden and marked for clearing.
                        If dr.Item("JaarrekeningTypeID").ToString <> sJaarrekeningTypeID Then
                            bControlCleared = True
                            bEnabled = False                    'Disable the control
                            eVisibility = Visibility.Hidden
                        End If

                        If TypeOf objControl Is TextBox Then

                            Dim objTextbox As TextBox = CType(objControl, TextBox)
                            ' Only these two text boxes and their txtInfo captions are shown or
                            ' hidden; every other text box here is only enabled or disabled.
                            If (objTextbox.Name = txtEquityGroup.Name) _
                            Or (objTextbox.Name = txtNoncontrollingInterest.Name) Then
                                objTextbox.Visibility = eVisibility
                                Dim objInfo = Me.FindName("txtInfo" & sID)
                                If objInfo IsNot Nothing Then
                                    CType(objInfo, TextBlock).Visibility = eVisibility
                                End If
                            Else
                                objTextbox.IsEnabled = bEnabled
                            End If

                            ' Restricted text boxes lose their text only for data types other than
                            ' string, date, integer and decimal.
                            If bControlCleared Then
                                Dim sDataType As String = dr.Item("DataType").ToString
                                If sDataType <> "string" And sDataType <> "date" And sDataType <> "integer" And sDataType <> "decimal" Then
                                    objTextbox.Text = ""
                                End If
                            End If

                        ElseIf TypeOf objControl Is CheckBox Then
                            ' Non-text controls are only enabled or disabled.
                            Dim objCheckBox As CheckBox = CType(objControl, CheckBox)
                            objCheckBox.IsEnabled = bEnabled
                        ElseIf TypeOf objControl Is ComboBox Then
                            Dim objcomboBox As ComboBox = CType(objControl, ComboBox)
                            objcomboBox.IsEnabled = bEnabled
                        ElseIf TypeOf objControl Is BRANODEX.DatePicker Then
                            Dim objDatePicker As BRANODEX.DatePicker = CType(objControl, BRANODEX.DatePicker)
                            objDatePicker.IsEnabled = bEnabled
                        End If


                    Catch ex As Exception

                    End Try
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Bepaalt of 1 element van de balans moet getoond worden afhankelijk van Rechtsvorm, JaarrekeningType en Grondslag
    ''' </summary>
    ''' <returns>True als element moet worden ingegeven</returns>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(ByVal sCode As String) As Boolean

        ' This one variable is reused in turn for the excluded legal-form code, the excluded
        ' accounts-type code and the excluded basis code.
        Dim sRechtsvormID As String = ""

        ' The mapping is the reverse of ZichtbaarheidRechtsvorm: it holds the code to exclude. An
        ' unknown legal form returns False at once, so no element counts as applicable.
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormID = "N"      'Elementen voor natuurlijke personen uitsluiten
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvormID = "R"      'Elementen voor rechtspersonen uitsluiten
            Case Else
                Return False
        End Select

        'Eerst wisselcodes controleren
        For Each dr As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID='" & sRechtsvormID & "'")
            ' Example: under "Naamloze vennootschap", a code whose row carries RechtsvormID "N"
            ' returns False.
            If dr.Item("ID").ToString = sCode Then
                Return False
            End If
        Next

        ' Only the exact value "Vennootschappelijk" triggers the consolidation check.
        ' "Geconsolideerd", "Partieel geconsolideerd" or an empty value skip it.
        sRechtsvormID = ""
        If sActieveJaarrekeningType = "Vennootschappelijk" Then
            sRechtsvormID = "C"      'Vennootschappelijk jaarrekeningtype
        End If

        'Dan consolidatie elementen controleren
        If sRechtsvormID <> "" Then
            For Each dr As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sRechtsvormID & "'")
                ' EquityGroup and NoncontrollingInterest always pass this check for non-BV/NV
                ' legal forms, mirroring the exception in ZichtbaarheidJaarrekeningType.
                If (sCode = txtEquityGroup.Name.Substring(3) Or sCode = txtNoncontrollingInterest.Name.Substring(3)) _
                And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") _
                Then
                    'Do nothing
                Else
                    If dr.Item("ID").ToString = sCode Then
                        Return False
                    End If
                End If
            Next
        End If

        ' Also inverted: "Commercieel" excludes rows tagged "F" and "Fiscaal" excludes rows tagged
        ' "C". Any other basis skips this check.
        sRechtsvormID = ""
        If sActieveGrondslagType = "Commercieel" Then
            sRechtsvormID = "F"      'Fiscale grondslag
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sRechtsvormID = "C"      'commerciele grondslag
        End If

        'Dan Grondslag elementen controleren
        If sRechtsvormID <> "" Then
            ' Unlike ZichtbaarheidGrondslagType, this check makes no exception for the
            ' DeferredTaxAssetsCurrent element.
            For Each dr As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sRechtsvormID & "'")
                If dr.Item("ID").ToString = sCode Then
                    Return False
                End If
            Next
        End If

        ' Reached only when the code matched none of the excluded sets; a code that does not
        ' appear in PMdtElementen at all also returns True.
        Return True

    End Function

    ''' <summary>
    ''' Decides per tuple ID whether a specification applies, using fixed IDs instead of table rows.
    ''' An unknown legal form does not reject the tuple here, and only the accounts-type check below
    ''' applies.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieTuple(ByVal sID As String) As Boolean

        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"

                ' Legal entities drop only the business-partners specification.
                If sID = "BusinessPartnersSpecification" Then Return False

            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                ' Natural-person forms drop the directors and the loans-to-directors
                ' specifications.
                If sID = "ManagingSupervisoryDirectorsSpecification" _
                Or sID = "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" Then
                    Return False
                End If
        End Select

        ' For company-only accounts, the five consolidation tuples return False; any other
        ' accounts type, including an empty one, returns True for tuples the legal-form check did
        ' not reject.
        Select Case sActieveJaarrekeningType
            Case "Vennootschappelijk"
                If (sID = "ConsolidationFullyIncludedSpecification") _
                Or (sID = "ConsolidationPartiallyIncludedSpecification") _
                Or (sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification") _
                Or (sID = "NonConsolidationInterestAtNetAssetValueSpecification") _
                Or (sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification") _
                Then
                    Return False
                Else
                    Return True
                End If
            Case Else
                Return True
        End Select

    End Function


#End Region


End Class
End Namespace
