' Opens list popups for the multi-row balance sheet notes and keeps the related counts and field
' checks up to date. Each popup category has its own data table and identifier. ShowJuistePopup
' copies the matching table, identifier and list view into the shared "current" fields. It then
' filters that table to the identifier and the selected period, binds it and opens the popup at
' the mouse. ZetTotaalAantalOverigeToelichtingen fills the FTE text boxes with counts from
' HaalAantalUitDataTable, and the focus handlers pass the active text box or row on to shared
' helpers.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports SortableWPFGridView

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

    '[1] De virtual tables.
    Private bVorigePeriode As Boolean
    ''' <summary>
    ''' Table that CheckDataIndividueleTextBox validates together with grdOverigeGegevens when a
    ''' text box loses focus.
    ''' </summary>
    Private virtualPMdtOverigeGegevens As DataTable

    '*** Toelichting op de Balans ***
    Private virtualPMdtToelichtingBalansMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataTable

    '*** Overige toelichtingen ***
    Private virtualPMdtOverigeToelichtingenMeervoudig As DataTable

    '[2] De identifiers.
    '*** Toelichting op de Balans ***
    Private sToelichtingBalansMeervoudigID As String
    Private sToelichtingBalansBancairRegistergoederenMeervoudigID As String
    Private sToelichtingBalansBancairVorderingenMeervoudigID As String
    Private sToelichtingBalansBancairVerplichtingenMeervoudigID As String

    '*** Overige toelichtingen ***
    Private sOverigeToelichtingenMeervoudigID As String

    '[3] De 'current' velden.
    Private currentID As String
    ''' <summary>
    ''' Shared state: ShowJuistePopup overwrites the list view and data table on every matching
    ''' call, and the LostFocus handler sets currentTextBox, so these hold whichever popup or text
    ''' box was used last.
    ''' </summary>
    Private currentListView As ListView
    Private currentDataTable As DataTable
    Private currentTextBox As TextBox

    'Wanneer men in een grid gaat selecteren bewaren we het kopje.
    Private sTitel1 As String
    Private sTitel2 As String

    Friend WithEvents grdOverigeGegevens As Grid
    Friend WithEvents txtNumberOfManagingDirectorsInFTEs As TextBox
    Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As TextBox
    Friend WithEvents txtNumberOfBusinessPartnersInFTEs As TextBox
    Friend WithEvents PopupToelichtingBalans As Popup
    Friend WithEvents lvwToelichtingBalans As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As TextBlock
    Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As Popup
    Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVorderingen As Popup
    Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As TextBlock
    Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As Popup
    Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableListView
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As TextBlock
    Friend WithEvents PopupOverigeToelichtingen As Popup
    Friend WithEvents lvwOverigeToelichtingen As SortableListView
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As TextBlock

    ''' <summary>
    ''' Only acts for the two specification identifiers; for any other value of
    ''' sOverigeToelichtingenMeervoudigID the outer Select matches nothing and no text box changes.
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()

        Select Case sOverigeToelichtingenMeervoudigID
            Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"

                Dim iAantal As Integer = 0

                Select Case sOverigeToelichtingenMeervoudigID
                    Case "ManagingSupervisoryDirectorsSpecification"
                        'Bestuurders.
                        iAantal = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                        ' Format with "0" writes the count as a plain integer, for example 3
                        ' becomes "3".
                        txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantal, "0").ToString

                        'Commissarissen.
                        iAantal = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                        txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantal, "0").ToString
                    Case "BusinessPartnersSpecification"
                        ' No extra condition is passed, so HaalAantalUitDataTable is asked for the
                        ' unrestricted count of business partners.
                        iAantal = HaalAantalUitDataTable(Nothing, "", "")
                        txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantal, "0").ToString
                    Case Else
                        Exit Sub
                End Select

        End Select

    End Sub

#Region "Widgets events."

    ''' <summary>
    ''' Stores the sender in currentTextBox before validating, so the field matches the text box
    ''' that just lost focus when CheckDataIndividueleTextBox runs on the other-data table and grid.
    ''' </summary>
    Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)

    End Sub

    Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        ' Passes the focused description cell on so its row becomes the active selection.
        SelecteerActieveRij(sender)
    End Sub

#End Region

#Region "ShowJuistePopup()."

    ''' <summary>
    ''' Chooses the category by comparing pPopup.Name with each known popup's Name. If no name
    ''' matches, the current fields keep their values from the previous call, and the rest of the
    ''' method uses those.
    ''' </summary>
    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Popup)

        'Haal eerst de info op de de normale toelichtingen.
        HaalAlleKnopInfo(sSender)
        If pPopup.Name = PopupToelichtingBalans.Name Then

            '*** Toelichtingen op de balans ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            currentDataTable = virtualPMdtToelichtingBalansMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then

            '*** Toelichtingen op de balans registergoederen ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
            currentListView = lvwToelichtingBalansBancairRegistergoederen
            currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then

            '*** Toelichtingen op de balans vorderingen ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansBancairVorderingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVorderingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then

            '*** Toelichtingen op de balans verplichtingen ***

            '[3] De 'current' velden bepalen.

            currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVerplichtingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2

        ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then

            '*** Overige toelichtingen ***

            '[3] De 'current' velden bepalen.

            currentID = sOverigeToelichtingenMeervoudigID
            currentListView = lvwOverigeToelichtingen
            currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig

            '[4] We laden de titels.
            txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
            txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2

        End If

        ' Columns are set on the chosen list view before the data is bound.
        ZetKolommen(currentListView)
        ' The filter goes on the table's DefaultView and keeps only rows of this identifier and
        ' period. For example, with currentID "BusinessPartnersSpecification" and bVorigePeriode
        ' False, the filter becomes "ID='BusinessPartnersSpecification' AND IsVorigePeriode=0".
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND " &
                                                    "IsVorigePeriode=" &
                                                     IIf(bVorigePeriode, "1", "0")

        ' A WPF binding to a DataTable goes through its DefaultView, so the list shows only the
        ' rows kept by the filter above.
        currentListView.DataContext = currentDataTable
        ' MousePoint places the popup at the cursor position at the time it opens.
        pPopup.Placement = PlacementMode.MousePoint

        ' With StaysOpen False the popup closes on its own when the user clicks outside it.
        pPopup.StaysOpen = False
        pPopup.IsOpen = True

    End Sub

#End Region

End Class
End Namespace
