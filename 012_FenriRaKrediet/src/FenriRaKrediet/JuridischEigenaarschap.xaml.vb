' Code-behind for a WPF window in which buttons open popups, each holding a sortable list view
' bound to a DataTable filtered on an ID. ShowJuistePopup sets the shared fields currentID,
' currentListView and currentDataTable, fills the popup titles and opens the popup at the mouse.
' The context-menu and LostFocus handlers then rely on those fields or set them themselves. Each
' LostFocus handler stores its sender in currentTextBox and hands the matching table and container
' to CheckDataIndividueleTextBox. Closing the other-notes popup writes a row count into a text box
' and, for partners, keeps the partner rows of the balance-detail table in step with the partner
' list. Zoom and country-picker dialogs edit a text box or a list row while the window is dimmed.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Each popup group has a Popup, its SortableListView and two title TextBlocks that
    ''' ShowJuistePopup fills from sTitel1 and sTitel2.
    ''' </summary>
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
    Friend WithEvents PopupOverigeGegevens As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwOverigeGegevens As SortableWPFGridView.SortableListView
    Friend WithEvents txtInfoPopupOverigeGegevensTitel1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoPopupOverigeGegevensTitel2 As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' The text is parsed as a date and rewritten in sFormaatDatum. Text that does not parse raises
    ''' an exception that is swallowed, so it stays as typed and the check below still runs.
    ''' </summary>
    Private Sub txtDateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim myTextBox = DirectCast(sender, TextBox)
            myTextBox.Text = Convert.ToDateTime(myTextBox.Text).ToString(sFormaatDatum)
        Catch ex As Exception
        End Try
        ' currentTextBox is set before the check in every LostFocus handler because the sender
        ' itself is not passed to CheckDataIndividueleTextBox.
        currentTextBox = DirectCast(sender, TextBox)
        ' Text boxes inside a popup pass the popup as third argument. Those on the main form pass
        ' their grid as second argument instead, and the Wenv value box passes a list view as
        ' fourth.
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Nothing, PopupToelichtingBalansBancairRegistergoederen, Nothing)
    End Sub
    ''' <summary>
    ''' This handler does not set currentID, currentDataTable or currentListView, so ContextMenuOpen
    ''' runs with whatever ShowJuistePopup last assigned.
    ''' </summary>
    Private Sub lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' The button's Name is passed on so that ShowJuistePopup can look up that button's info and
    ''' titles before opening the receivables popup.
    ''' </summary>
    Private Sub cmdLongTermReceivablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton = DirectCast(sender, Button)
        ShowJuistePopup(myButton.Name, PopupToelichtingBalansBancairVorderingen)
    End Sub
    Private Sub txtIdentificationNumberReceivables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Nothing, PopupToelichtingBalansBancairVorderingen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairVorderingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    Private Sub cmdLongTermPayablesShareholdersParticipantsSpecification_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton = DirectCast(sender, Button)
        ShowJuistePopup(myButton.Name, PopupToelichtingBalansBancairVerplichtingen)
    End Sub

    Private Sub txtIdentificationNumberPayables_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Nothing, PopupToelichtingBalansBancairVerplichtingen, Nothing)
    End Sub
    Private Sub lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' This box sits on the main form, so its grid rather than a popup is passed.
    ''' </summary>
    Private Sub txtGrossMarginDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenv, grdToelichtingWenv, Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' This value box is not inside a popup opened by ShowJuistePopup, so it sets currentID itself
    ''' before the check.
    ''' </summary>
    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)
    End Sub
    ''' <summary>
    ''' This list view is never opened through ShowJuistePopup, so all three shared fields are set
    ''' here before ContextMenuOpen.
    ''' </summary>
    Private Sub lvwToelichtingWenvActiviteiten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        currentID = sToelichtingWenvMeervoudigID
        currentDataTable = virtualPMdtToelichtingWenvMeervoudig
        currentListView = DirectCast(sender, ListView)
        ContextMenuOpen()
    End Sub

    Private Sub txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, Nothing, Nothing)
    End Sub
    Private Sub cmdSegmentInformationNumberEmployeesAverageOverPeriod_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton = DirectCast(sender, Button)
        ShowJuistePopup(myButton.Name, PopupOverigeToelichtingen)
    End Sub
    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub
    ''' <summary>
    ''' As with the other date box, unparseable text is left unchanged and the check runs anyway.
    ''' </summary>
    Private Sub txtDateOfBirthDirector_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim myTextBox = DirectCast(sender, TextBox)
            myTextBox.Text = Convert.ToDateTime(myTextBox.Text).ToString(sFormaatDatum)
        Catch ex As Exception
        End Try
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub
    Private Sub lvwOverigeToelichtingen_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' The count is written first. The partner synchronisation follows only for the partners button
    ''' under the stated legal-form condition.
    ''' </summary>
    Private Sub PopupOverigeToelichtingen_Closed(sender As Object, e As EventArgs)
        ZetTotaalAantalOverigeToelichtingen()
        ' Substring(3) drops the first three characters of the button name, so a button named
        ' cmdPartners gives the key Partners. That key must equal the ID the popup was opened
        ' with.
        If currentID = cmdPartners.Name.Substring(3) AndAlso sActieveRechtsvorm <> "Besloten vennootschap" And _
            sActieveRechtsvorm <> "Naamloze vennootschap" Then  'Verwijder Partners die niet in Partners voorkomen
            ' Partner rows in the balance-detail table are stored under this key, taken from
            ' another button's name in the same way.
            Dim sKey As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
            Dim sPartner As String = ""
            Dim sPartnerBalans As String = ""
            ' First pass: each balance row whose trimmed partner number matches no partner row is
            ' deleted. The trimmed values are written back into both tables. Example: balance rows
            ' A and B with partner rows A and C leave only A. A blank number survives only if a
            ' blank partner row exists.
            Dim rowsBalans() As DataRow = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sKey & "'")
            For Each rowBalans As DataRow In rowsBalans
                Dim bPartnerIsGevonden As Boolean = False
                rowBalans("bank_IdentificationNumberPartner") = rowBalans("bank_IdentificationNumberPartner").ToString.Trim
                sPartnerBalans = rowBalans("bank_IdentificationNumberPartner").ToString
                rowBalans("EquityBusinessNaturalPerson") = rowBalans("EquityBusinessNaturalPerson").ToString.Trim
                Dim sNaamPartnerBalans As String = rowBalans("EquityBusinessNaturalPerson").ToString
                ' The partner rows are selected again for each balance row. The inner loop stops
                ' at the first match.
                Dim rows() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & currentID & "'")
                For Each row As DataRow In rows
                    row("IdentificationNumberPartner") = row("IdentificationNumberPartner").ToString.Trim
                    sPartner = row("IdentificationNumberPartner").ToString
                    If sPartner = sPartnerBalans Then
                        bPartnerIsGevonden = True
                        Exit For
                    End If
                Next
                ' Delete only marks the row. The later Select calls return current rows only, so a
                ' deleted row is not read again.
                If Not bPartnerIsGevonden Then rowBalans.Delete()
            Next

            'Voeg alle partners die niet in Balans.Ondernemingsgegegevens voorkomen toe aan dat onderwerp
            Dim rowsPartners() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & currentID & "'")
            For Each row As DataRow In rowsPartners
                Dim bPartnerIsGevonden As Boolean = False
                row("IdentificationNumberPartner") = row("IdentificationNumberPartner").ToString.Trim
                sPartner = row("IdentificationNumberPartner").ToString
                ' The balance rows are selected again for every partner, so rows added in earlier
                ' iterations are seen. A partner number listed twice is therefore added only once.
                rowsBalans = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sKey & "'")
                For Each rowBalans As DataRow In rowsBalans
                    rowBalans("bank_IdentificationNumberPartner") = rowBalans("bank_IdentificationNumberPartner").ToString.Trim
                    sPartnerBalans = rowBalans("bank_IdentificationNumberPartner").ToString
                    If sPartnerBalans = sPartner Then
                        bPartnerIsGevonden = True
                        Exit For
                    End If
                Next
                ' And evaluates both operands, which is harmless here since neither has side
                ' effects. A blank partner number is never added.
                If Not bPartnerIsGevonden And sPartner <> "" Then
                    'Voeg partner nieuw toe aan tabel Balans.Onderneming
                    Dim newRow As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow()
                    Dim guidPartnerBalans As String = Guid.NewGuid.ToString()
                    newRow("ID") = sKey
                    newRow("GUID") = guidPartnerBalans
                    newRow("bank_IdentificationNumberPartner") = sPartner
                    virtualPMdtToelichtingBalansMeervoudig.Rows.Add(newRow)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' This acts only when sOverigeToelichtingenMeervoudigID is Directors or Partners. The count
    ''' itself comes from currentDataTable and currentID, which are the defaults of
    ''' HaalAantalUitDataTable.
    ''' </summary>
    Private Sub ZetTotaalAantalOverigeToelichtingen()
        Select Case sOverigeToelichtingenMeervoudigID
            Case "Directors", "Partners"
                ' The function returns a whole row count, so three rows show as 3.00.
                Dim sTotalAmountOfDirectorsInFTEs As String = Format(HaalAantalUitDataTable(Nothing, ""), "0.00").ToString
                Select Case sOverigeToelichtingenMeervoudigID
                    Case "Directors"
                        txtNumberOfDirectorsInFTEs.Text = sTotalAmountOfDirectorsInFTEs
                    Case "Partners"
                        txtNumberOfPartnersInFTEs.Text = sTotalAmountOfDirectorsInFTEs
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Counts the rows whose ID equals sID. A missing table or empty ID falls back to
    ''' currentDataTable and currentID, and no matching rows gives 0.
    ''' </summary>
    Private Function HaalAantalUitDataTable(Optional ByVal dt As DataTable = Nothing, _
            Optional ByVal sID As String = "") As Integer
        If dt Is Nothing Then dt = currentDataTable
        If sID = "" Then sID = currentID
        Dim iAantal As Integer = 0
        For Each row As DataRow In dt.Select("ID='" & sID & "'")
            iAantal = iAantal + 1
        Next
        Return iAantal
    End Function
    ''' <summary>
    ''' The auditors' report box sits on the main form, so its grid is passed rather than a popup.
    ''' </summary>
    Private Sub txtAuditorsReport_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The text box is found by name, for example cmdZoomAuditorsReport becomes txtAuditorsReport.
    ''' If no such element exists the result is Nothing, and a non-TextBox throws on the cast and is
    ''' swallowed, so in both cases nothing opens.
    ''' </summary>
    Private Sub cmdZoomAuditorsReport_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim myCmdZoom As Button = DirectCast(sender, Button)
        Dim myTextBox As TextBox = Nothing
        Try
            myTextBox = DirectCast(Me.FindName(myCmdZoom.Name.Replace("cmdZoom", "txt")), TextBox)
        Catch ex As Exception
        End Try
        If myTextBox IsNot Nothing Then
            ToonZoomVenster(myTextBox, Nothing)
        End If
    End Sub
    Private Sub txtAuditorsReport_MouseDoubleClick(ByVal sender As Object, _
                                        ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ToonZoomVenster(DirectCast(sender, TextBox), Nothing)
    End Sub
    ''' <summary>
    ''' The dialog label comes from the TextBlock named by replacing txt with txtInfo, for example
    ''' txtInfoAuditorsReport. The phrases ", bedrag en " and ", aantal en " are shortened to ", ".
    ''' </summary>
    Private Sub ToonZoomVenster(ByVal myTextBox As TextBox, Optional pPopup As Popup = Nothing)
        Dim sNaam As String = ""
        Try
            sNaam = DirectCast(Me.FindName(myTextBox.Name.Replace("txt", "txtInfo")), TextBlock).Text
            sNaam = sNaam.Replace(", bedrag en ", ", ")
            sNaam = sNaam.Replace(", aantal en ", ", ")
        Catch ex As Exception
            ' A missing TextBlock makes .Text throw. In that case, or when the label is empty, the
            ' text box name minus its first three characters is used.
            sNaam = myTextBox.Name.Substring(3)
        End Try
        If sNaam = "" Then sNaam = myTextBox.Name.Substring(3)
        ' StaysOpen is raised while the modal dialog has focus so the popup does not close, and is
        ' lowered again afterwards.
        If pPopup IsNot Nothing Then pPopup.StaysOpen = True
        Dim myZoomWindow As New ZoomWindow
        myZoomWindow.txtWaarde.Text = myTextBox.Text
        myZoomWindow.txtInfoNaam.Text = sNaam
        Me.Opacity = 0.8
        myZoomWindow.ShowDialog()
        Me.Opacity = 1
        ' Whatever the zoom box holds when the dialog closes is written back, with no separate
        ' cancel path here. Focus and Select(0, 0) then leave the caret at the start with nothing
        ' selected.
        myTextBox.Text = myZoomWindow.txtWaarde.Text

        myTextBox.Focus()
        myTextBox.Select(0, 0)
        If pPopup IsNot Nothing Then pPopup.StaysOpen = False
    End Sub
    ''' <summary>
    ''' Popup rows of the other-data table are checked against PopupOverigeGegevens.
    ''' </summary>
    Private Sub txtOverigeGegevensWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevensMeervoudig, Nothing, PopupOverigeGegevens, Nothing)
    End Sub
    Private Sub cmdSpecialArticlesAssociationControlStructure_Click(sender As Object, e As RoutedEventArgs)
        Dim myButton = DirectCast(sender, Button)
        ShowJuistePopup(myButton.Name, PopupOverigeGegevens)
    End Sub
    Private Sub lvwBalansWenv_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    Private Sub lvwOverigeGegevens_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ContextMenuOpen()
    End Sub
    ''' <summary>
    ''' The popup is kept open while the modal country picker has focus, then allowed to close
    ''' again.
    ''' </summary>
    Private Sub cmdPopupOverigeGegevensLandcode_Click(sender As Object, e As RoutedEventArgs)
        PopupOverigeGegevens.StaysOpen = True
        ShowPopupLandcodesListViewAlleenNaamLand(lvwOverigeGegevens, "SubsidiariesCountry")
        PopupOverigeGegevens.StaysOpen = False
    End Sub
    ''' <summary>
    ''' Reads the country name in column sKolom of the selected list row and converts it to its
    ''' Alpha3 code to preselect the picker. The choice is mapped back to a name and written into
    ''' the row. When no row is selected, or reading it throws, nothing happens.
    ''' </summary>
    Private Sub ShowPopupLandcodesListViewAlleenNaamLand(ByVal lvw As ListView, ByVal sKolom As String)
        Dim row As DataRow = Nothing
        Dim sLandcodeFromRow As String = ""
        Try
            row = PMmisc.GetSelectedDataRowFromListView(lvw)
            sLandcodeFromRow = PMmisc.GetValueFromSelectedRow(row, sKolom)
        Catch ex As Exception
        End Try
        If row IsNot Nothing Then
            Dim sLandcode As String = ""
            If sLandcodeFromRow <> "" Then
                ' Quotes in the name are doubled for the filter expression. The exact comparison
                ' on the next line still applies because DataTable filter comparisons are
                ' case-insensitive by default.
                For Each row2 As DataRow In PMfuncties.PMdtLandCodes.Select("Naam='" & sLandcodeFromRow.Replace("'", "''") & "'")
                    If row2("Naam").ToString = sLandcodeFromRow Then
                        sLandcode = row2("Alpha3").ToString
                        Exit For
                    End If
                Next row2
            End If
            ' The mouse position is converted to screen coordinates because the picker's Left and
            ' Top are screen values. The picker is placed 20 to the right of the pointer and 180
            ' above it.
            Dim ppPlace As System.Windows.Point = Me.PointToScreen(Mouse.GetPosition(CType(Me, IInputElement)))
            Dim myLandcodes As New LandcodePicker(sLandcode)
            myLandcodes.Left = ppPlace.X + 20
            myLandcodes.Top = ppPlace.Y - 180
            ' The filter is set on the shared DefaultView of PMdtLandCodes, so any other binding
            ' to that view sees only Type=1 rows as well.
            PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
            myLandcodes.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
            Me.Opacity = 0.8
            myLandcodes.ShowDialog()
            Me.Opacity = 1
            sLandcode = myLandcodes.sLandcode
            sLandcodeFromRow = ""

            ' Annuleren from the picker leaves the row unchanged.
            If sLandcode = "Annuleren" Then Exit Sub
            If sLandcode <> "" Then
                ' The code is mapped back to a name only among Type=1 rows, the same set the
                ' picker showed. An empty or unmatched code writes an empty string into the
                ' column.
                For Each row2 As DataRow In PMfuncties.PMdtLandCodes.Select("Type=1")
                    If row2("Alpha3").ToString = sLandcode Then
                        sLandcodeFromRow = row2("Naam").ToString
                        Exit For
                    End If
                Next
            End If
            row(sKolom) = sLandcodeFromRow
        End If
    End Sub
    ''' <summary>
    ''' Focus on a description cell is passed to SelecteerActieveRij with the sender.
    ''' </summary>
    Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        SelecteerActieveRij(sender)
    End Sub
    ''' <summary>
    ''' HaalAlleKnopInfo runs first, and the titles are read from sTitel1 and sTitel2 after it. The
    ''' popup is matched by Name. The three Bancair popups use the previous-period table when
    ''' bVorigePeriode is set. If no branch matches, the shared fields keep their earlier values.
    ''' </summary>
    Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Popup)
        HaalAlleKnopInfo(sSender)
        If pPopup.Name = PopupToelichtingBalans.Name Then
            currentID = sToelichtingBalansMeervoudigID
            currentListView = lvwToelichtingBalans
            currentDataTable = virtualPMdtToelichtingBalansMeervoudig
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
        ElseIf pPopup.Name = PopupOverigeGegevens.Name Then
            currentID = sOverigeGegevensMeervoudigID
            currentListView = lvwOverigeGegevens
            currentDataTable = virtualPMdtOverigeGegevensMeervoudig
            txtInfoPopupOverigeGegevensTitel1.Text = sTitel1
            txtInfoPopupOverigeGegevensTitel2.Text = sTitel2
        End If
        ' The table's default view is filtered to the current ID, so an ID of Directors gives the
        ' filter ID='Directors'. The table is bound to the list view and the popup opens at the
        ' mouse. StaysOpen is False so a click outside closes it.
        ZetKolommen(currentListView)
        currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "'"
        currentListView.DataContext = currentDataTable
        pPopup.Placement = PlacementMode.MousePoint
        pPopup.StaysOpen = False
        pPopup.IsOpen = True
    End Sub
End Class
End Namespace
