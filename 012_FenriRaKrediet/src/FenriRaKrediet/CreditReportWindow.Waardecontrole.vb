' Validates the values in the DataTables behind the credit report window. It checks that required
' cells are filled, that a single total matches the sum of its detail lines, and that a text box
' entry fits its data-type rules from PMfuncties.PMdtDataTypen. The table checks select rows by ID
' and IsVorigePeriode, so the current and the previous period are checked apart, and they trim
' string cells in place by writing the trimmed text back into the table.
' CheckDataIndividueleTextBox works on the shared currentTextBox field, validates through
' CheckWaardeObvDataType and, once the value is accepted, calls a Tellingen routine for the
' ListView, popup or grid it was given. Failure details are left in sTekstCheckGelijkheid,
' sTekstOmschrijvingDataTypeFout and sTekstCheckData.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports Microsoft.VisualBasic.FileIO
Imports BRANODEX.CompositeControls

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Datatable aanvullen volgens opmaakbestand"
#Region "Controles waarden in datatable"
    ''' <summary>
    ''' Compares a value from a single-line table with the sum of the matching lines in a detail
    ''' table. When sKolomEnkelvoudig2 is given, both columns of the single row are first passed
    ''' together to AlgemeneOpTelling. The comparison is on strings, not numbers, so both sides must
    ''' be written the same way. On a mismatch sTekstCheckGelijkheid receives both values, for
    ''' example "(1500&lt;&gt;1450)", or "(leeg&lt;&gt;1450)" when the single value is empty.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(bBetreftVorigePeriode As Boolean, dtEnkelvoudig As DataTable, sKolomEnkelvoudig As String, dtMeervoudig As DataTable, sIdMeervoudig As String, sKolomMeervoudig As String, Optional sKolomEnkelvoudig2 As String = "") As Boolean
        ' Cleared first so that a passing check leaves no text from an earlier call.
        sTekstCheckGelijkheid = ""
        Dim sWaardeEnkelvoudig As String = ""
        ' The current period is read from row 0 and the previous period from row 1, so the
        ' previous period needs at least two rows. With too few rows the single value stays empty
        ' and only matches when no detail line holds a number.
        If (bBetreftVorigePeriode = False And dtEnkelvoudig.Rows.Count > 0) Or (bBetreftVorigePeriode And dtEnkelvoudig.Rows.Count > 1) Then
            Dim row As DataRow = Nothing

            If bBetreftVorigePeriode Then
                row = dtEnkelvoudig.Rows(1)
            Else
                row = dtEnkelvoudig.Rows(0)
            End If

            If sKolomEnkelvoudig2 <> "" Then
                sWaardeEnkelvoudig = AlgemeneOpTelling(row.Item(sKolomEnkelvoudig).ToString, row.Item(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Else
                sWaardeEnkelvoudig = row.Item(sKolomEnkelvoudig).ToString
            End If
        End If

        Dim sWaardeMeervoudig As String = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig, bBetreftVorigePeriode)
        If sWaardeEnkelvoudig <> sWaardeMeervoudig Then
            sTekstCheckGelijkheid = "(" + IIf(sWaardeEnkelvoudig = "", "leeg", sWaardeEnkelvoudig) + "<>" + IIf(sWaardeMeervoudig = "", "leeg", sWaardeMeervoudig) + ")"
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns False at the first matching row where any named column is empty after trimming. It
    ''' returns True otherwise, also when no row matches at all. Optional columns left at "" are
    ''' skipped. sConditie is appended right after the period filter, so it must carry its own
    ''' operator, such as " AND ...".
    ''' </summary>
    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom1 As String, Optional sKolom2 As String = "", Optional sKolom3 As String = "", Optional sKolom4 As String = "", Optional sConditie As String = "") As Boolean
        Dim rows As DataRow() = dt.Select("ID='" + sID + "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each row As DataRow In rows
            ' The trimmed text is written back into the row, so the table itself changes, and a
            ' cell holding only spaces counts as empty.
            If dt.Columns(sKolom1).DataType Is GetType(String) Then
                row.Item(sKolom1) = row.Item(sKolom1).ToString.Trim
            End If

            If row.Item(sKolom1).ToString = "" Then
                Return False
            End If
            If sKolom2 <> "" Then
                If dt.Columns(sKolom2).DataType Is GetType(String) Then
                    row.Item(sKolom2) = row.Item(sKolom2).ToString.Trim
                End If

                If row.Item(sKolom2).ToString = "" Then
                    Return False
                End If
            End If
            If sKolom3 <> "" Then
                If dt.Columns(sKolom3).DataType Is GetType(String) Then
                    row.Item(sKolom3) = row.Item(sKolom3).ToString.Trim
                End If

                If row.Item(sKolom3).ToString = "" Then
                    Return False
                End If
            End If
            If sKolom4 <> "" Then
                If dt.Columns(sKolom4).DataType Is GetType(String) Then
                    row.Item(sKolom4) = row.Item(sKolom4).ToString.Trim
                End If

                If row.Item(sKolom4).ToString = "" Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' Returns True as soon as one matching row has a non-empty value in sKolom. It returns False
    ''' when every matching value is empty or no row matches. sConditie is appended in the same way
    ''' as in CheckOpVerplichtAanwezigeWaardenInDataTable.
    ''' </summary>
    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(bBetreftVorigePeriode As Boolean, dt As DataTable, sID As String, sKolom As String, Optional sConditie As String = "") As Boolean
        Dim rows As DataRow() = dt.Select("ID='" + sID + "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sConditie)
        For Each row As DataRow In rows
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                row.Item(sKolom) = row.Item(sKolom).ToString.Trim
            End If

            If row.Item(sKolom).ToString <> "" Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Sums the numeric cells of sKolom over the rows for sID and the chosen period, skipping empty
    ''' and non-numeric cells. It returns "" when no line held a number, so an empty result differs
    ''' from zero: lines "0" and "" give "0", while two empty lines give "". Otherwise the sum comes
    ''' from Double.ToString, so lines "10" and "5" give "15".
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String, bBetreftVorigePeriode As Boolean) As String
        Dim dTotaal As Double = 0
        Dim iAantalLijnenMetWaarde As Integer = 0

        Dim rows As DataRow() = dt.Select("ID='" + sID + "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
        For Each row As DataRow In rows
            If dt.Columns(sKolom).DataType Is GetType(String) Then
                row.Item(sKolom) = row.Item(sKolom).ToString.Trim
            End If
            Dim sWaardeKolom As String = row.Item(sKolom).ToString
            If sWaardeKolom <> "" Then
                If IsNumeric(sWaardeKolom) Then
                    ' The string is converted implicitly to Double under the current culture, the
                    ' same culture IsNumeric used just before.
                    dTotaal += sWaardeKolom
                    iAantalLijnenMetWaarde += 1
                End If
            End If
        Next

        If iAantalLijnenMetWaarde = 0 Then
            Return ""
        Else
            Return dTotaal.ToString
        End If
    End Function
#End Region

#Region "Controles geldigheid waarden in datatable"
    ''' <summary>
    ''' Validates the text box held in currentTextBox, so that field must be set before the call.
    ''' The column name is the box name without its first three characters, and that column's
    ''' DefaultValue serves as the screen's initial value. When several containers are passed, only
    ''' one gets its totals refreshed, chosen in the order ListView, popup, grid.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(dt As DataTable, Optional grd As Grid = Nothing, Optional pPopup As Popup = Nothing, Optional lvwOpGrid As ListView = Nothing)
        Dim sElement As String = ""
        Dim sWaarde As String = ""
        Dim tb As TextBox = currentTextBox
        sElement = tb.Name.Substring(3)
        Dim sWaardeSchermInitieel As String = String.Format("{0}", dt.Columns.Item(sElement).DefaultValue)

        tb.Text = tb.Text.Trim
        ' A default of "0,00" marks a two-decimal amount field. When no comma is present, a point
        ' is turned into a comma before parsing with nl-NL, where the comma is the decimal
        ' separator. The value is then rewritten with two decimals, so "12.5" becomes "12,50".
        If sWaardeSchermInitieel = "0,00" And IsNumeric(tb.Text) Then
            Dim tekst As Double = 0
            Dim nlBE = System.Globalization.CultureInfo.GetCultureInfo("nl-NL")
            If Double.TryParse(If(tb.Text.Contains(","), tb.Text, Replace(tb.Text, ".", ",")), Globalization.NumberStyles.Any, nlBE, tekst) Then
                tb.Text = Replace(Format(tekst, "0.00"), ".", ",")
            End If
        End If
        sWaarde = tb.Text
        ' Previous-period boxes map onto the element of the current period, so the data type and
        ' its description are looked up under the same name.
        sElement = sElement.Replace("VorigePeriode", "")

        ' A box that is empty or still at its default is not type-checked, and its totals are
        ' refreshed only when the default is "0".
        If sWaarde = "" Or sWaarde = sWaardeSchermInitieel Then
            If sWaardeSchermInitieel = "0" Then 'zo ingesteld bij bestaande dossiers als enig element verplicht is
                If Not lvwOpGrid Is Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                ElseIf Not pPopup Is Nothing Then
                    TellingenPopups(pPopup)
                ElseIf Not grd Is Nothing Then
                    TellingenGrids(grd)
                End If
            End If
        Else
            Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sElement)
            ' An element with no data type is accepted without a check.
            If sDataType = "" Then
                If sWaardeSchermInitieel = "0" Then 'zo ingesteld bij bestaande dossiers als enig element verplicht is
                    If Not lvwOpGrid Is Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    ElseIf Not pPopup Is Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf Not grd Is Nothing Then
                        TellingenGrids(grd)
                    End If
                End If
            Else
                If CheckWaardeObvDataType(sWaarde, sDataType, True) = False Then
                    If Not pPopup Is Nothing Then
                        ' A popup with StaysOpen False closes when something outside it is
                        ' clicked. Holding it open keeps the entry in view while the message is
                        ' answered, and the flag is reset afterwards.
                        pPopup.StaysOpen = True
                    End If
                    Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sElement)
                    sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." + Environment.NewLine + Environment.NewLine + "Veld" + vbTab + vbTab & IIf(sOmschrijving <> "", sOmschrijving, sElement) & Environment.NewLine & "Waarde" & vbTab & vbTab & sWaarde & Environment.NewLine & "Datatype" & vbTab & vbTab & sDataType & Environment.NewLine & "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder gaat."
                    PMmisc.Information(sTekstCheckData, Me)
                    Try
                        ' Focus and selection are queued at Input priority, so they run after the
                        ' message has closed and the current event is handled, and the user can
                        ' retype the value straight away. Any error raised here is ignored.
                        Dim d As Dispatcher = tb.Dispatcher
                        Dim ap As DispatcherPriority = DispatcherPriority.Input
                        Dim a As New Action(Sub()
                                                tb.Focus()
                                                tb.SelectAll()
                                            End Sub)
                        d.BeginInvoke(ap, a)
                    Catch ex As Exception

                    End Try
                    If Not pPopup Is Nothing Then
                        pPopup.StaysOpen = False
                    End If
                Else
                    ' Totals are refreshed only for a valid value, so an invalid entry never feeds
                    ' into them.
                    If Not lvwOpGrid Is Nothing Then
                        TellingenListViewsOpGrid(lvwOpGrid)
                    ElseIf Not pPopup Is Nothing Then
                        TellingenPopups(pPopup)
                    ElseIf Not grd Is Nothing Then
                        TellingenGrids(grd)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks sWaarde against the row in PMfuncties.PMdtDataTypen whose ID is sDataType and returns
    ''' True when the value fits. An unknown data type also returns True. When bHaalOmschrijvingFout
    ''' is set, a failure passes every rule value on so the error description can be built.
    ''' sTekstOmschrijvingDataTypeFout is cleared first.
    ''' </summary>
    Private Function CheckWaardeObvDataType(sWaarde As String, sDataType As String, bHaalOmschrijvingFout As Boolean) As Boolean
        Dim bMoetFoutTonen As Boolean = True
        Dim bIsOK As Boolean = True
        sTekstOmschrijvingDataTypeFout = ""
        Dim row2 As DataRow = Nothing
        Dim rows2 As DataRow() = PMfuncties.PMdtDataTypen.Select("ID='" + sDataType + "'")

        If rows2.Count <> 0 Then
            row2 = rows2.First
            Dim sType As String = row2.Item("Type").ToString
            Dim iLengte As Integer = row2.Item("Lengte").ToString

            Dim bLengteVerplicht As Boolean = False
            ' Each boolean flag is read inside Try, so a cell that cannot be converted, such as an
            ' empty one, leaves that flag False.
            Try
                bLengteVerplicht = row2.Item("LengteVerplicht")
            Catch ex As Exception
            End Try

            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = row2.Item("Alfabetisch")
            Catch ex As Exception
            End Try

            Dim sStringFormat As String = row2.Item("StringFormat").ToString
            Dim sDecimalen As String = row2.Item("Decimalen").ToString

            Dim bPositief As Boolean = False
            Try
                bPositief = row2.Item("Positief")
            Catch ex As Exception
            End Try

            Dim bNegatief As Boolean = False
            Try
                bNegatief = row2.Item("Negatief")
            Catch ex As Exception
            End Try

            Dim sMinimum As String = row2.Item("Min").ToString
            Dim sMaximum As String = row2.Item("Max").ToString
            Dim sMaximum2 As String = "" 'kan worden gebruikt bv. (0 / 107)
            Dim bExtraOmschrijving As Boolean = False

            ' Room for a separator and the decimals is added to the length: Lengte 10 with
            ' Decimalen 2 allows 13 characters, as in "1234567890,12".
            Dim iMaxLengte As Integer = iLengte
            If sDecimalen <> "" Then
                iMaxLengte = iMaxLengte + 1 + sDecimalen
            End If

            ' Type B skips every check. With LengteVerplicht set, the length must equal the
            ' maximum exactly, so Lengte 9 with no decimals accepts only nine characters.
            If sType <> "B" And (sWaarde.Length > iMaxLengte Or (bLengteVerplicht And sWaarde.Length <> iMaxLengte)) Then
                bIsOK = False
            Else
                If sType <> "B" Then
                    If sType = "A" Then
                        If bAlfabetisch Then
                            If Not CheckAlfabetisch(sWaarde) Then
                                bIsOK = False
                            End If
                        End If
                        If sDataType = "email" Then
                            If (sWaarde.Count - sWaarde.Replace("@", "").Count <> 1) Or (sWaarde.Length < 6) Or (sWaarde.Substring(0, 1) = "@") Or (sWaarde.Substring(sWaarde.Length - 1, 1) = "@") Then
                                bIsOK = False
                            End If
                        End If
                    ElseIf sType = "N" Then
                        If Not IsNumeric(sWaarde) Then
                            bIsOK = False
                        Else
                            ' Positief alone forbids negative values and Negatief alone forbids
                            ' positive ones. With both flags or neither set, any sign is allowed.
                            If (bPositief And Not bNegatief And CDbl(sWaarde) < 0) Or (Not bPositief And bNegatief And CDbl(sWaarde) > 0) Then
                                bIsOK = False
                            End If
                            If sDecimalen = "" Then
                                ' Without decimals any separator is rejected, and
                                ' bExtraOmschrijving is passed on so the description can mention
                                ' it.
                                If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                    bIsOK = False
                                    bExtraOmschrijving = True
                                Else
                                    If sMaximum <> "" Then
                                        Dim lMaximum As Long = CLng(sMaximum)
                                        Dim sWaardeL As Long = CLng(sWaarde)
                                        If sWaardeL > lMaximum Then 'waarde tussen sMaximum en sMaximum2 aanvaarden
                                            If sMaximum2 <> "" Then
                                                Dim lMaximum2 As Long = CLng(sMaximum2)
                                                If sWaardeL < lMaximum2 Then
                                                    bIsOK = False
                                                End If
                                            Else
                                                bIsOK = False
                                            End If
                                        End If
                                    End If
                                    If sMinimum <> "" Then
                                        Dim lMinimum As Long = CLng(sMinimum)
                                        Dim sWaardeXL As Long = CLng(sWaarde)
                                        If sWaardeXL < lMinimum Then
                                            bIsOK = False
                                        End If
                                    End If
                                    ' These two data types must also pass CheckElfProef over
                                    ' iLengte.
                                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                        If CheckElfProef(sWaarde, iLengte) = False Then
                                            bIsOK = False
                                        End If
                                    End If
                                End If
                            Else
                                ' A type with decimals requires a separator: "12" fails, while
                                ' "12,00" goes on to the range checks.
                                If sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1 Then
                                    bIsOK = False
                                Else
                                    If sMaximum <> "" Then
                                        Dim lMaximum As Double = CDbl(sMaximum)
                                        Dim sWaardeL As Double = CDbl(sWaarde)
                                        If sWaardeL > lMaximum Then
                                            bIsOK = False
                                        End If
                                    End If
                                    If sMinimum <> "" Then
                                        ' The minimum is compared with the decimals kept, so
                                        ' with a minimum of 0 a value of -0,4 is rejected.
                                        Dim lMinimum As Double = CDbl(sMinimum)
                                        Dim sWaardeXL As Double = CDbl(sWaarde)
                                        If sWaardeXL < lMinimum Then
                                            bIsOK = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf sType = "D" Then
                        ' A date is valid when Convert.ToDateTime can read it under the current
                        ' culture.
                        Try
                            Dim d As DateTime = Convert.ToDateTime(sWaarde)
                        Catch ex As Exception
                            bIsOK = False
                        End Try
                    End If
                End If
            End If

            If bIsOK = False And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bExtraOmschrijving, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMinimum, sMaximum, sMaximum2)
            End If

            ' bMoetFoutTonen carries the result. It stays True for an unknown data type and
            ' otherwise takes the value of bIsOK.
            bMoetFoutTonen = bIsOK
        End If

        Return bMoetFoutTonen
    End Function
    ''' <summary>
    ''' Accepts only the ASCII letters A–Z and a–z. A space, digit, hyphen or accented letter fails,
    ''' so "Jan" passes and "Jan Piet" fails, while an empty string passes.
    ''' </summary>
    Public Function CheckAlfabetisch(sWaarde As String) As Boolean
        Dim bGeldig As Boolean = True
        Dim i As Integer = 0
        For j = 0 To sWaarde.Length - 1
            i = AscW(sWaarde.Substring(j, 1))
            If Not (i >= 65 And i <= 90) And Not (i >= 97 And i <= 122) Then
                bGeldig = False
                Exit For
            End If
        Next

        Return bGeldig
    End Function
#End Region
#End Region

End Class
End Namespace
