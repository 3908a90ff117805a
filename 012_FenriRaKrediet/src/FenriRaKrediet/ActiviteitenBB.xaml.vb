' Part of a WPF window class that builds Dutch validation messages and routes recalculation
' requests for balance-sheet and profit-and-loss notes. HaalOmschrijvingDataTypeFout turns a
' field's format rules into text in sTekstOmschrijvingDataTypeFout. VulTekstCheckData collects
' check results in sTekstCheckData under a section heading. The Tellingen methods take a popup,
' grid or list view, identify it by comparing its Name with the named controls, and call the
' matching total routine. TellingToelichtingWenvActiviteiten writes a derived cost-of-sales value
' into the selected row of either the current-period or previous-period activities list.
Imports PM.Miscelaneous
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports PM.Logging
Imports System.Windows.Markup

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' TellingenGrids compares against this grid's name. Together with grdBalans, it marks the
    ''' grids whose edits trigger SubTellingBalansWenV.
    ''' </summary>
    Friend WithEvents grdWenv As Global.System.Windows.Controls.Grid

    ''' <summary>
    ''' Current-period activities list. TellingToelichtingWenvActiviteiten tells it apart from the
    ''' previous-period list by name to choose the column suffix.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As Global.SortableWPFGridView.SortableListView

    ''' <summary>
    ''' The popups declared here are among those whose names TellingenPopups checks before running
    ''' SubTellingBalansWenV.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeVoorzieningen As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingBalansKortlopendeSchulden As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingWenVPersoneelskosten As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As Global.System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As Global.System.Windows.Controls.Primitives.Popup

#Region "Functies"

    ''' <summary>
    ''' Builds the explanation text for a field that failed validation and leaves it in
    ''' sTekstOmschrijvingDataTypeFout. sType selects numeric N, alphanumeric A or date D handling,
    ''' and bLengteVerplicht chooses fixed-length wording. sMin, sMax and sMin2 are optional bounds
    ''' passed as strings. A decimals error takes precedence over every other branch. A non-empty
    ''' sDecimalen must hold an integer, because CInt converts it for the message.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean, ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)

        ' Separator between the lower and upper bound. The range loops below grow it by wrapping
        ' digits around both sides.
        Dim sMinMax As String = " t/m "
        Dim i As Integer

        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
            End If
        Else
            If bLengteVerplicht Then
                ' The fixed-length path starts the message here, and the type-specific parts below
                ' are appended to it.
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' Each pass adds one digit on each side, so iLengte 3 yields 000 t/m
                            ' 999.
                            For i = 1 To iLengte
                                sMinMax = "0" & sMinMax & "9"
                            Next i
                        ElseIf bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sMinMax = "9" & sMinMax & "9"
                            Next i
                            ' For iLengte 2 the loop gives 99 t/m 99, and the sign turns it into
                            ' -99 t/m 99.
                            sMinMax = "-" & sMinMax
                        ElseIf Not bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sMinMax = "9" & sMinMax & "0"
                            Next i
                            sMinMax = "-" & sMinMax
                        End If
                    Else
                        If sMin = "" And sMax <> "" Then
                            ' Explicit bounds are left-padded with zeros to the fixed length, so
                            ' sMax 50 with iLengte 4 becomes 0050. The missing lower bound is
                            ' filled with nines (with a minus sign when negatives are allowed) or
                            ' with zeros.
                            Do Until sMax.Length >= iLengte
                                sMax = "0" & sMax
                            Loop
                            If bNegatief Then
                                For i = 1 To iLengte
                                    sMin = sMin & "9"
                                Next i
                                sMin = "-" & sMin
                            Else
                                For i = 1 To iLengte
                                    sMin = sMin & "0"
                                Next i
                            End If
                            ' sMin2 is an alternative lower bound. It is padded the same way and
                            ' appended after the range.
                            If sMin2 <> "" Then
                                Do Until sMin2.Length >= iLengte
                                    sMin2 = "0" & sMin2
                                Loop
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            Do Until sMin.Length >= iLengte
                                sMin = "0" & sMin
                            Loop
                            If Not bPositief Then
                                For i = 1 To iLengte
                                    sMax = sMax & "0"
                                Next i
                            Else
                                For i = 1 To iLengte
                                    sMax = sMax & "9"
                                Next i
                            End If
                        ElseIf sMin <> "" And sMax <> "" Then
                            Do Until sMin.Length >= iLengte
                                sMin = "0" & sMin
                            Loop
                            Do Until sMax.Length >= iLengte
                                sMax = "0" & sMax
                            Loop
                            If sMin2 <> "" Then
                                Do Until sMin2.Length >= iLengte
                                    sMin2 = "0" & sMin2
                                Loop
                            End If
                        End If
                        ' Joins the bounds around the separator, giving for example 0000 t/m 0050.
                        sMinMax = sMin & sMinMax & sMax
                        If sMin2 <> "" Then
                            sMinMax = sMinMax & " of groter of gelijk aan " & sMin2
                        End If
                    End If

                    sTekstOmschrijvingDataTypeFout &= " numeriek (" & sMinMax & ")"
                    ' Only these two data types mention the check-digit test.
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
                ' Variable-length path. Here the message is replaced rather than appended to, and
                ' bounds are not zero-padded.
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' Nines are added only on the right and a single 0 is prefixed, so
                            ' iLengte 3 gives 0 t/m 999.
                            For i = 1 To iLengte
                                sMinMax = sMinMax & "9"
                            Next i
                            sMinMax = "0" & sMinMax
                        ElseIf bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sMinMax = "9" & sMinMax & "9"
                            Next i
                            sMinMax = "-" & sMinMax
                        ElseIf Not bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sMinMax = "9" & sMinMax & "0"
                            Next i
                            sMinMax = "-" & sMinMax & "0"
                        End If
                    ElseIf sMin = "" And sMax <> "" Then
                        ' A missing lower bound becomes all nines with a minus sign when negatives
                        ' are allowed, otherwise plain 0. A missing upper bound is handled the
                        ' same way in the next branch.
                        If bNegatief Then
                            For i = 1 To iLengte
                                sMin = sMin & "9"
                            Next i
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
                            Next i
                        End If
                    End If
                    ' When no bounds were given, sMin and sMax are still empty, so this leaves the
                    ' generated range unchanged.
                    sMinMax = sMin & sMinMax & sMax

                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sMinMax
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    If sDataType = "email" Then
                        ' Email addresses get their own rule text, with 6 as the fixed lower
                        ' length.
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
    ''' Appends one check line to sTekstCheckData. The section name sOnderdeel is written first only
    ''' while iTellerCheckData is still zero, so consecutive calls produce one heading followed by
    ''' its lines.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)

        If iTellerCheckData = 0 Then
            sTekstCheckData &= System.Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= System.Environment.NewLine & sTekst
        iTellerCheckData += 1

    End Sub

    ''' <summary>
    ''' Decides which total to recompute after a popup changes, identifying the popup by Name. Or
    ''' evaluates every comparison, so if any listed popup field is Nothing, the exception is caught
    ''' and no total runs. Popups that match none of the names are ignored.
    ''' </summary>
    Private Sub TellingenPopups(pPopup As Popup)

        Try
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name Or _
                pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or _
                pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or _
                pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or _
                pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name Or _
                pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or _
                pPopup.Name = PopupToelichtingBalansKortlopendeSchulden.Name Or _
                pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or _
                pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or _
                pPopup.Name = PopupToelichtingWenVPersoneelskosten.Name Or _
                pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or _
                pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or _
                pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Then
                ' All balance and profit-and-loss note popups in this list share one
                ' recalculation.
                SubTellingBalansWenV()
            ElseIf pPopup.Name = PopupToelichtingBalansInvesteringenMva.Name Then
                ' The investments popup has its own routine.
                TellingInvesteringenMva()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Recalculates totals when either main grid is edited. Other grids are ignored, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub TellingenGrids(grd As Grid)

        Try
            If grd.Name = grdBalans.Name Or grd.Name = grdWenv.Name Then
                SubTellingBalansWenV()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sends both activities list views, current and previous period, to the same calculation.
    ''' </summary>
    Private Sub TellingenListViewsOpGrid(lvw As ListView)
        Try
            If lvw.Name = lvwToelichtingWenvActiviteiten.Name Or lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                TellingToelichtingWenvActiviteiten(lvw)
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Functies toelichting"
    ''' <summary>
    ''' Recomputes CostPriceTurnoverOperation for the selected row, but only when the focused text
    ''' box is one of the three cost inputs.
    ''' </summary>
    Private Sub TellingToelichtingWenvActiviteiten(lvw As ListView)
        Dim sTextBoxName As String = ""
        Try
            ' If currentTextBox is Nothing, the exception is swallowed and the name stays empty,
            ' so no recalculation happens.
            sTextBoxName = currentTextBox.Name
            ' Removing the suffix lets previous-period text boxes pass the same name check as
            ' current ones.
            sTextBoxName = sTextBoxName.Replace("VorigePeriode", "")
        Catch ex As Exception
        End Try
        If sTextBoxName = "txtPurchaseCostsOperation" Or sTextBoxName = "txtWagesSalariesSocialSecurityChargesOperation" Or sTextBoxName = "txtOtherOperatingExpensesOperation" Then

            ' Nothing when no row is selected, which skips the update.
            Dim TelDataRow As DataRow = PMmisc.GetSelectedDataRowFromListView(lvw)
            If TelDataRow IsNot Nothing Then
                Dim sNaamVorigePeriode As String = ""
                ' The previous-period list keeps its values in columns with the VorigePeriode
                ' suffix.
                If lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                    sNaamVorigePeriode = "VorigePeriode"
                End If
                ' Passes the three cost columns to AlgemeneOpTelling and fills its remaining
                ' arguments with empty strings. CStr throws on a DBNull column. When this method
                ' is reached through TellingenListViewsOpGrid, the Try there absorbs that
                ' exception.
                TelDataRow("CostPriceTurnoverOperation" & sNaamVorigePeriode) = AlgemeneOpTelling(CStr(TelDataRow("PurchaseCostsOperation" & sNaamVorigePeriode)), CStr(TelDataRow("WagesSalariesSocialSecurityChargesOperation" & sNaamVorigePeriode)), CStr(TelDataRow("OtherOperatingExpensesOperation" & sNaamVorigePeriode)), "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            End If

        End If
    End Sub
#End Region

End Class
End Namespace
