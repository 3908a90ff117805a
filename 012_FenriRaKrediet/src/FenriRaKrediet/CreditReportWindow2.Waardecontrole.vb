' Checks the figures and inputs of the credit report window. The table helpers filter rows on the
' ID and IsVorigePeriode columns. They trim string cells in place, so checking a table also
' changes its rows. CheckDataIndividueleTextBox reads currentTextBox, normalizes amounts, looks up
' the field's data type and passes the value to CheckWaardeObvDataType, which fills
' sTekstOmschrijvingDataTypeFout when the value fails. The box then either reports the error and
' takes focus back, or hands control to the list view, popup or grid routine. Results go out
' through the shared fields sTekstCheckGelijkheid, sTekstCheckData and
' sTekstOmschrijvingDataTypeFout as well as through return values.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Globalization

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region "Declaraties en opvulling momentele gebruiker"

#End Region


#Region "Check waardes"

#Region "Check intern verband"


    ''' <summary>
    ''' Compares one figure from the single-row table with the sum of matching rows in the multi-row
    ''' table. The previous period reads row 1 and the current period reads row 0. When a second
    ''' column is given, both cells go through AlgemeneOpTelling with fifteen empty arguments, and
    ''' its result becomes the single side. On a mismatch sTekstCheckGelijkheid records both sides,
    ''' for example Enk "250" and Meerv "" give "(250&lt;&gt;leeg)" and False.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(bBetreftVorigePeriode As Boolean, dtEnkelvoudig As DataTable, sKolomEnkelvoudig As String, dtMeervoudig As DataTable, sIdMeervoudig As String, sKolomMeervoudig As String, Optional sKolomEnkelvoudig2 As String = "") As Boolean

        ' Als alle aanwezige waardes gelijk zullen zijn aan de SO-kapitaal (in enkelvoud) is het identiek met de som van de gegevens uit de lijn (in meervoud)

        sTekstCheckGelijkheid = ""
        Dim Enk As String = ""
        Dim Meerv As String
        ' And binds tighter than Or, so this reads as (current period and at least one row) or
        ' (previous period and at least two rows). Otherwise Enk stays "".
        If Not bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 0 Or bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 1 Then
            Dim dr As DataRow = Nothing
            If bBetreftVorigePeriode Then dr = dtEnkelvoudig.Rows(1) Else dr = dtEnkelvoudig.Rows(0)
            If sKolomEnkelvoudig2 <> "" Then
                Enk = AlgemeneOpTelling(dr(sKolomEnkelvoudig).ToString, dr(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                Enk = dr(sKolomEnkelvoudig).ToString
            End If
        End If
        ' Meerv is "" when no matching row holds a numeric value, so it only equals an empty Enk
        ' in that case.
        Meerv = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)

        ' Two numeric sides are compared by amount, so a different notation still counts as equal.
        ' When there is no single row and no numeric part, both sides are empty and the check
        ' passes.
        If Enk <> Meerv AndAlso Not (IsNumeric(Enk) AndAlso IsNumeric(Meerv) AndAlso CDec(Enk) = CDec(Meerv)) Then
            ' IIf shows "leeg" in place of an empty side so the message never shows a bare "<>".
            sTekstCheckGelijkheid = "(" + IIf(Enk = "", "leeg", Enk) + "<>" + IIf(Meerv = "", "leeg", Meerv) + ")"
            CheckOpGelijkheidSamenstellendeDelen = False
        Else
            CheckOpGelijkheidSamenstellendeDelen = True
        End If
    End Function
    ''' <summary>
    ''' Returns False at the first matching row where any of the named columns (one to four) is
    ''' empty after trimming. If no row matches the filter, the loop is skipped and the result is
    ''' True. sConditie is appended to the filter as it stands, so it has to start with its own "
    ''' AND ...". A DBNull cell gives "" from ToString and so counts as empty.
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom1 As String, Optional sKolom2 As String = "", Optional sKolom3 As String = "", Optional sKolom4 As String = "", Optional sConditie As String = "") As Boolean
        'Enkel een al dan niet aanwezig zijn wordt gecontroleerd
        For Each dr As DataRow In dt.Select("ID='" & sID & "'" & " AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
            ' Only string columns are trimmed, and the trimmed text is written back into the row.
            If dt.Columns(sKolom1).DataType Is GetType(String) Then
                dr(sKolom1) = dr(sKolom1).ToString.Trim
            End If
            If dr(sKolom1).ToString = "" Then
                Return False
            End If
            If sKolom2 <> "" Then
                If dt.Columns(sKolom2).DataType Is GetType(String) Then
                    dr(sKolom2) = dr(sKolom2).ToString.Trim
                End If
                If dr(sKolom2).ToString = "" Then Return False
            End If
            If sKolom3 <> "" Then
                If dt.Columns(sKolom3).DataType Is GetType(String) Then
                    dr(sKolom3) = dr(sKolom3).ToString.Trim
                End If
                If dr(sKolom3).ToString = "" Then Return False
            End If
            If sKolom4 <> "" Then
                If dt.Columns(sKolom4).DataType Is GetType(String) Then
                    dr(sKolom4) = dr(sKolom4).ToString.Trim
                End If
                If dr(sKolom4).ToString = "" Then Return False
            End If
        Next
        CheckOpVerplichtAanwezigeWaardenInDataTable = True
    End Function
    ''' <summary>
    ''' Returns True at the first matching row whose column is not empty after trimming. It returns
    ''' False when every match is empty or when no row matches. It uses the same filter and in-place
    ''' trimming as the required-values check.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom As String, Optional sConditie As String = "") As Boolean
        For Each dr As DataRow In dt.Select("ID='" & sID & "'" & " AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                dr(sKolom) = dr(sKolom).ToString.Trim
            End If
            If dr(sKolom).ToString <> "" Then
                Return True
            End If
        Next
        CheckOpMinimaalEenAanwezigeWaardeInDataTable = False
    End Function
    ''' <summary>
    ''' Adds up the numeric cells of the matching rows as Decimal. nTeller counts only the numeric
    ''' ones, so rows that are all empty or non-numeric give "" rather than "0". For example "100",
    ''' "", "abc" and "25" give "125", while only "" and "abc" give "".
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(dt As DataTable, sID As String, sKolom As String, bBetreftVorigePeriode As Boolean) As String

        Dim TotWaarde As Decimal = 0
        Dim nTeller As Integer = 0

        For Each dr As DataRow In dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
            ' Trimming writes back into the table, as in the other helpers.
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                dr(sKolom) = dr(sKolom).ToString.Trim
            End If
            Dim sWaarde As String = dr(sKolom).ToString

            If sWaarde <> "" Then
                ' Text that is not numeric is skipped without notice and does not add to the
                ' count.
                If IsNumeric(sWaarde) Then
                    TotWaarde += CDec(sWaarde)
                    nTeller += 1
                End If
            End If
        Next

        If nTeller = 0 Then
            Return ""
        Else
            ' Decimal.ToString follows the current culture, which is also what the caller's CDec
            ' uses to compare.
            Return TotWaarde.ToString
        End If
    End Function

#End Region

#End Region
#Region "Controle data"


    ''' <summary>
    ''' Validates currentTextBox. The column name is the box name without its first three
    ''' characters; for example "txtOmzetVorigePeriode" gives "OmzetVorigePeriode" for the default
    ''' lookup and, once the suffix is removed, "Omzet" for the data-type lookup. At most one of the
    ''' list view, popup and grid routines runs, tried in that order, and only when the value is
    ''' accepted or is unchanged against a "0" default.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(dt As DataTable, Optional grd As Grid = Nothing, Optional pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)

        Dim tbHuidig As TextBox = currentTextBox
        Dim sKolom As String = tbHuidig.Name.Substring(3)
        ' String.Format turns a missing or DBNull default into "", so the comparisons below work
        ' on plain text.
        Dim sWaardeDatabankBeiStart As String = String.Format("{0}", dt.Columns(sKolom).DefaultValue)
        tbHuidig.Text = tbHuidig.Text.Trim
        ' Only columns whose default formats as "0,00" have their numeric input rewritten to two
        ' decimals with a comma.
        If sWaardeDatabankBeiStart = "0,00" And IsNumeric(tbHuidig.Text) Then
            Dim dbl As Double = 0
            Dim nlCultureInfo As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
            ' Without a comma, dots become commas before parsing as nl-NL, so "1.5" reads as 1,5.
            ' If parsing fails, the box keeps its text.
            Dim sTekst As String = tbHuidig.Text
            If sTekst.IndexOf(",") = -1 Then sTekst = Replace(sTekst, ".", ",")
            If Double.TryParse(sTekst, NumberStyles.Any, nlCultureInfo, dbl) Then
                ' Format may use the culture's separator, and the Replace makes the result use a
                ' comma either way. For example "1.234,5" keeps its dots because it has a comma,
                ' parses in nl-NL as 1234.5 and becomes "1234,50".
                tbHuidig.Text = Replace(Format(dbl, "0.00"), ".", ",")
            End If
        End If
        Dim sWaardeEffectief As String = tbHuidig.Text
        ' The period suffix is removed so that both periods of a field share one data-type
        ' definition.
        sKolom = sKolom.Replace("VorigePeriode", "")

        ' An emptied or unchanged value is not validated. Only when the default is "0" is the
        ' container routine still called.
        If sWaardeEffectief = "" Or sWaardeEffectief = sWaardeDatabankBeiStart Then
            If sWaardeDatabankBeiStart = "0" Then 'Tot september 2017 werd eventueel nog van de positieve "0" in de database bij aanvang naar "" in de textbox (= lege string) geconverteerd, omdat ze in gegevensgroepen (LvwOpGrid) eventueel ook uitgewist kon worden
                ' Exit Sub after each call makes sure that only the first container present is
                ' handled.
                If Not lvwOpGrid Is Nothing Then TellingenListViewsOpGrid(lvwOpGrid) : Exit Sub
                If Not pPopup Is Nothing Then TellingenPopups(pPopup) : Exit Sub
                If Not grd Is Nothing Then TellingenGrids(grd) : Exit Sub
            End If
        Else
            ' When no data type is known for the element, the value is accepted unchecked, with
            ' the same "0" rule for calling a container routine.
            Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sKolom)
            If sDataType = "" Then
                If sWaardeDatabankBeiStart = "0" Then 'Tot september 2017 werd eventueel nog van de positieve "0" in de database bij aanvang naar "" in de textbox (= lege string) geconverteerd, omdat ze in gegevensgroepen (LvwOpGrid) eventueel ook uitgewist kon worden
                    If Not lvwOpGrid Is Nothing Then TellingenListViewsOpGrid(lvwOpGrid) : Exit Sub
                    If Not pPopup Is Nothing Then TellingenPopups(pPopup) : Exit Sub
                    If Not grd Is Nothing Then TellingenGrids(grd) : Exit Sub
                End If
            Else
                ' The True argument makes the check fill sTekstOmschrijvingDataTypeFout, which the
                ' message below uses.
                If Not CheckWaardeObvDataType(sWaardeEffectief, sDataType, True) Then
                    ' StaysOpen is set to True while the message is shown, so the popup does not
                    ' close when focus leaves it. It is set back to False afterwards.
                    If Not pPopup Is Nothing Then pPopup.StaysOpen = True
                    Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sKolom)
                    sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine &
                                            "Veld" & vbTab & vbTab & IIf(sOmschrijving <> "", sOmschrijving, sKolom) & Environment.NewLine &
                                            "Waarde" & vbTab & vbTab & sWaardeEffectief & Environment.NewLine &
                                            "Datatype" & vbTab & vbTab & sDataType & Environment.NewLine &
                                             "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine & Environment.NewLine &
                                             "Wijzig dit eerst alvorens u verder gaat."
                    PMmisc.Information(sTekstCheckData, Me)
                    Try
                        ' Focus is queued at Input priority so it is applied after the message box
                        ' closes. Any failure to queue it is ignored.
                        tbHuidig.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New Action(Sub() Keyboard.Focus(tbHuidig)))
                    Catch ex As Exception
                    End Try
                    If Not pPopup Is Nothing Then pPopup.StaysOpen = False
                Else
                    If Not lvwOpGrid Is Nothing Then TellingenListViewsOpGrid(lvwOpGrid) : Exit Sub
                    If Not pPopup Is Nothing Then TellingenPopups(pPopup) : Exit Sub
                    If Not grd Is Nothing Then TellingenGrids(grd) : Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up sDataType by ID in PMfuncties.PMdtDataTypen. An unknown type returns True. Flags
    ''' read inside Try blocks stay False when the column is missing or cannot be read as a Boolean.
    ''' The allowed length is Lengte, plus one separator and Decimalen when decimals are set; for
    ''' example Lengte 9 and Decimalen 2 allow 12 characters. Type "B" skips every check.
    ''' </summary>
    Private Function CheckWaardeObvDataType(sWaarde As String, sDataType As String, bHaalOmschrijvingFout As Boolean) As Boolean
        Dim bGeldig As Boolean = True
        Dim bGeldigeWaarde As Boolean = True
        sTekstOmschrijvingDataTypeFout = ""
        Dim dr() As DataRow
        dr = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")
        If dr.Count <> 0 Then
            Dim drDataType = dr.First
            Dim sType As String = drDataType("Type").ToString
            Dim iLengte As Integer = CInt(drDataType("Lengte").ToString)
            Dim bLengteVerplicht As Boolean = False
            Try
                bLengteVerplicht = drDataType("LengteVerplicht")
            Catch ex As Exception
            End Try
            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = drDataType("Alfabetisch")
            Catch ex As Exception
            End Try
            Dim sStringFormat As String = drDataType("StringFormat").ToString
            Dim sDecimalen As String = drDataType("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try
                bPositief = drDataType("Positief")
            Catch ex As Exception
            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = drDataType("Negatief")
            Catch ex As Exception
            End Try
            Dim sMin As String = drDataType("Min").ToString
            Dim sMax As String = drDataType("Max").ToString
            Dim sMinNietBeschouwen As String = ""
            Dim bIsDecimalenOnterecht As Boolean = False
            Dim iVolledigeLengte As Integer
            iVolledigeLengte = iLengte
            If sDecimalen <> "" Then iVolledigeLengte = iVolledigeLengte + 1 + CInt(sDecimalen)
            ' This reads as: not "B" and (too long, or length required and not exactly the full
            ' length).
            If sType <> "B" And (sWaarde.Length > iVolledigeLengte Or bLengteVerplicht And sWaarde.Length <> iVolledigeLengte) Then
                bGeldigeWaarde = False
            ElseIf sType <> "B" Then

                If sType = "A" Then
                    If bAlfabetisch Then
                        If Not CheckAlfabetisch(sWaarde) Then
                            bGeldigeWaarde = False
                        End If
                    End If
                    If sDataType = "email" Then
                        If sWaarde.Count - sWaarde.Replace("@", "").Count <> 1 Or sWaarde.Length < 6 Or sWaarde.Substring(0, 1) = "@" Or sWaarde.Substring(sWaarde.Length - 1, 1) = "@" Then
                            bGeldigeWaarde = False
                        End If
                    End If
                ElseIf sType = "N" Then
                    If Not IsNumeric(sWaarde) Then
                        bGeldigeWaarde = False
                    Else
                        ' Positief alone rejects negatives and Negatief alone rejects positives.
                        ' With both or neither set, either sign passes, and zero always passes.
                        If bPositief And Not bNegatief And CDbl(sWaarde) < 0 Or Not bPositief And bNegatief And CDbl(sWaarde) > 0 Then
                            bGeldigeWaarde = False
                        End If
                        ' A type without decimals rejects any separator. It marks
                        ' bIsDecimalenOnterecht so the error text can say why, and compares Min
                        ' and Max as Long.
                        If sDecimalen = "" Then
                            If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                bGeldigeWaarde = False
                                bIsDecimalenOnterecht = True
                            Else
                                If sMax <> "" Then
                                    Dim lMax As Long = CLng(sMax)
                                    Dim lWaarde As Long = CLng(sWaarde)
                                    If lWaarde > lMax Then
                                        If sMinNietBeschouwen <> "" Then
                                            Dim lMinNietBeschouwen As Long = CLng(sMinNietBeschouwen)
                                            If lWaarde < lMinNietBeschouwen Then
                                                bGeldigeWaarde = False
                                            End If
                                        Else
                                            bGeldigeWaarde = False
                                        End If
                                    End If
                                End If
                                If sMin <> "" Then
                                    Dim lMin As Long = CLng(sMin)
                                    If CLng(sWaarde) < lMin Then bGeldigeWaarde = False
                                End If
                                ' These two data types also go through CheckElfProef, with the
                                ' base length rather than the full length.
                                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                    If Not CheckElfProef(sWaarde, iLengte) Then
                                        bGeldigeWaarde = False
                                    End If
                                End If
                            End If
                        Else
                            ' A type with decimals needs a separator, so "100" fails where
                            ' "100,00" passes. Min and Max are then compared as Double in the
                            ' current culture.
                            If sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1 Then
                                bGeldigeWaarde = False
                            Else
                                If sMax <> "" Then
                                    Dim dblMax As Double = CDbl(sMax)
                                    Dim dblWaarde As Double = CDbl(sWaarde)
                                    If dblWaarde > dblMax Then
                                        bGeldigeWaarde = False
                                    End If
                                End If
                                If sMin <> "" Then
                                    ' Both sides are compared with their decimals.
                                    Dim dblMin As Double = CDbl(sMin)
                                    Dim dblWaarde As Double = CDbl(sWaarde)
                                    If dblWaarde < dblMin Then
                                        bGeldigeWaarde = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf sType = "D" Then
                    ' A date passes when Convert.ToDateTime can parse it in the current culture.
                    Try
                        Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        bGeldigeWaarde = False
                    End Try
                End If
            End If
            ' The error text is built only for a failed value and only when the caller asks for
            ' it. It receives every setting read from the row.
            If Not bGeldigeWaarde And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bIsDecimalenOnterecht, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMinNietBeschouwen)
            End If
            bGeldig = bGeldigeWaarde
        End If
        CheckWaardeObvDataType = bGeldig
    End Function
#Region "check datatype alfabetisch"
    ''' <summary>
    ''' Accepts only the ASCII letters A to Z and a to z, so "Jansen" passes while "Jan sen", digits
    ''' and accented letters fail. An empty string returns True because the loop never runs.
    ''' </summary>
    Function CheckAlfabetisch(sWaarde As String) As Boolean
        CheckAlfabetisch = True
        Dim iCharCode As Integer = 0

        For i As Integer = 0 To sWaarde.Length - 1 Step 1
            ' AscW gives the UTF-16 code, which is compared against the ranges for "A"–"Z" (65–90)
            ' and "a"–"z" (97–122).
            iCharCode = AscW(sWaarde.Substring(i, 1))
            If Not (iCharCode >= Asc("A") And iCharCode <= Asc("Z")) And Not (iCharCode >= Asc("a") And iCharCode <= Asc("z")) Then
                Return False
            End If
        Next
    End Function
#End Region


#End Region

End Class
End Namespace
