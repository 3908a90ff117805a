' Code-behind for a WPF window that edits balance-sheet notes, several of which can hold multiple
' rows. Each kind of note has its own DataTable and its own selected ID. ShowJuistePopup uses the
' popup it is given to choose which list view, table and ID become current. It then filters that
' table on the ID and the period flag, binds the table to the list view, and opens the popup at
' the mouse. ZetTotaalAantalOverigeToelichtingen writes director and partner counts into text
' boxes, and the focus handlers record the active text box or row.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

    ''' <summary>
    ''' Picks the period that the popups show: True filters on IsVorigePeriode=1, and False filters
    ''' on IsVorigePeriode=0.
    ''' </summary>
    Private bVorigePeriode As Boolean

#Region "Private properties - tabellen"

    Private virtualPMdtOverigeGegevens As DataTable
    Private virtualPMdtToelichtingBalansMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataTable
    Private virtualPMdtOverigeToelichtingenMeervoudig As DataTable

    Private sToelichtingBalansMeervoudigID As String
    Private sToelichtingBalansBancairRegistergoederenMeervoudigID As String
    Private sToelichtingBalansBancairVorderingenMeervoudigID As String
    Private sToelichtingBalansBancairVerplichtingenMeervoudigID As String
    Private sOverigeToelichtingenMeervoudigID As String

#End Region

#Region "Private properties - data"

    ''' <summary>
    ''' ShowJuistePopup sets these fields, so they always describe the popup that was opened most
    ''' recently.
    ''' </summary>
    Private currentID As String
    Private currentListView As ListView
    Private currentDataTable As DataTable
    Private currentTextBox As TextBox

    Private sTitel1 As String
    Private sTitel2 As String

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Only two IDs are handled; for any other value of sOverigeToelichtingenMeervoudigID, no text
    ''' box changes. Each count comes from HaalAantalUitDataTable with an extra filter clause
    ''' appended. For example, " AND DirectorType='Commissaris (huidig)'" counts only current
    ''' supervisory directors. Format with "0" turns a count such as 4 into "4".
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()

        Select Case sOverigeToelichtingenMeervoudigID
            Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"

                ' Holds an Integer count, despite its prefix.
                Dim sNumber As Integer = 0

                Select Case sOverigeToelichtingenMeervoudigID
                    Case "ManagingSupervisoryDirectorsSpecification"

                        'Bestuurders
                        sNumber = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                        txtNumberOfManagingDirectorsInFTEs.Text = Format(sNumber, "0").ToString()

                        'Commissarissen
                        sNumber = HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                        txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(sNumber, "0").ToString()

                    Case "BusinessPartnersSpecification"

                        'Vennoten
                        sNumber = HaalAantalUitDataTable(Nothing, "", "")
                        txtNumberOfBusinessPartnersInFTEs.Text = Format(sNumber, "0").ToString()

                End Select

        End Select

    End Sub

#End Region

#Region "Events"

#Region "BorderFrame"

    Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(sender As Object, e As RoutedEventArgs)
        
        ' Stored before the check runs, so currentTextBox refers to the box that just lost focus.
        currentTextBox = CType(sender, TextBox)
        
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)
        
    End Sub

#End Region

#Region "Detail form"

    Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)

        ' Focusing a description cell makes its row the active one.
        SelecteerActieveRij(sender)

    End Sub

    Private Sub ShowJuistePopup(sSender As String, pPopup As Primitives.Popup)
        
        ' Runs first; sTitel1 and sTitel2 are only read after it returns.
        HaalAlleKnopInfo(sSender)
        
        ' Popups are matched by Name. If none matches, the current fields keep the values from the
        ' previous call.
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
        
        ZetKolommen(currentListView)
        ' The filter is set on the table's shared DefaultView, so it stays in place after the
        ' popup closes. For example, ID "BusinessPartnersSpecification" with bVorigePeriode True
        ' gives "ID='BusinessPartnersSpecification' AND IsVorigePeriode=1".
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
        ' Binding happens after filtering, so the list shows only the rows for this ID and period.
        currentListView.DataContext = currentDataTable
        
        pPopup.Placement = PlacementMode.MousePoint
        ' With StaysOpen False, a click outside the popup closes it.
        pPopup.StaysOpen = False
        pPopup.IsOpen = True
        
    End Sub

#End Region

#End Region

End Class
End Namespace
