' Validates values typed into the credit report window and compares stored figures across tables.
' The table helpers select rows by ID and by the IsVorigePeriode flag. As they read string cells
' they trim them and write them back, so they also change the tables they inspect.
' CheckDataIndividueleTextBox takes the current text box, rounds two-decimal input and looks up
' the element's data type. Depending on the result, it either runs the recount routine for the
' hosting popup, grid or list view, or shows the error text built by CheckWaardeObvDataType and
' returns focus to the box.
Imports System.Globalization
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window


    ''' <summary>
    ''' Compares one figure from the single-row table with the summed figure from the multi-row
    ''' table for the same period. The current period reads row 0 of dtEnkelvoudig and the previous
    ''' period reads row 1. The comparison is between strings, so both sides must format the same
    ''' way. On a mismatch, sTekstCheckGelijkheid holds for example "(1500&lt;&gt;1400)", with
    ''' "leeg" shown for an empty side.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(bBetreftVorigePeriode As Boolean, dtEnkelvoudig As DataTable, sKolomEnkelvoudig As String, dtMeervoudig As DataTable, sIdMeervoudig As String, sKolomMeervoudig As String, Optional sKolomEnkelvoudig2 As String = "") As Boolean
        ' Cleared first so that mismatch text from an earlier call does not survive a match.
        sTekstCheckGelijkheid = ""

        Dim bGelijk As Boolean
        Dim sSomEnkelv As String = ""
        Dim sSomMeerv As String

        ' The previous period needs at least two rows because it reads index 1. If that row is
        ' missing, sSomEnkelv stays "" and counts as equal only when the multi-row side also has
        ' no amounts.
        If (bBetreftVorigePeriode = False And dtEnkelvoudig.Rows.Count > 0) Or (bBetreftVorigePeriode = True And dtEnkelvoudig.Rows.Count > 1) Then
            Dim dr As DataRow = Nothing
            If bBetreftVorigePeriode Then
                dr = dtEnkelvoudig.Rows(1)
            Else
                dr = dtEnkelvoudig.Rows(0)
            End If
            ' When a second column is named, both cells go through AlgemeneOpTelling and the
            ' remaining parameters are passed as empty strings.
            If sKolomEnkelvoudig2 <> "" Then
                sSomEnkelv = AlgemeneOpTelling(dr(sKolomEnkelvoudig).ToString, dr(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                sSomEnkelv = dr(sKolomEnkelvoudig).ToString
            End If
        End If

        ' Returns "" when no row holds a numeric amount, so two empty sides compare as equal.
        sSomMeerv = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)

        If sSomEnkelv <> sSomMeerv Then
            sTekstCheckGelijkheid = "(" + IIf(sSomEnkelv = "", "leeg", sSomEnkelv) + "<>" + IIf(sSomMeerv = "", "leeg", sSomMeerv) + ")"
            bGelijk = False
        Else
            bGelijk = True
        End If

        Return bGelijk
    End Function

    ''' <summary>
    ''' Returns False at the first selected row with an empty value in sKolom1 or in any optional
    ''' column that is named. It returns True when every row is filled, and also when no rows match.
    ''' sConditie is appended directly after the period filter, so it must bring its own connector,
    ''' such as " AND ...".
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom1 As String, Optional sKolom2 As String = "", Optional sKolom3 As String = "", Optional sKolom4 As String = "", Optional sConditie As String = "") As Boolean
        Dim bVerplichteWaardenStaanIN As Boolean = True
        ' The filter is built as text: for sID "X" and the previous period it reads "ID='X' AND
        ' IsVorigePeriode=1".
        Dim drs() As DataRow = dt.Select("ID='" + sID + "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each dr In drs
            ' String cells are trimmed and stored back in the row, so whitespace-only values count
            ' as empty and stay trimmed in the table afterwards.
            If dt.Columns(sKolom1).DataType Is GetType(String) Then dr(sKolom1) = dr(sKolom1).ToString.Trim
            If dr(sKolom1).ToString = "" Then
                bVerplichteWaardenStaanIN = False
                Exit For
            Else
                If sKolom2 <> "" Then
                    If dt.Columns(sKolom2).DataType Is GetType(String) Then dr(sKolom2) = dr(sKolom2).ToString.Trim
                    If dr(sKolom2).ToString = "" Then
                        bVerplichteWaardenStaanIN = False
                        Exit For
                    End If
                End If
                If sKolom3 <> "" Then
                    If dt.Columns(sKolom3).DataType Is GetType(String) Then dr(sKolom3) = dr(sKolom3).ToString.Trim
                    If dr(sKolom3).ToString = "" Then
                        bVerplichteWaardenStaanIN = False
                        Exit For
                    End If
                End If
                If sKolom4 <> "" Then
                    If dt.Columns(sKolom4).DataType Is GetType(String) Then dr(sKolom4) = dr(sKolom4).ToString.Trim
                    If dr(sKolom4).ToString = "" Then
                        bVerplichteWaardenStaanIN = False
                        Exit For
                    End If
                End If
                ' Reached only when every named column of this row is non-empty.
                bVerplichteWaardenStaanIN = True
            End If
        Next
        Return bVerplichteWaardenStaanIN
    End Function
    ''' <summary>
    ''' Returns True as soon as one selected row has a non-empty value in sKolom. No matching rows,
    ''' or only empty values, leave the default False.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom As String, Optional sConditie As String = "") As Boolean
        Dim bEenWaardeStaatIN As Boolean
        Dim drs() As DataRow = dt.Select("ID='" + sID + "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each dr In drs
            If dt.Columns(sKolom).DataType Is GetType(String) Then dr(sKolom) = dr(sKolom).ToString.Trim
            If dr(sKolom).ToString <> "" Then
                bEenWaardeStaatIN = True
                Exit For
            End If
        Next
        Return bEenWaardeStaatIN
    End Function
    ''' <summary>
    ''' Adds up the numeric values of sKolom over the rows with the given ID and period and returns
    ''' the total as text. Empty and non-numeric cells are skipped without being reported: "100",
    ''' "", "abc" and "250" give "350" with a count of 2.
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(dt As DataTable, sID As String, sKolom As String, bBetreftVorigePeriode As Boolean) As String
        Dim sOutput As String
        Dim dSubTotaal As Double = 0
        Dim iAantalRowsMetBedragenGevonden As Integer = 0
        Dim drs() As DataRow = dt.Select("ID='" + sID + "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        For Each dr In drs
            If dt.Columns(sKolom).DataType Is GetType(String) Then dr(sKolom) = dr(sKolom).ToString.Trim
            Dim sBedrag As String = dr(sKolom).ToString
            If sBedrag <> "" Then
                If IsNumeric(sBedrag) Then
                    dSubTotaal += CDbl(sBedrag)
                    iAantalRowsMetBedragenGevonden += 1
                End If
            End If
        Next
        ' Keeps "no amounts" apart from a real total of zero: rows "5" and "-5" give "0", while no
        ' numeric rows give "".
        If iAantalRowsMetBedragenGevonden = 0 Then
            sOutput = ""
        Else
            sOutput = dSubTotaal.ToString
        End If
        Return sOutput
    End Function
    ''' <summary>
    ''' Validates currentTextBox after an edit. The optional containers choose which recount runs,
    ''' checked in the order popup, grid, list view, and only the first one supplied is used.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(dt As DataTable, Optional grd As Grid = Nothing, Optional pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)
        Dim tb As TextBox = currentTextBox
        ' Text box names carry a three-character prefix. The rest must name a column of dt, whose
        ' default value is read next.
        Dim sTextBoxNaam As String = tb.Name.Substring(3)
        Dim sDefaultValue As String = String.Format("{0}", dt.Columns(sTextBoxNaam).DefaultValue)
        tb.Text = tb.Text.Trim
        ' Columns whose default formats as "0,00" are treated as two-decimal amounts. The input is
        ' parsed with the nl-NL culture and written back with two decimals and a comma, e.g.
        ' "12.5" becomes "12,5", parses as 12.5 and is shown as "12,50".
        If sDefaultValue = "0,00" And IsNumeric(tb.Text) Then
            'vooraf afronden
            Dim dOutput As Double = 0
            Dim ci As CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")
            If Double.TryParse(If(tb.Text.Contains(","), tb.Text, Replace(tb.Text, ".", ",")), System.Globalization.NumberStyles.Any, ci, dOutput) Then
                tb.Text = Replace(Format(dOutput, "0.00"), ".", ",")
            End If
        End If
        Dim sWaarde As String = tb.Text

        ' The period suffix is removed so that a previous-period box uses the same element
        ' metadata as its current-period twin, e.g. "XVorigePeriode" becomes "X".
        sTextBoxNaam = sTextBoxNaam.Replace("VorigePeriode", "")

        ' Empty input, or input equal to the column default, skips type validation.
        If sWaarde = "" Or sWaarde = sDefaultValue Then
            If sDefaultValue = "0" Then 'BErekeningen mogen alleen uitgevoerd worden indien de waarde "0" is indien berekeningen op een getal zijn uitgevoerd
                If Not pPopup Is Nothing Then
                    TellingenPopups(pPopup)
                ElseIf Not grd Is Nothing Then
                    TellingenGrids(grd)
                ElseIf Not lvwOpGrid Is Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
        Else
            Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sTextBoxNaam)
            ' Elements without a configured data type are not validated and go straight to the
            ' recount, under the same default-"0" rule.
            If sDataType = "" Then
                If sDefaultValue = "0" Then 'BErekeningen mogen alleen uitgevoerd worden indien de waarde "0" is indien berekeningen op een getal zijn uitgevoerd
                    If Not pPopup Is Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf Not grd Is Nothing Then
                        TellingenGrids(grd)
                    ElseIf Not lvwOpGrid Is Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    End If
                End If
            Else
                ' On failure the popup is kept open while the message is shown and released
                ' afterwards. No recount runs, so the totals never take in the rejected value.
                If CheckWaardeObvDataType(sWaarde, sDataType, True) = False Then
                    If Not pPopup Is Nothing Then pPopup.StaysOpen = True
                    Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sTextBoxNaam)
                    sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & System.Environment.NewLine & System.Environment.NewLine &
                        "Veld" & vbTab & vbTab & IIf(sOmschrijving <> "", sOmschrijving, sTextBoxNaam) & System.Environment.NewLine &
                        "Waarde" & vbTab & vbTab & sWaarde & System.Environment.NewLine &
                        "Datatype" & vbTab & vbTab & sDataType & System.Environment.NewLine &
                        "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & System.Environment.NewLine &
                        System.Environment.NewLine &
                        "Wijzig dit eerst alvorens u verder gaat."
                    PMmisc.Information(sTekstCheckData, Me)
                    Try
                        ' Focus and selection are queued on the dispatcher at Input priority, so
                        ' they run after the current event handling rather than inside it. A
                        ' failure to queue is ignored.
                        tb.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, Sub()
                                                                                                         tb.Focus()
                                                                                                         tb.SelectAll()
                                                                                                     End Sub)
                    Catch ex As Exception
                    End Try
                    If Not pPopup Is Nothing Then pPopup.StaysOpen = False
                Else
                    If Not pPopup Is Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf Not grd Is Nothing Then
                        TellingenGrids(grd)
                    ElseIf Not lvwOpGrid Is Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks sWaarde against the PMdtDataTypen row whose ID is sDataType, and an unknown data type
    ''' passes. Type "B" skips every check, including length. "A" checks letters and the email
    ''' shape, "N" checks sign, decimals and range, and "D" checks that the text converts to a date.
    ''' </summary>
    Private Function CheckWaardeObvDataType(sWaarde As String, sDataType As String, bHaalOmschrijvingFout As Boolean) As Boolean
        Dim bWaardeIsOK As Boolean = True
        Dim bValidation As Boolean = True
        sTekstOmschrijvingDataTypeFout = ""
        Dim drs() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" + sDataType + "'")
        If drs.Count <> 0 Then
            Dim dr As DataRow = drs.First
            Dim sType As String = dr("Type").ToString
            ' Lengte must convert to an integer, otherwise CInt throws. The boolean flags instead
            ' fall back to False when missing or not convertible.
            Dim iLengte As Integer = CInt(dr("Lengte").ToString)
            Dim bLengteVerplicht As Boolean = False
            Try : bLengteVerplicht = CBool(dr("LengteVerplicht")) : Catch ex As Exception : End Try
            Dim bAlfabetisch As Boolean = False
            Try : bAlfabetisch = CBool(dr("Alfabetisch")) : Catch ex As Exception : End Try
            Dim sStringFormat As String = dr("StringFormat").ToString
            Dim sDecimalen As String = dr("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try : bPositief = CBool(dr("Positief")) : Catch ex As Exception : End Try
            Dim bNegatief As Boolean = False
            Try : bNegatief = CBool(dr("Negatief")) : Catch ex As Exception : End Try
            Dim sMin As String = dr("Min").ToString
            Dim sMax As String = dr("Max").ToString
            Dim sWarningMin As String = ""
            Dim bWaardeTeGroot As Boolean = False


            ' The allowed length includes the separator and the decimals: Lengte 10 with Decimalen
            ' 2 gives 10 + 1 + 2 = 13 characters. With LengteVerplicht set, the length must be
            ' exactly that.
            Dim iMaxLengte As Integer = iLengte
            If sDecimalen <> "" Then
                iMaxLengte = iMaxLengte + 1 + CInt(sDecimalen)
            End If
            If sType <> "B" And (sWaarde.Length > iMaxLengte Or (bLengteVerplicht And Not sWaarde.Length = iMaxLengte)) Then
                bValidation = False
            Else
                If sType = "B" Then
                ElseIf sType = "A" Then
                    If bAlfabetisch Then
                        If CheckAlfabetisch(sWaarde) = False Then
                            bValidation = False
                        End If
                    End If
                    If sDataType = "email" Then 'datatype email
                        If ((sWaarde.Count - sWaarde.Replace("@", "").Count) <> 1) Or sWaarde.Length < 6 Or sWaarde.Substring(0, 1) = "@" Or sWaarde.Substring(sWaarde.Length - 1, 1) = "@" Then
                            bValidation = False
                        End If
                    End If
                ElseIf sType = "N" Then 'numeric value
                    If IsNumeric(sWaarde) Then  'numeric value
                        ' The sign is restricted only when exactly one of Positief and Negatief is
                        ' set; with both or neither, any sign is allowed. Zero passes in every
                        ' case.
                        If (bPositief And Not bNegatief) And CDbl(sWaarde) < 0 Then
                            bValidation = False
                        ElseIf (Not bPositief And bNegatief) And CDbl(sWaarde) > 0 Then
                            bValidation = False
                        End If
                        If sDecimalen = "" Then
                            ' Without Decimalen, any "." or "," fails and sets bWaardeTeGroot,
                            ' which is passed on to the error-text builder.
                            If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                bValidation = False
                                bWaardeTeGroot = True
                            Else
                                ' Whole numbers are compared with Max and Min as Long, and both
                                ' bounds are inclusive: Max 99 accepts 99 and rejects 100.
                                If sMax <> "" Then
                                    Dim lMax As Long = CLng(sMax)
                                    Dim lWaarde As Long = CLng(sWaarde)
                                    If lWaarde > lMax Then
                                        If sWarningMin <> "" Then
                                            Dim lMin As Long = CLng(sWarningMin)
                                            If lWaarde < lMin Then
                                                bValidation = False
                                            End If
                                        Else
                                            bValidation = False
                                        End If
                                    End If
                                End If
                                If sMin <> "" Then
                                    Dim lMin As Long = CLng(sMin)
                                    If CLng(sWaarde) < lMin Then
                                        bValidation = False
                                    End If
                                End If
                                ' The data types SoFinr and vpbnr must also pass CheckElfProef
                                ' using the configured length.
                                If (sDataType = "SoFinr" Or sDataType = "vpbnr") Then
                                    If CheckElfProef(sWaarde, iLengte) = False Then
                                        bValidation = False
                                    End If
                                End If
                            End If
                        Else
                            ' With Decimalen set, the value must contain "." or ",". So "12"
                            ' fails, while "12,00" goes on to the Max and Min checks as a Double.
                            If (sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1) Then
                                bValidation = False
                            Else
                                If sMax <> "" Then
                                    Dim dMax As Double = CDbl(sMax)
                                    If CDbl(sWaarde) > dMax Then
                                        bValidation = False
                                    End If
                                End If
                                If sMin <> "" Then
                                    Dim dMin As Double = CDbl(sMin)
                                    If CDbl(sWaarde) < dMin Then
                                        bValidation = False
                                    End If
                                End If
                            End If
                        End If
                    Else
                        bValidation = False
                    End If
                ElseIf sType = "D" Then
                    ' Type "D" passes whenever Convert.ToDateTime accepts the text in the current
                    ' culture.
                    Try
                        Dim dDate As Date
                        dDate = Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        bValidation = False
                    End Try
                End If
            End If
            ' The error description is built only on failure and only when asked for, so a silent
            ' check leaves sTekstOmschrijvingDataTypeFout empty after the reset above.
            If bValidation = False And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bWaardeTeGroot, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sWarningMin)
            End If
            bWaardeIsOK = bValidation
        Else
            bWaardeIsOK = True
        End If
        Return bWaardeIsOK
    End Function

    ''' <summary>
    ''' Accepts only the ASCII letters A–Z and a–z, so digits, spaces and accented letters fail:
    ''' "Abc" passes, "Abé" fails. An empty string passes because the loop never runs.
    ''' </summary>
    Public Function CheckAlfabetisch(sWaarde As String) As Boolean
        Dim bValidation As Boolean = True
        Dim iCijfer As Integer = 0
        For i = 0 To sWaarde.Length - 1
            iCijfer = AscW(sWaarde.Substring(i, 1))
            If Not (iCijfer >= 65 And iCijfer <= 90) And Not (iCijfer >= 97 And iCijfer <= 122) Then
                'niet tussen hoofdletters A en Z (ASCII 65 t/m 90)
                'niet tussen kleine letters a en z (ASCII 97 t/m 122)
                bValidation = False
                Exit For
            End If
        Next
        Return bValidation
    End Function

End Class
End Namespace
