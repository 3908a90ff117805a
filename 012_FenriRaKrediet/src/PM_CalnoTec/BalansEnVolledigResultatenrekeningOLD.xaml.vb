' Handles the popups and FTE totals of a WPF credit report window whose notes are kept in
' in-memory DataTables. ShowJuistePopup uses the popup's name to pick one of five ID, list view
' and DataTable sets. It copies that set into the shared current fields, filters the table's
' default view to that ID and period, and opens the popup at the mouse.
' ZetTotaalAantalOverigeToelichtingen writes counts into the FTE text boxes, and two focus
' handlers pass the focused box or row on to the class's check and selection methods.
Imports System.Windows
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow
    Inherits Window

    ''' <summary>
    ''' Chooses which period the popup lists show: ShowJuistePopup turns True into IsVorigePeriode=1
    ''' and False into IsVorigePeriode=0 in the row filter.
    ''' </summary>
    Dim bVorigePeriode As Boolean

#Region "DataTables virtual PM"
    ''' <summary>
    ''' The five Meervoudig tables are filtered per popup by ID and period.
    ''' virtualPMdtOverigeGegevens is checked when a text box in grdOverigeGegevens loses focus.
    ''' </summary>
    Dim virtualPMdtOverigeGegevens As DataTable
    Dim virtualPMdtToelichtingBalansMeervoudig As DataTable
    Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataTable
    Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataTable
    Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataTable
    Dim virtualPMdtOverigeToelichtingenMeervoudig As DataTable
#End Region

#Region "Meervoudig"
    'Toelichting balans
    Dim sToelichtingBalansMeervoudigID As String
    ''' <summary>
    ''' Each ID selects which rows of the matching Meervoudig table a popup lists, through the
    ''' ID='...' part of the row filter.
    ''' </summary>
    Dim sToelichtingBalansBancairRegistergoederenMeervoudigID As String
    Dim sToelichtingBalansBancairVorderingenMeervoudigID As String
    Dim sToelichtingBalansBancairVerplichtingenMeervoudigID As String

    ' Overige toelichtingen
    Dim sOverigeToelichtingenMeervoudigID As String
#End Region

    ''' <summary>
    ''' ShowJuistePopup sets these for the popup opened last, so the row filter and binding that
    ''' follow work on the same set. currentTextBox is set by the LostFocus handler instead.
    ''' </summary>
    Dim currentID As String
    Dim currentListView As Windows.Controls.ListView
    Dim currentDataTable As DataTable
    Dim currentTextBox As TextBox

    ''' <summary>
    ''' ShowJuistePopup copies these titles unchanged into the two title blocks of the chosen popup.
    ''' </summary>
    Dim sTitel1 As String
    Dim sTitel2 As String

    Friend WithEvents grdOverigeGegevens As System.Windows.Controls.Grid
    Friend WithEvents txtNumberOfManagingDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberOfSupervisoryDirectorsInFTEs As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberOfBusinessPartnersInFTEs As System.Windows.Controls.TextBox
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
    Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' Only the two specification IDs change anything; for any other value of
    ''' sOverigeToelichtingenMeervoudigID the text boxes are left as they are.
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()
        ' In ...FTEs vakje direct invullen met het totale aantal ingevulde elementen
        Select Case sOverigeToelichtingenMeervoudigID
            Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"
                Dim iAantal As Integer = 0
                Select Case sOverigeToelichtingenMeervoudigID
                    Case "ManagingSupervisoryDirectorsSpecification"
                        ' The extra clause starts with AND and narrows the count to rows of this
                        ' director type. Format with "0" writes the count as a whole number, so 3
                        ' becomes "3".
                        iAantal = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                        txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantal, "0").ToString

                        iAantal = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                        txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantal, "0").ToString

                    Case "BusinessPartnersSpecification"
                        ' No extra clause is passed, so the count is not narrowed by director
                        ' type.
                        iAantal = HaalAantalUitDataTable(Nothing, "", "")
                        txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantal, "0").ToString
                End Select

        End Select

    End Sub

    Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(sender As Object, e As RoutedEventArgs)
        ' This is stored before the check runs, so currentTextBox refers to the box that just lost
        ' focus.
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)
    End Sub

    Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        SelecteerActieveRij(sender)
    End Sub

#Region "Popups"

    Private Sub ShowJuistePopup(sSender As String, pPopup As Controls.Primitives.Popup)
        ' Runs first, before sTitel1 and sTitel2 are copied into the chosen popup below.
        HaalAlleKnopInfo(sSender)

        ' Popups are matched by Name, so each needs a distinct name. If none matches, the current
        ' fields keep the values of an earlier call.
        If pPopup.Name = PopupToelichtingBalans.Name Then
            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            currentDataTable = virtualPMdtToelichtingBalansMeervoudig
            txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then
            currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
            currentListView = lvwToelichtingBalansBancairRegistergoederen
            currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then
            currentID = sToelichtingBalansBancairVorderingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVorderingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
            txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then
            currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
            currentListView = lvwToelichtingBalansBancairVerplichtingen
            currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
            txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2
        ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then
            currentID = sOverigeToelichtingenMeervoudigID
            currentListView = lvwOverigeToelichtingen
            currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig
            txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
            txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2
        End If
        ' Columns are set on the chosen list view before the table is bound to it.
        ZetKolommen(currentListView)

        ' For example, currentID "BusinessPartnersSpecification" with bVorigePeriode True gives
        ' ID='BusinessPartnersSpecification' AND IsVorigePeriode=1. The filter is set on
        ' DefaultView, which the list view shows once the table becomes its DataContext, so rows
        ' of other IDs and of the other period stay hidden.
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
        currentListView.DataContext = currentDataTable

        ' MousePoint opens the popup at the mouse, and StaysOpen False closes it when the user
        ' clicks outside it.
        pPopup.Placement = Controls.Primitives.PlacementMode.MousePoint
        pPopup.StaysOpen = False
        pPopup.IsOpen = True
    End Sub

#End Region

End Class
End Namespace
