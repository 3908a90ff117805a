' Validates what the user enters in this window: it compares a single-row amount with the summed
' amount of a multi-row table, checks that required columns are filled for an ID and period, and
' tests one text box against a data-type definition. All table checks select rows by the ID column
' plus the IsVorigePeriode flag (1 or 0), and trim String columns in place in the DataTable as a
' side effect. CheckDataIndividueleTextBox formats the focused text box, gets the element's data
' type, runs CheckWaardeObvDataType and then either shows a message and refocuses the box or
' triggers a recount of one list view, popup or grid. Results are left in the shared fields
' sTekstCheckGelijkheid, sTekstCheckData and sTekstOmschrijvingDataTypeFout for callers to read.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

#Region "Members & Properties"
#End Region

#Region "Checken gelijkheid"
    ''' <summary>
    ''' Returns True when the single-table amount equals the multi-table total, compared as text;
    ''' e.g. single "2500" and multi rows 1000 and 1500 give "2500" on both sides. The current
    ''' period reads row 0 of dtEnkelvoudig and the previous period reads row 1, so a
    ''' previous-period check needs at least two rows, otherwise that side stays "".
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(bBetreftVorigePeriode As Boolean, dtEnkelvoudig As DataTable, sKolomEnkelvoudig As String, dtMeervoudig As DataTable, sIdMeervoudig As String, sKolomMeervoudig As String, Optional sKolomEnkelvoudig2 As String = "") As Boolean

        ' Cleared first so a message from an earlier call never survives a successful comparison.
        sTekstCheckGelijkheid = ""

        Dim bEquivalent As Boolean
        Dim sTotaalBedragEnkelvoudig As String = ""
        Dim sTotaalBedragMeervoudig As String

        'Enkelvoudig totaalbedrag bepalen
        'Let op: enkelvoudig kan maar 1 waarde bevatten. Bv. sterke gelijkenis bij pand. Alleen 1 pand te kiezen
        If (Not bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 0) Or (bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 1) Then
            Dim dr As DataRow = Nothing
            If bBetreftVorigePeriode Then
                dr = dtEnkelvoudig.Rows(1)
            Else
                dr = dtEnkelvoudig.Rows(0)
            End If
            If sKolomEnkelvoudig2 <> "" Then
                ' With a second column, both values go to AlgemeneOpTelling and its result is used
                ' as the single-side amount; the remaining arguments are passed empty.
                sTotaalBedragEnkelvoudig = AlgemeneOpTelling(dr(sKolomEnkelvoudig).ToString, dr(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                sTotaalBedragEnkelvoudig = dr(sKolomEnkelvoudig).ToString
            End If
        End If

        'Meervoudig totaalbedrag bepalen
        'Let op: meervoudig kan 1 of meerdere waarden bevatten. Bv. meerdere kredieten, meerdere polissen pensioen
        sTotaalBedragMeervoudig = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)

        ' Two empty sides count as equal; one empty side gives a message such as "(leeg<>1200)".
        If sTotaalBedragEnkelvoudig <> sTotaalBedragMeervoudig Then

            sTekstCheckGelijkheid =
            "(" &
            IIf(sTotaalBedragEnkelvoudig = "", "leeg", sTotaalBedragEnkelvoudig) & "<>" &
            IIf(sTotaalBedragMeervoudig = "", "leeg", sTotaalBedragMeervoudig) &
            ")"

            bEquivalent = False

        Else
            bEquivalent = True
        End If

        Return bEquivalent

    End Function
#End Region

#Region "Checken binnen tabel"
    ''' <summary>
    ''' Returns False at the first matching row where any named column is empty after trimming, and
    ''' True otherwise, including when no row matches. sConditie is appended to the filter as is, so
    ''' it must begin with its own " AND ...".
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom1 As String, Optional sKolom2 As String = "", Optional sKolom3 As String = "", Optional sKolom4 As String = "", Optional sConditie As String = "") As Boolean

        'Indien de volgende kolommen voor een bepaald id meegegeven werden (sKolom1 en sKolom2, sKolom3 en/of sKolom4,..) niet allemaal
        'een waarde bevatten wordt er False geretourneerd

        'Bv sKolom1="Toelage Naam", sKolom2="Toelage % voor", dan kan het dat:
        'geindexeerd wel naam ingevuld is, maar niet het %

        Dim bAanwezigeWaarden As Boolean
        ' The ID is quoted as text and the period flag becomes 1 or 0 in the filter expression.
        Dim drV() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        Dim dr As DataRow
        For Each dr In drV
            ' Only String columns are trimmed, and the trimmed value is written back, so a value
            ' of spaces only counts as empty and stays empty in the table.
            If dt.Columns(sKolom1).DataType Is GetType(String) Then
                dr(sKolom1) = dr(sKolom1).ToString.Trim
            End If
            If dr(sKolom1).ToString = "" Then
                bAanwezigeWaarden = False
                Return bAanwezigeWaarden
            End If
            If sKolom2 <> "" Then
                If dt.Columns(sKolom2).DataType Is GetType(String) Then
                    dr(sKolom2) = dr(sKolom2).ToString.Trim
                End If
                If dr(sKolom2).ToString = "" Then
                    bAanwezigeWaarden = False
                    Return bAanwezigeWaarden
                End If
            End If
            If sKolom3 <> "" Then
                If dt.Columns(sKolom3).DataType Is GetType(String) Then
                    dr(sKolom3) = dr(sKolom3).ToString.Trim
                End If
                If dr(sKolom3).ToString = "" Then
                    bAanwezigeWaarden = False
                    Return bAanwezigeWaarden
                End If
            End If
            If sKolom4 <> "" Then
                If dt.Columns(sKolom4).DataType Is GetType(String) Then
                    dr(sKolom4) = dr(sKolom4).ToString.Trim
                End If
                If dr(sKolom4).ToString = "" Then
                    bAanwezigeWaarden = False
                    Return bAanwezigeWaarden
                End If
            End If
        Next
        ' Reached only when no checked column was empty.
        bAanwezigeWaarden = True

        Return bAanwezigeWaarden

    End Function

    ''' <summary>
    ''' Returns True at the first matching row with a non-empty value and False when no row matches
    ''' or all are empty. Because the loop stops there, rows after the first filled one are not
    ''' trimmed.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom As String, Optional sConditie As String = "") As Boolean

        'Als minimaal een waarde aanwezig is, wordt True geretourneerd
        Dim bAanwezigeWaarde As Boolean
        Dim drV() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        Dim dr As DataRow
        For Each dr In drV
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                dr(sKolom) = dr(sKolom).ToString.Trim
            End If
            If dr(sKolom).ToString <> "" Then
                bAanwezigeWaarde = True
                Exit For
            End If
        Next
        Return bAanwezigeWaarde

    End Function
#End Region

#Region "Algemeen"
    ''' <summary>
    ''' Sums the numeric values of one column over all rows for the ID and period; empty and
    ''' non-numeric values are skipped. Example: "100", "" and "250" count two values and return
    ''' "350". When nothing was counted it returns "" instead of "0", so callers can tell a missing
    ''' amount from zero.
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(dt As DataTable, sID As String, sKolom As String, bBetreftVorigePeriode As Boolean) As String

        'Bepaalde som uit een DataTable waarbij er minstens 1 voorkomen van een record gevonden moet zijn

        Dim sWaarde As String
        Dim dblTotaalBedrag As Double = 0
        Dim iAantal As Integer = 0
        Dim drV() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        Dim dr As DataRow
        For Each dr In drV
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                dr(sKolom) = dr(sKolom).ToString.Trim
            End If
            sWaarde = dr(sKolom).ToString
            If sWaarde <> "" Then
                If IsNumeric(sWaarde) Then
                    dblTotaalBedrag += CDbl(sWaarde)
                    iAantal += 1
                End If
            End If
        Next
        If iAantal = 0 Then
            Return ""
        Else
            ' Double.ToString uses the current culture, so the text matches a single-side value
            ' only if that is formatted the same way.
            Return dblTotaalBedrag.ToString
        End If

    End Function
#End Region

#Region "Checken individuele textbox"
    ''' <summary>
    ''' Works on the shared currentTextBox. The column name is the text box name without its first
    ''' three characters, e.g. "txtBedragVorigePeriode" gives "BedragVorigePeriode" for the default
    ''' value and, after removing "VorigePeriode", "Bedrag" for the data-type lookup, so both
    ''' periods share one data type.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(dt As DataTable, Optional grd As Grid = Nothing, Optional pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)

        Dim tb As TextBox = currentTextBox

        'Eerst (andere letters verwijderen)

        Dim sKolomTemp As String = tb.Name.Substring(3)
        ' String.Format renders a missing default value as "", so such columns never match "0" or
        ' "0,00".
        Dim sDefaultValue As String = String.Format("{0}", dt.Columns(sKolomTemp).DefaultValue)

        Dim sNieuweWaarde As String
        Dim sDataType As String

        tb.Text = tb.Text.Trim

        'Nullen toevoegen
        If sDefaultValue = "0,00" And IsNumeric(tb.Text) Then
            ' For columns whose default is "0,00", a numeric entry is rewritten with two decimals
            ' and a comma. Example: "12.5" becomes "12,5", parses under nl-NL as 12.5 and is shown
            ' as "12,50"; an entry that already has a comma is parsed unchanged.
            Dim ditbedrag As Double = 0
            Dim myCultureInfo As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("nl-NL")
            If Double.TryParse(If(tb.Text.Contains(","), tb.Text, Replace(tb.Text, ".", ",")), Globalization.NumberStyles.Any, myCultureInfo, ditbedrag) Then
                tb.Text = Replace(Format(ditbedrag, "0.00"), ".", ",")
            End If
        End If

        sNieuweWaarde = tb.Text

        sKolomTemp = sKolomTemp.Replace("VorigePeriode", "")

        'Indien geen waarde ingevuld: ok
        If sNieuweWaarde = "" Or sNieuweWaarde = sDefaultValue Then
            ' An empty entry or one equal to the default skips the type check; a recount runs only
            ' when the default is "0". Only the first given target is recounted, in the order list
            ' view, popup, grid.
            If sDefaultValue = "0" Then
                'Tellingen eventueel updaten
                If lvwOpGrid IsNot Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                ElseIf pPopup IsNot Nothing Then
                    TellingenPopups(pPopup)
                ElseIf grd IsNot Nothing Then
                    TellingenGrids(grd)
                End If
            End If
        Else
            'Datatype-check
            sDataType = PMfuncties.HaalDataTypeVanElement(sKolomTemp)

            'Als er geen dataType is: ok
            If sDataType = "" Then
                ' An element without a data type is accepted without checks.
                If sDefaultValue = "0" Then
                    'Tellingen eventueel updaten
                    If lvwOpGrid IsNot Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    ElseIf pPopup IsNot Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf grd IsNot Nothing Then
                        TellingenGrids(grd)
                    End If
                End If
            Else
                'Toepassen datatype-check
                If CheckWaardeObvDataType(sNieuweWaarde, sDataType, True) = False Then
                    'Popup open houden zolang de melding getoond wordt
                    If pPopup IsNot Nothing Then pPopup.StaysOpen = True

                    ' The element's description is shown in the message when there is one,
                    ' otherwise the column name.
                    Dim sOmschrijving = PMfuncties.HaalOmschrijvingVanElement(sKolomTemp)

                    sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & System.Environment.NewLine & System.Environment.NewLine &
                                      "Veld" & vbTab & vbTab & IIf(sOmschrijving <> "", sOmschrijving, sKolomTemp) & System.Environment.NewLine &
                                      "Waarde" & vbTab & vbTab & sNieuweWaarde & System.Environment.NewLine &
                                      "Datatype" & vbTab & vbTab & sDataType & System.Environment.NewLine &
                                      "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & System.Environment.NewLine & System.Environment.NewLine &
                                      "Wijzig dit eerst alvorens u verder gaat."

                    ' StaysOpen was set before this so the popup does not close while the message
                    ' has focus; it is reset afterwards.
                    PMmisc.Information(sTekstCheckData, Me)
                    Try
                        'Er was een probleem met kursor die telkens naar het begin van de tekst verrolde indien er een fout gebeurd.
                        tb.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New Action(Sub()
                                                                                                                    tb.Focus()
                                                                                                                End Sub))

                    Catch ex As Exception
                        'Handle te laat: komt bv voor bij toevoegen lening
                    End Try

                    If pPopup IsNot Nothing Then pPopup.StaysOpen = False
                Else
                    'Tellingen eventueel updaten
                    If lvwOpGrid IsNot Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    ElseIf pPopup IsNot Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf grd IsNot Nothing Then
                        TellingenGrids(grd)
                    End If
                End If
            End If
        End If

    End Sub
#End Region

#Region "Checken op datatypes"
    ''' <summary>
    ''' Validates a value against the row in PMfuncties.PMdtDataTypen whose ID is sDataType and
    ''' returns True when it fits; an unknown data type also returns True. Type "B" skips every
    ''' check, "A" checks letters and e-mail form, "N" checks sign, separator, range and
    ''' eleven-test, and "D" checks that the value converts to a date.
    ''' </summary>
    Private Function CheckWaardeObvDataType(sWaarde As String, sDataType As String, bHaalOmschrijvingFout As Boolean) As Boolean
        'sType: A=alfabetisch, B=boolean, D=datum, N=numeriek

        Dim bRet As Boolean = True
        Dim bTypeOK As Boolean = True

        ' Cleared so an old error description is not shown after a passing check.
        sTekstOmschrijvingDataTypeFout = ""

        Dim drDataType() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")
        If drDataType.Count <> 0 Then
            Dim dr As DataRow = drDataType.First
            Dim iLengte As Integer

            Dim sType As String = dr("Type").ToString
            Dim bLengteVerplicht As Boolean = False
            Dim bAlfabetisch As Boolean = False
            Dim sStringFormat As String
            Dim sDecimalen As String
            Dim bPositief As Boolean
            Dim bNegatief As Boolean
            Dim sMin As String
            Dim sMax As String
            Dim sDefault As String
            Dim bDigitStaatVoorPuntOfKomma As Boolean = False

            'Diverse variabelen instellen
            iLengte = CInt(dr("Lengte").ToString)

            ' Each flag is read in its own Try, so a value that cannot convert to Boolean leaves
            ' the flag False.
            Try
                bLengteVerplicht = dr("LengteVerplicht")
            Catch ex As Exception
            End Try

            bAlfabetisch = False
            Try
                bAlfabetisch = dr("Alfabetisch")
            Catch ex As Exception
            End Try

            sStringFormat = dr("StringFormat").ToString

            sDecimalen = dr("Decimalen").ToString


            bPositief = False
            Try
                bPositief = dr("Positief")
            Catch ex As Exception
            End Try

            bNegatief = False
            Try
                bNegatief = dr("Negatief")
            Catch ex As Exception
            End Try

            sMin = dr("Min").ToString

            sMax = dr("Max").ToString

            sDefault = ""


            'Checken of waarde al dan niet conform dataType, indien vereist
            Dim iMaxAantalKarakters As Integer = iLengte

            ' Decimals add a separator and the decimal digits to the allowed length; Lengte 5 with
            ' Decimalen 2 allows 8 characters, e.g. "12345,67". With LengteVerplicht the value
            ' must have exactly that length.
            If sDecimalen <> "" Then iMaxAantalKarakters += 1 + CInt(sDecimalen)

            'Als waarde groter is dan maximaal toegelaten aantal karakters:enkel wijzigen als sDataType boolean is (0-1)
            If sType <> "B" And (sWaarde.Length > iMaxAantalKarakters Or (bLengteVerplicht And Not sWaarde.Length = iMaxAantalKarakters)) Then
                bTypeOK = False
            Else
                If sType <> "B" Then
                    If sType = "A" Then
                        'String
                        If bAlfabetisch Then
                            If CheckAlfabetisch(sWaarde) = False Then bTypeOK = False
                        End If

                        'Extra check op email
                        If sDataType = "email" Then
                            ' An e-mail value must contain exactly one "@", be at least six
                            ' characters long and neither start nor end with "@".
                            If (sWaarde.Count - sWaarde.Replace("@", "").Count <> 1) Or (sWaarde.Length < 6) Or (sWaarde.Substring(0, 1) = "@") Or (sWaarde.Substring(sWaarde.Length - 1, 1) = "@") Then
                                bTypeOK = False
                            End If
                        End If

                    ElseIf sType = "N" Then
                        'Numeriek
                        If Not IsNumeric(sWaarde) Then
                            bTypeOK = False
                        Else

                            ' Positief alone rejects negatives, Negatief alone rejects positives;
                            ' both flags or neither allow any sign.
                            If (bPositief And Not bNegatief And CDbl(sWaarde) < 0) Or (Not bPositief And bNegatief And CDbl(sWaarde) > 0) Then
                                bTypeOK = False
                            End If

                            If sDecimalen = "" Then
                                ' Whole-number types reject any point or comma, and the flag lets
                                ' the error description mention it.
                                If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                    bTypeOK = False
                                    bDigitStaatVoorPuntOfKomma = True
                                Else
                                    If sMax <> "" Then
                                        ' Max and Min are compared as whole numbers here because
                                        ' the value has no separator.
                                        Dim lMax As Long = CLng(sMax)
                                        Dim lWaarde As Long = CLng(sWaarde)
                                        If lWaarde > lMax Then
                                            If sDefault <> "" Then
                                                Dim lDefault As Long = CLng(sDefault)
                                                If lWaarde < lDefault Then
                                                    bTypeOK = False
                                                End If
                                            Else
                                                bTypeOK = False
                                            End If
                                        End If
                                    End If
                                    If sMin <> "" Then
                                        Dim lMin As Long = CLng(sMin)
                                        If CLng(sWaarde) < lMin Then
                                            bTypeOK = False
                                        End If
                                    End If
                                    'Extra check op sociaal of fiscaal nummer
                                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                        ' The sociaal and fiscaal number types must also pass
                                        ' CheckElfProef with the configured length.
                                        If Not CheckElfProef(sWaarde, iLengte) Then
                                            bTypeOK = False
                                        End If
                                    End If
                                End If
                            Else
                                'Genormeerde getallen (bv:5,2964)
                                If (sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1) Then
                                    ' Types with decimals require a point or comma, so "5" fails
                                    ' and "5,0" is then range-checked.
                                    bTypeOK = False
                                Else

                                    If sMax <> "" Then
                                        Dim dMax As Double = CDbl(sMax)
                                        If CDbl(sWaarde) > dMax Then
                                            bTypeOK = False
                                        End If
                                    End If
                                    If sMin <> "" Then
                                        ' Min is compared without rounding. With Min 1, the value
                                        ' 0,6 is below the minimum and fails.
                                        Dim dMin As Double = CDbl(sMin)
                                        If CDbl(sWaarde) < dMin Then
                                            bTypeOK = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf sType = "D" Then
                        'DateTime
                        Try
                            ' Any value that Convert.ToDateTime cannot parse in the current
                            ' culture is rejected.
                            Convert.ToDateTime(sWaarde)
                        Catch ex As Exception
                            bTypeOK = False
                        End Try
                    End If
                End If
            End If

            If Not bTypeOK And bHaalOmschrijvingFout Then
                ' The error description is built only when the caller asks for it.
                HaalOmschrijvingDataTypeFout(bDigitStaatVoorPuntOfKomma, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sDefault)
            End If

            bRet = bTypeOK
        End If

        Return bRet
    End Function

    ''' <summary>
    ''' Accepts only the ASCII letters A–Z and a–z; a space, digit or accented letter fails, as in
    ''' "abc Def". An empty string returns True.
    ''' </summary>
    Public Function CheckAlfabetisch(sWaarde As String) As Boolean
        Dim bAlfabetischOK As Boolean = True
        Dim iAsc As Integer = 0

        For i As Integer = 0 To sWaarde.Length - 1
            iAsc = AscW(sWaarde.Substring(i, 1))
            If Not ((iAsc >= 65 And iAsc <= 90) Or (iAsc >= 97 And iAsc <= 122)) Then
                bAlfabetischOK = False
                Exit For
            End If
        Next

        Return bAlfabetischOK
    End Function
#End Region

End Class
End Namespace
