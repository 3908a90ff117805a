' Helpers of the credit report window that build Dutch user-facing texts for input checks and
' start recalculations of totals after an edit. HaalOmschrijvingDataTypeFout turns a field's
' format rules into a description held in the shared sTekstOmschrijvingDataTypeFout field.
' VulTekstCheckData gathers check messages into sTekstCheckData and counts them in
' iTellerCheckData. The Tellingen routines receive the edited popup, grid or list view, compare
' its Name with known controls and call the matching totals routine, discarding any exception.
' TellingToelichtingWenvActiviteiten recomputes a cost-price column on the selected list view row,
' depending on which text box is being edited.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window

#Region "Declarations"

#End Region

#Region "Declarations checks"

#End Region

#Region "Sub"

    ''' <summary>
    ''' Builds the description of what a field expects and stores it in
    ''' sTekstOmschrijvingDataTypeFout; nothing is returned, so callers read that field afterwards.
    ''' sType selects numeric (N), alphanumeric (A) or date (D) rules, and bLengteVerplicht selects
    ''' fixed-width or maximum-length wording.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, ByVal sDecimalen As String,
                                   ByVal bPositief As Boolean, ByVal bNegatief As Boolean, ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)

        ' The loops below grow this string on both sides, so " t/m " ends up between the lower and
        ' upper bound.
        Dim sMinMaxNog As String = " t/m "

        ' A decimals error replaces every other rule; length and range text is not built in that
        ' case.
        If bDecimalenFout = True Then
            If sDecimalen = "" Then 'Geen decimalen verplicht
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                ' The conversion requires sDecimalen to hold a whole number, and it normalises the
                ' count, so "02" is shown as 2.
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CType(sDecimalen, Integer).ToString & " decimalen."
            End If
        Else
            If bLengteVerplicht = True Then
                ' IIf picks the singular only for a length of exactly 1; any other value, zero
                ' included, gets the plural.
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & CType(IIf(iLengte = 1, " positie", " posities"), String)

                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief = True And bNegatief = False Then
                            ' With fixed length 3 and only positives allowed, three passes give
                            ' "000 t/m 999".
                            For j As Integer = 1 To iLengte
                                sMinMaxNog = "0" & sMinMaxNog & "9"
                            Next
                        ElseIf bPositief = True And bNegatief = True Then
                            ' Three passes give "999 t/m 999" and the minus sign then makes "-999
                            ' t/m 999".
                            For j As Integer = 1 To iLengte
                                sMinMaxNog = "9" & sMinMaxNog & "9"
                            Next
                            sMinMaxNog = "-" & sMinMaxNog
                        ElseIf bPositief = False And bNegatief = True Then
                            ' Negatives only: length 3 gives "-999 t/m 000" once the sign is
                            ' added.
                            For j As Integer = 1 To iLengte
                                sMinMaxNog = "9" & sMinMaxNog & "0"
                            Next
                            sMinMaxNog = "-" & sMinMaxNog
                        End If
                    Else
                        ' When bounds are given, each is left-padded with zeros to the fixed
                        ' width, e.g. sMax "50" with length 4 becomes "0050".
                        If sMin = "" And sMax <> "" Then
                            While sMax.Length < iLengte
                                sMax = "0" & sMax
                            End While
                            ' A missing lower bound is filled with the lowest value of that width:
                            ' "-9999" for length 4 when negatives are allowed, otherwise "0000".
                            If bNegatief = True Then
                                For j As Integer = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                For j As Integer = 1 To iLengte
                                    sMin = sMin & "0"
                                Next
                            End If
                            ' sMin2 is a second, alternative lower bound; it is padded the same
                            ' way so it reads consistently in the message.
                            If sMin2 <> "" Then
                                While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                End While
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            While sMin.Length < iLengte
                                sMin = "0" & sMin
                            End While
                            ' A missing upper bound becomes all zeros when positives are not
                            ' allowed, otherwise all nines of the full width.
                            If bPositief = False Then
                                For j As Integer = 1 To iLengte
                                    sMax = sMax & "0"
                                Next
                            Else
                                For j As Integer = 1 To iLengte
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
                        sMinMaxNog = sMin & sMinMaxNog & sMax
                        ' The alternative bound is appended as "or greater than or equal to", so
                        ' the range reads as one choice between two conditions.
                        If sMin2 <> "" Then
                            sMinMaxNog = sMinMaxNog & " of groter of gelijk aan " & sMin2
                        End If
                    End If
                    ' Appended to the "Verplichte lengte" sentence started above, giving e.g.
                    ' "Verplichte lengte van 3 posities numeriek (000 t/m 999)".
                    sTekstOmschrijvingDataTypeFout &= " numeriek " & "(" & sMinMaxNog & ")"
                    ' These two data types also get a note that the value must pass the elfproef
                    ' check.
                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                        sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                    End If
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CType(sDecimalen, Integer).ToString & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    If bAlfabetisch = False Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                ElseIf sType = "D" Then
                    ' Date fields only get the expected day-month-year pattern after the length
                    ' sentence.
                    sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
                End If
            Else
                ' Without a fixed length the bounds are not zero-padded and sMin2 is not used.
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief = True And bNegatief = False Then
                            ' Positives only: length 3 gives " t/m 999" and the leading "0" makes
                            ' "0 t/m 999".
                            For j As Integer = 1 To iLengte
                                sMinMaxNog = sMinMaxNog & "9"
                            Next
                            sMinMaxNog = "0" & sMinMaxNog
                        ElseIf bPositief = True And bNegatief = True Then
                            For j As Integer = 1 To iLengte
                                sMinMaxNog = "9" & sMinMaxNog & "9"
                            Next
                            sMinMaxNog = "-" & sMinMaxNog
                        ElseIf bPositief = False And bNegatief = True Then
                            For j As Integer = 1 To iLengte
                                sMinMaxNog = "9" & sMinMaxNog & "0"
                            Next
                            sMinMaxNog = "-" & sMinMaxNog & "0"
                        End If
                    Else
                        ' A missing lower bound becomes the negative all-nines value when
                        ' negatives are allowed, else just "0".
                        If sMin = "" And sMax <> "" Then
                            If bNegatief = True Then
                                For j As Integer = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                sMin = "0"
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            ' A missing upper bound becomes "0" when positives are not allowed,
                            ' else nines over the full length.
                            If bPositief = False Then
                                sMax = "0"
                            Else
                                For j As Integer = 1 To iLengte
                                    sMax = sMax & "9"
                                Next
                            End If
                        End If
                        sMinMaxNog = sMin & sMinMaxNog & sMax
                    End If
                    ' Assigned rather than appended, so the text for variable-length numbers
                    ' always starts with "Numeriek".
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sMinMaxNog
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CType(sDecimalen, Integer).ToString & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    ' Email addresses get their own rule text with a fixed minimum of 6 and the
                    ' field length as maximum.
                    If sDataType = "email" Then
                        sTekstOmschrijvingDataTypeFout = "Moet één '@' bevatten (niet op de eerste of laatste positie) en moet een lengte hebben van 6 tot maximaal " & iLengte.ToString & CType(IIf(iLengte = 1, " positie", " posities"), String)
                    Else
                        ' Other alphanumeric fields allow any length from 0 up to iLengte,
                        ' followed by the allowed character class.
                        sTekstOmschrijvingDataTypeFout = "Lengte van 0 tot maximaal " & iLengte.ToString & CType(IIf(iLengte = 1, " positie", " posities"), String)
                        If bAlfabetisch = False Then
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
    ''' Appends one check message under a section heading sOnderdeel.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        ' The heading is written only while the counter is still zero, so it appears once before
        ' the first message; the counter has to be back at zero before another section for its
        ' heading to be written.
        If iTellerCheckData = 0 Then
            sTekstCheckData &= Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1 'tellen aantal fouten nodig voor StatusMelding
    End Sub

    ''' <summary>
    ''' Recalculates totals after a popup closes or changes, chosen by which popup it is.
    ''' </summary>
    Private Sub TellingenPopups(ByVal pPopup As Popup)
        Try

            ' Popups are matched by Name; all balance and profit-and-loss note popups listed here
            ' share the one combined totals routine.
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name Or pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name Or pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or pPopup.Name = PopupToelichtingBalansKortlopendeSchulden.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or pPopup.Name = PopupToelichtingWenVPersoneelskosten.Name Or pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Then
                SubTellingBalansWenV()
            ElseIf pPopup.Name = PopupToelichtingBalansInvesteringenMva.Name Then
                TellingInvesteringenMva()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the balance and profit-and-loss grids trigger a recalculation; other grids are ignored.
    ''' </summary>
    Private Sub TellingenGrids(ByVal grd As Grid)
        Try

            If grd.Name = grdBalans.Name Or grd.Name = grdWenv.Name Then
                SubTellingBalansWenV()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the two activity list views, current and previous period, lead to a recalculation.
    ''' </summary>
    Private Sub TellingenListViewsOpGrid(ByVal lvw As ListView)
        Try

            If lvw.Name = lvwToelichtingWenvActiviteiten.Name Or lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                TellingToelichtingWenvActiviteiten(lvw)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Recomputes CostPriceTurnoverOperation on the selected row after one of its three cost fields
    ''' has been edited.
    ''' </summary>
    Private Sub TellingToelichtingWenvActiviteiten(ByVal lvw As ListView)
        Dim sNaam As String = ""
        ' If there is no current text box the exception is caught and sNaam stays empty, so
        ' nothing is recalculated.
        Try
            sNaam = currentTextBox.Name
            ' Removing the suffix lets the same three names match both the current-period and the
            ' previous-period text boxes.
            sNaam = sNaam.Replace("VorigePeriode", "")
        Catch ex As Exception

        End Try
        If sNaam = "txtPurchaseCostsOperation" OrElse sNaam = "txtWagesSalariesSocialSecurityChargesOperation" OrElse sNaam = "txtOtherOperatingExpensesOperation" Then
            ' Nothing happens when the list view has no selected row.
            Dim drTotaal As DataRow = PMmisc.GetSelectedDataRowFromListView(lvw)
            If drTotaal Is Nothing = False Then
                Dim sPeriode As String = ""
                ' The suffix picks the previous-period columns of the same row, so each period is
                ' recalculated from its own values.
                If lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                    sPeriode = "VorigePeriode"
                End If
                ' Stores the result of AlgemeneOpTelling over the purchase, wage and other
                ' operating cost columns, passing empty strings for all its remaining parameters.
                drTotaal("CostPriceTurnoverOperation" & sPeriode) = AlgemeneOpTelling(CStr(drTotaal("PurchaseCostsOperation" & sPeriode)), CStr(drTotaal("WagesSalariesSocialSecurityChargesOperation" & sPeriode)), CStr(drTotaal("OtherOperatingExpensesOperation" & sPeriode)), "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
