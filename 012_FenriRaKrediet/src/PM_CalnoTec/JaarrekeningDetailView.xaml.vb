' These partial-class methods adapt the annual-accounts window's input controls to three shared
' choices: legal form (sActieveRechtsvorm), commercial or fiscal basis (sActieveGrondslagType) and
' statement type (sActieveJaarrekeningType), so those fields must be set before any method here is
' called. Each Zichtbaarheid method maps its choice to a one-letter code and sets fixed buttons
' and labels. It then walks the tagged element rows of PMfuncties.PMdtElementen, finds each row's
' control by prefix plus element ID, and enables or shows it when the row's code matches the
' active one. The two Check functions answer the same question for a single ID without touching
' any control, returning False when the ID belongs to an inactive option.
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Win32

Imports BRANODEX.Services.KasboekServiceReference

Imports BRANODEX.Services
Imports BRANODEX.ContractServiceReference
Imports BRANODEX.FactuurServiceReference
Imports BRANODEX.Domain
Imports BRANODEX.Configuration
Imports System.Linq.Expressions
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls.UserControls
Imports BRANODEX.Controls
Imports BRANODEX.DocumentsServiceReference
Imports BRANODEX.peppolFacturatieService2ServiceReference
Imports BRANODEX.JaarrekeningServiceReference


Namespace PM_CalnoTec
    Partial Public Class BalanceSheetNotesWindow3
        Inherits System.Windows.Window

        'Balans

        Private Sub ZichtbaarheidRechtsvorm()
            Dim sCode As String
            Dim sString As String
            Dim bRechtsvormIsEnabled As Boolean
            ' Receives the legal-form code that rows are compared against: "R" for BV/NV and "N"
            ' for the partnership and sole-proprietor forms. Rows tagged with the other code are
            ' switched off in the loop below.
            Dim sResultDirectorsParticipationsActiveTabFinancialFixedAssets As String = ""

            ' A legal form outside the two listed groups exits here, so no control, element row,
            ' total or grid is changed.
            Select Case sActieveRechtsvorm

                Case "Besloten vennootschap", "Naamloze vennootschap"

                    sResultDirectorsParticipationsActiveTabFinancialFixedAssets = "R"

                    cmbFinancialStatementType.IsEnabled = True
                    cmbAlgemeenGrondslagType.IsEnabled = True

                    cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."

                    cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Visible
                    cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Hidden

                    cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Visible
                    cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Visible
                    cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Visible

                    cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False

                    txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"

                    cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
                    cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Visible

                    expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Visible

                    txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                    cmdDirectorsSupervisoryDirectorsSpecification.Visibility = Visibility.Visible
                    cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Visible
                    cmdPartnersSpecification.Visibility = Visibility.Hidden

                    ' For BV/NV these two buttons are hidden here, but
                    ' ZichtbaarheidJaarrekeningType also sets them. Whichever of the two methods
                    ' runs last decides their final visibility.
                    cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                    cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden

                    txtInfoEquityGroup.Visibility = Visibility.Hidden
                    ' The group-equity text is cleared when hidden for BV/NV. The other branch
                    ' only makes the field visible again and does not restore a value.
                    txtEquityGroup.Text = ""
                    txtEquityGroup.Visibility = Visibility.Hidden

                    txtInfoNoncontrollingInterest.Visibility = Visibility.Hidden
                    txtNoncontrollingInterest.Text = ""
                    txtNoncontrollingInterest.Visibility = Visibility.Hidden

                Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                    sResultDirectorsParticipationsActiveTabFinancialFixedAssets = "N"

                    cmbFinancialStatementType.IsEnabled = False
                    cmbAlgemeenGrondslagType.IsEnabled = False

                    cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."

                    cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Hidden
                    cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Visible

                    cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Hidden
                    cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Hidden
                    cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Hidden

                    cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True

                    txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"

                    cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
                    cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Hidden

                    'WenV-toelichting naar exceptioneel resultaat niet meer tonen voor natuurlijke personen en eenmanszaken
                    expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Collapsed

                    txtInfoOverigeToelichtingen1.Text = "Vennoten"
                    cmdDirectorsSupervisoryDirectorsSpecification.Visibility = Visibility.Hidden
                    cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Hidden
                    cmdPartnersSpecification.Visibility = Visibility.Visible

                    cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                    cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

                    txtInfoEquityGroup.Visibility = Visibility.Visible
                    txtEquityGroup.Visibility = Visibility.Visible

                    txtInfoNoncontrollingInterest.Visibility = Visibility.Visible
                    txtNoncontrollingInterest.Visibility = Visibility.Visible

                Case Else
                    Exit Sub

            End Select

            Dim drElementen() As DataRow

            ' Only element rows that carry a legal-form code take part. Untagged elements keep
            ' whatever state they already have.
            drElementen = PMfuncties.PMdtElementen.Select("RechtsvormID<>''")

            For Each drRow As DataRow In drElementen

                sCode = drRow.Item("ID").ToString

                If drRow.Item("ElementType").ToString = "E" Then

                    Try

                        ' Controls are found by naming convention: prefix plus element ID, tried
                        ' as "txt", then "chk", then "cmb". The first match wins, so if two
                        ' prefixes share an ID only the earlier one is handled.
                        Dim ob As Object = Me.FindName("txt" + sCode)

                        If ob Is Nothing Then

                            ob = Me.FindName("chk" + sCode)


                            If ob Is Nothing Then
                                ob = Me.FindName("cmb" + sCode)
                            End If

                        End If

                        ' Exit Try jumps past End Try, so a row without a matching control is
                        ' skipped and the loop continues with the next row.
                        If ob Is Nothing Then
                            Exit Try
                        End If

                        bRechtsvormIsEnabled = True
                        Dim bVisibility As Visibility = Visibility.Visible
                        Dim bUnhideElement As Boolean = False
                        ' Example: for "Besloten vennootschap" the active code is "R". A row
                        ' tagged "N" gets bRechtsvormIsEnabled False and Hidden, and is marked for
                        ' text clearing below.
                        If drRow.Item("RechtsvormID").ToString <> sResultDirectorsParticipationsActiveTabFinancialFixedAssets Then
                            bUnhideElement = True
                            bRechtsvormIsEnabled = False
                            bVisibility = Visibility.Hidden
                        End If


                        If TypeOf (ob) Is TextBox Then
                            Dim txtbobj As TextBox = CType(ob, TextBox)

                            ' These legal-form-specific text boxes are hidden together with their
                            ' "txtInfo" label instead of being disabled. Every other text box
                            ' stays visible and is only enabled or disabled.
                            If (txtbobj.Name = txtShareCapital.Name) Or (txtbobj.Name = txtEquityBusinessNaturalPersons.Name) Or (txtbobj.Name = txtNumberOfDirectorsInFTEs.Name) Or (txtbobj.Name = txtNumberOfPartnersInFTEs.Name) Or
                        (txtbobj.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name) Or (txtbobj.Name = txtRemunerationManagingDirectorsCurrentFormer.Name) Or (txtbobj.Name = txtRemunerationSupervisoryDirectorsCurrentFormer.Name) Or
                            (txtbobj.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name) Or (txtbobj.Name = txtResultBeforeTaxOrdinaryActivities.Name) Or (txtbobj.Name = txtIncomeTaxExpenseOrdinaryActivities.Name) Or
                            (txtbobj.Name = txtResultOrdinaryActivities.Name) Or (txtbobj.Name = txtResultAfterTaxOrdinaryActivities.Name) Or (txtbobj.Name = txtResultExtraordinaryItems.Name) Or (txtbobj.Name = txtResultAfterTaxExtraordinaryItems.Name) Or
                            (txtbobj.Name = txtIncomeTaxExpenseExtraordinaryItems.Name) Or (txtbobj.Name = txtTotalResult.Name) Or (txtbobj.Name = txtNetResultAfterTax.Name) Or
                            (txtbobj.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name) Or (txtbobj.Name = txtResultOrdinaryActivitiesDisclosure.Name) Or (txtbobj.Name = txtResultAfterTaxExtraordinaryItemsDisclosure.Name) Or
                            (txtbobj.Name = txtNetResultAfterTaxDisclosure.Name) Or (txtbobj.Name = txtTotalResultDisclosure.Name) Then
                                txtbobj.Visibility = bVisibility

                                Dim ob2 As Object = Me.FindName("txtInfo" + sCode)
                                If ob2 IsNot Nothing Then
                                    ' DirectCast throws if the info control is not a TextBlock.
                                    ' The empty Catch then ends this row, so the text clearing
                                    ' below is skipped for it.
                                    DirectCast(ob2, TextBlock).Visibility = bVisibility
                                End If
                            Else
                                txtbobj.IsEnabled = bRechtsvormIsEnabled
                            End If

                            ' A switched-off element's text is cleared only when its DataType is
                            ' none of string, date, integer or decimal. Text boxes of those four
                            ' types keep their value while disabled or hidden.
                            If bUnhideElement = True Then
                                sString = drRow.Item("DataType").ToString
                                If (sString <> "string") And (sString <> "date") And (sString <> "integer") And (sString <> "decimal") Then
                                    txtbobj.Text = ""
                                End If
                            End If

                        ElseIf TypeOf (ob) Is CheckBox Then
                            Dim chkbobj As CheckBox = CType(ob, CheckBox)
                            chkbobj.IsEnabled = bRechtsvormIsEnabled

                        ElseIf TypeOf (ob) Is ComboBox Then
                            Dim cmbobj As ComboBox = CType(ob, ComboBox)
                            cmbobj.IsEnabled = bRechtsvormIsEnabled

                        ElseIf TypeOf (ob) Is BRANODEX.DatePicker Then
                            Dim dtpobj As BRANODEX.DatePicker = CType(ob, BRANODEX.DatePicker)
                            dtpobj.IsEnabled = bRechtsvormIsEnabled

                        End If

                    Catch ex As Exception

                    End Try

                End If

            Next

            ' Both recounts run once, after every row has been processed, rather than per element.
            TotaalTellingBalans(True)
            ResultaatTellingWenV(True)

            ' The grids are re-enabled only when bGecontroleerd is False. Otherwise their current
            ' IsEnabled state is left untouched.
            If bGecontroleerd = False Then
                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True
                grdWenv.IsEnabled = True
                grdToelichtingWenv.IsEnabled = True
                grdOverigeToelichtingen.IsEnabled = True
            End If

        End Sub

        ''' <summary>
        ''' Applies the same pattern to the commercial or fiscal basis: Commercieel maps to "C" and
        ''' Fiscaal to "F", and elements tagged with the other basis are disabled. Unlike the
        ''' legal-form pass, it never hides a control.
        ''' </summary>
        Private Sub ZichtbaarheidGrondslagType()
            Dim sCode As String
            Dim sResultActiveGrondslagTypeElement As String = ""

            Select Case sActieveGrondslagType
                Case "Commercieel"
                    sResultActiveGrondslagTypeElement = "C"
                    txtInfoBalansFiscComm.Text = "Commercieel"
                    txtInfoWenvFiscComm.Text = "Commercieel"
                Case "Fiscaal"
                    sResultActiveGrondslagTypeElement = "F"
                    txtInfoBalansFiscComm.Text = "Fiscaal"
                    txtInfoWenvFiscComm.Text = "Fiscaal"
                Case Else
                    ' An unknown basis exits before the labels, rows or totals change.
                    Exit Sub
            End Select

            Dim drElementen() As DataRow

            drElementen = PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")

            For Each drRow As DataRow In drElementen

                sCode = drRow.Item("ID").ToString

                ' Substring(3) strips the "txt" prefix, so "txtDeferredTaxAssetsCurrent" yields
                ' "DeferredTaxAssetsCurrent". For forms other than BV/NV that element is skipped
                ' entirely, so the basis cannot re-enable it and it keeps the state left by the
                ' legal-form pass.
                If Not ((sCode = txtDeferredTaxAssetsCurrent.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap")) Then
                    If drRow.Item("ElementType").ToString = "E" Then

                        Try

                            Dim ob As Object = Me.FindName("txt" + sCode)

                            If ob Is Nothing Then

                                ob = Me.FindName("chk" + sCode)


                                If ob Is Nothing Then
                                    ob = Me.FindName("cmb" + sCode)
                                End If

                            End If

                            If ob Is Nothing Then
                                Exit Try
                            End If

                            Dim bGrondslagTypeIsEnabled As Boolean = True
                            Dim bUnhideElement As Boolean = False
                            ' Example: with "Fiscaal" the active code is "F". A row tagged "C" is
                            ' disabled, and its text may be cleared under the same DataType rule
                            ' as the legal-form pass.
                            If drRow.Item("GrondslagTypeID").ToString <> sResultActiveGrondslagTypeElement Then
                                bUnhideElement = True
                                bGrondslagTypeIsEnabled = False
                            End If

                            If TypeOf (ob) Is TextBox Then
                                Dim txtbobj As TextBox = CType(ob, TextBox)
                                txtbobj.IsEnabled = bGrondslagTypeIsEnabled

                                If bUnhideElement = True Then
                                    Dim sString As String = drRow.Item("DataType").ToString
                                    If (sString <> "string") And (sString <> "date") And (sString <> "integer") And (sString <> "decimal") Then
                                        txtbobj.Text = ""
                                    End If
                                End If

                            ElseIf TypeOf (ob) Is CheckBox Then
                                Dim chkbobj As CheckBox = CType(ob, CheckBox)
                                chkbobj.IsEnabled = bGrondslagTypeIsEnabled

                            ElseIf TypeOf (ob) Is ComboBox Then
                                Dim cmbobj As ComboBox = CType(ob, ComboBox)
                                cmbobj.IsEnabled = bGrondslagTypeIsEnabled

                            ElseIf TypeOf (ob) Is BRANODEX.DatePicker Then
                                Dim dtpobj As BRANODEX.DatePicker = CType(ob, BRANODEX.DatePicker)
                                dtpobj.IsEnabled = bGrondslagTypeIsEnabled

                            End If

                        Catch ex As Exception

                        End Try

                    End If
                End If

            Next

            ' Only the balance is recounted and only the two balance grids are re-enabled here.
            ' The profit-and-loss grids are left as they are.
            TotaalTellingBalans(True)

            If bGecontroleerd = False Then
                grdBalans.IsEnabled = True
                grdToelichtingBalans.IsEnabled = True
            End If

        End Sub

        ''' <summary>
        ''' Applies the statement-type pass: consolidated and partially consolidated statements map
        ''' to "C". Unlike the other two passes, this method recounts no totals and touches no
        ''' grids.
        ''' </summary>
        Private Sub ZichtbaarheidJaarrekeningType()
            Dim sCode As String
            Dim sResultActiveJaarrekeningTypeElement As String = ""

            Select Case sActieveJaarrekeningType
                Case "Geconsolideerd", "Partieel geconsolideerd"
                    sResultActiveJaarrekeningTypeElement = "C"
                    cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                    cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                    cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                    cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                    cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True

                    cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                    cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
                ' Case Else covers "Vennootschappelijk" and any other value, including an empty
                ' one. The active code stays "", so every tagged row in the loop differs from it
                ' and is disabled or hidden.
                Case Else
                    cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                    cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                    cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                    cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                    cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False

                    cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Hidden
                    cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
            End Select

            Dim drElementen() As DataRow

            drElementen = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")

            For Each drRow As DataRow In drElementen

                sCode = drRow.Item("ID").ToString


                ' For the group-equity and non-controlling-interest rows under a form other than
                ' BV/NV, the two buttons are forced visible and the row's controls are not
                ' touched. This keeps the visibility the legal-form pass gave them.
                If ((sCode = txtEquityGroup.Name.Substring(3)) Or (sCode = txtNoncontrollingInterest.Name.Substring(3))) And
                    ((sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap")) Then

                    cmdBalansNaarToelichtingAandeelDerden.Visibility = Visibility.Visible
                    cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible

                ElseIf drRow.Item("ElementType").ToString = "E" Then

                    Try

                        Dim ob As Object = Me.FindName("txt" + sCode)

                        If ob Is Nothing Then

                            ob = Me.FindName("chk" + sCode)


                            If ob Is Nothing Then
                                ob = Me.FindName("cmb" + sCode)
                            End If

                        End If

                        If ob Is Nothing Then
                            Exit Try
                        End If

                        Dim bJaarrekeningTypeIsEnabled As Boolean = True
                        Dim bVisibility As Visibility = Visibility.Visible
                        Dim bUnhideElement As Boolean = False
                        If drRow.Item("JaarrekeningTypeID").ToString <> sResultActiveJaarrekeningTypeElement Then
                            bUnhideElement = True
                            bJaarrekeningTypeIsEnabled = False
                            bVisibility = Visibility.Hidden
                        End If

                        If TypeOf (ob) Is TextBox Then
                            Dim txtbobj As TextBox = CType(ob, TextBox)

                            ' These two text boxes and their "txtInfo" labels are hidden rather
                            ' than disabled when the statement is not consolidated.
                            If (txtbobj.Name = txtEquityGroup.Name) Or (txtbobj.Name = txtNoncontrollingInterest.Name) Then
                                txtbobj.Visibility = bVisibility

                                Dim ob2 As Object = Me.FindName("txtInfo" + sCode)
                                If ob2 IsNot Nothing Then
                                    DirectCast(ob2, TextBlock).Visibility = bVisibility
                                End If
                            Else
                                txtbobj.IsEnabled = bJaarrekeningTypeIsEnabled
                            End If

                            If bUnhideElement = True Then
                                Dim sString As String = drRow.Item("DataType").ToString
                                If (sString <> "string") And (sString <> "date") And (sString <> "integer") And (sString <> "decimal") Then
                                    txtbobj.Text = ""
                                End If
                            End If

                        ElseIf TypeOf (ob) Is CheckBox Then
                            Dim chkbobj As CheckBox = CType(ob, CheckBox)
                            chkbobj.IsEnabled = bJaarrekeningTypeIsEnabled

                        ElseIf TypeOf (ob) Is ComboBox Then
                            Dim cmbobj As ComboBox = CType(ob, ComboBox)
                            cmbobj.IsEnabled = bJaarrekeningTypeIsEnabled

                        ElseIf TypeOf (ob) Is BRANODEX.DatePicker Then
                            Dim dtpobj As BRANODEX.DatePicker = CType(ob, BRANODEX.DatePicker)
                            dtpobj.IsEnabled = bJaarrekeningTypeIsEnabled

                        End If

                    Catch ex As Exception

                    End Try

                End If

            Next

        End Sub

        ''' <summary>
        ''' Returns True when element sCode is allowed under the current legal form, statement type
        ''' and basis. It returns False as soon as sCode appears among the rows tagged with an
        ''' inactive option.
        ''' </summary>
        Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(sCode As String) As Boolean

            Dim sResultActiveRechtsvormElement As String = ""
            Dim sResultActiveGrondslagTypeElement As String = ""
            Dim drElementen() As DataRow

            ' The mapping is inverted compared with ZichtbaarheidRechtsvorm: this holds the code
            ' of the inactive set, so BV/NV look up "N" rows. An unknown legal form returns False
            ' for every ID.
            Select Case sActieveRechtsvorm
                Case "Besloten vennootschap", "Naamloze vennootschap"
                    sResultActiveRechtsvormElement = "N"
                Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                    sResultActiveRechtsvormElement = "R"
                Case Else
                    Return False
            End Select

            ' Example: under "Naamloze vennootschap", an ID whose row has RechtsvormID "N" is
            ' found in this selection and rejected.
            drElementen = PMfuncties.PMdtElementen.Select("RechtsvormID='" & sResultActiveRechtsvormElement & "'")

            For Each drRow As DataRow In drElementen

                If drRow.Item("ID").ToString = sCode Then
                    Return False
                End If

            Next

            ' The variable is reused for the statement-type code. Only "Vennootschappelijk" sets
            ' "C"; consolidated types leave it empty, so this check is skipped for them.
            sResultActiveRechtsvormElement = ""

            Select Case sActieveJaarrekeningType
                Case "Vennootschappelijk"
                    sResultActiveRechtsvormElement = "C"
            End Select

            If sResultActiveRechtsvormElement <> "" Then

                drElementen = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sResultActiveRechtsvormElement & "'")

                For Each drRow As DataRow In drElementen

                    ' This exemption does not depend on the row. Group equity and non-controlling
                    ' interest are never rejected here for forms other than BV/NV, matching the
                    ' special case in ZichtbaarheidJaarrekeningType.
                    If Not (((sCode = txtEquityGroup.Name.Substring(3)) Or (sCode = txtNoncontrollingInterest.Name.Substring(3))) And
                        ((sActieveRechtsvorm <> "Besloten vennootschap") And (sActieveRechtsvorm <> "Naamloze vennootschap"))) Then
                        If drRow.Item("ID").ToString = sCode Then
                            Return False
                        End If
                    End If

                Next

            End If

            sResultActiveGrondslagTypeElement = ""

            ' The basis is inverted too: "Commercieel" rejects IDs tagged "F", and "Fiscaal"
            ' rejects IDs tagged "C". Any other value skips this check.
            Select Case sActieveGrondslagType
                Case "Commercieel"
                    sResultActiveGrondslagTypeElement = "F"
                Case "Fiscaal"
                    sResultActiveGrondslagTypeElement = "C"
            End Select

            If sResultActiveGrondslagTypeElement <> "" Then

                drElementen = PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sResultActiveGrondslagTypeElement & "'")

                For Each drRow As DataRow In drElementen

                    If drRow.Item("ID").ToString = sCode Then
                        Return False
                    End If

                Next

            End If

            ' Reached only when none of the three lookups matched sCode.
            Return True

        End Function

        ''' <summary>
        ''' Decides whether a specification ID applies to the current legal form and statement type,
        ''' using fixed ID lists instead of the element table.
        ''' </summary>
        Private Function CheckRechtsvormEnConsolidatieTuple(sID As String) As Boolean

            Dim sActiveFormLegalCode As String

            sActiveFormLegalCode = sActieveRechtsvorm

            Select Case sActiveFormLegalCode
                Case "Besloten vennootschap", "Naamloze vennootschap"
                    If sID = "PartnersSpecification" Then
                        Return False
                    End If

                    ' The GoTo lands on the label directly after End Select, so BV/NV continue to
                    ' the statement-type check just as the other forms do. Unknown legal forms
                    ' also reach it without any rejection.
                    GoTo CheckCategoryAndJaarrekeningTypeVV

                Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                    If sID = "DirectorsSupervisoryDirectorsSpecification" _
                        Or sID = "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" Then
                        Return False
                    End If

            End Select

CheckCategoryAndJaarrekeningTypeVV:

            Dim sActiveJaarrekeningType As String

            sActiveJaarrekeningType = sActieveJaarrekeningType

            ' Under "Vennootschappelijk" the five consolidation specification IDs are rejected.
            ' Every other statement type accepts them.
            Select Case sActiveJaarrekeningType
                Case "Vennootschappelijk"
                    If sID = "ConsolidationFullyIncludedSpecification" Or
                       sID = "ConsolidationPartiallyIncludedSpecification" Or
                       sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" Or
                       sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or
                       sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
                        Return False
                    End If
            End Select

            Return True

        End Function

    End Class
End Namespace
