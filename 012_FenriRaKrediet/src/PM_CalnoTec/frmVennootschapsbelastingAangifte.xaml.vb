' Edits balance-sheet notes and other explanations for a tax return, held in in-memory DataTables
' with one table per section, each listed in a ListView inside a popup. ShowJuistePopup points the
' shared fields currentID, currentListView and currentDataTable at the section of the chosen
' popup. It then filters that table by ID and period and binds the list to it. The director-loan
' handlers write derived text into the selected row of lvwOverigeToelichtingen. Focus handlers
' select the active row or check an edited text box.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Math
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

#Region "Variable Screen - Klant"

    ''' <summary>
    ''' Chooses which period's rows the popup filter shows: True filters on IsVorigePeriode=1, False
    ''' on 0.
    ''' </summary>
    Private bVorigePeriode As Boolean

    'General Taxation:
    Private virtualPMdtOverigeGegevens As DataTable
    'Balance Sheet Explanations:
    Private virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVorderingenMeervoudig As DataTable
    Private virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig As DataTable
    'Loans, advances and guarantees:


    Private sToelichtingBalansMeervoudigID As String
    ''' <summary>
    ''' These section IDs, like sToelichtingBalansMeervoudigID, are copied into currentID by
    ''' ShowJuistePopup and matched as a quoted string in the row filter.
    ''' </summary>
    Private sToelichtingBalansBancairRegistergoederenMeervoudigID As String
    Private sToelichtingBalansBancairVorderingenMeervoudigID As String
    Private sToelichtingBalansBancairVerplichtingenMeervoudigID As String
    Private sOverigeToelichtingenMeervoudigID As String

    ''' <summary>
    ''' Describe the section of the last opened popup; ShowJuistePopup sets all three before it uses
    ''' them.
    ''' </summary>
    Private currentID As String
    Private currentListView As ListView
    Private currentDataTable As DataTable

    ''' <summary>
    ''' ShowJuistePopup copies these into the chosen popup's two title text blocks after
    ''' HaalAlleKnopInfo has run.
    ''' </summary>
    Private sTitel1 As String
    Private sTitel2 As String

#End Region

#Region "Zet Type Bestuurder Of Commissaris"

    ''' <summary>
    ''' Builds the label from two flags on the selected row, e.g. IsCommissaris True and
    ''' IsVoormaligBestuurderOfCommissaris False give "Commissaris (huidig)". Any exception, such as
    ''' having no selected row, is caught and ignored, so the row keeps whatever was written before
    ''' it.
    ''' </summary>
    Private Sub ZetTypeBestuurderOfCommissaris()
        Try
            Dim sDirectorType As String = ""

            Dim drCurrent As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

            'Eerste deel bepalen: Bestuurder of Commissaris:
            If CBool(drCurrent("IsCommissaris")) Then
                sDirectorType = "Commissaris"
            Else
                sDirectorType = "Bestuurder"
            End If

            'Tweede deel toevoegen: (voormalig) of (huidig)
            If CBool(drCurrent("IsVoormaligBestuurderOfCommissaris")) Then
                sDirectorType = sDirectorType & " (voormalig)"
            Else
                sDirectorType = sDirectorType & " (huidig)"
            End If

            ' The same text goes to both columns so the director type matches in the general list
            ' and in the loans section.
            drCurrent("DirectorType") = sDirectorType

            drCurrent("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector") = sDirectorType

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Zet Type Lening / Voorschot / Garantie"

    ''' <summary>
    ''' The checkbox that fired decides the type and clears the other two flags. For example,
    ''' chkIsVoorschot gives "Voorschot" and sets IsLening and IsGarantie to False. An unmatched
    ''' name leaves sLoanType empty, so the column is set to "". Errors are shown in a message box.
    ''' </summary>
    Private Sub ZetSoortLeningVoorschotGarantie(myCheckBox As CheckBox)
        Try
            Dim sLoanType As String = ""

            Dim drCurrent As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

            ' Matching is on the control's Name, so the XAML names must equal these strings
            ' exactly.
            If myCheckBox.Name = "chkIsLening" Then
                sLoanType = "Lening"

                drCurrent("IsVoorschot") = False
                drCurrent("IsGarantie") = False

            ElseIf myCheckBox.Name = "chkIsVoorschot" Then
                sLoanType = "Voorschot"

                drCurrent("IsLening") = False
                drCurrent("IsGarantie") = False

            ElseIf myCheckBox.Name = "chkIsGarantie" Then
                sLoanType = "Garantie"

                drCurrent("IsLening") = False
                drCurrent("IsVoorschot") = False

            End If

            drCurrent("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee") = sLoanType

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region


#Region "txtProvisionsArticlesAssociationProfitAppropriation_LostFocus"

    Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Records the sender before the check, so CheckDataIndividueleTextBox works on the text
        ' box that lost focus.
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)
    End Sub

#End Region

#Region "txtColOmschrijving_GotFocus"

    Private Sub txtColOmschrijving_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Focusing a description cell selects its row, so handlers that read the selected row act
        ' on the row being edited.
        SelecteerActieveRij(sender)
    End Sub

#End Region

#Region "Toon Juiste Popup"

    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As System.Windows.Controls.Primitives.Popup)
        HaalAlleKnopInfo(sSender)       'Haal de Tag-waarde uit de in XAML gekoppelde knop.
        ' Popups are matched by Name. If no branch matches, the current fields keep the previous
        ' popup's section.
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

        ' For example, currentID "42" with bVorigePeriode True gives the filter ID='42' AND
        ' IsVorigePeriode=1.
        currentDataTable.DefaultView.RowFilter = "ID=" & "'" & currentID & "'" & " AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")

        currentListView.DataContext = currentDataTable

        pPopup.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        ' Opens at the mouse position; StaysOpen False closes the popup when the user clicks
        ' outside it.
        pPopup.StaysOpen = False
        pPopup.IsOpen = True

    End Sub

#End Region


End Class
End Namespace
