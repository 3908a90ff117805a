' Validates values entered in the window's text boxes and in its data tables. It checks that
' detail rows add up to a header amount, that required columns are filled, and that a text fits a
' data type described by a row of PMfuncties.PMdtDataTypen. Row filters select on an ID column and
' an IsVorigePeriode flag, so each check runs separately for the current period and the previous
' period. CheckDataIndividueleTextBox works on the currentTextBox field, validates it through
' CheckWaardeObvDataType, and then hands over to a recount routine for the list view, popup or
' grid it was given. Error texts are left in the fields sTekstCheckGelijkheid, sTekstCheckData and
' sTekstOmschrijvingDataTypeFout, where callers can read them.
Imports System.Data
Imports System.Security.Permissions
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports BRANODEX
Imports BRANODEX.CS.Miscelaneous
Imports BRANODEX.Miscelaneous
Imports System.Globalization
Imports FenriRaKrediet

Namespace FenriRaKrediet

Partial Public Class BalanceSheetNotesWindow
    Inherits Window

    ''' <summary>
    ''' Both CheckDataIndividueleTextBox and CheckWaardeObvDataType dereference this field, so it
    ''' must be assigned before either of them runs.
    ''' </summary>
    Private PMfuncties As clsFuncties

    ''' <summary>
    ''' CheckDataIndividueleTextBox reads the box from here instead of taking it as a parameter, so
    ''' this field must be set before each call.
    ''' </summary>
    Private currentTextBox As TextBox

    ''' <summary>
    ''' Returns True when the header amount and the sum of the detail rows are equal as text. The
    ''' header comes from row 0 of dtEnkelvoudig for the current period and from row 1 for the
    ''' previous period. When a second column is given, the two header columns are first combined
    ''' through AlgemeneOpTelling. A missing header and an empty detail sum are both "", so they
    ''' count as equal.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(bBetreftVorigePeriode As Boolean, dtEnkelvoudig As DataTable, sKolomEnkelvoudig As String,
                                                           dtMeervoudig As DataTable, sIdMeervoudig As String, sKolomMeervoudig As String, Optional sKolomEnkelvoudig2 As String = "") As Boolean

        ' Cleared first, so mismatch text from an earlier call does not remain after a check that
        ' passes.
        sTekstCheckGelijkheid = ""

        Dim bResult As Boolean
        Dim sTotaalHeader = ""
        Dim sTotaalDetail = ""

        ' And binds tighter than Or, so this reads as (current period with at least one row) or
        ' (previous period with at least two rows). With fewer rows the header stays "".
        If bBetreftVorigePeriode = False And dtEnkelvoudig.Rows.Count > 0 Or bBetreftVorigePeriode = True And dtEnkelvoudig.Rows.Count > 1 Then
            Dim drEnkelvoudig As DataRow = Nothing
            If bBetreftVorigePeriode Then
                drEnkelvoudig = dtEnkelvoudig.Rows(1)
            Else
                drEnkelvoudig = dtEnkelvoudig.Rows(0)
            End If
            If sKolomEnkelvoudig2 <> "" Then
                sTotaalHeader = AlgemeneOpTelling(drEnkelvoudig(sKolomEnkelvoudig).ToString, drEnkelvoudig(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                sTotaalHeader = drEnkelvoudig(sKolomEnkelvoudig).ToString
            End If
        End If

        sTotaalDetail = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)

        ' The comparison is on text, so the header must be written the way Double.ToString writes
        ' the sum. For example, detail values 100 and 50 give "150", which matches a header of
        ' "150".
        If sTotaalHeader <> sTotaalDetail Then
            ' For example, a header of 150 with no numeric details gives "(150<>leeg)".
            sTekstCheckGelijkheid = "(" & IIf(sTotaalHeader = "", "leeg", sTotaalHeader) & "<>" & IIf(sTotaalDetail = "", "leeg", sTotaalDetail) & ")"
            bResult = False
        Else
            bResult = True
        End If

        Return bResult

    End Function

    ''' <summary>
    ''' Returns False at the first selected row that has an empty value in any of up to four named
    ''' columns. It returns True otherwise, and also when no row matches. sConditie is appended to
    ''' the filter as it stands, so it must begin with its own " AND ".
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom1 As String, Optional sKolom2 As String = "",
                                                                 Optional sKolom3 As String = "", Optional sKolom4 As String = "", Optional sConditie As String = "") As Boolean

        Dim bResult As Boolean

        Dim drrRows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each dr As DataRow In drrRows
            ' String cells are trimmed in the table itself, so a cell holding only spaces becomes
            ' "" and counts as missing.
            If dt.Columns(sKolom1).DataType Is GetType(String) Then
                dr(sKolom1) = dr(sKolom1).ToString.Trim
            End If
            If dr(sKolom1).ToString = "" Then
                bResult = False
                ' Jumps past the success assignment, so no further rows or columns are checked or
                ' trimmed.
                GoTo EindeFunctie
            End If
            If sKolom2 <> "" Then
                If dt.Columns(sKolom2).DataType Is GetType(String) Then
                    dr(sKolom2) = dr(sKolom2).ToString.Trim
                End If
                If dr(sKolom2).ToString = "" Then
                    bResult = False
                    GoTo EindeFunctie
                End If
            End If
            If sKolom3 <> "" Then
                If dt.Columns(sKolom3).DataType Is GetType(String) Then
                    dr(sKolom3) = dr(sKolom3).ToString.Trim
                End If
                If dr(sKolom3).ToString = "" Then
                    bResult = False
                    GoTo EindeFunctie
                End If
            End If
            If sKolom4 <> "" Then
                If dt.Columns(sKolom4).DataType Is GetType(String) Then
                    dr(sKolom4) = dr(sKolom4).ToString.Trim
                End If
                If dr(sKolom4).ToString = "" Then
                    bResult = False
                    GoTo EindeFunctie
                End If
            End If
        Next

        ' Reached only when every selected row had all the requested columns filled.
        bResult = True

EindeFunctie:
        Return bResult

    End Function

    ''' <summary>
    ''' Returns True as soon as one selected row has a non-empty value in sKolom, and False when no
    ''' row matches. String cells are trimmed in place as they are visited, so rows after the first
    ''' hit stay untrimmed.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom As String, Optional sConditie As String = "") As Boolean

        Dim bResult As Boolean

        Dim drrRows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each dr As DataRow In drrRows
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                dr(sKolom) = dr(sKolom).ToString.Trim
            End If
            If dr(sKolom).ToString <> "" Then
                bResult = True
                GoTo EindeFunctie
            End If
        Next

        bResult = False

EindeFunctie:
        Return bResult

    End Function

    ''' <summary>
    ''' Sums the numeric values of sKolom over the rows for this ID and period, skipping empty and
    ''' non-numeric cells. For example, cells "10", "20" and "x" give "30".
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(dt As DataTable, sID As String, sKolom As String, bBetreftVorigePeriode As Boolean) As String

        Dim sTotaal As String
        Dim dTotaalReken As Double = 0
        Dim iAantalWaarden = 0

        Dim drrRows() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        For Each dr As DataRow In drrRows
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                dr(sKolom) = dr(sKolom).ToString.Trim
            End If
            Dim sBedrag As String = dr(sKolom).ToString
            If sBedrag <> "" Then
                If IsNumeric(sBedrag) Then
                    ' The string is converted implicitly to Double, so the current culture's
                    ' decimal separator applies, just as it does for IsNumeric.
                    dTotaalReken += sBedrag
                    iAantalWaarden += 1
                End If
            End If
        Next

        ' Keeps "no amounts" apart from a sum of zero: values that cancel out give "0", while no
        ' numeric values at all give "".
        If iAantalWaarden = 0 Then
            sTotaal = ""
        Else
            sTotaal = dTotaalReken.ToString
        End If

        Return sTotaal

    End Function

    ''' <summary>
    ''' Validates currentTextBox against the column of dt that carries its name. When the input is
    ''' accepted, exactly one recount runs, with the list view taking precedence over the popup and
    ''' the popup over the grid.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(dt As DataTable, Optional grd As Grid = Nothing, Optional pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)

        Dim txt = currentTextBox
        ' Drops a three-character prefix, so a box named "txtBedrag" maps to column "Bedrag".
        Dim sTextBoxName = txt.Name.Substring(3)
        ' The column's DefaultValue serves as the earlier value, and a missing default formats as
        ' "".
        Dim sValueVroeger As String = String.Format("{0}", dt.Columns(sTextBoxName).DefaultValue)

        ' The trimmed text is written back, so the user sees the same value that gets validated.
        txt.Text = txt.Text.Trim

        ' Only columns whose default is "0,00" get amount formatting, so "12" typed there becomes
        ' "12,00".
        If sValueVroeger = "0,00" And IsNumeric(txt.Text) Then
            'VOORAL DEZE IF TOEGEVOEGD OM PROBLEMEN TE VERMIJDEN MET DE DTB SERVER CULTUREINFO
            Dim dVal As Double = 0.0
            Dim frmt As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
            ' When the text has no comma, dots become commas before parsing as nl-NL, so "1.5" is
            ' read as 1,5 and shown as "1,50". Text that does not parse is kept.
            If Double.TryParse(If(txt.Text.Contains(","), txt.Text, Replace(txt.Text, ".", ",")), NumberStyles.Any, frmt, dVal) Then
                ' The "0.00" format always yields two decimals without grouping, and any dot
                ' becomes a comma, so 1234.5 is shown as "1234,50".
                txt.Text = Replace(Format(dVal, "0.00"), ".", ",")
            End If
        End If

        ' Captured after formatting, so an amount typed as "0" in a "0,00" column equals the
        ' default and skips the type check.
        Dim sValueNieuw As String = txt.Text

        ' Removed only after the column lookup, so a previous-period box such as
        ' "BedragVorigePeriode" uses the element definition of "Bedrag".
        sTextBoxName = sTextBoxName.Replace("VorigePeriode", "")

        ' Empty or unchanged input is not type-checked, and only a default of exactly "0" triggers
        ' a recount, so a "0,00" default does not.
        If sValueNieuw = "" Or sValueNieuw = sValueVroeger Then
            If sValueVroeger = "0" Then
                'dit mag enkel voor bedragen waar initieel "0" in staat. Bij teksten bv. is een defaultvalue = 0 niet logisch.
                If Not lvwOpGrid Is Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                    Exit Sub
                End If
                If Not pPopup Is Nothing Then
                    TellingenPopups(pPopup)
                    Exit Sub
                End If
                If Not grd Is Nothing Then
                    TellingenGrids(grd)
                    Exit Sub
                End If
            End If
        Else
            ' An element without a data type is not validated; a recount still runs when its
            ' default is "0".
            Dim sDataTypeNaam = PMfuncties.HaalDataTypeVanElement(sTextBoxName)
            If sDataTypeNaam = "" Then
                If sValueVroeger = "0" Then
                    If Not lvwOpGrid Is Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                        Exit Sub
                    End If
                    If Not pPopup Is Nothing Then
                        TellingenPopups(pPopup)
                        Exit Sub
                    End If
                    If Not grd Is Nothing Then
                        TellingenGrids(grd)
                    End If
                End If
            Else
                ' Passing True fills sTekstOmschrijvingDataTypeFout, which the message below
                ' includes.
                If CheckWaardeObvDataType(sValueNieuw, sDataTypeNaam, True) = False Then
                    If Not pPopup Is Nothing Then
                        ' Keeps the popup open while the message box has focus, and it is released
                        ' again after the message.
                        pPopup.StaysOpen = True
                    End If
                    Dim sVeldOmschrijving = PMfuncties.HaalOmschrijvingVanElement(sTextBoxName)
                    sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine _
                                    & "Veld" & Chr(9) & Chr(9) & IIf(sVeldOmschrijving <> "", sVeldOmschrijving, sTextBoxName) & Environment.NewLine _
                                    & "Waarde" & Chr(9) & Chr(9) & sValueNieuw & Environment.NewLine _
                                    & "Datatype" & Chr(9) & Chr(9) & sDataTypeNaam & Environment.NewLine _
                                    & "Omschrijving" & Chr(9) & sTekstOmschrijvingDataTypeFout & Environment.NewLine & Environment.NewLine _
                                    & "Wijzig dit eerst alvorens u verder gaat."
                    PMmisc.Information(sTekstCheckData, Me)
                    Try
                        ' Queued on the dispatcher at Input priority instead of being called
                        ' directly, so focus returns to the rejected box after the current event
                        ' handling ends.
                        txt.Dispatcher.BeginInvoke(DispatcherPriority.Input, New Action(Sub() txt.Focus()))
                    Catch ex As Exception
                        'dan wordt de focus gewoon niet uitgevoerd
                    End Try
                    If Not pPopup Is Nothing Then
                        pPopup.StaysOpen = False
                    End If
                Else
                    If Not lvwOpGrid Is Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                        Exit Sub
                    End If
                    If Not pPopup Is Nothing Then
                        TellingenPopups(pPopup)
                        Exit Sub
                    End If
                    If Not grd Is Nothing Then
                        TellingenGrids(grd)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the data type ID is not found. Otherwise the row's Type decides the
    ''' checks: "B" skips them all, "A" is text, "N" is numeric and "D" is a date.
    ''' </summary>
    Private Function CheckWaardeObvDataType(sWaarde As String, sDataType As String, bHaalOmschrijvingFout As Boolean) As Boolean

        Dim bResult As Boolean = True

        Dim bDataTypeVoldoet As Boolean = True
        sTekstOmschrijvingDataTypeFout = ""

        Dim drrData() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")

        If drrData.Count <> 0 Then
            Dim drData As DataRow = drrData.First
            Dim sType As String = drData("Type").ToString
            ' Lengte is converted implicitly from text to Integer, so this row must hold a whole
            ' number.
            Dim iLengte As Integer = drData("Lengte").ToString
            Dim bLengteVerplicht As Boolean = False
            ' A flag that cannot be converted, such as DBNull, stays False; the same holds for the
            ' flags below.
            Try
                bLengteVerplicht = CBool(drData("LengteVerplicht"))
            Catch ex As Exception

            End Try
            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = CBool(drData("Alfabetisch"))
            Catch ex As Exception

            End Try
            Dim sStringFormat As String = drData("StringFormat").ToString
            Dim sDecimalen As String = drData("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try
                bPositief = CBool(drData("Positief"))
            Catch ex As Exception

            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = CBool(drData("Negatief"))
            Catch ex As Exception

            End Try
            Dim sMin As String = drData("Min").ToString
            Dim sMax As String = drData("Max").ToString
            Dim sEntiteit As String = ""
            Dim bGebeurVoorCommaCheck As Boolean = False

            Dim iMaxTotaalLengte As Integer
            ' The maximum length includes the separator and the decimals: Lengte 5 with Decimalen
            ' 2 allows 8 characters, as in "12345,67".
            iMaxTotaalLengte = iLengte
            If sDecimalen <> "" Then
                iMaxTotaalLengte += 1 + CType(sDecimalen, Integer)
            End If

            ' This length rule applies to every type except "B". With LengteVerplicht set, the
            ' length must be exact.
            If sType <> "B" And (sWaarde.Length > iMaxTotaalLengte Or (bLengteVerplicht And sWaarde.Length <> iMaxTotaalLengte)) Then
                bDataTypeVoldoet = False
            ElseIf sType <> "B" Then
                If sType = "A" Then
                    If bAlfabetisch Then
                        If Not CheckAlfabetisch(sWaarde) Then
                            bDataTypeVoldoet = False
                        End If
                    End If
                    If sDataType = "email" Then
                        ' An email must contain exactly one "@", be at least 6 characters long,
                        ' and not start or end with "@", so "ab@cde" passes.
                        If sWaarde.Count - sWaarde.Replace("@", "").Count <> 1 Or sWaarde.Length < 6 Or sWaarde.Substring(0, 1) = "@" Or sWaarde.Substring(sWaarde.Length - 1, 1) = "@" Then
                            bDataTypeVoldoet = False
                        End If

                    End If
                ElseIf sType = "N" Then
                    If Not IsNumeric(sWaarde) Then
                        bDataTypeVoldoet = False
                    Else
                        ' A positive-only type rejects negative values and a negative-only type
                        ' rejects positive ones; with both flags or neither, either sign passes.
                        ' Zero passes in every case.
                        If (bPositief And Not bNegatief And sWaarde < 0) Or (Not bPositief And bNegatief And sWaarde > 0) Then
                            bDataTypeVoldoet = False
                        End If

                        ' Without Decimalen the value must be a whole number. Any separator fails
                        ' it, and bGebeurVoorCommaCheck records why for the description.
                        If sDecimalen = "" Then
                            If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                bDataTypeVoldoet = False
                                bGebeurVoorCommaCheck = True
                            Else
                                ' Max and Min are compared as Long here, so the value must fit the
                                ' Long range.
                                If sMax <> "" Then
                                    Dim lMaximum As Long = sMax
                                    Dim lHuidigewaarde As Long = sWaarde
                                    If lHuidigewaarde > lMaximum Then
                                        If sEntiteit <> "" Then
                                            Dim lMinimum As Long = sEntiteit
                                            If lHuidigewaarde < lMinimum Then
                                                bDataTypeVoldoet = False
                                            End If
                                        Else
                                            bDataTypeVoldoet = False
                                        End If
                                    End If
                                End If
                                If sMin <> "" Then
                                    Dim lMinimum As Long = sMin
                                    If CLng(sWaarde) < lMinimum Then
                                        bDataTypeVoldoet = False
                                    End If
                                End If
                                ' These two data type IDs also need CheckElfProef to pass for the
                                ' row's Lengte.
                                If sDataType = "SoFinr" Or (sDataType = "vpbnr") Then
                                    If Not CheckElfProef(sWaarde, iLengte) Then
                                        bDataTypeVoldoet = False
                                    End If
                                End If
                            End If
                        Else
                            ' With Decimalen set, a separator is required, so "12" fails while
                            ' "12,5" passes.
                            If sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1 Then
                                bDataTypeVoldoet = False
                            Else
                                If sMax <> "" Then
                                    Dim dMaximum As Double = sMax
                                    If sWaarde > dMaximum Then
                                        bDataTypeVoldoet = False
                                    End If
                                End If
                                If sMin <> "" Then
                                    ' Both sides are compared as decimal numbers, so with a
                                    ' minimum of 10 the value 9,6 fails.
                                    Dim dMinimum As Double = CDbl(sMin)
                                    If CDbl(sWaarde) < dMinimum Then
                                        bDataTypeVoldoet = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf sType = "D" Then
                    Try
                        ' Any text that Convert.ToDateTime accepts under the current culture
                        ' passes as a date.
                        Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        bDataTypeVoldoet = False
                    End Try
                End If
            End If

            ' The description is built only for a failure, and only when the caller asks for it.
            If bDataTypeVoldoet = False And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bGebeurVoorCommaCheck, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sEntiteit)
            End If

            bResult = bDataTypeVoldoet

        End If

        Return bResult

    End Function

    ''' <summary>
    ''' Returns True only when every character is an ASCII letter from A to Z or from a to z. An
    ''' empty string passes, while digits, spaces and accented letters fail.
    ''' </summary>
    Public Function CheckAlfabetisch(sWaarde As String) As Boolean

        Dim bResult As Boolean = True
        Dim iAscii As Integer = 0
        For l = 0 To sWaarde.Length - 1
            iAscii = AscW(sWaarde.Substring(l, 1))
            If Not ((iAscii >= 65 And iAscii <= 90) Or (iAscii >= 97 And iAscii <= 122)) Then
                bResult = False
                Exit For
            End If
        Next

        Return bResult

    End Function

End Class

End Namespace
