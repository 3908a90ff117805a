' Drives the annual report window's TordeLix detail zoom, the tooltips that compare the current
' and previous periods, and the enabling or showing of controls by legal form, period and status
' flags. Shared form fields (bVorigePeriode, bVorigePeriodeOpnemen, bGecontroleerd, bVerzonden,
' sActieveRechtsvorm) decide what each routine does, so they must be set before these routines
' run. ToonZoomTordeLixVenster reads the description and tooltip held in the fields that
' ZetToolTipEnOmschrijvingTordeLixElement fills. ZichtbaarheidRechtsvorm walks the element table
' and hides or disables controls of the other legal form. The three Check functions answer per
' element code whether it applies to the active legal form, address kind or auditor declaration.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports FenriRaKrediet.PMmisc
Imports FenriRaKrediet.PMcode
Imports FenriRaKrediet.PMrap
Imports BRANODEX.Base
Imports BRANODEX.Help
Imports BRANODEX.Accountancy
Imports BRANODEX.Popups

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window
#Region "Algemeen"
    ''' <summary>
    ''' Opens a modal zoom dialog listing the detail rows behind one report textbox. The element
    ''' code is the textbox name without its three-character prefix, e.g. "txtShareCapital" gives
    ''' "ShareCapital".
    ''' </summary>
    Private Sub ToonZoomTordeLixVenster(myTextBox As TextBox)

        Dim sCodeTordeLixElement As String = myTextBox.Name.Substring(3)
        Dim sSaldoGewensteTordeLixElement As String = HaalSaldoUitTordeLixElement(sCodeTordeLixElement)
        ' No dialog opens when the saldo lookup returns an empty string or when PMacc.dtDetails is
        ' missing or has no rows.
        If sSaldoGewensteTordeLixElement = "" Then Exit Sub
        If PMacc.dtDetails Is Nothing OrElse PMacc.dtDetails.Rows.Count = 0 Then Exit Sub

        ' The popup is Nothing when the textbox sits directly in a grid rather than inside a
        ' popup; the later StaysOpen steps then do nothing.
        Dim myPopup As Popup = HaalParentPopup(myTextBox)
        ' The mouse position relative to this window is turned into screen coordinates, and the
        ' dialog is placed 795 left of and 300 above the pointer. For example, a pointer at (1000,
        ' 600) gives Left 205 and Top 300.
        Dim positionMouse As Point = Me.PointToScreen(Mouse.GetPosition(Me))
        Dim dlg As New ZoomTordeLixWindow
        dlg.Left = positionMouse.X - 795
        dlg.Top = positionMouse.Y - 300
        ' The dialog binds to a copy, so sorting or editing in its list does not touch the shared
        ' PMacc.dtDetails table.
        Dim dt As DataTable = PMacc.dtDetails.Copy
        dlg.lvwZoomTordeLix.DataContext = dt

        Dim sKlant As String = ""
        ' Any exception, such as no selected customer row or no BedrijfsNaam column, is swallowed.
        ' sKlant then stays empty and the title drops the " van ..." part.
        Try
            sKlant = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "BedrijfsNaam").ToString
        Catch ex As Exception
        End Try

        ' The year and period shown follow the period being viewed: when bVorigePeriode is set,
        ' the previous-period year and period replace the current ones.
        Dim iJaar As Integer = iTordeLixJaar
        Dim iPeriode As Integer = iTordeLixPeriode
        If bVorigePeriode Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If
        ' The textbox's displayed text is shown as a second total next to the saldo from the
        ' TordeLix lookup.
        Dim sBalansWenV As String = myTextBox.Text

        dlg.Title = "TordeLix gegevens" & IIf(sKlant <> "", " van " & sKlant, "")
        dlg.txtInfoElement.Text = sOmschrijvingTordeLixElement
        dlg.txtInfoJaarPeriode.Text = iJaar.ToString & " - " & iPeriode.ToString
        dlg.txtZoomTordeLixTotaal.Text = sSaldoGewensteTordeLixElement
        dlg.txtZoomTordeLixTotaalBalansWenV.Text = sBalansWenV

        Dim visTotaalBalansWenV As Visibility = Visibility.Hidden
        ' The second total appears only when the TordeLix saldo and the textbox text differ as
        ' strings. A value that is equal but formatted differently also shows it.
        If sSaldoGewensteTordeLixElement <> sBalansWenV Then visTotaalBalansWenV = Visibility.Visible

        dlg.txtZoomTordeLixTotaalBalansWenV.Visibility = visTotaalBalansWenV
        dlg.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = visTotaalBalansWenV
        ' With an empty stored tooltip, the list's tooltip is cleared and the total keeps the new
        ' dialog's default.
        If sToolTipTordeLixElement <> "" Then
            dlg.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
            dlg.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
        Else
            dlg.lvwZoomTordeLix.ToolTip = Nothing
        End If

        ' StaysOpen is True so the parent popup does not close while the modal dialog holds focus.
        ' It is set back to False after ShowDialog returns, so the popup closes on an outside
        ' click again. The window is dimmed to 0.8 opacity only while the dialog is open.
        If myPopup IsNot Nothing Then myPopup.StaysOpen = True
        Me.Opacity = 0.8
        dlg.ShowDialog()
        Me.Opacity = 1
        If myPopup IsNot Nothing Then myPopup.StaysOpen = False

    End Sub
    ''' <summary>
    ''' Sets a tooltip showing the same element's value in the other period. When bVorigePeriode is
    ''' True, the table without "VorigePeriode" is read and labelled "Huidige periode". When it is
    ''' False, the previous-period table is read and labelled "Vorige periode". The tooltip is
    ''' cleared first, so a container that matches nothing leaves it empty.
    ''' </summary>
    Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(myTextBox As TextBox)
        myTextBox.ToolTip = Nothing
        Dim dt As DataTable = Nothing
        Dim myPopup As Popup = HaalParentPopup(myTextBox)
        If myPopup IsNot Nothing Then
            ' The popup name is matched case-insensitively, and "balans" is tested before "wenv",
            ' so a name containing both uses the balance explanation tables.
            If myPopup.Name.ToLower().IndexOf("balans") <> -1 Then
                If bVorigePeriode Then
                    dt = virtualPMdtToelichtingBalans
                Else
                    dt = virtualPMdtToelichtingBalansVorigePeriode
                End If
            ElseIf myPopup.Name.ToLower().IndexOf("wenv") <> -1 Then
                If bVorigePeriode Then
                    dt = virtualPMdtToelichtingWenv
                Else
                    dt = virtualPMdtToelichtingWenvVorigePeriode
                End If
            End If
        Else
            ' Without a popup, only textboxes whose parent grid is grdBalans or grdWenv get a
            ' table; those use the main balance and WenV tables rather than the explanation
            ' tables.
            Dim myGrid As Grid = HaalParentGrid(myTextBox)
            If myGrid IsNot Nothing Then
                If myGrid.Name = grdBalans.Name Then
                    If bVorigePeriode Then
                        dt = virtualPMdtBalans
                    Else
                        dt = virtualPMdtBalansVorigePeriode
                    End If
                ElseIf myGrid.Name = grdWenv.Name Then
                    If bVorigePeriode Then
                        dt = virtualPMdtWenv
                    Else
                        dt = virtualPMdtWenvVorigePeriode
                    End If
                End If
            End If
        End If

        ' Only row 0 is read, and the table must have a column named after the element code,
        ' otherwise Item throws.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            Dim sCode As String = myTextBox.Name.Substring(3)
            Dim sTooltip As String = dt.Rows(0).Item(sCode).ToString
            ' An empty value or DBNull converts to "" through ToString and is shown as "geen
            ' waarde".
            If sTooltip = "" Then sTooltip = "geen waarde"
            If bVorigePeriode Then
                sTooltip = "Huidige periode: " & sTooltip
            Else
                sTooltip = "Vorige periode: " & sTooltip
            End If
            myTextBox.ToolTip = sTooltip
        End If
    End Sub
    ''' <summary>
    ''' An empty sSubcodes clears both the description and the tooltip. The jump to EarlyExit still
    ''' runs, so an earlier tooltip never survives. ToonZoomTordeLixVenster then sets no tooltip
    ''' on the list.
    ''' </summary>
    Private Sub ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes As String, sSubcodesNegeren As String, iOmrekenfactor As Integer, iSoortTelling As SoortTelling, sOmschrijving As String)
        ' sTooltip is set here so the EarlyExit path stores an empty string rather than a leftover
        ' value.
        Dim sTooltip As String = ""
        sOmschrijvingTordeLixElement = ""
        If sSubcodes = "" Then GoTo EarlyExit

        sOmschrijvingTordeLixElement = sOmschrijving
        ' Semicolon-separated subcode groups are shown with " | " between them, e.g. "A;B" becomes
        ' "A | B". The same applies to the subcodes to ignore below.
        sTooltip = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine & _
        "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")

        If sSubcodesNegeren <> "" Then
            sTooltip &= Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
        End If
        sTooltip &= Environment.NewLine & "Type: "
        ' Only a factor of exactly -1 reads as credit; any other value, including 0 and 1, is
        ' labelled debet.
        If iOmrekenfactor = -1 Then
            sTooltip &= "credit"
        Else
            sTooltip &= "debet"
        End If
        sTooltip &= Environment.NewLine & "Telling: "
        ' A SoortTelling value outside these five cases adds nothing after "Telling: ".
        Select Case iSoortTelling
            Case SoortTelling.NVT
                sTooltip &= "normaal"
            Case SoortTelling.PositiefIndividueel
                sTooltip &= "afwijkend, alleen subcodes met debet bedragen"
            Case SoortTelling.PositiefGroep
                sTooltip &= "afwijkend, bevat subcodegroep die als geheel debet is"
            Case SoortTelling.NegatiefIndividueel
                sTooltip &= "afwijkend, alleen subcodes met credit bedragen"
            Case SoortTelling.NegatiefGroep
                sTooltip &= "afwijkend, bevat subcodegroep die als geheel credit is"
        End Select

EarlyExit:
        sToolTipTordeLixElement = sTooltip
    End Sub
#End Region
#Region "Algemene gegevens"
    ''' <summary>
    ''' Ignored while iActieveRapportage is 0. Otherwise the checkbox state is stored and the
    ''' previous-period stack panels are enabled or disabled to match.
    ''' </summary>
    Private Sub chkVorigePeriodeOpnemen_Click(sender As Object, e As RoutedEventArgs)
        If iActieveRapportage = 0 Then Exit Sub
        bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked
        ZichtbaarheidStackpanelVorigePeriode()
    End Sub
    ''' <summary>
    ''' While the previous period is viewed, the six listed tabs are disabled; tabs not listed here
    ''' are not touched. The inclusion checkbox follows only when the report is neither sent nor
    ''' checked, otherwise its state is left as it is.
    ''' </summary>
    Private Sub ZichtbaarheidTabbladenVorigePeriode()
        Dim bEnable As Boolean = True
        If bVorigePeriode Then bEnable = False
        tabAlgemeen.IsEnabled = bEnable
        tabGrondslagen.IsEnabled = bEnable
        tabToelichtingBalans.IsEnabled = bEnable
        tabToelichtingWenv.IsEnabled = bEnable
        tabOverigeToelichtingen.IsEnabled = bEnable
        tabOverigeGegevens.IsEnabled = bEnable
        If bVerzonden = False And bGecontroleerd = False Then
            chkVorigePeriodeOpnemen.IsEnabled = bEnable
        End If
    End Sub
    ''' <summary>
    ''' A checked report locks all eight grids. A sent report always disables the inclusion
    ''' checkbox; otherwise the checkbox follows the grids' enabled state.
    ''' </summary>
    Private Sub ZichtbaarheidGrids()
        Dim bEnable As Boolean = True
        If bGecontroleerd Then bEnable = False
        grdAlgemeen.IsEnabled = bEnable
        grdBalans.IsEnabled = bEnable
        grdWenv.IsEnabled = bEnable
        grdGrondslagen.IsEnabled = bEnable
        grdToelichtingBalans.IsEnabled = bEnable
        grdToelichtingWenv.IsEnabled = bEnable
        grdOverigeToelichtingen.IsEnabled = bEnable
        grdOverigeGegevens.IsEnabled = bEnable
        If bVerzonden Then
            chkVorigePeriodeOpnemen.IsEnabled = False
        Else
            chkVorigePeriodeOpnemen.IsEnabled = bEnable
        End If
    End Sub
    ''' <summary>
    ''' Both period stack panels are enabled exactly when the previous period is included.
    ''' </summary>
    Private Sub ZichtbaarheidStackpanelVorigePeriode()
        stpBalansPeriode.IsEnabled = bVorigePeriodeOpnemen
        stpWenvPeriode.IsEnabled = bVorigePeriodeOpnemen
    End Sub
    ''' <summary>
    ''' bToonAlles forces the previous year and period fields of the new-customer popup visible even
    ''' when the previous period is not included. Hidden keeps their layout space, so the popup does
    ''' not resize.
    ''' </summary>
    Private Sub ZichtbaarheidPopNieuwTordeLix(Optional bToonAlles As Boolean = False)
        Dim visVorigePeriode As Visibility = Visibility.Visible
        If Not bToonAlles AndAlso Not bVorigePeriodeOpnemen Then visVorigePeriode = Visibility.Hidden
        txtInfoPopupNieuwKlantVorig.Visibility = visVorigePeriode
        cmbPopupNieuwKlantJaarVorig.Visibility = visVorigePeriode
        cmbPopupNieuwKlantPeriodeVorig.Visibility = visVorigePeriode
    End Sub
    ''' <summary>
    ''' Maps the active legal form to "R" for the two company forms or "N" for the four partnership
    ''' and sole-trader forms. It toggles the form-specific buttons and texts, then adjusts every
    ''' element control tied to a legal form. An unrecognised legal form exits before anything
    ''' changes.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()
        Dim sRechtsvormID As String = ""
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormID = "R"
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Visible
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Hidden
                cmdBalansNaarToelichtingAgio.IsEnabled = True
                cmdBalansNaarToelichtingAndereWettelijkeReserves.IsEnabled = True
                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingBelastingen.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingBuitengewoneBatenEnLastenBelastingen.Visibility = Windows.Visibility.Visible
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Hidden
                txtInfoToelichtingBalans1.Visibility = Windows.Visibility.Visible
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Visible
                txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
                cmdManagingDirectorsSpecification.Visibility = Windows.Visibility.Visible
                cmdSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Visible
                txtInfoSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Visible
                cmdPartnersSpecification.Visibility = Windows.Visibility.Hidden
                cmdProvisionsArticlesAssociationSpecialGoverningControlStructurePresentation.Visibility = Windows.Visibility.Visible
                txtInfoOverigeGegevensVerklaring.Visibility = Windows.Visibility.Visible
                cmdOverigeGegevensVerklaring.Visibility = Windows.Visibility.Visible
                cmdProvisionsArticlesAssociationSpecialGoverningControlStructureNaturalPersonPresentation.Visibility = Windows.Visibility.Hidden
                cmdProfitCertificatesSimilarRightsPresentation.IsEnabled = True
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvormID = "N"
                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."
                cmdBalansSpecificatieAandelenkapitaal.Visibility = Windows.Visibility.Hidden
                cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Windows.Visibility.Visible
                cmdBalansNaarToelichtingAgio.IsEnabled = False
                cmdBalansNaarToelichtingAndereWettelijkeReserves.IsEnabled = False
                cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingBelastingen.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingBuitengewoneBatenEnLastenBelastingen.Visibility = Windows.Visibility.Hidden
                cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True
                cmdEquityBusinessNaturalPersonSpecification.Visibility = Windows.Visibility.Visible
                txtInfoToelichtingBalans1.Visibility = Windows.Visibility.Hidden
                cmdToelichtingBalansAandelenkapitaal.Visibility = Windows.Visibility.Hidden
                txtInfoOverigeToelichtingen1.Text = "Vennoten"
                cmdManagingDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                cmdSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                txtInfoSupervisoryDirectorsSpecification.Visibility = Windows.Visibility.Hidden
                cmdPartnersSpecification.Visibility = Windows.Visibility.Visible
                cmdProvisionsArticlesAssociationSpecialGoverningControlStructurePresentation.Visibility = Windows.Visibility.Hidden
                txtInfoOverigeGegevensVerklaring.Visibility = Windows.Visibility.Hidden
                cmdOverigeGegevensVerklaring.Visibility = Windows.Visibility.Hidden
                cmdProvisionsArticlesAssociationSpecialGoverningControlStructureNaturalPersonPresentation.Visibility = Windows.Visibility.Visible
                cmdProfitCertificatesSimilarRightsPresentation.IsEnabled = False
            Case Else : Exit Sub
        End Select

        Dim sCode As String
        Dim myControl As Object
        ' Only rows with a non-empty RechtsvormID are visited, and of those only elements of type
        ' "E" are handled.
        For Each datIntern As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
            sCode = datIntern.Item("ID").ToString
            If datIntern.Item("ElementType").ToString = "E" Then
                Try
                    '== Control ophalen ==========================================================
                    myControl = FindName("txt" & sCode)
                    If myControl Is Nothing Then
                        myControl = FindName("chk" & sCode)
                        If myControl Is Nothing Then
                            myControl = FindName("cmb" & sCode)
                        End If
                    End If
                    If myControl Is Nothing Then Continue For
                    '=============================================================================
                    Dim bEnable As Boolean = True
                    Dim bVisible As Visibility = Visibility.Visible
                    Dim bVerborgen As Boolean = False
                    ' An element of the other legal form is hidden, disabled and marked
                    ' bVerborgen; e.g. with sRechtsvormID "R", a row whose RechtsvormID is "N" is
                    ' hidden.
                    If datIntern.Item("RechtsvormID").ToString <> sRechtsvormID Then
                        bVerborgen = True
                        bEnable = False
                        bVisible = Visibility.Hidden
                    End If
                    If TypeOf myControl Is TextBox Then
                        Dim myTextBox As TextBox = myControl
                        ' The textboxes listed here are shown or hidden together with their
                        ' "txtInfo" plus code TextBlock. Any other textbox stays visible and is
                        ' only enabled or disabled.
                        If myTextBox.Name = txtShareCapital.Name Or myTextBox.Name = txtEquityBusinessNaturalPersons.Name Or myTextBox.Name = txtNumberOfDirectorsInFTEs.Name Or myTextBox.Name = txtNumberOfPartnersInFTEs.Name Or _
                           myTextBox.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name Or myTextBox.Name = txtRemunerationManagingDirectorsCurrentFormer.Name Or myTextBox.Name = txtRemunerationSupervisoryDirectorsCurrentFormer.Name Or myTextBox.Name = txtRemunerationManagingSupervisoryDirectorsExemption.Name Or _
                           myTextBox.Name = txtEquityBusinessNaturalPersonsDisclosures.Name Or myTextBox.Name = txtResultBeforeTaxOrdinaryActivities.Name Or myTextBox.Name = txtIncomeTaxExpenseOrdinaryActivities.Name Or myTextBox.Name = txtResultOrdinaryActivities.Name Or myTextBox.Name = txtResultAfterTaxOrdinaryActivities.Name Or myTextBox.Name = txtResultExtraordinaryItems.Name Or myTextBox.Name = txtResultAfterTaxExtraordinaryItems.Name Or _
                           myTextBox.Name = txtIncomeTaxExpenseExtraordinaryItems.Name Or myTextBox.Name = txtTotalResult.Name Or myTextBox.Name = txtNetResultAfterTax.Name Or myTextBox.Name = txtSalariesAndBenefitsDirectors.Name Or myTextBox.Name = txtSalariesAndBenefitsPartners.Name Or myTextBox.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name Or myTextBox.Name = txtResultOrdinaryActivitiesDisclosure.Name Or _
                           myTextBox.Name = txtExtraordinaryResultAfterTaxDisclosures.Name Or myTextBox.Name = txtExtraordinaryResultDisclosure.Name Or myTextBox.Name = txtNetResultAfterTaxDisclosure.Name Or myTextBox.Name = txtTotalResultDisclosure.Name Or myTextBox.Name = txtAuditorsReport_N.Name Or myTextBox.Name = txtAuditorsReportReasonNoReport.Name Then
                            myTextBox.Visibility = bVisible
                            '== InfoTekst ================================
                            Dim infoControl As Object = FindName("txtInfo" & sCode)
                            ' If the info control is not a TextBlock, the cast throws, and the
                            ' surrounding Catch skips the rest of this element.
                            If infoControl IsNot Nothing Then CType(infoControl, TextBlock).Visibility = bVisible
                        Else
                            myTextBox.IsEnabled = bEnable
                        End If

                        ' A hidden textbox has its text cleared unless its DataType is string,
                        ' date, integer or decimal; those four keep their text.
                        If bVerborgen Then
                            Select Case datIntern.Item("DataType").ToString
                                Case "string", "date", "integer", "decimal"
                                Case Else
                                    myTextBox.Text = ""
                            End Select
                        End If
                    ElseIf TypeOf myControl Is CheckBox Then
                        Dim myCheckBox As CheckBox = myControl
                        myCheckBox.IsEnabled = bEnable
                    ElseIf TypeOf myControl Is ComboBox Then
                        Dim myComboBox As ComboBox = myControl
                        myComboBox.IsEnabled = bEnable
                    ElseIf TypeOf myControl Is BRANODEX.DatePicker Then
                        Dim myDatePicker As BRANODEX.DatePicker = myControl
                        myDatePicker.IsEnabled = bEnable
                    End If
                Catch ex As Exception
                End Try
            End If
        Next

        ' Totals and results are recounted after controls were hidden, and the other-details
        ' visibility is refreshed to match the new legal form.
        TotaalTellingBalans(True)
        ResultaatTellingWenV(True)
        ZichtbaarheidOverigeGegevens()

        ' Unless the report is checked, five grids are re-enabled; grdAlgemeen, grdGrondslagen and
        ' grdOverigeGegevens are left as they are.
        If bGecontroleerd = False Then
            grdBalans.IsEnabled = True
            grdToelichtingBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            grdToelichtingWenv.IsEnabled = True
            grdOverigeToelichtingen.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns False when sCode belongs to the legal form that is not active. The mapping is the
    ''' reverse of ZichtbaarheidRechtsvorm because it picks the form to exclude. For example, under
    ''' a Besloten vennootschap, a code whose row has RechtsvormID "N" gives False, and a code in an
    ''' "R" row or in no row gives True. An unknown legal form gives False for every code.
    ''' </summary>
    Private Function CheckRechtsvormCode(sCode As String) As Boolean
        Dim sRechtsvormID As String = ""
        Select Case sActieveRechtsvorm
            Case "Besloten vennootschap", "Naamloze vennootschap"
                sRechtsvormID = "N"
            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
                sRechtsvormID = "R"
            Case Else
                Return False
        End Select

        ' Every element of the excluded legal form is scanned for an exact ID match to sCode.
        Dim drnElementen() As DataRow = PMfuncties.PMdtElementen.Select("RechtsvormID='" & sRechtsvormID & "'")
        For Each datIntern As DataRow In drnElementen
            If datIntern.Item("ID").ToString = sCode Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns False for the address fields of the unused address kind. With a foreign address, the
    ''' nine NL fields are excluded; otherwise the nine Abroad fields are excluded, and every other
    ''' code returns True. Row 0 of virtualPMdtKrediet must exist.
    ''' </summary>
    Private Function CheckAdresCode(sCode As String) As Boolean
        If virtualPMdtKrediet.Rows(0).Item("AlgemeenBuitenlandsAdres") Then
            If sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or sCode = "HouseNumberAdditionNL" Or sCode = "PostalCodeNL" Or sCode = "PlaceOfResidenceNL" Or sCode = "NameRegionNL" Or sCode = "POBoxNumberNL" Or sCode = "DescriptionLocationNL" Or sCode = "CountryNameISO_NL" Then
                Return False
            End If
        Else
            If sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or sCode = "HouseNumberAdditionAbroad" Or sCode = "PostalCodeAbroad" Or sCode = "PlaceOfResidenceAbroad" Or sCode = "NameRegionAbroad" Or sCode = "POBoxNumberAbroad" Or sCode = "DescriptionLocationAbroad" Or sCode = "CountryNameISO_Abroad" Then
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns False for auditor report codes that do not apply. Outside the two company forms,
    ''' only AuditorsReport_N is excluded, and only when there is no declaration. For the company
    ''' forms, a declaration excludes the reason-for-no-report code. Without a declaration, the
    ''' thirteen auditor report fields listed below are excluded. Every other code returns True.
    ''' </summary>
    Private Function CheckVerklaringCode(sCode As String) As Boolean
        Dim bVerklaring As Boolean = CType(virtualPMdtKrediet.Rows(0).Item("OverigeGegevensVerklaring"), Boolean)
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            If bVerklaring = False And sCode = "AuditorsReport_N" Then
                Return False
            End If
        Else
            If bVerklaring Then
                If sCode = "AuditorsReportReasonNoReport" Then
                    Return False
                End If
            Else
                If sCode = "AuditorsReport_R" Or sCode = "AuditorsReportApplicableLegislation" Or sCode = "AuditorsReportType" Or sCode = "AuditorsReportDirectorsResponsibility" Or sCode = "AuditorsReportAuditorsResponsibility" Or sCode = "AuditorsReportScope" Or sCode = "AuditorsReportOpinion" Or _
                   sCode = "AuditorsReportOpinionLimitations" Or sCode = "AuditorsReportEmphasisOfMatter" Or sCode = "AuditorsReportOpinionManagementReport" Or sCode = "AuditorsReportAuditorSignatureLocation" Or sCode = "AuditorsReportAuditorSignatureDate" Or sCode = "AuditorsReportAuditorSignature" Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function
#End Region
End Class
End Namespace
