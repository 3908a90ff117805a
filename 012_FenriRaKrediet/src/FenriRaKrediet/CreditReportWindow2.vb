' Matches the annual-report form in this window to the chosen legal form, consolidation type and
' basis of accounting. It reads the element table PMfuncties.PMdtElementen and finds each
' element's control by prefixing its ID with "txt", "chk" or "cmb". Each control is then enabled
' or disabled, and in a few cases shown or hidden, depending on whether the element's
' RechtsvormID, JaarrekeningTypeID or GrondslagTypeID code matches the active choice held in the
' shared fields sActieveRechtsvorm, sActieveJaarrekeningType and sActieveGrondslagType. Two
' boolean checks read the same fields and codes to decide whether a single element or tuple ID
' applies. The bGecontroleerd and bVerzonden flags take priority over the per-element rules.
Imports PMfuncties.PM_globals
Imports PMfuncties.PM_functions
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

#Region " ZICHTBAARHEIDS ROUTINES VAN JAARREKENING "
    ''' <summary>
    ''' Locks or unlocks all report tabs together: every grid and the three refresh buttons are
    ''' enabled only while bGecontroleerd is False.
    ''' </summary>
    Private Sub ZichtbaarheidGrids()
        Dim bEnabled As Boolean
        bEnabled = True
        ' A checked report is read-only, so the default of enabled is turned off.
        If bGecontroleerd Then
            bEnabled = False
        End If
        grdAlgemeen.IsEnabled = bEnabled
        grdBalans.IsEnabled = bEnabled
        grdWenv.IsEnabled = bEnabled
        grdGrondslagen.IsEnabled = bEnabled
        grdToelichtingBalans.IsEnabled = bEnabled
        grdToelichtingWenv.IsEnabled = bEnabled
        grdOverigeToelichtingen.IsEnabled = bEnabled
        grdOverigeGegevens.IsEnabled = bEnabled
        ' specials
        If bVerzonden Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bEnabled
        End If
        cmdToelichtingBalansVervers.IsEnabled = bEnabled
        cmdToelichtingWenvVervers.IsEnabled = bEnabled
        cmdGrondslagenVervers.IsEnabled = bEnabled
    End Sub
    ''' <summary>
    ''' Shows the previous-period label and its two year and period combos in the new-customer popup
    ''' when bToonAlles is True or bVorigePeriodeOpnemen is set. Otherwise they are Hidden, which
    ''' keeps their layout space so the popup does not reflow.
    ''' </summary>
    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional ByVal bToonAlles As Boolean = False)
        Dim nVisibility As Visibility
        nVisibility = Windows.Visibility.Visible
        ' Example: called with no argument while bVorigePeriodeOpnemen is False, the three
        ' controls end up Hidden; calling with bToonAlles = True shows them whatever the flag
        ' holds.
        If bToonAlles = False Then
            If bVorigePeriodeOpnemen = False Then nVisibility = Windows.Visibility.Hidden
        End If
        txtInfoPopupNieuwKlantVorig.Visibility = nVisibility
        cmbPopupNieuwKlantJaarVorig.Visibility = nVisibility
        cmbPopupNieuwKlantPeriodeVorig.Visibility = nVisibility
    End Sub
    ''' <summary>
    ''' Applies the legal-form rules: it sets the fixed captions, tooltips and buttons for the form
    ''' group, then walks every element that carries a RechtsvormID and switches off those whose
    ''' code differs from the active one. Afterwards it recomputes the balance and profit-and-loss
    ''' totals and re-opens the main grids unless the report is checked.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()
        Dim sID As String, sRV As String = ""
        Dim oCtrl As Object
        ' NV and BV map to code "R" and the four partnership and sole-trader forms map to "N". The
        ' element loop below keeps only elements whose RechtsvormID equals this code.
        Select Case sActieveRechtsvorm
            Case "Naamloze vennootschap", "Besloten vennootschap"
                sRV = "R"
                cmbFinancialStatementType.IsEnabled = True
                cmbAlgemeenGrondslagType.IsEnabled = True
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Visible
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False
                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Hidden
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Visible
                expToelichtingWenvBuitengewoonResultaat.Visibility = Windows.Visibility.Visible
                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Visible
                cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Windows.Visibility.Visible
                cmdBusinessPartnersSpecification.Visibility = Windows.Visibility.Hidden
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Hidden
                txtInfoEquityGroup.Visibility = Windows.Visibility.Hidden
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Windows.Visibility.Hidden
                txtInfoNoncontrollingInterest.Visibility = Windows.Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Windows.Visibility.Hidden
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRV = "N"
                cmbFinancialStatementType.IsEnabled = False
                cmbAlgemeenGrondslagType.IsEnabled = False
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Hidden
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True
                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Visible
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Hidden
                expToelichtingWenvBuitengewoonResultaat.Visibility = Windows.Visibility.Collapsed
                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                cmdBusinessPartnersSpecification.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
                txtInfoEquityGroup.Visibility = Windows.Visibility.Visible
                txtEquityGroup.Visibility = Windows.Visibility.Visible
                txtInfoNoncontrollingInterest.Visibility = Windows.Visibility.Visible
                txtNoncontrollingInterest.Visibility = Windows.Visibility.Visible
            ' If the legal form is empty or unrecognised, nothing changes: no control is touched
            ' and the totals are not recomputed.
            Case Else
                Exit Sub
        End Select
        ' The filter leaves out elements that have no RechtsvormID, so elements that do not depend
        ' on the legal form are never touched here.
        For Each row As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
            sID = row.Item("ID").ToString
            If row.Item("ElementType").ToString = "E" Then
                Try
                    ' Controls are looked up by name in a fixed order: txt, then chk, then cmb.
                    ' The first hit wins, so an element with both a txt and a chk control only has
                    ' its text box handled.
                    oCtrl = Me.FindName("txt" + sID)
                    If oCtrl Is Nothing Then
                        oCtrl = Me.FindName("chk" + sID)
                        If oCtrl Is Nothing Then
                            oCtrl = Me.FindName("cmb" + sID)
                        End If
                    End If
                    ' Elements of type "E" without a matching named control are skipped silently.
                    If oCtrl Is Nothing = False Then
                        Dim bEnable As Boolean = True
                        Dim nVisibility As Visibility = Windows.Visibility.Visible
                        Dim bClear As Boolean = False
                        ' A mismatching code means the element does not apply to this legal form.
                        ' Example: with "Eenmanszaak" (code "N"), an element whose RechtsvormID is
                        ' "R" gets disabled, marked for clearing and, for the listed text boxes,
                        ' hidden.
                        If row.Item("RechtsvormID").ToString <> sRV Then
                            bClear = True
                            bEnable = False
                            nVisibility = Windows.Visibility.Hidden
                        End If
                        If TypeOf (oCtrl) Is TextBox Then
                            Dim textcontrol As TextBox = DirectCast(oCtrl, TextBox)

                            ' Only these text boxes are shown or hidden, together with their
                            ' "txtInfo" + ID caption. Every other matching text box stays visible
                            ' and is only enabled or disabled.
                            If textcontrol.Name = txtShareCapital.Name _
                            Or textcontrol.Name = txtEquityBusinessNaturalPersons.Name _
                            Or textcontrol.Name = txtNumberOfManagingDirectorsInFTEs.Name _
                            Or textcontrol.Name = txtNumberOfSupervisoryDirectorsInFTEs.Name _
                            Or textcontrol.Name = txtNumberOfBusinessPartnersInFTEs.Name _
                            Or textcontrol.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name _
                            Or textcontrol.Name = txtRemunerationManagingDirectorsCurrentFormer.Name _
                            Or textcontrol.Name = txtRemunerationSupervisoryDirectorsCurrentFormer.Name _
                            Or textcontrol.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name _
                            Or textcontrol.Name = txtResultBeforeTaxOrdinaryActivities.Name _
                            Or textcontrol.Name = txtIncomeTaxExpenseOrdinaryActivities.Name _
                            Or textcontrol.Name = txtResultOrdinaryActivities.Name _
                            Or textcontrol.Name = txtResultAfterTaxOrdinaryActivities.Name _
                            Or textcontrol.Name = txtResultExtraordinaryItems.Name _
                            Or textcontrol.Name = txtResultAfterTaxExtraordinaryItems.Name _
                            Or textcontrol.Name = txtIncomeTaxExpenseExtraordinaryItems.Name _
                            Or textcontrol.Name = txtTotalResult.Name _
                            Or textcontrol.Name = txtNetResultAfterTax.Name _
                            Or textcontrol.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name _
                            Or textcontrol.Name = txtResultOrdinaryActivitiesDisclosure.Name _
                            Or textcontrol.Name = txtResultAfterTaxExtraordinaryItemsDisclosure.Name _
                            Or textcontrol.Name = txtNetResultAfterTaxDisclosure.Name _
                            Or textcontrol.Name = txtTotalResultDisclosure.Name Then
                                textcontrol.Visibility = nVisibility
                                ' The caption lookup uses the element ID, not the control name. A
                                ' missing caption is simply left alone.
                                Dim infocontrol As Object = Me.FindName("txtInfo" + sID)
                                If infocontrol Is Nothing = False Then DirectCast(infocontrol, TextBlock).Visibility = nVisibility
                            Else
                                textcontrol.IsEnabled = bEnable
                            End If
                            ' Text is cleared only when the element's DataType is none of
                            ' "string", "date", "integer" or "decimal". Elements of those four
                            ' types keep their text while disabled or hidden.
                            If bClear Then
                                Dim sType As String = row.Item("DataType").ToString
                                Select Case sType
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        textcontrol.Text = ""
                                End Select
                            End If
                        ElseIf TypeOf (oCtrl) Is CheckBox Then
                            Dim checkcontrol As CheckBox = DirectCast(oCtrl, CheckBox)
                            checkcontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is ComboBox Then
                            Dim combocontrol As ComboBox = DirectCast(oCtrl, ComboBox)
                            combocontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is BRANODEX.DatePicker Then
                            Dim datecontrol As BRANODEX.DatePicker = DirectCast(oCtrl, BRANODEX.DatePicker)
                            datecontrol.IsEnabled = bEnable
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
        ' Totals are recomputed after the loop, so sums take account of any fields cleared above.
        TotaalTellingBalans(True)
        ResultaatTellingWenV(True)

        ' The element loop never disables whole grids. These five are re-enabled only for an
        ' unchecked report, so a checked report stays locked as ZichtbaarheidGrids left it.
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the basis-of-accounting rules, commercial "C" or fiscal "F", to elements that carry
    ''' a GrondslagTypeID. Unlike the legal-form pass it only enables or disables controls and never
    ''' changes their visibility. Afterwards it recomputes only the balance totals.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()
        Dim sID As String, sGS As String = ""
        Dim oCtrl As Object
        ' Any value other than the two recognised bases exits without changing labels or controls.
        If sActieveGrondslagType = "Commercieel" Then
            sGS = "C"
            txtInfoBalansFiscComm.Text = "Commercieel"
            txtInfoWenvFiscComm.Text = "Commercieel"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sGS = "F"
            txtInfoBalansFiscComm.Text = "Fiscaal"
            txtInfoWenvFiscComm.Text = "Fiscaal"
        Else
            Exit Sub
        End If
        ' Elements with an empty GrondslagTypeID are excluded by the filter, as in the legal-form
        ' pass.
        For Each row As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")
            sID = row.Item("ID").ToString
            ' Name.Substring(3) removes the three-letter "txt" prefix to get the element ID. For
            ' forms other than BV and NV this element is skipped, so it keeps the state set by the
            ' legal-form pass.
            If sID = txtDeferredTaxAssetsCurrent.Name.Substring(3) And sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then Continue For
            If row.Item("ElementType").ToString = "E" Then
                Try
                    oCtrl = Me.FindName("txt" + sID)
                    If oCtrl Is Nothing Then
                        oCtrl = Me.FindName("chk" + sID)
                        If oCtrl Is Nothing Then
                            oCtrl = Me.FindName("cmb" + sID)
                        End If
                    End If
                    If oCtrl Is Nothing = False Then
                        Dim bEnable As Boolean = True
                        Dim bClear As Boolean = False
                        ' Example: with "Fiscaal" active (sGS = "F"), an element coded "C" is
                        ' disabled and, unless its DataType is one of the four kept types, its
                        ' text is cleared.
                        If row.Item("GrondslagTypeID").ToString <> sGS Then
                            bClear = True
                            bEnable = False
                        End If
                        ' Text boxes are only enabled or disabled here; none are hidden, unlike in
                        ' the other two passes.
                        If TypeOf (oCtrl) Is TextBox Then
                            Dim textcontrol As TextBox = DirectCast(oCtrl, TextBox)
                            textcontrol.IsEnabled = bEnable
                            If bClear Then
                                Dim sType As String = row.Item("DataType").ToString
                                Select Case sType
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        textcontrol.Text = ""
                                End Select
                            End If
                        ElseIf TypeOf (oCtrl) Is CheckBox Then
                            Dim checkcontrol As CheckBox = DirectCast(oCtrl, CheckBox)
                            checkcontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is ComboBox Then
                            Dim combocontrol As ComboBox = DirectCast(oCtrl, ComboBox)
                            combocontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is BRANODEX.DatePicker Then
                            Dim datecontrol As BRANODEX.DatePicker = DirectCast(oCtrl, BRANODEX.DatePicker)
                            datecontrol.IsEnabled = bEnable
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
        ' Only the balance totals and the two balance grids are refreshed, because this pass
        ' reaches no profit-and-loss totals.
        TotaalTellingBalans(True)
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the consolidation rules. Both consolidated types map to code "C" and enable the five
    ''' consolidation specification buttons. Any other type, including an empty one, disables them
    ''' and leaves sJT empty, so every element that has a JaarrekeningTypeID then counts as a
    ''' mismatch. No totals are recomputed afterwards.
    ''' </summary>
    Private Sub ZichtbaarheidJaarrekeningType()
        Dim sID As String, sJT As String = ""
        Dim oCtrl As Object
        ' Unlike the other passes there is no early exit, so an unknown type still runs the
        ' element loop with an empty code.
        Select Case sActieveJaarrekeningType
            Case "Geconsolideerd", "Partieel geconsolideerd"
                sJT = "C"
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
            Case Else
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Hidden
        End Select
        ' Only elements that carry a consolidation code are visited.
        For Each row As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")
            sID = row.Item("ID").ToString
            ' For forms other than BV and NV, the group equity and non-controlling interest
            ' elements are not switched off. Instead their two buttons are made visible,
            ' overriding the Hidden set above for a non-consolidated report. These fields
            ' therefore keep the state the legal-form pass gave them.
            If (sID = txtEquityGroup.Name.Substring(3) Or sID = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
                Continue For
            End If
            If row.Item("ElementType").ToString = "E" Then
                Try
                    oCtrl = Me.FindName("txt" + sID)
                    If oCtrl Is Nothing Then
                        oCtrl = Me.FindName("chk" + sID)
                        If oCtrl Is Nothing Then
                            oCtrl = Me.FindName("cmb" + sID)
                        End If
                    End If
                    If oCtrl Is Nothing = False Then
                        Dim bEnable As Boolean = True
                        Dim nVisibility As Visibility = Windows.Visibility.Visible
                        Dim bClear As Boolean = False
                        ' A code mismatch disables the control, marks it for clearing and, for the
                        ' two group fields, hides it.
                        If row.Item("JaarrekeningTypeID").ToString <> sJT Then
                            bClear = True
                            bEnable = False
                            nVisibility = Windows.Visibility.Hidden
                        End If
                        ' Of the text boxes, only txtEquityGroup and txtNoncontrollingInterest
                        ' change visibility, together with their captions. All others are only
                        ' enabled or disabled.
                        If TypeOf (oCtrl) Is TextBox Then
                            Dim textcontrol As TextBox = DirectCast(oCtrl, TextBox)
                            ' For BV and NV these two fields become visible only when the report
                            ' is consolidated. This can undo the hiding done by the legal-form
                            ' pass.
                            If textcontrol.Name = txtEquityGroup.Name Or textcontrol.Name = txtNoncontrollingInterest.Name Then
                                textcontrol.Visibility = nVisibility
                                Dim infocontrol As Object = Me.FindName("txtInfo" + sID)
                                If infocontrol Is Nothing = False Then DirectCast(infocontrol, TextBlock).Visibility = nVisibility
                            Else
                                textcontrol.IsEnabled = bEnable
                            End If
                            If bClear Then
                                Dim sType As String = row.Item("DataType").ToString
                                Select Case sType
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        textcontrol.Text = ""
                                End Select
                            End If
                        ElseIf TypeOf (oCtrl) Is CheckBox Then
                            Dim checkcontrol As CheckBox = DirectCast(oCtrl, CheckBox)
                            checkcontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is ComboBox Then
                            Dim combocontrol As ComboBox = DirectCast(oCtrl, ComboBox)
                            combocontrol.IsEnabled = bEnable
                        ElseIf TypeOf (oCtrl) Is BRANODEX.DatePicker Then
                            Dim datecontrol As BRANODEX.DatePicker = DirectCast(oCtrl, BRANODEX.DatePicker)
                            datecontrol.IsEnabled = bEnable
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns False when sCode belongs to an element that the active legal form, report type or
    ''' basis excludes, and True otherwise. The codes it tests are the opposite of the ones the
    ''' visibility passes keep, so an element hidden or disabled there is reported as not applicable
    ''' here.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(ByVal sCode As String) As Boolean
        Dim sRechtsvorm As String = ""
        ' NV and BV exclude code "N" and the other four forms exclude code "R". An unknown legal
        ' form makes every code not applicable.
        Select Case sActieveRechtsvorm
            Case "Naamloze vennootschap", "Besloten vennootschap"
                sRechtsvorm = "N"
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvorm = "R"
            Case Else
                Return False
        End Select
        ' The Select filter is built from a fixed one-letter code. sCode is compared in code and
        ' never put into the filter text.
        For Each row As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID='" + sRechtsvorm + "'")
            If row.Item("ID").ToString = sCode Then Return False
        Next

        ' The same local variable is reused for the report-type code. Only a single-entity report
        ' ("Enkelvoudig") excludes the consolidated elements; any other type skips this check.
        sRechtsvorm = ""
        If sActieveJaarrekeningType = "Enkelvoudig" Then sRechtsvorm = "C"
        If sRechtsvorm <> "" Then
            For Each row As DataRow In PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" + sRechtsvorm + "'")
                ' The condition depends only on sCode, so for forms other than BV and NV every row
                ' is skipped and the group equity and non-controlling interest codes always pass
                ' this step.
                If (sCode = txtEquityGroup.Name.Substring(3) Or sCode = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                    Continue For
                End If
                If row.Item("ID").ToString = sCode Then Return False
            Next
        End If

        ' A commercial basis excludes fiscal ("F") elements and a fiscal basis excludes commercial
        ' ("C") ones. An empty or unknown basis skips this check.
        sRechtsvorm = ""
        If sActieveGrondslagType = "Commercieel" Then
            sRechtsvorm = "F"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sRechtsvorm = "C"
        End If
        If sRechtsvorm <> "" Then
            For Each row As DataRow In PMfuncties.PMdtElementen.Select("GrondslagTypeID='" + sRechtsvorm + "'")
                If row.Item("ID").ToString = sCode Then Return False
            Next
        End If

        ' Reached only when no active rule excludes the code.
        Return True
    End Function

    ''' <summary>
    ''' Decides whether a tuple specification ID applies under the active legal form and report
    ''' type: directors' tuples are dropped for partnerships and sole traders, partner tuples for BV
    ''' and NV, and the five consolidation tuples for a single-entity report.
    ''' </summary>
    Private Function CheckRechtsvormEnConsolidatieTuple(ByVal sID As String) As Boolean
        Select Case sActieveRechtsvorm
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                If sID = "ManagingSupervisoryDirectorsSpecification" Or sID = "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" Then
                    Return False
                End If
            Case "Besloten vennootschap", "Naamloze vennootschap"
                If sID = "BusinessPartnersSpecification" Then Return False
        End Select
        ' Only "Enkelvoudig" removes the consolidation tuples. Consolidated, partially
        ' consolidated or empty report types keep them.
        Select Case sActieveJaarrekeningType
            Case "Enkelvoudig"
                If sID = "ConsolidationFullyIncludedSpecification" Or sID = "ConsolidationPartiallyIncludedSpecification" Or
                    sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" Or sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then Return False
        End Select
        ' Any ID not named above, and any ID under an unrecognised legal form, is reported as
        ' applicable.
        Return True
    End Function
#End Region

End Class
End Namespace
