' Validates what users type into this window and checks that figures kept in DataTables agree with
' each other. Rows are filtered by an ID column and an IsVorigePeriode flag of 1 or 0, so one
' table holds rows for both the current and the previous period. The helpers that read cells trim
' string cells and write the result back, so a check also normalises the stored data.
' CheckDataIndividueleTextBox handles one edited box: it finds the column from the box name,
' formats amounts, validates through CheckWaardeObvDataType, and then recalculates totals or shows
' a message.
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports BRANODEX

Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    Private PMmisc As BRANODEX.Miscelaneous

    ''' <summary>
    ''' Must be set before CheckDataIndividueleTextBox runs, because that method reads the box from
    ''' here rather than from a parameter.
    ''' </summary>
    Private currentTextBox As TextBox

    ''' <summary>
    ''' Holds the mismatch text of the last equality check, or "" when the two sides matched.
    ''' </summary>
    Private sTekstCheckGelijkheid As String
    ''' <summary>
    ''' Cleared at the start of every CheckWaardeObvDataType call and read afterwards when the error
    ''' message is built.
    ''' </summary>
    Private sTekstOmschrijvingDataTypeFout As String

    ''' <summary>
    ''' Compares one value from the single-row table with the total of the matching rows in the
    ''' multi-row table. A second single column is combined with the first through
    ''' AlgemeneOpTelling. The comparison is an ordinal string comparison, so "100,00" against a
    ''' total formatted as "100" counts as a mismatch.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(
  ByVal bBetreftVorigePeriode As Boolean, ByVal dtEnkelvoudig As DataTable, ByVal sKolomEnkelvoudig As String, ByVal dtMeervoudig As DataTable, ByVal sIdMeervoudig As String,
  ByVal sKolomMeervoudig As String, Optional ByVal sKolomEnkelvoudig2 As String = "") As Boolean
        sTekstCheckGelijkheid = ""

        Dim bOk As Boolean
        Dim sWaardeEnkelvoudig As String = ""
        Dim sWaardeMeervoudig As String

        ' The previous period reads the second row (index 1), so it needs at least two rows. With
        ' too few rows the single value stays "".
        If (Not bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 0) Or (bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 1) Then
            Dim drEnkelvoudig As DataRow = Nothing

            If bBetreftVorigePeriode Then drEnkelvoudig = dtEnkelvoudig.Rows(1) Else drEnkelvoudig = dtEnkelvoudig.Rows(0)
            If sKolomEnkelvoudig2 <> "" Then
                sWaardeEnkelvoudig = AlgemeneOpTelling(drEnkelvoudig.Item(sKolomEnkelvoudig).ToString, drEnkelvoudig.Item(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                sWaardeEnkelvoudig = drEnkelvoudig.Item(sKolomEnkelvoudig).ToString
            End If
        End If
        sWaardeMeervoudig = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)

        ' Two empty sides count as equal, which happens when there is no single row and no numeric
        ' amount in the multi-row table.
        If sWaardeEnkelvoudig <> sWaardeMeervoudig Then
            ' For example, a single value "500" and a total "450" give "(500<>450)". An empty side
            ' is shown as "leeg".
            sTekstCheckGelijkheid = "(" + IIf(sWaardeEnkelvoudig = "", "leeg", sWaardeEnkelvoudig) + "<>" + IIf(sWaardeMeervoudig = "", "leeg", sWaardeMeervoudig) + ")"
            bOk = False
        Else
            bOk = True
        End If

        Return bOk
    End Function

    ''' <summary>
    ''' Returns False at the first matching row that has an empty value in any of the named columns.
    ''' Returns True when all of them are filled, and also when no row matches. sConditie is
    ''' appended to the filter as it stands, so it must begin with its own space and operator.
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(ByVal bBetreftVorigePeriode As Boolean, ByVal dt As DataTable, ByVal sID As String,
 ByVal sKolom1 As String, Optional ByVal sKolom2 As String = "", Optional ByVal sKolom3 As String = "", Optional ByVal sKolom4 As String = "",
 Optional ByVal sConditie As String = "") As Boolean

        Dim datarows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each datarow As DataRow In datarows
            ' The trimmed value is written back to the row, so a cell holding only whitespace
            ' becomes "" in the table and counts as missing.
            If dt.Columns(sKolom1).DataType Is GetType(String) Then datarow.Item(sKolom1) = datarow.Item(sKolom1).ToString.Trim
            If datarow.Item(sKolom1).ToString = "" Then
                Return False
            End If

            ' An optional column passed as "" is skipped.
            If sKolom2 <> "" Then
                If dt.Columns(sKolom2).DataType Is GetType(String) Then datarow.Item(sKolom2) = datarow.Item(sKolom2).ToString.Trim
                If datarow.Item(sKolom2).ToString = "" Then
                    Return False
                End If
            End If
            If sKolom3 <> "" Then
                If dt.Columns(sKolom3).DataType Is GetType(String) Then datarow.Item(sKolom3) = datarow.Item(sKolom3).ToString.Trim
                If datarow.Item(sKolom3).ToString = "" Then
                    Return False
                End If
            End If
            If sKolom4 <> "" Then
                If dt.Columns(sKolom4).DataType Is GetType(String) Then datarow.Item(sKolom4) = datarow.Item(sKolom4).ToString.Trim
                If datarow.Item(sKolom4).ToString = "" Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' True as soon as one matching row has a non-empty value in the column. False when no row has
    ''' one or when no row matches the filter.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(ByVal bBetreftVorigePeriode As Boolean, ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String, Optional ByVal sConditie As String = "") As Boolean
        Dim bOk As Boolean

        Dim datarows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each datarow As DataRow In datarows
            If dt.Columns(sKolom).DataType Is GetType(String) Then datarow.Item(sKolom) = datarow.Item(sKolom).ToString.Trim
            If datarow.Item(sKolom).ToString <> "" Then
                bOk = True
                Exit For
            End If
        Next
        If datarows.Length = 0 Then bOk = False

        Return bOk
    End Function

    ''' <summary>
    ''' Sums the numeric values of the column over the rows that match the ID and period. For
    ''' example, the values "100", "", "abc" and "25" give "125". It returns "" when no value was
    ''' counted, so "no amount" stays distinct from a total of 0.
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String, ByVal bBetreftVorigePeriode As Boolean) As String

        Dim sWaardeResultaat As String = ""
        Dim dWaardeResultaat As Double = 0
        Dim iTeller As Integer = 0
        Dim datarows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))

        For Each datarow As DataRow In datarows
            If dt.Columns(sKolom).DataType Is GetType(String) Then datarow.Item(sKolom) = datarow.Item(sKolom).ToString.Trim
            Dim sWaardeTemp As String = datarow.Item(sKolom).ToString
            If sWaardeTemp <> "" Then
                ' IsNumeric and CDbl follow the current culture, so what counts as a decimal
                ' separator depends on the machine.
                If IsNumeric(sWaardeTemp) Then
                    dWaardeResultaat += CDbl(sWaardeTemp)
                    iTeller += 1
                End If
            End If
        Next
        If iTeller <> 0 Then sWaardeResultaat = dWaardeResultaat.ToString
        Return sWaardeResultaat
    End Function

    ''' <summary>
    ''' Validates the box in currentTextBox after an edit. Valid input triggers a recount on the
    ''' first of popup, grid or list view that is not Nothing. The column name is the box name minus
    ''' its first three characters, e.g. "txtOmzetVorigePeriode" gives the column
    ''' "OmzetVorigePeriode".
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(ByVal dt As DataTable, Optional ByVal grd As Grid = Nothing, Optional ByVal pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)
        Dim stb As TextBox
        stb = currentTextBox
        ' Requires a name of at least three characters and a matching column in dt.
        Dim sKolom As String = stb.Name.Substring(3)
        Dim sNieuweDefaultWaarde As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
        stb.Text = stb.Text.Trim
        ' A "0,00" default marks an amount column. The entry is normalised to two decimals with a
        ' comma, e.g. "1234.5" becomes "1234,50". If TryParse rejects what IsNumeric accepted, the
        ' box keeps the entry as typed.
        If sNieuweDefaultWaarde = "0,00" And IsNumeric(stb.Text) Then
            Dim dBedrag As Double = 0
            Dim MijnCultuur = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")
            ' Under nl-NL the comma is the decimal separator, so a dot is turned into a comma when
            ' no comma is present. An input such as "1.234,5" is parsed as it stands and becomes
            ' "1234,50".
            If Double.TryParse(If(stb.Text.Contains(","), stb.Text, Replace(stb.Text, ".", ",")), System.Globalization.NumberStyles.Any, MijnCultuur, dBedrag) Then
                ' The Replace guarantees a comma whatever culture Format uses.
                stb.Text = Replace(Format(dBedrag, "0.00"), ".", ",")
            End If
        End If

        Dim sWaarde As String = stb.Text
        ' The previous-period column shares its element definition with the current one, so the
        ' suffix is removed before the data type and description are looked up.
        sKolom = sKolom.Replace("VorigePeriode", "")
        ' An empty box, or one equal to the default, skips validation. Totals are recalculated
        ' only when the default is "0", so entering "0,00" in an amount column triggers no
        ' recount.
        If sWaarde = "" Or sWaarde = sNieuweDefaultWaarde Then
            If sNieuweDefaultWaarde = "0" Then
                If pPopup IsNot Nothing Then
                    TellingenPopups(pPopup)
                ElseIf grd IsNot Nothing Then
                    TellingenGrids(grd)
                ElseIf lvwOpGrid IsNot Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
        Else
            Dim sDataTypeVanElement As String = PMfuncties.HaalDataTypeVanElement(sKolom)
            ' A column with no known data type is not validated.
            If sDataTypeVanElement = "" Then
                If sNieuweDefaultWaarde = "0" Then
                    If pPopup IsNot Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf grd IsNot Nothing Then
                        TellingenGrids(grd)
                    ElseIf lvwOpGrid IsNot Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    End If
                End If
            ElseIf CheckWaardeObvDataType(sWaarde, sDataTypeVanElement, True) = False Then
                ' Keeps the popup open while the modal message takes focus, and releases it again
                ' afterwards.
                If pPopup IsNot Nothing Then pPopup.StaysOpen = True
                Dim sOmschrijvingVanElement = PMfuncties.HaalOmschrijvingVanElement(sKolom)
                sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine &
                    "Veld" & vbTab & vbTab & IIf(sOmschrijvingVanElement <> "", sOmschrijvingVanElement, sKolom) & Environment.NewLine &
                    "Waarde" & vbTab & vbTab & sWaarde & Environment.NewLine &
                    "Datatype" & vbTab & vbTab & sDataTypeVanElement & Environment.NewLine &
                    "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine &
                    Environment.NewLine & "Wijzig dit eerst alvorens u verder gaat."
                PMmisc.Information(sTekstCheckData, Me)
                Try
                    Dim currentTextBox1 As TextBox = stb
                    ' Focus is queued at Input priority, so it runs after the current event and
                    ' puts the cursor back in the rejected box. This branch recalculates no
                    ' totals.
                    currentTextBox1.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New Action(Sub()
                                                                                                                              currentTextBox1.Focus()
                                                                                                                          End Sub))
                Catch ex As Exception
                End Try
                If pPopup IsNot Nothing Then pPopup.StaysOpen = False
            Else
                If pPopup IsNot Nothing Then
                    TellingenPopups(pPopup)
                ElseIf grd IsNot Nothing Then
                    TellingenGrids(grd)
                ElseIf lvwOpGrid IsNot Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up sDataType in PMfuncties.PMdtDataTypen and returns True for an unknown ID. Otherwise
    ''' it checks the length for every type except "B" and then applies the rules for that type. On
    ''' failure, when requested, it calls HaalOmschrijvingDataTypeFout with all the settings read.
    ''' </summary>
    Private Function CheckWaardeObvDataType(ByVal sWaarde As String, ByVal sDataType As String, ByVal bHaalOmschrijvingFout As Boolean) As Boolean

        Dim bOk As Boolean = True
        Dim bWaardeOk As Boolean = True

        sTekstOmschrijvingDataTypeFout = ""

        Dim drs() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")

        If drs.Count <> 0 Then

            Dim drDataType As DataRow = drs.First

            Dim sType As String = drDataType.Item("Type").ToString
            ' Relies on an implicit conversion, so Lengte must hold an integer.
            Dim iLengte As Integer = drDataType.Item("Lengte").ToString
            Dim bLengteVerplicht As Boolean = False
            ' Each flag is read inside a Try, so a missing column or a value that cannot be
            ' converted leaves the flag False.
            Try
                bLengteVerplicht = drDataType.Item("LengteVerplicht")
            Catch ex As Exception
            End Try

            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = drDataType.Item("Alfabetisch")
            Catch ex As Exception
            End Try

            Dim sStringFormat As String = drDataType.Item("StringFormat").ToString
            Dim sDecimalen As String = drDataType.Item("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try
                bPositief = drDataType.Item("Positief")
            Catch ex As Exception
            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = drDataType.Item("Negatief")
            Catch ex As Exception
            End Try

            Dim sMin As String = drDataType.Item("Min").ToString
            Dim sMax As String = drDataType.Item("Max").ToString
            Dim sMaxVoor As String = ""

            Dim bDecimalenInMinOfMax As Boolean = False
            Dim iLengteIncDecSeparatorEnDecimalen As Integer = iLengte
            ' The allowed length adds a separator and the decimals: Lengte 10 with Decimalen 2
            ' gives 13, so "1234567890,12" fits.
            If sDecimalen <> "" Then iLengteIncDecSeparatorEnDecimalen = iLengte + 1 + CInt(sDecimalen)

            ' With LengteVerplicht the length must match exactly. For example, Lengte 9 without
            ' decimals needs exactly 9 characters.
            If sType <> "B" And (sWaarde.Length > iLengteIncDecSeparatorEnDecimalen Or (bLengteVerplicht And sWaarde.Length <> iLengteIncDecSeparatorEnDecimalen)) Then
                bWaardeOk = False
            ElseIf sType = "B" Then

            ElseIf sType = "A" Then

                If bAlfabetisch Then
                    If CheckAlfabetisch(sWaarde) = False Then bWaardeOk = False
                End If

                If sDataType = "email" Then
                    If ((sWaarde.Count - sWaarde.Replace("@", "").Count) <> 1) Or sWaarde.Length < 6 Or sWaarde.Substring(0, 1) = "@" Or sWaarde.Substring(sWaarde.Length - 1, 1) = "@" Then bWaardeOk = False
                End If

            ElseIf sType = "N" Then
                If IsNumeric(sWaarde) = False Then
                    bWaardeOk = False
                Else
                    ' Only the positive flag set rejects negatives, and only the negative flag set
                    ' rejects positives. With both or neither set, any sign passes, and zero
                    ' passes in every case.
                    If bPositief And bNegatief = False Then
                        If CDbl(sWaarde) < 0 Then bWaardeOk = False
                    ElseIf bPositief = False And bNegatief Then
                        If CDbl(sWaarde) > 0 Then bWaardeOk = False
                    End If
                    ' Without Decimalen any "." or "," is rejected. bDecimalenInMinOfMax is passed
                    ' on to the description, and Min and Max are compared as Long.
                    If sDecimalen = "" Then
                        If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                            bWaardeOk = False
                            bDecimalenInMinOfMax = True
                        Else
                            If sMax <> "" Then
                                Dim lMax As Long = CLng(sMax)
                                Dim lCheckWaarde As Long = CLng(sWaarde)
                                If lCheckWaarde > lMax Then
                                    If sMaxVoor <> "" Then
                                        Dim lMaxVoor As Long = CLng(sMaxVoor)
                                        If lCheckWaarde < lMaxVoor Then bWaardeOk = False
                                    Else
                                        bWaardeOk = False
                                    End If
                                End If
                            End If
                            If sMin <> "" Then
                                Dim lMin As Long = CLng(sMin)
                                If CLng(sWaarde) < lMin Then bWaardeOk = False
                            End If
                            ' These two type IDs must also pass CheckElfProef for the configured
                            ' length.
                            If (sDataType = "SoFinr" Or sDataType = "vpbnr") AndAlso Not CheckElfProef(sWaarde, iLengte) Then
                                bWaardeOk = False
                            End If
                        End If
                    ElseIf sWaarde.IndexOf(".") > -1 Or sWaarde.IndexOf(",") > -1 Then
                        If sMax <> "" Then
                            Dim dMax As Double = CDbl(sMax)
                            If CDbl(sWaarde) > dMax Then
                                bWaardeOk = False
                            End If
                        End If
                        If sMin <> "" Then
                            Dim dMin As Double = CDbl(sMin)
                            If CDbl(sWaarde) < dMin Then
                                bWaardeOk = False
                            End If
                        End If
                    Else
                        ' With Decimalen "2", an input of "100" fails here. Amount boxes avoid
                        ' this because CheckDataIndividueleTextBox first reformats them to
                        ' "100,00".
                        bWaardeOk = False
                    End If

                End If

            ElseIf sType = "D" Then
                Try
                    ' Accepts any string that Convert.ToDateTime parses under the current culture.
                    Convert.ToDateTime(sWaarde)
                Catch ex As Exception
                    bWaardeOk = False
                End Try
            End If

            If bWaardeOk = False And bHaalOmschrijvingFout Then HaalOmschrijvingDataTypeFout(bDecimalenInMinOfMax, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMaxVoor)

            bOk = bWaardeOk
        End If

        Return bOk
    End Function

    ''' <summary>
    ''' True when every character is an ASCII letter A–Z or a–z. Digits, spaces and accented letters
    ''' fail, and an empty string returns True.
    ''' </summary>
    Public Function CheckAlfabetisch(ByVal sWaarde As String) As Boolean
        CheckAlfabetisch = True
        Dim iAscii As Integer = 0
        For x As Integer = 0 To sWaarde.Length - 1
            iAscii = AscW(sWaarde.Substring(x, 1))
            If iAscii < 65 Or iAscii > 90 Then
                If iAscii < 97 Or iAscii > 122 Then
                    CheckAlfabetisch = False
                    Exit Function
                End If
            End If
        Next
    End Function

End Class
End Namespace
