' Backs the credit-report window's explanatory-notes screens: it keeps the partner rows of the
' balance-sheet notes in step with the business-partner specification, fills the director and
' partner count boxes, and opens the matching notes popup. Rows live in shared in-memory
' DataTables that are keyed by an ID column and split by an IsVorigePeriode flag. Popup opening
' sets the shared currentID, currentListView and currentDataTable fields, so later handlers work
' on the table of the popup opened last.
Imports BRANODEX.CompositeControls
Imports BRANODEX.CompositeControls.CompositeGrid
Imports BRANODEX.CompositeControls.CompositeGrid.CompositeGridControl
Imports System.Windows
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FenriRaKrediet.PMLLRules
Imports BRANODEX.Valuta
Imports FenriRaKrediet.PMLL
Imports BRANODEX.PMDate
Imports BRANODEX.PayRoll

Namespace FenriRaKrediet
    Partial Public Class CreditReportWindow2
        Inherits Window
        Implements INotifyPropertyChanged


    #Region "Variables"




    #End Region 'Variables

    #Region "Controls"

    #End Region 'Controls

    #Region "Vennoten"

        ''' <summary>
        ''' Makes the natural-person partner rows of the balance-sheet notes match the
        ''' business-partner rows of the other notes, once for the current period and once for the
        ''' previous one. A pair matches only when first name, family name and date of birth (as
        ''' dd-MM-yyyy, or empty when null) are all equal.
        ''' </summary>
        Private Sub GelijkTrekkenVennotenToelichtingBalans()
            ' Each table's ID key is the name of its command button with the first three
            ' characters removed.
            Dim sDirectorGUIDBusinessPartnersSpecification As String = cmdBusinessPartnersSpecification.Name.Substring(3)
            Dim sDirectorGUIDEquitySpecification As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)
            Dim sFirstNameBusinessPartnersSpecification As String = ""
            Dim sFirstNameEquitySpecification As String = ""
            Dim sFamilyNameBusinessPartnersSpecification As String = ""
            Dim sFamilyNameEquitySpecification As String = ""
            Dim sDateOfBirthBusinessPartnersSpecification As String = ""
            Dim sDateOfBirthEquitySpecification As String = ""
            ' Pass 1 handles current-period rows and pass 2 handles previous-period rows; the
            ' partner rows are not split by period, so both passes compare against the same
            ' partner list.
            Dim bIsThisPreviousPeriod As Boolean = False

            '26-12-2017 In plaats van code voor meerdere loops, steeds de hele tekst voor dezelfde loop snel achter elkaar gezet

            For i = 1 To 2

                If i = 2 Then
                    bIsThisPreviousPeriod = True
                End If
                'Bestaan de gegevens van de vennoten wel in Toelichting balans?
                Dim rEquities() As DataRow = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sDirectorGUIDEquitySpecification & "' AND IsVorigePeriode=" & IIf(bIsThisPreviousPeriod, "1", "0"))
                ' Phase one deletes balance-sheet partner rows that have no matching business
                ' partner.
                For Each rEquity In rEquities
                    Dim bIsEquityInBusinessPartnerSpecification As Boolean = False

                    ' The trimmed names are written back into the row, so the comparison and the
                    ' saved data both lose leading and trailing spaces.
                    rEquity.Item("nlcd_FirstName") = rEquity.Item("nlcd_FirstName").ToString.Trim
                    rEquity.Item("nlcd_FamilyName") = rEquity.Item("nlcd_FamilyName").ToString.Trim
                    sFirstNameEquitySpecification = rEquity.Item("nlcd_FirstName").ToString()
                    sFamilyNameEquitySpecification = rEquity.Item("nlcd_FamilyName").ToString()
                    ' A null date becomes an empty string, so a row without a date matches only a
                    ' partner that also has no date.
                    If rEquity.Item("nlcd_DateOfBirth") IsNot DBNull.Value Then
                        sDateOfBirthEquitySpecification = Format(CDate(rEquity.Item("nlcd_DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sDateOfBirthEquitySpecification = ""
                    End If

                    Dim rBusinesspartners() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sDirectorGUIDBusinessPartnersSpecification & "'")
                    For Each rBusinessPartner In rBusinesspartners
                        rBusinessPartner.Item("FirstName") = rBusinessPartner.Item("FirstName").ToString.Trim
                        rBusinessPartner.Item("FamilyName") = rBusinessPartner.Item("FamilyName").ToString.Trim
                        sFirstNameBusinessPartnersSpecification = rBusinessPartner.Item("FirstName").ToString()
                        sFamilyNameBusinessPartnersSpecification = rBusinessPartner.Item("FamilyName").ToString()
                        If rBusinessPartner.Item("DateOfBirth") IsNot DBNull.Value Then
                            sDateOfBirthBusinessPartnersSpecification = Format(CDate(rBusinessPartner.Item("DateOfBirth")), "dd-MM-yyyy")
                        Else
                            sDateOfBirthBusinessPartnersSpecification = ""
                        End If
                        ' Example: names equal after trimming, but the partner's date is null and
                        ' the equity row's date is set, so "" differs from the formatted date. The
                        ' row is deleted here, and phase two adds a new one from the partner
                        ' without a date.
                        If sFirstNameBusinessPartnersSpecification = sFirstNameEquitySpecification And sFamilyNameBusinessPartnersSpecification = sFamilyNameEquitySpecification And sDateOfBirthBusinessPartnersSpecification = sDateOfBirthEquitySpecification Then
                            bIsEquityInBusinessPartnerSpecification = True
                            Exit For
                        End If
                    Next

                    ' The Select result is an array, so deleting while looping does not disturb
                    ' the loop; deleted rows drop out of later Select calls, which return current
                    ' rows only.
                    If bIsEquityInBusinessPartnerSpecification = False Then
                        rEquity.Delete()
                    End If
                Next

                ' Phase two adds a balance-sheet row for every business partner that has no match
                ' among the remaining rows for this period.
                Dim rBusinesspartners2() As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sDirectorGUIDBusinessPartnersSpecification & "'")
                For Each rBusinessPartner2 As DataRow In rBusinesspartners2
                    Dim bIsBusinessPartnerInEquitySpecification As Boolean = False

                    rBusinessPartner2.Item("FirstName") = rBusinessPartner2.Item("FirstName").ToString.Trim
                    rBusinessPartner2.Item("FamilyName") = rBusinessPartner2.Item("FamilyName").ToString.Trim
                    sFirstNameBusinessPartnersSpecification = rBusinessPartner2.Item("FirstName").ToString()
                    sFamilyNameBusinessPartnersSpecification = rBusinessPartner2.Item("FamilyName").ToString()
                    If rBusinessPartner2.Item("DateOfBirth") IsNot DBNull.Value Then
                        sDateOfBirthBusinessPartnersSpecification = Format(CDate(rBusinessPartner2.Item("DateOfBirth")), "dd-MM-yyyy")
                    Else
                        sDateOfBirthBusinessPartnersSpecification = ""
                    End If

                    ' The query runs again for each partner so that rows deleted in phase one are
                    ' left out and rows just added are seen, which keeps a repeated partner from
                    ' being added twice.
                    Dim rEquities2() As DataRow = virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sDirectorGUIDEquitySpecification & "' AND IsVorigePeriode=" & IIf(bIsThisPreviousPeriod, "1", "0"))
                    For Each rEquity2 In rEquities2
                        rEquity2.Item("nlcd_FirstName") = rEquity2.Item("nlcd_FirstName").ToString.Trim
                        rEquity2.Item("nlcd_FamilyName") = rEquity2.Item("nlcd_FamilyName").ToString.Trim
                        sFirstNameEquitySpecification = rEquity2.Item("nlcd_FirstName").ToString()
                        sFamilyNameEquitySpecification = rEquity2.Item("nlcd_FamilyName").ToString()
                        If rEquity2.Item("nlcd_DateOfBirth") IsNot DBNull.Value Then
                            sDateOfBirthEquitySpecification = Format(CDate(rEquity2.Item("nlcd_DateOfBirth")), "dd-MM-yyyy")
                        Else
                            sDateOfBirthEquitySpecification = ""
                        End If
                        If sFirstNameEquitySpecification = sFirstNameBusinessPartnersSpecification And sFamilyNameEquitySpecification = sFamilyNameBusinessPartnersSpecification And sDateOfBirthEquitySpecification = sDateOfBirthBusinessPartnersSpecification Then
                            bIsBusinessPartnerInEquitySpecification = True
                            Exit For
                        End If
                    Next


                    ' Partners with an empty family name are never copied.
                    If bIsBusinessPartnerInEquitySpecification = False And sFamilyNameBusinessPartnersSpecification <> "" Then
                        Dim rnlcdSubstitute As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
                        Dim gToelichtingBalansMeervoudig As String = Guid.NewGuid.ToString

                        rnlcdSubstitute.Item("ID") = sDirectorGUIDEquitySpecification
                        rnlcdSubstitute.Item("GUID") = gToelichtingBalansMeervoudig
                        ' IsVorigePeriode is set from the pass flag, so the new row shows up under
                        ' the period being synced.
                        rnlcdSubstitute.Item("IsVorigePeriode") = bIsThisPreviousPeriod
                        rnlcdSubstitute.Item("nlcd_FirstName") = sFirstNameBusinessPartnersSpecification
                        rnlcdSubstitute.Item("nlcd_FamilyName") = sFamilyNameBusinessPartnersSpecification
                        ' The original date value is copied rather than the formatted string, and
                        ' it is left unset when the partner has no date.
                        If sDateOfBirthBusinessPartnersSpecification <> "" Then
                            rnlcdSubstitute.Item("nlcd_DateOfBirth") = rBusinessPartner2.Item("DateOfBirth")
                        End If
                        virtualPMdtToelichtingBalansMeervoudig.Rows.Add(rnlcdSubstitute)
                    End If
                Next
            Next
        End Sub

    #End Region 'Vennoten

    #Region "Overige Toelichtingen"
        ''' <summary>
        ''' Recounts the rows of the other-notes specification that is currently selected and writes
        ''' the counts into the matching count boxes. For any other selected ID nothing is updated,
        ''' and the boxes keep their earlier text.
        ''' </summary>
        Private Sub ZetTotaalAantalOverigeToelichtingen()
            Dim iTotaalAantal As Integer

            Select Case Me.sOverigeToelichtingenMeervoudigID
                Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"


                    iTotaalAantal = 0
                    Select Case Me.sOverigeToelichtingenMeervoudigID
                        Case "ManagingSupervisoryDirectorsSpecification"
                            ' The third argument narrows the count by DirectorType, so current
                            ' managing directors and current supervisory directors are counted
                            ' separately.
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                            ' Format with "0" shows the count as a whole number, for example 3
                            ' becomes "3".
                            txtNumberOfManagingDirectorsInFTEs.Text = Format(iTotaalAantal, "0").ToString
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iTotaalAantal, "0").ToString

                            Exit Sub

                        Case "BusinessPartnersSpecification"
                            ' Business partners are counted with no extra filter.
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", "")
                            txtNumberOfBusinessPartnersInFTEs.Text = Format(iTotaalAantal, "0").ToString

                            Exit Sub

                        Case Else
                            Exit Sub

                    End Select
            End Select

        End Sub
    #End Region 'Overige Toelichtingen

    #Region "Toelichting Balans"

    #End Region

    #Region "ToelichtingBalansBancairRegisterGoederen"

    #End Region

    #Region "ToelichtingBalansBancairVerplichtingen"

    #End Region

        ''' <summary>
        ''' Stores the text box that lost focus in the shared currentTextBox field, then runs the
        ''' single-text-box check against the other-data table and grid. The cast throws if this
        ''' handler is attached to anything other than a TextBox.
        ''' </summary>
        Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
            Me.currentTextBox = CType(sender, System.Windows.Controls.TextBox)
            CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Hands the focused description box to SelecteerActieveRij so the row it belongs to can be
        ''' made active.
        ''' </summary>
        Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
            SelecteerActieveRij(sender)
        End Sub


    #Region "Toelichting Balans"


    #End Region

    #Region "ToelichtingBalansBancairRegisterGoederen"


    #End Region

    #Region "ToelichtingBalansBancairVerplichtingen"


    #End Region

    #Region "Overige Toelichtingen"


    #End Region
        ''' <summary>
        ''' Opens the given notes popup at the mouse pointer with the list filtered to the current
        ''' ID and period. Popups are matched by Name, not by reference. If no name matches, the
        ''' current fields keep their previous values and that list is shown.
        ''' </summary>
        Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Controls.Primitives.Popup)
            ' Runs before the branch so whatever it sets for this sender is in place when sTitel1
            ' and sTitel2 are copied into the title boxes.
            HaalAlleKnopInfo(sSender)
            If pPopup.Name = Me.PopupToelichtingBalans.Name Then
                currentID = sToelichtingBalansMeervoudigID
                currentListView = lvwToelichtingBalans
                currentDataTable = virtualPMdtToelichtingBalansMeervoudig
                txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupToelichtingBalansBancairRegistergoederen.Name Then
                currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
                currentListView = lvwToelichtingBalansBancairRegistergoederen
                currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
                txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupToelichtingBalansBancairVorderingen.Name Then
                currentID = sToelichtingBalansBancairVorderingenMeervoudigID
                currentListView = lvwToelichtingBalansBancairVorderingen
                currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
                txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupToelichtingBalansBancairVerplichtingen.Name Then
                currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
                currentListView = lvwToelichtingBalansBancairVerplichtingen
                currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
                txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
                txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2
            ElseIf pPopup.Name = Me.PopupOverigeToelichtingen.Name Then
                currentID = sOverigeToelichtingenMeervoudigID
                currentListView = lvwOverigeToelichtingen
                currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig
                txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
                txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2
            End If

            ZetKolommen(currentListView)
            ' The filter is applied to the table's DefaultView, which a WPF binding to a DataTable
            ' displays, so the list shows only rows with this ID and the period chosen by
            ' bVorigePeriode.
            currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
            currentListView.DataContext = currentDataTable
            ' Opening at the mouse pointer with StaysOpen set to False makes the popup close as
            ' soon as the user clicks outside it.
            pPopup.Placement = Controls.Primitives.PlacementMode.MousePoint
            pPopup.StaysOpen = False
            pPopup.IsOpen = True
        End Sub

    End Class
End Namespace
