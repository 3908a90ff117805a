Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX

' Members that this window's code calls and that its sibling year windows hold: the same text, taken from
' the window named above each one, on this year's DataSet.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow

    ' CreditReportWindow2 (Toelichting.xaml.vb)
        ''' <summary>
        ''' pPopup must be one of the five popups named below. With any other popup, the current
        ''' fields keep their values from the previous call.
        ''' </summary>
        Private Sub ShowJuistePopup(ByVal sSender As String, ByVal pPopup As Controls.Primitives.Popup)
            ' This is called before currentID and the titles are read below, so anything it
            ' updates is in place by then.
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
            ' This filters the table's shared DefaultView, so every other binding to that view
            ' sees the same ID and period filter until it is set again.
            currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
            currentListView.DataContext = currentDataTable
            ' The popup opens at the mouse position, which is usually the button that was clicked.
            pPopup.Placement = Controls.Primitives.PlacementMode.MousePoint
            ' This overrides StaysOpen="True" set in XAML for PopupToelichtingBalans, so every
            ' popup closes on a click outside it.
            pPopup.StaysOpen = False
            pPopup.IsOpen = True
        End Sub

    ' CreditReportWindow2 (Toelichting.xaml.vb)
        ''' <summary>
        ''' Only the directors list and the partners list have totals. For any other list ID the
        ''' count boxes are left as they are.
        ''' </summary>
        Private Sub ZetTotaalAantalOverigeToelichtingen()
            Dim iTotaalAantal As Integer

            Select Case Me.sOverigeToelichtingenMeervoudigID
                Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"


                    iTotaalAantal = 0
                    Select Case Me.sOverigeToelichtingenMeervoudigID
                        Case "ManagingSupervisoryDirectorsSpecification"
                            ' Only current directors are counted, split into managing and
                            ' supervisory by the DirectorType text. Rows with any other
                            ' DirectorType value are in neither total.
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Bestuurder (huidig)'")
                            ' The "0" format shows the count with no decimals, for example 3
                            ' rather than 3.00.
                            txtNumberOfManagingDirectorsInFTEs.Text = Format(iTotaalAantal, "0").ToString
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", " AND DirectorType='Commissaris (huidig)'")
                            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iTotaalAantal, "0").ToString

                            Exit Sub

                        Case "BusinessPartnersSpecification"
                            ' No extra condition is given, so every row the base filter returns is
                            ' counted as a partner.
                            iTotaalAantal = Me.HaalAantalUitDataTable(Nothing, "", "")
                            txtNumberOfBusinessPartnersInFTEs.Text = Format(iTotaalAantal, "0").ToString

                            Exit Sub

                        Case Else
                            Exit Sub

                    End Select
            End Select

        End Sub

    ' BalanceSheetNotesWindow (BalanceSheetNotesWindow.DataElementcontrole.vb)
    Private Sub CheckIndividueelDataElement(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal sKolom As String, ByVal sOnderdeel As String)
        If dt.Columns(sKolom).DataType Is GetType(String) Then dRow(sKolom) = dRow(sKolom).ToString.Trim
        Dim sWaarde As String = dRow(sKolom).ToString
        If sWaarde = "" Then Exit Sub
        Dim sDefaultWaarde As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
        If sDefaultWaarde = "0,00" And IsNumeric(sWaarde) Then 'met een komma gelden punten als 1000-en teken
            Dim c As New Double
            Dim culture = Globalization.CultureInfo.GetCultureInfo("nl-NL")
            ' Without a comma, a point is first turned into a decimal comma for nl-NL parsing, then
            ' the result is written back with a comma, so "12.5" becomes "12,50". A value that does
            ' not parse is kept as it is.
            If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",")), Globalization.NumberStyles.Any, culture, c) Then
                sWaarde = Replace(Format(c, "0.00"), ".", ",")
                dRow(sKolom) = sWaarde
            End If
        End If
        ' After rewriting, an amount equal to the "0,00" default counts as not filled in and is
        ' not checked.
        If sWaarde = sDefaultWaarde Then Exit Sub ' geen waarde ingevuld
        Dim sElementnaam As String = sKolom
        ' Previous-period columns use the same element's data type and description.
        sElementnaam = sElementnaam.Replace("VorigePeriode", "")
        Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sElementnaam)
        If sDataType = "" Then Exit Sub
        If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
            Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sElementnaam)
            ' The section name is added only before the first wrong value.
            If iTellerCheckData = 0 Then sTekstCheckData += Environment.NewLine & sOnderdeel
            sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sElementnaam) & " | " & sWaarde & " | " & sDataType
            iTellerCheckData += 1
        End If
    End Sub
End Class
End Namespace
