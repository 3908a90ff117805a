' Validates values typed into a window's text boxes and the rows of its data tables, and
' recalculates totals after a valid edit. CheckDataIndividueleTextBox takes the box held in
' currentTextBox and derives a column code from the box name. It checks the value against a
' datatype row with CheckWaardeObvDataType, then either shows a message built by
' HaalOmschrijvingDataTypeFout or hands off to a Tellingen routine for the popup, grid or list
' view that holds the box. The table helpers select rows by ID, trim the named columns in place,
' and test for required values or sum amounts. Results and messages pass through class fields such
' as sTekstCheckData and sTekstOmschrijvingDataTypeFout, which callers read after each check.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

    ''' <summary>
    ''' The text box that CheckDataIndividueleTextBox validates. It must be set before that method
    ''' runs, because its Name and Text are read without a null check.
    ''' </summary>
    Private currentTextBox As TextBox

    ''' <summary>
    ''' Used only by name in TellingenGrids: a grid whose Name matches this one or grdWenv triggers
    ''' SubTellingBalansWenV.
    ''' </summary>
    Friend WithEvents grdBalans As Grid
    Friend WithEvents grdWenv As Grid

    ''' <summary>
    ''' Compares the value in the first row of dtEnkelvoudig with the total of the matching ID rows
    ''' in dtMeervoudig. The comparison is on text, so both sides must be formatted alike. For
    ''' example, "1500" equals a sum of rows 1000 and 500, because Double.ToString gives "1500". Two
    ''' empty sides also count as equal.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(dtEnkelvoudig As DataTable, sKolomEnkelvoudig As String, dtMeervoudig As DataTable, sIdMeervoudig As String, sKolomMeervoudig As String) As Boolean
        ' Reset on every call so that a caller never reads a mismatch text left over from an
        ' earlier check.
        sTekstCheckGelijkheid = ""

        Dim bGelijk As Boolean

        Dim sBedragEnkelvoudig As String = ""
        ' With no rows the single value stays empty. Only the first row is read, even if the table
        ' holds more.
        If dtEnkelvoudig.Rows.Count <> 0 Then
            sBedragEnkelvoudig = dtEnkelvoudig.Rows(0).Item(sKolomEnkelvoudig).ToString
        End If

        Dim sBedragMeervoudig As String = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig)

        If sBedragEnkelvoudig <> sBedragMeervoudig Then
            ' Builds a readable mismatch such as "(1500<>1400)", and shows "leeg" in place of an
            ' empty side.
            sTekstCheckGelijkheid = CStr("(" + IIf(sBedragEnkelvoudig = "", "leeg", sBedragEnkelvoudig) + "<>" + IIf(sBedragMeervoudig = "", "leeg", sBedragMeervoudig) + ")")
            bGelijk = False
        Else
            bGelijk = True
        End If

        Return bGelijk

    End Function

    ''' <summary>
    ''' Returns False as soon as any row with this ID has an empty value in one of the up to four
    ''' named columns. Optional columns passed as "" are skipped. If no row matches the ID, the loop
    ''' never runs and the result is True.
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(dt As DataTable, sID As String, sKolom1 As String, Optional sKolom2 As String = "", Optional sKolom3 As String = "", Optional sKolom4 As String = "") As Boolean
        Dim bContainsVerplichteWaarden As Boolean

        ' The filter is a DataTable expression on the ID column, so sID is compared as a quoted
        ' string literal.
        Dim drArray() As DataRow = dt.Select("ID='" & sID & "'")

        For Each dr As DataRow In drArray

            ' Writes the trimmed value back into the row, so checking also cleans the table.
            ' Whitespace-only or null (DBNull) cells become "" and fail.
            dr(sKolom1) = dr(sKolom1).ToString.Trim
            If dr(sKolom1).ToString = "" Then Return False

            If sKolom2 <> "" Then
                dr(sKolom2) = dr(sKolom2).ToString.Trim
                If dr(sKolom2).ToString = "" Then Return False
            End If

            If sKolom3 <> "" Then
                dr(sKolom3) = dr(sKolom3).ToString.Trim
                If dr(sKolom3).ToString = "" Then Return False
            End If

            If sKolom4 <> "" Then
                dr(sKolom4) = dr(sKolom4).ToString.Trim
                If dr(sKolom4).ToString = "" Then Return False
            End If

        Next

        bContainsVerplichteWaarden = True

        Return bContainsVerplichteWaarden

    End Function

    ''' <summary>
    ''' Returns True at the first row with this ID whose column is non-empty after trimming, and
    ''' False when no row matches or all are empty. Rows after the first hit are not trimmed.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(dt As DataTable, sID As String, sKolom As String) As Boolean
        Dim bContainsWaarde As Boolean

        Dim drArray() As DataRow = dt.Select("ID='" & sID & "'")

        For Each dr As DataRow In drArray

            dr(sKolom) = dr(sKolom).ToString.Trim
            If dr(sKolom).ToString <> "" Then
                Return True
            End If

        Next

        bContainsWaarde = False

        Return bContainsWaarde

    End Function

    ''' <summary>
    ''' Sums the numeric values of a column over all rows with this ID and returns the sum as text.
    ''' It returns "" when no value was numeric, so callers can tell "no data" apart from a real
    ''' total of 0. For example, "10", "abc" and "5" give "15" from two counted entries.
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(dt As DataTable, sID As String, sKolom As String) As String
        Dim sTotaalBedrag As String = ""

        Dim dblBedrag As Double = 0
        Dim iAantalPosten As Integer = 0

        Dim drArray() As DataRow = dt.Select("ID='" & sID & "'")

        For Each dr As DataRow In drArray

            ' Trims the cell and writes it back, the same in-place cleanup done by the other table
            ' helpers.
            dr(sKolom) = dr(sKolom).ToString.Trim
            Dim sWaarde As String = dr(sKolom).ToString

            ' IsNumeric and CDbl follow the current culture, so the decimal separator accepted
            ' here depends on the machine settings.
            If sWaarde <> "" AndAlso IsNumeric(sWaarde) Then
                dblBedrag += CDbl(sWaarde)
                iAantalPosten += 1
            End If

        Next

        If iAantalPosten <> 0 Then
            sTotaalBedrag = dblBedrag.ToString
        End If

        Return sTotaalBedrag

    End Function

    ''' <summary>
    ''' Validates the current text box against the column of dt whose name matches the box. After a
    ''' valid or empty entry it runs the total routine of exactly one owner, checked in this order:
    ''' popup, then grid, then list view. An invalid value instead shows a message and returns focus
    ''' to the box without recalculating.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(dt As DataTable, Optional grd As Grid = Nothing, Optional pPopup As Primitives.Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)

        Dim tb As TextBox = currentTextBox

        tb.Text = tb.Text.Trim
        ' Drops the first three characters of the control name to get the column code, so "txtABC"
        ' maps to column "ABC". That column must exist in dt, or reading its DefaultValue fails.
        Dim sVeldCode As String = tb.Name.Substring(3)

        ' A DBNull default formats as "", so for such columns only empty input takes this first
        ' branch.
        Dim sVeld_DefaultWaarde As String = String.Format("{0}", dt.Columns(sVeldCode).DefaultValue)
        Dim sWaarde As String = tb.Text

        ' An empty entry, or one equal to the column default, is not type-checked. It only
        ' triggers a recalculation, and only when the default is "0", meaning an amount column.
        If sWaarde = "" Or sWaarde = sVeld_DefaultWaarde Then

            If sVeld_DefaultWaarde = "0" Then
                ' In a single-line If, the statement after the colon also belongs to the Then
                ' part. Exit Sub therefore runs only when the popup is present, which stops the
                ' grid and list view handlers from also firing.
                If pPopup IsNot Nothing Then TellingenPopups(pPopup) : Exit Sub
                If grd IsNot Nothing Then TellingenGrids(grd) : Exit Sub
                If lvwOpGrid IsNot Nothing Then TellingenListViewsOpGrid(lvwOpGrid) : Exit Sub
            End If

        Else '!NOT > sWaarde = "" Or sWaarde = sVeld_DefaultWaarde

            Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sVeldCode)

            ' A column with no datatype code is accepted unchecked. As with empty input, it
            ' recalculates only for amount columns whose default is "0".
            If sDataType = "" Then

                If sVeld_DefaultWaarde = "0" Then
                    If pPopup IsNot Nothing Then TellingenPopups(pPopup) : Exit Sub
                    If grd IsNot Nothing Then TellingenGrids(grd) : Exit Sub
                    If lvwOpGrid IsNot Nothing Then TellingenListViewsOpGrid(lvwOpGrid) : Exit Sub
                End If

            Else '!NOT > sDataType = ""

                ' Passing True makes the check also fill sTekstOmschrijvingDataTypeFout, which the
                ' message below includes.
                Dim bWaardeCorrect As Boolean = CheckWaardeObvDataType(sWaarde, sDataType, True)

                If Not bWaardeCorrect Then

                    ' Keeps the popup open while the message box takes focus, because a popup with
                    ' StaysOpen False closes when focus or the mouse moves outside it.
                    If pPopup IsNot Nothing Then pPopup.StaysOpen = True

                    sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine &
                                          "Veldcode" & vbTab & sVeldCode & Environment.NewLine &
                                          "Waarde" & vbTab & vbTab & sWaarde & Environment.NewLine &
                                          "Datatype" & vbTab & vbTab & sDataType & Environment.NewLine &
                                          "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine & Environment.NewLine &
                                          "Wijzig dit eerst alvorens u verder gaat."

                    PMmisc.Information(sTekstCheckData, Me)

                    Try
                        ' The focus call is queued at Input priority rather than run directly, so
                        ' it takes effect after the message box has closed and pending input is
                        ' handled. Any failure while queuing is ignored.
                        tb.Dispatcher.BeginInvoke(DispatcherPriority.Input, New Action(Sub() tb.Focus()))
                    Catch ex As Exception
                    End Try

                    If pPopup IsNot Nothing Then pPopup.StaysOpen = False

                Else '!NOT > bWaardeCorrect
                    ' Same ordered, single-handler dispatch as above, now for a value that passed
                    ' its datatype check.
                    If pPopup IsNot Nothing Then TellingenPopups(pPopup) : Exit Sub
                    If Not grd Is Nothing Then TellingenGrids(grd) : Exit Sub
                    If Not lvwOpGrid Is Nothing Then TellingenListViewsOpGrid(lvwOpGrid) : Exit Sub
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Looks up the datatype row by code in PMfuncties.PMdtDataTypen and checks the value against
    ''' its rules: length, then per type letter "A", "N" or "D". An unknown code finds no row and
    ''' returns True. Type "B" and any other letter skip the content checks.
    ''' </summary>
    Private Function CheckWaardeObvDataType(sWaarde As String, sDataType As String, bHaalOmschrijvingFout As Boolean) As Boolean
        Dim bWaardeCorrect As Boolean = True
        Dim bWaardeIsEmptyStringOfDefaultValue As Boolean = True

        sTekstOmschrijvingDataTypeFout = ""

        Dim rowsDatatype() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")
        If rowsDatatype.Count <> 0 Then

            Dim rowDataType As DataRow = rowsDatatype.First

            Dim sType As String = rowDataType("Type").ToString
            ' Lengte must be an integer. The boolean flags fall back to False when their cell is
            ' null or not convertible.
            Dim iLengte As Integer = CInt(rowDataType("Lengte").ToString)
            Dim bLengteVerplicht As Boolean = False : Try : bLengteVerplicht = CBool(rowDataType("LengteVerplicht")) : Catch ex As Exception : End Try
            Dim bAlfabetisch As Boolean = False : Try : bAlfabetisch = CBool(rowDataType("Alfabetisch")) : Catch ex As Exception : End Try
            Dim sStringFormat As String = rowDataType("StringFormat").ToString
            Dim sDecimalen As String = rowDataType("Decimalen").ToString
            Dim bPositief As Boolean = False : Try : bPositief = CBool(rowDataType("Positief")) : Catch ex As Exception : End Try
            Dim bNegatief As Boolean = False : Try : bNegatief = CBool(rowDataType("Negatief")) : Catch ex As Exception : End Try
            Dim sMin As String = rowDataType("Min").ToString
            Dim sMax As String = rowDataType("Max").ToString
            Dim sMin2 As String = ""
            Dim bDecimalenFout As Boolean = False

            Dim iLengteIncDecimalen As Integer = iLengte
            ' The length limit adds room for one separator and the decimals. For example, Lengte 5
            ' with Decimalen 2 allows 8 characters, such as "12345,67".
            If sDecimalen <> "" Then iLengteIncDecimalen = iLengteIncDecimalen + 1 + CInt(sDecimalen)

            ' Fails any value longer than the limit. When LengteVerplicht is set, it also fails
            ' any value that is not exactly that length.
            If sType <> "B" And ((sWaarde.Length > iLengteIncDecimalen) Or (bLengteVerplicht And sWaarde.Length <> iLengteIncDecimalen)) Then
                'TEST 3 ==> correcte lengte
                bWaardeCorrect = False
            ElseIf sType <> "B" Then
                If sType = "A" Then
                    ' Runs only when the datatype requires letters. Digits, spaces and accented
                    ' characters then fail.
                    If bAlfabetisch AndAlso Not CheckAlfabetisch(sWaarde) Then
                        'TEST 4.1 ==> alfabetisch
                        bWaardeCorrect = False
                    Else
                        'TEST 4.2 ==> alfanumeriek hoeft hier niet meer getest te worden -> het datatype zegt iets over de lengte, waarde, formaat of samenstelling niet over de 'soort' waarden die mogen/moeten ingegeven worden
                    End If
                ElseIf sType = "N" Then
                    If Not IsNumeric(sWaarde) Then
                        'TEST 4.3 ==> numeriek
                        bWaardeCorrect = False
                    Else
                        ' And binds tighter than Or, so this reads as (positive only and value <
                        ' 0) or (negative only and value > 0). With both flags set, or both
                        ' cleared, any sign passes. For example, a positive-only type rejects
                        ' "-3".
                        If (bPositief And Not bNegatief) And CDbl(sWaarde) < 0 Or (Not bPositief And bNegatief) And CDbl(sWaarde) > 0 Then
                            'TEST 4.4 ==> positief of negatief
                            bWaardeCorrect = False
                        End If

                        ' With no decimals configured, any "." or "," fails and sets
                        ' bDecimalenFout, so the message explains the decimals rule rather than
                        ' the range.
                        If sDecimalen = "" Then
                            'test enkel int
                            If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                bWaardeCorrect = False : bDecimalenFout = True
                            Else

                                If sMax <> "" Then
                                    Dim lMax As Long = CLng(sMax)
                                    ' Whole-number range check. For example, with Min "10" and Max
                                    ' "99", "5" fails on Min and "120" fails on Max.
                                    Dim lWaarde As Long = CLng(sWaarde)

                                    If lWaarde > lMax Then
                                        If sMin2 <> "" Then
                                            Dim lMin2 As Long = CLng(sMin2)
                                            If lWaarde < lMin2 Then bWaardeCorrect = False
                                        Else
                                            bWaardeCorrect = False
                                        End If
                                    End If
                                End If

                                If sMin <> "" Then
                                    Dim lMin As Long = CLng(sMin)
                                    Dim lWaarde As Long = CLng(sWaarde)

                                    If lWaarde < lMin Then bWaardeCorrect = False
                                End If

                                ' These two datatype codes must also pass CheckElfProef, which
                                ' gets the configured length.
                                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                    If Not CheckElfProef(sWaarde, iLengte) Then bWaardeCorrect = False
                                End If

                            End If
                        Else
                            'test dbl 

                            If sMax <> "" Then
                                ' When decimals are allowed, only the Min and Max bounds are
                                ' compared here, as Double values.
                                Dim lMax As Double = CDbl(sMax)
                                Dim lWaarde As Double = CDbl(sWaarde)

                                If lWaarde > lMax Then bWaardeCorrect = False
                            End If

                            If sMin <> "" Then
                                Dim lMin As Double = CDbl(sMin)
                                Dim lWaarde As Double = CDbl(sWaarde)

                                If lWaarde < lMin Then bWaardeCorrect = False
                            End If

                        End If

                    End If
                ElseIf sType = "D" Then
                    ' The value counts as a date if Convert.ToDateTime can parse it under the
                    ' current culture. Any parse exception marks it invalid.
                    Try
                        'TEST 4.5 ==> opgegeven waarde kan ge-parsed worden in een DateTime om te checken of het een correcte waarde is voor een datum
                        Dim d As Date = Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        'the forced error will occur because you can not convert the letters to date value
                        bWaardeCorrect = False
                    End Try
                End If

            End If

            ' The description is built only for failures, and only when the caller asked for it.
            If Not bWaardeCorrect And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bDecimalenFout, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMin2)
            End If

        End If

        Return bWaardeCorrect
    End Function

    ''' <summary>
    ''' Returns True only when every character is an ASCII letter, A to Z or a to z. Any other
    ''' character ends the loop at once. An empty string returns True because the loop never runs.
    ''' </summary>
    Public Function CheckAlfabetisch(sWaarde As String) As Boolean
        Dim bAlfabetisch As Boolean = True

        Dim iAscii As Integer = 0

        For i As Integer = 0 To sWaarde.Length - 1
            iAscii = AscW(sWaarde.Substring(i, 1))

            If Not (iAscii >= 65 And iAscii <= 90) And Not (iAscii >= 97 And iAscii <= 122) Then

                bAlfabetisch = False
                Exit For

            End If
        Next

        Return bAlfabetisch

    End Function

    ''' <summary>
    ''' Writes a readable rule for the failed datatype into sTekstOmschrijvingDataTypeFout. It
    ''' builds a range text from " t/m " by adding padding digits on each side, with one part for
    ''' fixed-length types and another for variable-length types.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(bDecimalenFout As Boolean, sDataType As String, sType As String, iLengte As Integer, bLengteVerplicht As Boolean, bAlfabetisch As Boolean, sStringFormat As String, sDecimalen As String, bPositief As Boolean, bNegatief As Boolean, sMin As String, sMax As String, sMin2 As String)
        Dim sVanTot As String = " t/m "

        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                ' Reached only when bDecimalenFout is set with decimals configured.
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
            End If
        Else
            If bLengteVerplicht Then
                sTekstOmschrijvingDataTypeFout = CStr("Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities"))

                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' Fixed length 3, positive only: each pass wraps the separator, giving
                            ' "000 t/m 999" after three passes. The message becomes "Verplichte
                            ' lengte van 3 posities numeriek (000 t/m 999)".
                            For i As Integer = 1 To iLengte
                                sVanTot = "0" & sVanTot & "9"
                            Next
                        ElseIf bPositief And bNegatief Then
                            For i As Integer = 1 To iLengte
                                sVanTot = "9" & sVanTot & "9"
                            Next
                            ' Both signs allowed with length 3 gives "-999 t/m 999". Negative
                            ' only, below, gives "-999 t/m 000".
                            sVanTot = "-" & sVanTot
                        ElseIf Not bPositief And bNegatief Then
                            For i As Integer = 1 To iLengte
                                sVanTot = "9" & sVanTot & "0"
                            Next
                            sVanTot = "-" & sVanTot
                        End If
                    Else

                        If sMin = "" And sMax <> "" Then
                            ' Pads the bound with leading zeros to the fixed length, so Max "50"
                            ' with length 3 shows as "050". The missing Min becomes all nines with
                            ' a minus sign when negatives are allowed, or all zeros otherwise.
                            While sMax.Length < iLengte
                                sMax = "0" & sMax
                            End While

                            If bNegatief Then
                                For i As Integer = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                For i As Integer = 1 To iLengte
                                    sMin = sMin & "0"
                                Next
                            End If

                            If sMin2 <> "" Then
                                While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                End While
                            End If

                        ElseIf sMin <> "" And sMax = "" Then
                            While sMin.Length < iLengte
                                sMin = "0" & sMin
                            End While

                            ' A missing Max becomes all zeros when positives are not allowed, or
                            ' all nines otherwise.
                            If Not bPositief Then
                                For i As Integer = 1 To iLengte
                                    sMax = sMax & "0"
                                Next
                            Else
                                For i As Integer = 1 To iLengte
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

                        ' Joins the padded bounds, for example "010 t/m 099".
                        sVanTot = sMin & sVanTot & sMax

                        If sMin2 <> "" Then
                            sVanTot = sVanTot & " of groter of gelijk aan " & sMin2
                        End If

                    End If
                    ' Appended to the "Verplichte lengte" text that was set first, so both parts
                    ' end up in one sentence.
                    sTekstOmschrijvingDataTypeFout += " numeriek (" & sVanTot & ")"

                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                        sTekstOmschrijvingDataTypeFout += " en moet voldoen aan de elfproef"
                    End If

                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout += " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If

                ElseIf sType = "A" Then
                    If Not bAlfabetisch Then
                        sTekstOmschrijvingDataTypeFout += " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout += " alfabetisch [A-Z] of [a-z]"
                    End If
                ElseIf sType = "D" Then
                    ' Type "D" shows only a date pattern. For a date type without a fixed length,
                    ' no branch below sets any text, so the description stays as reset by
                    ' CheckWaardeObvDataType.
                    sTekstOmschrijvingDataTypeFout += " DDag-MMaand-JJJJaar"
                End If
            Else
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' Variable length 3, positive only: nines are added after the
                            ' separator, then a "0" in front, giving "0 t/m 999". Negative only
                            ' gives "-999 t/m 0".
                            For i As Integer = 1 To iLengte
                                sVanTot = sVanTot & "9"
                            Next
                            sVanTot = "0" & sVanTot
                        ElseIf bPositief And bNegatief Then
                            For i As Integer = 1 To iLengte
                                sVanTot = "9" & sVanTot & "9"
                            Next
                            sVanTot = "-" & sVanTot
                        ElseIf Not bPositief And bNegatief Then
                            For i As Integer = 1 To iLengte
                                sVanTot = "9" & sVanTot
                            Next
                            sVanTot = "-" & sVanTot & "0"
                        End If
                    Else

                        If sMin = "" And sMax <> "" Then
                            '!!! ==> min wijzigen naar 0 als niet negatief is toegestaan

                            If bNegatief Then
                                For i As Integer = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                ' Without fixed length, the bounds are not padded. A missing Min
                                ' shows as "0" unless negatives are allowed.
                                sMin = "0"
                            End If

                        ElseIf sMin <> "" And sMax = "" Then
                            '!!! ==> max wijzigen naar 0 als niet positief is toegestaan

                            If Not bPositief Then
                                sMax = "0"
                            Else
                                For i As Integer = 1 To iLengte
                                    sMax = sMax & "9"
                                Next
                            End If

                        End If

                        sVanTot = sMin & sVanTot & sMax
                    End If
                    ' Here the text is assigned rather than appended, because the variable-length
                    ' branch has no prefix sentence.
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sVanTot

                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout += " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If

                ElseIf sType = "A" Then
                    ' For example, Lengte 1 gives "Lengte van 0 tot maximaal 1 positie". The
                    ' plural "posities" is used for any other length.
                    sTekstOmschrijvingDataTypeFout = CStr("Lengte van 0 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities"))

                    If Not bAlfabetisch Then
                        sTekstOmschrijvingDataTypeFout += " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout += " alfabetisch [A-Z] of [a-z]"
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one line to sTekstCheckData, with the section heading sOnderdeel placed before it
    ''' only while iTellerCheckData is 0. Repeated calls therefore list several lines under one
    ''' heading until the counter is reset to 0.
    ''' </summary>
    Private Sub VulTekstCheckData(sTekst As String, sOnderdeel As String)
        If iTellerCheckData = 0 Then sTekstCheckData += Environment.NewLine & sOnderdeel
        sTekstCheckData += Environment.NewLine & sTekst

        iTellerCheckData += 1
    End Sub

    ''' <summary>
    ''' Recalculates the totals that belong to a popup, matched by Name. Only the popup for other
    ''' statutory reserves has a handler. Any exception during the calculation is swallowed, so the
    ''' edit itself never fails on a calculation error.
    ''' </summary>
    Private Sub TellingenPopups(pPopup As Primitives.Popup)

        Try

            If pPopup.Name = PopupToelichtingBalansAndereWettelijkeReserves.Name Then
                TellingAndereWettelijkeReserves()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any grid that matches grdBalans or grdWenv by Name leads to the same balance and
    ''' profit-and-loss subtotal routine. Errors are ignored here as well.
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
    ''' Picks a calculation by list view name. Any exception is caught and ignored, like in the
    ''' other Tellingen routines.
    ''' </summary>
    Private Sub TellingenListViewsOpGrid(lvw As ListView)

        Try

            Select Case lvw.Name

            End Select

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
