' Turns a field's validation settings into a Dutch message explaining the required format. It also
' collects check messages under a section heading, and sends recalculation requests from popups,
' grids and list views to the matching totalling routine. The class holds the shared state in
' fields declared outside these methods: the message text, the collected check text with its
' counter, and the text box being edited. Each recalculation dispatcher compares the incoming
' control's Name with known controls and swallows any exception, so a failed recount never reaches
' the event that triggered it.
Imports BRANODEX
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports FenriRaKrediet.PMObjects
Imports FenriRaKrediet.iBankRegistration
Imports FenriRaKrediet.Resources
Imports System.Data.Entity.Validation
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' These popups are compared by Name in TellingenPopups to choose which recount runs. Only the
    ''' investments popup triggers TellingInvesteringenMva. The other popups listed here trigger
    ''' SubTellingBalansWenV.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansVasteBedrijfsmiddelen As Popup
    Friend WithEvents PopupToelichtingBalansInvesteringenMva As Popup
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Popup
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Popup
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As Popup
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As Popup
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As Popup
    Friend WithEvents PopupToelichtingBalansKortlopendeSchulden As Popup
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As Popup
    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As Popup
    Friend WithEvents PopupToelichtingWenVPersoneelskosten As Popup
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As Popup
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As Popup
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As Popup
    ''' <summary>
    ''' Previous-period counterpart of the activities list view. Its Name selects the
    ''' "VorigePeriode" columns in TellingToelichtingWenvActiviteiten.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteitenVorigePeriode As SortableWPFGridView.SortableListView

    ''' <summary>
    ''' Writes its result into the field sTekstOmschrijvingDataTypeFout. It returns nothing. The
    ''' string bounds sMin, sMax and sMin2 are padded or filled locally to show the allowed range,
    ''' so "" means that bound was not set. Each CInt on sDecimalen requires a numeric string
    ''' whenever it is not empty.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean, ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)
        Dim i As Integer
        Dim sInterval As String = " t/m "
        ' A decimals error replaces every length and range explanation. An empty sDecimalen means
        ' decimals are not allowed at all.
        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
            End If
        Else
            ' With a fixed length, the text starts with the length and is extended with type
            ' details. The variable-length branch below assigns the whole text instead.
            If bLengteVerplicht Then
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' Each pass wraps one digit around " t/m ". With iLengte 3 and
                            ' positive only, the result is "000 t/m 999". Both signs give "-999
                            ' t/m 999".
                            For i = 1 To iLengte
                                sInterval = "0" & sInterval & "9"
                            Next
                        ElseIf bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sInterval = "9" & sInterval & "9"
                            Next
                            sInterval = "-" & sInterval
                        ElseIf Not bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sInterval = "9" & sInterval & "0"
                            Next
                            sInterval = "-" & sInterval
                        End If
                    Else
                        ' Only a maximum is set, so it is left-padded to the full length and a
                        ' minimum is generated. With iLengte 4 and sMax "250", not negative, the
                        ' range becomes "0000 t/m 0250". With negatives allowed it becomes "-9999
                        ' t/m 0250".
                        If sMin = "" And sMax <> "" Then
                            While sMax.Length < iLengte
                                sMax = "0" & sMax
                            End While
                            If bNegatief Then
                                For i = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                For i = 1 To iLengte
                                    sMin = sMin & "0"
                                Next
                            End If
                            ' sMin2 is an extra lower bound that is shown after the range. It is
                            ' padded to the same width so the digits line up.
                            If sMin2 <> "" Then
                                While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                End While
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            ' Only a minimum is set, so the maximum is generated. It is all zeros
                            ' when positive values are not allowed, otherwise all nines, e.g.
                            ' "0005 t/m 9999" for iLengte 4 and sMin "5".
                            While sMin.Length < iLengte
                                sMin = "0" & sMin
                            End While
                            If Not bPositief Then
                                For i = 1 To iLengte
                                    sMax = sMax & "0"
                                Next
                            Else
                                For i = 1 To iLengte
                                    sMax = sMax & "9"
                                Next
                            End If
                        ElseIf sMin <> "" And sMax <> "" Then
                            While sMin.Length < iLengte
                                sMin = "0" & sMin
                            End While
                            While sMax.Length < iLengte
                                sMax = "0" & sMax
                            End While
                            If sMin2 <> "" Then
                                While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                End While
                            End If
                        End If
                        ' sInterval still holds just " t/m " here, so the bounds go on either side
                        ' of it. sMin2 is appended as an alternative condition whenever it was
                        ' given.
                        sInterval = sMin & sInterval & sMax
                        If sMin2 <> "" Then
                            sInterval = sInterval & " of groter of gelijk aan " & sMin2
                        End If
                    End If
                    sTekstOmschrijvingDataTypeFout &= " numeriek (" & sInterval & ")"
                    ' Only these two data types add the eleven-test requirement to the message.
                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                        sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                    End If
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    If Not bAlfabetisch Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                ElseIf sType = "D" Then
                    sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
                End If
            Else
                ' Variable length produces unpadded bounds. With iLengte 3 and positive only,
                ' nines are appended after " t/m " and "0" is prefixed, giving "0 t/m 999".
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            For i = 1 To iLengte
                                sInterval = sInterval & "9"
                            Next
                            sInterval = "0" & sInterval
                        ElseIf bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sInterval = "9" & sInterval & "9"
                            Next
                            sInterval = "-" & sInterval
                        ElseIf Not bPositief And bNegatief Then
                            For i = 1 To iLengte
                                ' Negative only puts the nines before the separator, then adds "-"
                                ' and a final "0", giving "-999 t/m 0" for iLengte 3.
                                sInterval = "9" & sInterval
                            Next
                            sInterval = "-" & sInterval & "0"
                        End If
                    Else
                        ' A missing bound is generated without padding. With sMax "500" and no
                        ' negatives, the range reads "0 t/m 500". sMin2 plays no part in this
                        ' branch.
                        If sMin = "" And sMax <> "" Then
                            If bNegatief Then
                                For i = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                sMin = "0"
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            If Not bPositief Then
                                sMax = "0"
                            Else
                                For i = 1 To iLengte
                                    sMax = sMax & "9"
                                Next
                            End If
                        End If
                        sInterval = sMin & sInterval & sMax
                    End If
                    ' Assignment rather than append, because this branch has no length prefix to
                    ' keep.
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sInterval
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    ' Email text gets its own rule description. The lower length of 6 appears only
                    ' in this message.
                    If sDataType = "email" Then
                        sTekstOmschrijvingDataTypeFout = "Moet één '@' bevatten (niet op de eerste of laatste positie) en moet een lengte hebben van 6 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                    Else
                        sTekstOmschrijvingDataTypeFout = "Lengte van 0 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                        If Not bAlfabetisch Then
                            sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                        Else
                            sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one message line to sTekstCheckData. While iTellerCheckData is zero, the section
    ''' heading sOnderdeel is written first. The counter is not reset here, so the heading appears
    ''' again only after other code sets it back to zero.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then
            sTekstCheckData += Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData += Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub

    Private Sub TellingenPopups(ByVal pPopup As Popup)
        Try
            ' Or evaluates every comparison, so each listed popup field must be set for either
            ' recount to run. Otherwise a NullReferenceException goes to the empty Catch and
            ' nothing is recalculated.
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name Or
                    pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or
                    pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or
                    pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or
                    pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name Or
                    pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or
                    pPopup.Name = PopupToelichtingBalansKortlopendeSchulden.Name Or
                    pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or
                    pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or
                    pPopup.Name = PopupToelichtingWenVPersoneelskosten.Name Or
                    pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or
                    pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or
                    pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Then
                SubTellingBalansWenV()
            ElseIf pPopup.Name = PopupToelichtingBalansInvesteringenMva.Name Then
                TellingInvesteringenMva()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the balance sheet and profit-and-loss grids trigger the combined recount. Other grids
    ''' are ignored.
    ''' </summary>
    Private Sub TellingenGrids(ByVal grd As Grid)
        Try
            If grd.Name = grdBalans.Name Or
                    grd.Name = grdWenv.Name Then
                SubTellingBalansWenV()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TellingenListViewsOpGrid(ByVal lvw As ListView)
        Try
            ' Both list views share one routine, which tells the periods apart by the list view's
            ' Name.
            If lvw.Name = lvwToelichtingWenvActiviteiten.Name Or
                    lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                TellingToelichtingWenvActiviteiten(lvw)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TellingToelichtingWenvActiviteiten(ByVal lvw As ListView)
        Dim sNaamTextBox As String = ""
        Dim sActiveName As String
        Try
            ' Removing "VorigePeriode" maps both periods' text boxes to one base name. If
            ' currentTextBox is Nothing, the exception is caught, sNaamTextBox stays "" and no
            ' recount happens.
            sActiveName = currentTextBox.Name
            sNaamTextBox = sActiveName.Replace("VorigePeriode", "")
        Catch ex As Exception

        End Try
        ' Only edits to the three cost boxes change the cost-of-turnover column. A missing
        ' selected row also leaves it untouched.
        If sNaamTextBox = "txtPurchaseCostsOperation" OrElse sNaamTextBox = "txtWagesSalariesSocialSecurityChargesOperation" OrElse sNaamTextBox = "txtOtherOperatingExpensesOperation" Then
            Dim iRow As DataRow = PMmisc.GetSelectedDataRowFromListView(lvw)
            If iRow IsNot Nothing Then
                Dim sSuffix As String = ""
                ' The column suffix comes from the list view, not from the text box. Editing in
                ' the previous-period list view writes CostPriceTurnoverOperationVorigePeriode
                ' from the three matching VorigePeriode columns.
                If lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                    sSuffix = "VorigePeriode"
                End If
                ' The three cost columns of the selected row go to AlgemeneOpTelling and every
                ' remaining argument is an empty string. Its result overwrites the row's
                ' cost-of-turnover value.
                iRow("CostPriceTurnoverOperation" & sSuffix) = AlgemeneOpTelling(iRow("PurchaseCostsOperation" & sSuffix),
                                                 iRow("WagesSalariesSocialSecurityChargesOperation" & sSuffix),
                                                 iRow("OtherOperatingExpensesOperation" & sSuffix),
                                                 "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            End If
        End If
    End Sub

End Class
End Namespace
