Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports BRANODEX.Classes
Imports BRANODEX.DTO
Imports FenriRaKrediet.Classes

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow

    Inherits System.Windows.Window

    ''' <summary>
    ''' Zichtbaarheid van elementen in combinatie met de rechtsvorm.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()

        Dim sID As String
        Dim sZichtbaarheidCode As String = ""
        'Zichtbaarheid van elementen afhankelijk van de rechtsvorm
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                ' "R" marks the elements of a BV or NV and "N" those of natural-person forms. The
                ' loop below compares each element's RechtsvormID against this code.
                sZichtbaarheidCode = "R"
                cmbFinancialStatementType.IsEnabled = True
                cmbAlgemeenGrondslagType.IsEnabled = True
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = True
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = False
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = False

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."

                'Buttons in balans
                'Aandelenkapitaal
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Visible
                'Eigen vermogen onderneming natuurlijke personen
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Hidden

                'Button in Wenv
                'Resultaat na belastingen
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Windows.Visibility.Visible
                'Aandeel derden in resultaat na belastingen
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Windows.Visibility.Visible
                'Button privé gebruik eigen bedrijf
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False

                'Tekstblock balans
                txtInfoWenv1.Text = "Nettoresultaat na belastingen"

                'Button balans toelichting
                'Aandelenkapitaal, specificatie
                txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"
                'knop verbergen
                'Eigen vermogen onderneming natuurlijke personen, specificatie
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Hidden

                'Button aandelenkapitaal
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Visible

                'Button wenv toelichtingen
                'Nettoresultaat na belastingen
                expToelichtingWenvResultaat.Header = "Nettoresultaat na belastingen"

                'Button overige toelichtingen
                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Visible
                'Andere vennoten
                cmdBusinessPartnersSpecification.Visibility = Windows.Visibility.Hidden

                'Button balans naar toelichting
                'Aandeel derden
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Hidden
                'Groepsvermogen
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Hidden
                ' For a BV or NV, the group equity and noncontrolling interest fields and their
                ' labels are hidden and emptied. The other branch shows them again but does not
                ' restore their values.
                txtInfoEquityGroup.Visibility = Windows.Visibility.Hidden
                txtEquityGroup.Text = ""
                txtEquityGroup.Visibility = Windows.Visibility.Hidden
                txtInfoNoncontrollingInterest.Visibility = Windows.Visibility.Hidden
                txtNoncontrollingInterest.Text = ""
                txtNoncontrollingInterest.Visibility = Windows.Visibility.Hidden

            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                sZichtbaarheidCode = "N"
                cmbFinancialStatementType.IsEnabled = False
                cmbAlgemeenGrondslagType.IsEnabled = False
                txtDividendExceptParticipatingInterestDividendVorigePeriode.IsEnabled = False
                txtPrivateIntakesNaturalPersonsVorigePeriode.IsEnabled = True
                txtPrivateDepositesNaturalPersonsVorigePeriode.IsEnabled = True

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."

                'Buttons in balans
                'Aandelenkapitaal
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Hidden
                'Eigen vermogen onderneming natuurlijke personen
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Visible

                'Button in Wenv
                'Resultaat na belastingen
                cmdWenvNaarToelichtingResultaatNaBelastingen.Visibility = Windows.Visibility.Hidden
                'Aandeel derden in resultaat na belastingen
                cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Windows.Visibility.Hidden
                'Button privé gebruik eigen bedrijf
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True

                'Tekstblock balans
                txtInfoWenv1.Text = "Resultaat"

                'Button balans toelichting
                'eigen vermogen onderneming natuurlijke personen, specificatie
                txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"
                'knop tonen
                'eigen vermogen onderneming natuurlijke personen, specificatie
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Visible

                'Button aandelenkapitaal
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Hidden

                'Button wenv toelichtingen
                'Resultaat 
                expToelichtingWenvResultaat.Header = "Resultaat"

                'Button overige toelichtingen
                'Vennoten
                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                'Andere vennoten
                cmdBusinessPartnersSpecification.Visibility = Windows.Visibility.Visible

                'Button balans naar toelichting
                'Aandeel derden
                cmdBalansNaarToelichtingAandeelDerden.Visibility = Windows.Visibility.Visible
                'Groepsvermogen
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = Windows.Visibility.Visible
                txtInfoEquityGroup.Visibility = Windows.Visibility.Visible
                txtEquityGroup.Visibility = Windows.Visibility.Visible
                txtInfoNoncontrollingInterest.Visibility = Windows.Visibility.Visible
                txtNoncontrollingInterest.Visibility = Windows.Visibility.Visible

            ' An unknown or empty legal form leaves all controls as they are and skips the
            ' recalculation of totals below.
            Case Else
                Exit Sub

        End Select

        'Zoeken naar diegene met de juiste rechtsvorm
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
        ' Rows with an empty RechtsvormID apply to every legal form and are not touched here.
        For Each rowElement As DataRow In rowsElementen
            'id = naam control
            sID = rowElement("ID").ToString

            ' Only rows of element type "E" are mapped to an input control here; all other rows
            ' are left alone.
            If rowElement("ElementType").ToString = "E" Then
                ' An exception for one element is swallowed, so the loop continues with the next
                ' row.
                Try
                    ' Controls are looked up by element ID with the prefix txt, then chk, then
                    ' cmb. The first name that exists wins, and rows without a matching control
                    ' are skipped.
                    Dim oControl As Object = Me.FindName("txt" & sID)
                    If oControl Is Nothing Then
                        oControl = Me.FindName("chk" & sID)

                        If oControl Is Nothing Then
                            oControl = Me.FindName("cmb" & sID)
                        End If
                    End If

                    'Geen control gevonden
                    If oControl Is Nothing Then
                    Else
                        'Standaard instelling is zichtbaarheid is ja
                        Dim IsEnabled As Boolean = True
                        Dim Visible As System.Windows.Visibility = System.Windows.Visibility.Visible
                        Dim isclear As Boolean = False

                        'Ja, maar alleen zichtbaar indien geselecteerde rechtsvorm
                        If rowElement("RechtsvormID").ToString <> sZichtbaarheidCode Then
                            ' Any row whose RechtsvormID differs from the active code is disabled,
                            ' hidden and marked for clearing. This includes rows with a code other
                            ' than R or N.
                            isclear = True
                            IsEnabled = False
                            Visible = Windows.Visibility.Hidden
                        End If

                        ' The listed text boxes are shown or hidden together with their label and
                        ' keep their enabled state. Every other text box stays visible and is only
                        ' enabled or disabled.
                        If TypeOf oControl Is System.Windows.Controls.TextBox Then
                            Dim tbTextbox As TextBox = CType(oControl, TextBox)
                            'Tekstblokken van eigen vermogen onderneming natuurlijke personen onzichtbaar maken
                            'Aandelenkapitaal niet leeg maken, maar wordt verborgen
                            If tbTextbox.Name = txtShareCapital.Name Or tbTextbox.Name = txtEquityBusinessNaturalPersons.Name Or
                                tbTextbox.Name = txtNumberOfManagingDirectorsInFTEs.Name Or tbTextbox.Name = txtNumberOfSupervisoryDirectorsInFTEs.Name Or tbTextbox.Name = txtNumberOfBusinessPartnersInFTEs.Name Or
                                tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name Or tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsOutstandingAmount.Name Or
                                tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsRepayments.Name Or tbTextbox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsInterestRate.Name Or
                                tbTextbox.Name = txtRemunerationManagingDirectorsFormerManagingDirectors.Name Or tbTextbox.Name = txtRemunerationSupervisoryDirectorsFormerSupervisoryDirectors.Name Or
                                tbTextbox.Name = txtRemunerationManagingSupervisoryDirectorsExemptionDescription.Name Or
                                tbTextbox.Name = txtResultBeforeTaxOrdinaryActivities.Name Or tbTextbox.Name = txtResultAfterTax.Name Or tbTextbox.Name = txtTotalResult.Name Or
                                tbTextbox.Name = txtResultAttributableNoncontrollingInterest.Name Or tbTextbox.Name = txtNetResultAfterTax.Name Or
                                tbTextbox.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name Or tbTextbox.Name = txtResultOrdinaryActivitiesDisclosure.Name Or
                                tbTextbox.Name = txtNetResultAfterTaxDisclosure.Name Or tbTextbox.Name = txtTotalResultDisclosure.Name Then

                                'Tekstblok onzichtbaar maken
                                tbTextbox.Visibility = Visible
                                ' The label uses the same element ID with the prefix "txtInfo",
                                ' e.g. ID ShareCapital gives txtInfoShareCapital. A missing label
                                ' is skipped.
                                Dim ooControl As Object = Me.FindName("txtInfo" & sID)
                                If ooControl IsNot Nothing Then
                                    CType(ooControl, TextBlock).Visibility = Visible
                                End If
                            Else
                                'Controle enablen
                                tbTextbox.IsEnabled = IsEnabled
                            End If

                            'Veld leegmaken indien verborgen
                            If isclear = True Then
                                ' Only fields whose DataType is not string, date, integer or
                                ' decimal are emptied. Values of those four types stay in the box
                                ' while it is disabled or hidden.
                                Select Case rowElement("DataType").ToString
                                    Case "string", "date", "integer", "decimal"
                                    Case Else
                                        'Alleen else-condities worden hier gecheckt
                                        tbTextbox.Text = ""
                                End Select
                            End If

                        ElseIf TypeOf oControl Is CheckBox Then
                            Dim chkCheckbox As CheckBox = CType(oControl, CheckBox)

                            'Checkbox enablen
                            chkCheckbox.IsEnabled = IsEnabled

                        ElseIf TypeOf oControl Is ComboBox Then
                            Dim cmbCombobox As ComboBox = CType(oControl, ComboBox)

                            'Combobox enablen
                            cmbCombobox.IsEnabled = IsEnabled

                        ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                            ' A date picker is only reached if its name uses one of the three
                            ' prefixes above.
                            Dim dpDatepicker As BRANODEX.DatePicker = CType(oControl, BRANODEX.DatePicker)
                            dpDatepicker.IsEnabled = IsEnabled

                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        Next

        '18 oktober 2019 TotaalTellingBalans naar 'TotaalTellingBalans(True)' gewijzigd
        TotaalTellingBalans(True)
        ' Only this method also calls ResultaatTellingWenV; the basis and accounts type methods
        ' recalculate the balance only.
        ResultaatTellingWenV(True)

        'Toestaan controleren
        If bGecontroleerd = False Then
            ' The grids are only enabled while bGecontroleerd is False. When it is True, their
            ' enabled state is left as it was.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If

    End Sub


    ''' <summary>
    ''' Zichtbaarheid van elementen in combinatie met de grondslagtype.
    ''' </summary>
    Private Sub ZichtbaarheidGrondslagType()

        Dim sID As String
        Dim sZichtbaarheidCode As String = ""
        'Zichtbaarheid van elementen afhankelijk van grondslagtype
        Select Case sActieveGrondslagType
            Case "Commercieel"
                ' "C" and "F" mark commercial and fiscal elements. This "C" is a GrondslagTypeID
                ' code, separate from the consolidation code "C" in JaarrekeningTypeID.
                sZichtbaarheidCode = "C"
                txtInfoBalansFiscComm.Text = "Commercieel"
                txtInfoWenvFiscComm.Text = "Commercieel"
            Case "Fiscaal"
                sZichtbaarheidCode = "F"
                txtInfoBalansFiscComm.Text = "Fiscaal"
                txtInfoWenvFiscComm.Text = "Fiscaal"
            ' An unknown or empty basis leaves the controls and totals unchanged.
            Case Else
                Exit Sub
        End Select

        'Zoeken naar diegene met de juiste GrondslagType
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("GrondslagTypeID<>''")
        For Each rowElement As DataRow In rowsElementen
            'id = naam control
            sID = rowElement("ID").ToString

            ' For every legal form other than BV and NV, DeferredTaxAssetsCurrent is skipped, so
            ' the basis changes neither its enabled state nor its value. Substring(3) drops the
            ' "txt" prefix to get the element ID.
            If sID = txtDeferredTaxAssetsCurrent.Name.Substring(3) And sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                'Uitsluiten: behalve de vennootschappen hebben enkel de ondernemingen met natuurlijke personen als eigenaar ook ongecorrigeerd belastingvrij privé-vermogen
            Else
                If rowElement("ElementType").ToString = "E" Then
                    Try
                        Dim oControl As Object = Me.FindName("txt" & sID)
                        If oControl Is Nothing Then
                            oControl = Me.FindName("chk" & sID)

                            If oControl Is Nothing Then
                                oControl = Me.FindName("cmb" & sID)
                            End If
                        End If

                        'Geen control gevonden
                        If oControl Is Nothing Then
                        Else
                            'Standaard instelling is zichtbaarheid is ja
                            Dim IsEnabled As Boolean = True
                            Dim isclear As Boolean = False

                            'Ja, maar alleen zichtbaar indien geselecteerde grondslagtype
                            If rowElement("GrondslagTypeID").ToString <> sZichtbaarheidCode Then
                                ' The basis only enables, disables or clears fields; unlike the
                                ' legal form and accounts type, it never changes visibility.
                                isclear = True
                                IsEnabled = False
                            End If

                            If TypeOf oControl Is System.Windows.Controls.TextBox Then
                                Dim tbTextbox As TextBox = CType(oControl, TextBox)
                                'Controle enablen
                                tbTextbox.IsEnabled = IsEnabled

                                'Veld leegmaken indien verborgen
                                If isclear = True Then
                                    Select Case rowElement("DataType").ToString
                                        Case "string", "date", "integer", "decimal"
                                        Case Else
                                            'Alleen else-condities worden hier gecheckt
                                            tbTextbox.Text = ""
                                    End Select
                                End If

                            ElseIf TypeOf oControl Is CheckBox Then
                                Dim chkCheckbox As CheckBox = CType(oControl, CheckBox)

                                'Checkbox enablen
                                chkCheckbox.IsEnabled = IsEnabled
                            ElseIf TypeOf oControl Is ComboBox Then
                                Dim cmbCombobox As ComboBox = CType(oControl, ComboBox)

                                'Combobox enablen
                                cmbCombobox.IsEnabled = IsEnabled

                            ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                                Dim dpDatepicker As BRANODEX.DatePicker = CType(oControl, BRANODEX.DatePicker)
                                dpDatepicker.IsEnabled = IsEnabled

                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next

        'Totaaltelling
        '18 oktober 2019 TotaalTellingBalans naar 'TotaalTellingBalans(True)' gewijzigd
        TotaalTellingBalans(True)

        'Toestaan controleren
        If bGecontroleerd = False Then
            ' Only the balance grids are enabled here; the profit and loss grids are left to
            ' ZichtbaarheidRechtsvorm.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Zichtbaarheid van elementen in combinatie met de geldende jaarrekeningtype.
    ''' </summary>
    Private Sub ZichtbaarheidJaarrekeningType()

        Dim sID As String
        Dim sZichtbaarheidCode As String = ""
        'Zichtbaarheid van elementen afhankelijk van jaarrekeningtype
        Select Case sActieveJaarrekeningType
            ' "C" marks consolidated elements in JaarrekeningTypeID; rows with any other code are
            ' disabled in consolidated accounts.
            Case "Geconsolideerd", "Partieel geconsolideerd"
                'Geconsolideerd of Deels geconsolideerd
                sZichtbaarheidCode = "C"

                'Niet toegelaten enkelvoudig
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True

                cmdBalansNaarToelichtingAandeelDerden.Visibility = System.Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = System.Windows.Visibility.Visible
            ' Any value other than the two consolidated types, empty included, is treated as
            ' single. sZichtbaarheidCode stays empty, so every row with a JaarrekeningTypeID is
            ' disabled, hidden or cleared in the loop below.
            Case Else
                'Enkelvoudig (of te valideren) 

                'Niet toegelaten geconsolideerd
                cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
                cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
                cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False

                'Buttons uitschakelen
                cmdBalansNaarToelichtingAandeelDerden.Visibility = System.Windows.Visibility.Hidden
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = System.Windows.Visibility.Hidden
        End Select

        'Zoeken naar diegene met de juiste jaarrekeningtype (voor het consolidatieteken)
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")
        For Each rowElement As DataRow In rowsElementen
            'id = naam control
            sID = rowElement("ID").ToString
            ' For natural-person forms the group equity and noncontrolling interest rows are
            ' skipped, and both buttons are forced visible. Because this loop runs after the
            ' Select, it overrides the Hidden set by Case Else. ZichtbaarheidRechtsvorm already
            ' shows these fields for those forms.
            If (sID = txtEquityGroup.Name.Substring(3) Or sID = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap") Then
                cmdBalansNaarToelichtingAandeelDerden.Visibility = System.Windows.Visibility.Visible
                cmdBalansNaarToelichtingGroepsvermogen.Visibility = System.Windows.Visibility.Visible
            Else
                If rowElement("ElementType").ToString = "E" Then
                    Try
                        Dim oControl As Object = Me.FindName("txt" & sID)
                        If oControl Is Nothing Then
                            oControl = Me.FindName("chk" & sID)

                            If oControl Is Nothing Then
                                oControl = Me.FindName("cmb" & sID)
                            End If
                        End If

                        'Geen control gevonden
                        If oControl Is Nothing Then
                        Else
                            'Standaard instelling is zichtbaarheid is ja
                            Dim IsEnabled As Boolean = True
                            Dim Visible As System.Windows.Visibility = System.Windows.Visibility.Visible
                            Dim isclear As Boolean = False

                            'Ja, maar alleen zichtbaar indien geselecteerde jaarrekeningtype
                            If rowElement("JaarrekeningTypeID").ToString <> sZichtbaarheidCode Then
                                isclear = True
                                IsEnabled = False
                                Visible = Windows.Visibility.Hidden
                            End If

                            If TypeOf oControl Is System.Windows.Controls.TextBox Then
                                Dim tbTextbox As TextBox = CType(oControl, TextBox)
                                ' As in ZichtbaarheidRechtsvorm, these two fields are shown or
                                ' hidden with their labels and keep their enabled state. For a BV
                                ' or NV they are visible only in consolidated accounts.
                                If tbTextbox.Name = txtEquityGroup.Name Or tbTextbox.Name = txtNoncontrollingInterest.Name Then
                                    'Tekstblok onzichtbaar maken
                                    tbTextbox.Visibility = Visible
                                    Dim ooControl As Object = Me.FindName("txtInfo" & sID)
                                    If ooControl IsNot Nothing Then
                                        CType(ooControl, TextBlock).Visibility = Visible
                                    End If
                                Else
                                    'Controle enablen
                                    tbTextbox.IsEnabled = IsEnabled
                                End If

                                'Veld leegmaken indien verborgen
                                If isclear = True Then
                                    Select Case rowElement("DataType").ToString
                                        Case "string", "date", "integer", "decimal"
                                        Case Else
                                            'Alleen else-condities worden hier gecheckt
                                            tbTextbox.Text = ""
                                    End Select
                                End If

                            ElseIf TypeOf oControl Is CheckBox Then
                                Dim chkCheckbox As CheckBox = CType(oControl, CheckBox)

                                'Checkbox enablen
                                chkCheckbox.IsEnabled = IsEnabled

                            ElseIf TypeOf oControl Is ComboBox Then
                                Dim cmbCombobox As ComboBox = CType(oControl, ComboBox)

                                'Combobox enablen
                                cmbCombobox.IsEnabled = IsEnabled

                            ElseIf TypeOf oControl Is BRANODEX.DatePicker Then
                                Dim dpDatepicker As BRANODEX.DatePicker = CType(oControl, BRANODEX.DatePicker)
                                dpDatepicker.IsEnabled = IsEnabled

                            End If
                        End If
                    Catch ex As Exception
                    End Try

                End If
            End If
        Next

        'Totaaltelling
        '18 oktober 2019 TotaalTellingBalans naar 'TotaalTellingBalans(True)' gewijzigd
        TotaalTellingBalans(True)

        'Toestaan controleren
        If bGecontroleerd = False Then
            ' As in the other methods, grids are only enabled while bGecontroleerd is False.
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
        End If

    End Sub

    ''' <summary>
    ''' Controleren of de combinatie rechtsvorm en consolidatietype in de PMdtElementen-DataTable die juiste elementID heeft.
    ''' </summary>
    ''' <param name="sCode">Te controleren element in PMdtElementen. </param>
    Private Function CheckRechtsvormEnConsolidatieEnCommFiscCode(ByVal sCode As String) As Boolean

        'Standaard zullen enkel de controls beschikbaar zijn die we nodig hebben voor de combinatie; de rest wordt verborgen
        'zichtbaar = de code van de elementen die niet bij de combinatie horen
        Dim sZichtbaar As String = ""
        'Zichtbaarheid van elementen afhankelijk van de rechtsvorm
        Select Case sActieveRechtsvorm
            ' Returns True only if sCode is in none of the excluded groups for the active legal
            ' form, annual accounts type and basis. An unrecognised or empty legal form rejects
            ' every code.
            Case "Besloten vennootschap", "Naamloze vennootschap"
                ' sZichtbaar holds the code of the elements that do not fit the combination, which
                ' is the opposite of sZichtbaarheidCode in the Zichtbaarheid methods. A BV or NV
                ' rejects "N" elements; the other forms reject "R" elements.
                sZichtbaar = "N"
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sZichtbaar = "R"
            Case Else
                Return False
        End Select

        '1. Zoeken naar diegene met de juiste rechtsvorm
        Dim rowsElementen As DataRow() = PMfuncties.PMdtElementen.Select("RechtsvormID='" & sZichtbaar & "'")
        For Each rowElement As DataRow In rowsElementen
            ' The first row with a matching ID decides, so a duplicate ID in the table changes
            ' nothing.
            If rowElement("ID").ToString = sCode Then
                'Gevonden
                Return False
            End If
        Next

        '2. Zichtbaarheid van elementen afhankelijk van consolidatie 
        sZichtbaar = ""
        ' Only the exact value "Enkelvoudig" excludes the consolidated ("C") elements; any other
        ' annual accounts type excludes none here. ZichtbaarheidJaarrekeningType, by contrast,
        ' treats every non-consolidated value as single.
        If sActieveJaarrekeningType = "Enkelvoudig" Then
            sZichtbaar = "C"
        End If

        If sZichtbaar <> "" Then
            'Zoeken naar diegene met de juiste jaarrekeningtype
            Dim rowsElementen2 As DataRow() = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sZichtbaar & "'")
            For Each rowElement2 As DataRow In rowsElementen2
                ' This mirrors the exception in ZichtbaarheidJaarrekeningType: for natural-person
                ' forms, EquityGroup and NoncontrollingInterest stay allowed in single accounts.
                ' Substring(3) strips the "txt" prefix, e.g. "txtEquityGroup" gives the element ID
                ' "EquityGroup".
                If Not ((sCode = txtEquityGroup.Name.Substring(3) Or sCode = txtNoncontrollingInterest.Name.Substring(3)) And (sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap")) _
                    AndAlso rowElement2("ID").ToString = sCode Then
                    Return False
                End If
            Next
        End If

        'Zichtbaarheid van elementen afhankelijk van grondslagtype
        sZichtbaar = ""
        ' Commercieel rejects fiscal ("F") elements and Fiscaal rejects commercial ("C") ones.
        ' With any other basis no element is rejected on this ground.
        If sActieveGrondslagType = "Commercieel" Then
            sZichtbaar = "F"
        ElseIf sActieveGrondslagType = "Fiscaal" Then
            sZichtbaar = "C"
        End If
        'Zoeken naar diegene met de juiste grondslagtype
        If sZichtbaar <> "" Then
            Dim rowsElementen3 As DataRow() = PMfuncties.PMdtElementen.Select("GrondslagTypeID='" & sZichtbaar & "'")
            For Each rowElement3 As DataRow In rowsElementen3
                If rowElement3("ID").ToString = sCode Then
                    'Gevonden
                    Return False
                End If
            Next
        End If


        Return True

    End Function

    ''' <summary>
    ''' Controleren of de combinatie rechtsvorm en consolidatietype in de PMdtTuples-DataTable die juiste ID heeft.
    ''' </summary>
    ''' <param name="sID">Te controleren element in PMdtTuples. </param>
    Private Function CheckRechtsvormEnConsolidatieTuple(ByVal sID As String) As Boolean

        'Standaard zullen enkel de controls beschikbaar zijn die we nodig hebben voor de combinatie; de rest wordt verborgen
        '1. Zichtbaarheid van elementen afhankelijk van de rechtsvorm
        Select Case sActieveRechtsvorm
            ' Returns False for tuples of the other legal form group, or for consolidation tuples
            ' in single accounts. Unlike the element check, an unrecognised legal form rejects
            ' nothing here.
            Case "Besloten vennootschap", "Naamloze vennootschap"
                'Enkel bestuurders
                If sID = "BusinessPartnersSpecification" Then
                    Return False
                End If
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                'Inbreng van vennoten en opnames van vennoten
                If sID = "ManagingSupervisoryDirectorsSpecification" Then
                    Return False
                End If
        End Select

        '2. Zichtbaarheid van elementen afhankelijk van consolidatie 
        Select Case sActieveJaarrekeningType
            Case "Enkelvoudig"
                ' These five tuples belong with the five consolidation buttons disabled in
                ' ZichtbaarheidJaarrekeningType, but here only the exact value "Enkelvoudig"
                ' rejects them.
                If sID = "ConsolidationFullyIncludedSpecification" Or sID = "ConsolidationPartiallyIncludedSpecification" Or sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" _
                    Or sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
                    Return False
                End If
            Case Else

        End Select

        Return True

    End Function


End Class
End Namespace
