' Event handlers for the 'Toelichting Wenv' and 'Overige toelichtingen' sections of
' CreditReportWindow4, plus a shared routine that opens detail popups at the mouse pointer. Text
' boxes store themselves in currentTextBox and then pass a data table with its matching popup or
' grid to CheckDataIndividueleTextBox. Buttons either copy an amount from the main form into a
' popup total box, or go through ShowJuistePopup, which sets currentID, currentListView and
' currentDataTable before it binds the filtered view. When the other-disclosures popup closes, the
' director or partner count is recalculated. For the partners list, the balance-sheet equity rows
' of both periods are then matched to the partner names.
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup
Imports System.Windows.Input
Imports System.ServiceModel
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Shared with ShowJuistePopup and the context-menu and row-selection helpers: the list view
    ''' bound by the most recently opened multi-row popup. It keeps its old value if ShowJuistePopup
    ''' receives a popup it does not recognise.
    ''' </summary>
    Private currentListView As ListView
    ''' <summary>
    ''' The table whose DefaultView was last filtered and bound by ShowJuistePopup. For
    ''' balance-sheet popups, bVorigePeriode decides whether this is the current-period or the
    ''' previous-period table.
    ''' </summary>
    Private currentDataTable As DataTable
    ''' <summary>
    ''' Set by every LostFocus handler before it calls CheckDataIndividueleTextBox, so the field
    ''' that just lost focus is in place when the check runs.
    ''' </summary>
    Private currentTextBox As TextBox

    Friend WithEvents txtOperatingExpensesOther As System.Windows.Controls.TextBox

    Friend WithEvents txtInterestIncomeRelatedIncome As System.Windows.Controls.TextBox

    Friend WithEvents txtInterestExpensesRelatedExpenses As System.Windows.Controls.TextBox

    Friend WithEvents txtShareInResultsParticipatingInterests As System.Windows.Controls.TextBox

    Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid

    Friend WithEvents grdOverigeToelichtingen As System.Windows.Controls.Grid

    Friend WithEvents txtNumberOfDirectorsInFTEs As System.Windows.Controls.TextBox

    Friend WithEvents cmdPartnersSpecification As System.Windows.Controls.Button

    Friend WithEvents txtNumberOfPartnersInFTEs As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingBalans As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairVorderingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As System.Windows.Controls.Primitives.Popup

    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As System.Windows.Controls.TextBlock

    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As System.Windows.Controls.Primitives.Popup

    Friend WithEvents txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents txtToelichtingWenvOverigeBedrijfskostenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingWenVRentebaten As System.Windows.Controls.Primitives.Popup

    Friend WithEvents txtToelichtingWenvRentebatenTotaal As System.Windows.Controls.TextBox

    Friend WithEvents PopupToelichtingWenVRentelasten As System.Windows.Controls.Primitives.Popup

    'Toelichting Wenv
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        ' No grid is passed here, only the depreciation popup. The other Wenv handlers below
        ' follow the same pattern, each with its own popup.
        Call CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAfschrijvingenIvaMva, Nothing)

    End Sub
    Private Sub txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        ' A double-click opens the same popup that the LostFocus check for this field refers to.
        Call ToonZoomVenster(sender, PopupToelichtingWenVAfschrijvingenIvaMva)

    End Sub
    Private Sub cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Copies the amount already entered on the main form into the popup's total box, so the
        ' breakdown is shown next to the figure it explains. Any exception during the copy is
        ' ignored, and the popup still opens.
        Try
            txtToelichtingWenvOverigeWaardeveranderingIvaMvaTotaal.Text = txtImpairmentIntangibleAssetsTangibleAssets.Text
        Catch ex As Exception

        End Try
        ' Opens at the mouse pointer. Because StaysOpen is False, WPF closes the popup when the
        ' user clicks outside it.
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.StaysOpen = False
        PopupToelichtingWenVOverigeWaardeveranderingIvaMva.IsOpen = True
    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        Call CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeWaardeveranderingIvaMva, Nothing)


    End Sub
    Private Sub txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Call ToonZoomVenster(sender, PopupToelichtingWenVOverigeWaardeveranderingIvaMva)

    End Sub

    Private Sub cmdToelichtingWenvOverigeBedrijfskosten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Try

            ' Same pattern as the impairment button: copy the main-form amount into the popup
            ' total, ignore any failure, then open the popup at the pointer.
            txtToelichtingWenvOverigeBedrijfskostenTotaal.Text = txtOperatingExpensesOther.Text

        Catch ex As Exception

        End Try

        PopupToelichtingWenVOverigeBedrijfskosten.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVOverigeBedrijfskosten.StaysOpen = False
        PopupToelichtingWenVOverigeBedrijfskosten.IsOpen = True

    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        Call CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVOverigeBedrijfskosten, Nothing)

    End Sub
    Private Sub txtOtherOperatingExpensesDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Call ToonZoomVenster(sender, PopupToelichtingWenVOverigeBedrijfskosten)

    End Sub

    Private Sub cmdToelichtingWenvRentebaten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Try

            ' The interest-income total is mirrored from txtInterestIncomeRelatedIncome every time
            ' the button is clicked, so the popup always shows the current main-form value.
            txtToelichtingWenvRentebatenTotaal.Text = txtInterestIncomeRelatedIncome.Text

        Catch ex As Exception

        End Try

        PopupToelichtingWenVRentebaten.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVRentebaten.StaysOpen = False
        PopupToelichtingWenVRentebaten.IsOpen = True

    End Sub
    Private Sub txtInterestIncomeRelatedIncomeDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        Call CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVRentebaten, Nothing)

    End Sub
    Private Sub txtInterestIncomeRelatedIncomeDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Call ToonZoomVenster(sender, PopupToelichtingWenVRentebaten)

    End Sub

    Private Sub cmdToelichtingWenvRentelasten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Try

            ' Mirrors the interest-expense amount into the popup total before opening it. The copy
            ' and the popup both belong to this button only.
            txtToelichtingWenvRentelastenTotaal.Text = txtInterestExpensesRelatedExpenses.Text

        Catch ex As Exception

        End Try

        PopupToelichtingWenVRentelasten.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVRentelasten.StaysOpen = False
        PopupToelichtingWenVRentelasten.IsOpen = True

    End Sub
    Private Sub txtInterestExpensesRelatedExpensesDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        Call CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVRentelasten, Nothing)

    End Sub
    Private Sub txtInterestExpensesRelatedExpensesDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Call ToonZoomVenster(sender, PopupToelichtingWenVRentelasten)

    End Sub

    Private Sub cmdToelichtingWenvAandeelResultaatDeelnemingen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Try

            ' The share-in-results amount is copied into its popup total the same way as the other
            ' Wenv buttons.
            txtToelichtingWenvAandeelResultaatDeelnemingenTotaal.Text = txtShareInResultsParticipatingInterests.Text

        Catch ex As Exception

        End Try

        PopupToelichtingWenVAandeelResultaatDeelnemingen.Placement = PlacementMode.MousePoint
        PopupToelichtingWenVAandeelResultaatDeelnemingen.StaysOpen = False
        PopupToelichtingWenVAandeelResultaatDeelnemingen.IsOpen = True

    End Sub
    Private Sub txtShareInResultsSubsidiariesParticipatingInterestsDisclosure_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        Call CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, Nothing, PopupToelichtingWenVAandeelResultaatDeelnemingen, Nothing)

    End Sub
    Private Sub txtShareInResultsSubsidiariesParticipatingInterestsDisclosure_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        Call ToonZoomVenster(sender, PopupToelichtingWenVAandeelResultaatDeelnemingen)

    End Sub

    'Overige toelichtingen
    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        ' Fields outside the multi-row list are checked against virtualPMdtOverigeToelichtingen
        ' with the grdOverigeToelichtingen grid, not a popup.
        Call CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)

    End Sub
    Private Sub cmdDirectorsSupervisoryDirectorsSpecification_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' The button's Name is passed on and used to look up the popup's titles and ID, so
        ' renaming the button in the markup changes which rows are shown.
        Dim myButton As Button = sender

        Call ShowJuistePopup(myButton.Name, PopupOverigeToelichtingen)

    End Sub
    Private Sub txtOverigeToelichtingenWaarde_LostFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = sender

        ' Values edited inside the other-disclosures popup belong to the multi-row table, not to
        ' the single-row table used for the grid fields.
        Call CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)

    End Sub

    Private Sub txtDateOfBirth_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim oTextBox As TextBox = sender

            ' Normalises a typed date to sFormaatDatum. Convert.ToDateTime parses using the
            ' current culture. If parsing fails, the exception is ignored and the text stays as
            ' typed, but the check below still runs.
            oTextBox.Text = Convert.ToDateTime(oTextBox.Text).ToString(sFormaatDatum)
        Catch ex As Exception

        End Try

        currentTextBox = sender

        Call CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)

    End Sub


    Private Sub chkIsCommissaris_Checked(sender As Object, e As RoutedEventArgs)

        ' Rebuilds the director-type label of the selected row whenever the commissaris box is
        ' ticked.
        Call ZetTypeBestuurderOfCommissaris()


    End Sub

    Private Sub chkIsLening_Click(sender As Object, e As RoutedEventArgs)
        Dim oCheckBox As CheckBox = sender

        ' Clicking a box that is already checked would uncheck it, so the box is ticked again
        ' straight away. It can only be cleared indirectly, when another type is chosen. When the
        ' click leaves it checked, the type is applied to the row.
        If Not oCheckBox.IsChecked Then
            oCheckBox.IsChecked = True
        Else
            Call ZetSoortLeningVoorschotGarantie(oCheckBox)
        End If

    End Sub

    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(ByVal sender As System.Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)

        Call ContextMenuOpen()

    End Sub

    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)

        ' The count is refreshed every time the popup closes, whichever list it showed.
        ' sOverigeToelichtingenMeervoudigID decides which count field is updated.
        Call ZetTotaalAantalOverigeToelichtingen()

        ' Button names start with a three-character prefix, so "cmdPartnersSpecification" gives
        ' the ID "PartnersSpecification". Only the partners list triggers the equity sync.
        If currentID = cmdPartnersSpecification.Name.Substring(3) Then
            Call GelijkTrekkenVennotenToelichtingBalans()
        End If

    End Sub

    ''' <summary>
    ''' Makes the equity rows (ID from cmdEquityBusinessNaturalPersonSpecification) in both the
    ''' current-period and previous-period balance tables match the partner rows by trimmed family
    ''' name. Names are trimmed and written back in both tables as a side effect.
    ''' </summary>
    Private Sub GelijkTrekkenVennotenToelichtingBalans()
        Dim sIDpersonnalCircumstances As String
        Dim sIDEquity As String
        Dim sFamilyNamepersonnalCircumstances As String
        Dim sFamilyNameEquity As String

        Dim pmDatatabletje As DataTable

        sIDpersonnalCircumstances = cmdPartnersSpecification.Name.Substring(3)
        sIDEquity = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

        sFamilyNamepersonnalCircumstances = ""
        sFamilyNameEquity = ""
        pmDatatabletje = Nothing

        ' Pass 1 uses the current-period table and pass 2 uses the previous-period table. Each
        ' pass applies the same delete-then-add steps.
        For i As Integer = 1 To 2

            If i = 1 Then
                pmDatatabletje = virtualPMdtToelichtingBalansMeervoudig
            ElseIf i = 2 Then
                pmDatatabletje = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
            End If

            ' First step: delete every equity row whose family name matches no partner. With
            ' partners "A" and "B" and equity rows "A " and "C", "A " is trimmed to "A" and kept,
            ' and "C" is deleted.
            For Each dr As DataRow In pmDatatabletje.Select("ID='" & sIDEquity & "'")
                Dim drBestaatAl As Boolean = False

                dr("nlcd_FamilyName") = dr("nlcd_FamilyName").ToString.Trim
                sFamilyNameEquity = dr("nlcd_FamilyName").ToString

                ' The partner names are scanned again for each equity row, and the scan stops at
                ' the first match. Comparison is exact and case-sensitive after trimming.
                For Each drpersonnalCircumstances As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sIDpersonnalCircumstances & "'")
                    drpersonnalCircumstances("FamilyName") = drpersonnalCircumstances("FamilyName").ToString.Trim
                    sFamilyNamepersonnalCircumstances = drpersonnalCircumstances("FamilyName").ToString
                    If sFamilyNamepersonnalCircumstances = sFamilyNameEquity Then
                        drBestaatAl = True
                        Exit For
                    End If
                Next
                If Not drBestaatAl Then
                    'Toelichting Balans niet aanwezig dus verwijderen
                    dr.Delete()
                End If

            Next

            ' Second step: add an equity row for each partner name that is still missing.
            ' Continuing the example, "B" gets a new row. DataTable.Select skips rows already
            ' marked deleted, so "C" cannot count as a match here.
            For Each drpersonnalCircumstances As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sIDpersonnalCircumstances & "'")

                Dim drBestaatAl As Boolean = False

                drpersonnalCircumstances("FamilyName") = drpersonnalCircumstances("FamilyName").ToString.Trim
                sFamilyNamepersonnalCircumstances = drpersonnalCircumstances("FamilyName").ToString

                For Each dr As DataRow In pmDatatabletje.Select("ID='" & sIDEquity & "'")

                    dr("nlcd_FamilyName") = dr("nlcd_FamilyName").ToString.Trim
                    sFamilyNameEquity = dr("nlcd_FamilyName").ToString

                    If sFamilyNameEquity = sFamilyNamepersonnalCircumstances Then
                        drBestaatAl = True
                        Exit For
                    End If
                Next
                ' A partner with an empty family name never creates an equity row. However, in the
                ' first step an empty-named equity row is kept if a partner row also has an empty
                ' name.
                If Not drBestaatAl And Not sFamilyNamepersonnalCircumstances = "" Then
                    'Toelichting Balans niet aanwezig dus toevoegen
                    Dim dr As DataRow = pmDatatabletje.NewRow
                    ' Each added row gets a fresh GUID, so rows created on different passes or
                    ' syncs never share a key. Only ID, GUID and the family name are filled in.
                    Dim sGUID As String = Guid.NewGuid.ToString

                    dr.Item("ID") = sIDEquity
                    dr.Item("GUID") = sGUID
                    dr.Item("nlcd_FamilyName") = sFamilyNamepersonnalCircumstances

                    pmDatatabletje.Rows.Add(dr)

                End If
            Next
        Next

    End Sub

    Private Sub ZetTotaalAantalOverigeToelichtingen()
        Dim sToon As String
        sToon = sOverigeToelichtingenMeervoudigID

        ' Only the directors and partners lists have a count field. Any other ID leaves both text
        ' boxes unchanged.
        Select Case sToon
            Case "DirectorsSupervisoryDirectorsSpecification", "PartnersSpecification"

                Dim aantalRecords As Integer = 0

                Select Case sOverigeToelichtingenMeervoudigID

                    Case "DirectorsSupervisoryDirectorsSpecification"
                        ' The extra filter clause removes commissarissen and former directors, so
                        ' only current directors are counted. The empty string and Nothing
                        ' arguments are passed through to HaalAantalUitDataTable unchanged.
                        aantalRecords = HaalAantalUitDataTable(Nothing, "", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0")

                        ' Format with "0.00" writes a whole count as an FTE-style figure, for
                        ' example 3 becomes "3.00", using the current culture's decimal separator.
                        txtNumberOfDirectorsInFTEs.Text = Format(aantalRecords, "0.00").ToString 'Aantal bestuurders verwerken

                    Case "PartnersSpecification"
                        ' All rows of the partners list are counted, with no extra filter.
                        aantalRecords = HaalAantalUitDataTable(Nothing, "", "")
                        txtNumberOfPartnersInFTEs.Text = Format(aantalRecords, "0.00").ToString 'Aantal vennoten verwerken

                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Builds a label from the selected row's two flags, for example IsCommissaris True and
    ''' IsVoormalig False gives "Commissaris (huidig)", and stores it in both type columns. Any
    ''' exception, such as having no selected row or a null flag, is ignored and leaves the row
    ''' unchanged.
    ''' </summary>
    Private Sub ZetTypeBestuurderOfCommissaris()
        Try
            Dim sValueBestuurderCommissaris As String = ""
            Dim drValues As DataRow
            'Bepaal welke parameter is aangevinkt

            drValues = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

            If CBool(drValues("IsCommissaris")) Then
                sValueBestuurderCommissaris = "Commissaris"
            Else
                sValueBestuurderCommissaris = "Bestuurder"

            End If

            If CBool(drValues("IsVoormaligBestuurderOfCommissaris")) Then
                sValueBestuurderCommissaris &= " (voormalig)"
            Else
                sValueBestuurderCommissaris &= " (huidig)"
            End If

            ' The same label is written to both columns so that the director list and the loans
            ' section show the same type.
            drValues("DirectorType") = sValueBestuurderCommissaris
            drValues("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector") = sValueBestuurderCommissaris
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the loan, advance and guarantee flags mutually exclusive. It works from the check
    ''' box's name, so one routine can serve chkIsLening, chkIsVoorschot and chkIsGarantie. It
    ''' clears the other two flags on the selected row and records the chosen type.
    ''' </summary>
    Private Sub ZetSoortLeningVoorschotGarantie(myCheckBox As CheckBox)
        Try
            Dim sValue As String = ""
            Dim drValues As DataRow

            'Bepaal welke parameter is aangevinkt

            drValues = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

            ' Names are compared literally. For any other name no flag is cleared, and the type
            ' column is set to the empty string.
            If myCheckBox.Name = "chkIsLening" Then
                sValue = "Lening"
                drValues("IsVoorschot") = False
                drValues("IsGarantie") = False
            ElseIf myCheckBox.Name = "chkIsVoorschot" Then
                sValue = "Voorschot"
                drValues("IsLening") = False
                drValues("IsGarantie") = False
            ElseIf myCheckBox.Name = "chkIsGarantie" Then
                sValue = "Garantie"
                drValues("IsLening") = False
                drValues("IsVoorschot") = False

            End If
            drValues("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee") = sValue
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        currentTextBox = sender

        ' Other-data fields are checked against virtualPMdtOverigeGegevens with the
        ' grdOverigeGegevens grid and no popup.
        Call CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)

    End Sub

    Private Sub txtColOmschrijving_GotFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Giving focus to a description cell also selects its row, so the row-based helpers above
        ' act on the row being edited.
        Call SelecteerActieveRij(sender)

    End Sub

    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Popup)

        ' Runs first, before sTitel1, sTitel2 and the ID fields are read below.
        Call HaalAlleKnopInfo(sSender)

        ' The popup is identified by comparing Name values, so each popup in the markup needs a
        ' distinct name. If none matches, the current fields keep their previous values.
        If pPopup.Name = PopupToelichtingBalans.Name Then
            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            ' Balance-sheet popups switch between the current-period and previous-period tables
            ' based on bVorigePeriode. The other-disclosures popup has only one table.
            If bVorigePeriode Then
                currentDataTable = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansMeervoudig
            End If
            txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then
            currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
            currentListView = lvwToelichtingBalansBancairRegistergoederen
            If bVorigePeriode Then
                currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
            End If
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then
            currentID = sToelichtingBalansBancairVorderingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVorderingen
            If bVorigePeriode Then
                currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
            End If
            txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then
            currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVerplichtingen
            If bVorigePeriode Then
                currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode
            Else
                currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
            End If
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then
            currentID = sOverigeToelichtingenMeervoudigID
            currentListView = lvwOverigeToelichtingen
            currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig
            txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
            txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2
        End If

        Call ZetKolommen(currentListView)

        ' The RowFilter on the shared DefaultView limits the list to rows with the current ID. It
        ' stays on the table until the next popup changes it, for example
        ' "ID='PartnersSpecification'".
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "'"
        ' Setting DataContext after the filter means the list view binds to rows that are already
        ' filtered. ZetKolommen is called first so the columns exist before binding.
        currentListView.DataContext = currentDataTable

        pPopup.Placement = PlacementMode.MousePoint
        pPopup.StaysOpen = False
        pPopup.IsOpen = True

    End Sub


End Class
End Namespace
