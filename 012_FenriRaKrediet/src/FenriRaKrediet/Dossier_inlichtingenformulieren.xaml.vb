' Validates entered credit-report form data against the element and data-type tables, and builds
' Dutch messages that describe any failure. The row checks filter a DataTable by ID and write
' trimmed cell values back into it, so they also normalise the data they inspect. For a single
' field, CheckDataIndividueleTextBox derives the element code from the current text box's name and
' looks up its data type with HaalDataTypeVanElement. It then validates through
' CheckWaardeObvDataType, which fills the shared sTekstOmschrijvingDataTypeFout through
' HaalOmschrijvingDataTypeFout. Finally it either shows that text or recalculates totals for the
' popup, grid or list view. Results are passed back through the shared fields
' sTekstCheckGelijkheid, sTekstCheckData and sTekstOmschrijvingDataTypeFout.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

#Region "Checken van data (Check...)"

    ''' <summary>
    ''' Compares one total taken from the first row of dtEnkelvoudig with the summed column over
    ''' every dtMeervoudig row of the given ID. The single total is either one column's text or,
    ''' when sKolomEnkelvoudig2 is given, the AlgemeneOpTelling result of two columns. The
    ''' comparison is on strings, so both sides must be formatted identically to count as equal.
    ''' </summary>
    Private Function CheckOpGelijkheidSamenstellendeDelen(ByVal dtEnkelvoudig As DataTable, ByVal sKolomEnkelvoudig As String, ByVal dtMeervoudig As DataTable, ByVal sIdMeervoudig As String, ByVal sKolomMeervoudig As String, Optional ByVal sKolomEnkelvoudig2 As String = "") As Boolean
        Dim bResultaat As Boolean

        ' Cleared first so a difference text from an earlier failing call is not left behind after
        ' a passing check.
        sTekstCheckGelijkheid = ""

        'Haal totaalbedrag uit enkelvoudige en meervoudige dt
        Dim sTotaalBedrag As String = ""
        ' With no rows the single total stays empty, and it then equals an empty multi-row result
        ' (no numeric amounts for the ID), so two empty sides pass.
        If dtEnkelvoudig.Rows.Count <> 0 Then
            With dtEnkelvoudig.Rows(0)
                If sKolomEnkelvoudig2 <> "" Then
                    sTotaalBedrag = AlgemeneOpTelling(.Item(sKolomEnkelvoudig).ToString, .Item(sKolomEnkelvoudig2).ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                Else
                    sTotaalBedrag = .Item(sKolomEnkelvoudig).ToString
                End If
            End With
        End If
        Dim sTotaalBedrag2 = HaalSpecifiekTotaalBedragUitDataTable(dtMeervoudig, sIdMeervoudig, sKolomMeervoudig)

        'Check op gelijkheid
        If sTotaalBedrag <> sTotaalBedrag2 Then
            ' Example: a single total of 1500 against an ID with no numeric amounts produces
            ' "(1500<>leeg)".
            sTekstCheckGelijkheid = "(" + IIf(sTotaalBedrag = "", "leeg", sTotaalBedrag) + "<>" + IIf(sTotaalBedrag2 = "", "leeg", sTotaalBedrag2) + ")"
            bResultaat = False
        Else
            bResultaat = True
        End If

        Return bResultaat
    End Function

    Private Function CheckOpVerplichtAanwezigeWaardenInDataTable(ByVal dt As DataTable, ByVal sID As String, ByVal sKolom1 As String, Optional ByVal sKolom2 As String = "", Optional sKolom3 As String = "", Optional sKolom4 As String = "", Optional ByVal sConditie As String = "") As Boolean
        'Checkt alle lijntjes (rows) om te zien of in elke van de lijnen alle opgegeven kolommen effectief een waarde hebben.
        'Deze waarde is alles (nummer letter, teken, ...) dat niet een blanco is.
        'Deze functie accepteert van 1 tot 4 te checken kolommen
        'Tip voor het invullen van 'sConditie' (voorlopig wordt er enkel AND ondersteund):
        '   nummer = 1            geeft ==> " and nummer = 1"
        '   ' aantal <> '0'      geeft ==> " and aantal <> '0'"
        '   aantal = 3 or betaald ='O' geeft ==> " and (aantal = 3 or betaald ='O')"
        '   ' aantal='3' and besteed=true geeft ==> " and (aantal='3' and besteed=true)"
        'Defaut waarden: type van value = string.  Opm. true = '-1',  False = '0'

        Dim bResultaat As Boolean

        ' sConditie is appended straight after the ID filter, so it must start with " and " as the
        ' tips above show. When no row matches, the loop is skipped and the function returns True.
        Dim drs() As DataRow = dt.Select("ID='" & sID & "'" & sConditie)
        For Each dr As DataRow In drs
            ' Each checked cell is trimmed and written back into the row before it is tested, so
            ' calling this check changes dt. A DBNull cell reads as an empty string and fails.
            dr.Item(sKolom1) = dr.Item(sKolom1).ToString.Trim
            If dr.Item(sKolom1).ToString = "" Then
                bResultaat = False
                Return bResultaat
            End If
            If sKolom2 <> "" Then
                dr.Item(sKolom2) = dr.Item(sKolom2).ToString.Trim
                If dr.Item(sKolom2).ToString = "" Then
                    bResultaat = False
                    Return bResultaat
                End If
            End If
            If sKolom3 <> "" Then
                dr.Item(sKolom3) = dr.Item(sKolom3).ToString.Trim
                If dr.Item(sKolom3).ToString = "" Then
                    bResultaat = False
                    Return bResultaat
                End If
            End If
            If sKolom4 <> "" Then
                dr.Item(sKolom4) = dr.Item(sKolom4).ToString.Trim
                If dr.Item(sKolom4).ToString = "" Then
                    bResultaat = False
                    Return bResultaat
                End If
            End If
        Next dr

        ' Reached when every matching row had all requested columns filled, and also when no row
        ' matched at all.
        bResultaat = True

        Return bResultaat
    End Function

    Private Function CheckOpMinimaalEenAanwezigeWaardeInDataTable(ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String, Optional ByVal sConditie As String = "") As Boolean
        'Deze functie voert een check uit op een specifieke waarde uit een dt.  Deze waarde is alles (nummer letter, teken, ...) dat niet een blanco is.
        'Defaut waarden: type van value = string.  Opm. true = '-1',  False = '0'

        Dim bResultaat As Boolean

        ' Same ID plus sConditie filter as above. The first row with a non-blank value decides
        ' True, and zero matching rows give False.
        Dim drs() As DataRow = dt.Select("ID='" & sID & "'" & sConditie)

        'Zolang er geen iets anders is dan een blanco is er geen waarde
        For Each dr As DataRow In drs
            ' As in the other checks, the trimmed value is written back into the DataTable.
            dr.Item(sKolom) = dr.Item(sKolom).ToString.Trim
            If dr.Item(sKolom).ToString <> "" Then
                bResultaat = True
                Return bResultaat
            End If
        Next dr

        bResultaat = False

        Return bResultaat
    End Function

    ''' <summary>
    ''' Sums the numeric values of sKolom over all rows of the ID; blank and non-numeric cells are
    ''' skipped without error. Example: cells "10", "", "x" and "5" give a total of 15 from two
    ''' counted values, returned as "15". If no cell is numeric, the result is an empty string
    ''' rather than "0".
    ''' </summary>
    Private Function HaalSpecifiekTotaalBedragUitDataTable(ByVal dt As DataTable, ByVal sID As String, ByVal sKolom As String) As String
        'Deze functie berekent gesommeerde bedrag.
        'De waarde van de gevraagde kolom wordt in principe enkel opgeteld wanneer het een numerische waarde is.

        Dim sResultaat = ""
        Dim dblTotaal As Double = 0
        Dim iAantal As Integer = 0

        Dim drs() As DataRow = dt.Select("ID='" & sID & "'")

        For Each dr As DataRow In drs
            dr.Item(sKolom) = dr.Item(sKolom).ToString.Trim
            Dim sBedrag As String = dr.Item(sKolom).ToString
            If sBedrag <> "" Then
                If IsNumeric(sBedrag) Then
                    ' The string is converted implicitly to Double, and both IsNumeric and this
                    ' conversion follow the current culture's number format.
                    dblTotaal += sBedrag
                    iAantal += 1
                End If
            End If
        Next dr

        ' The counter separates "no amounts at all" (empty result) from a genuine sum of zero
        ' ("0"), which CheckOpGelijkheidSamenstellendeDelen compares differently.
        If iAantal <> 0 Then
            sResultaat = dblTotaal.ToString
        End If

        Return sResultaat

    End Function

    Private Sub CheckDataIndividueleTextBox(ByVal dt As DataTable, Optional ByVal grd As Grid = Nothing, _
                                            Optional ByVal pPopup As Popup = Nothing, Optional ByVal lvwOpGrid As ListView = Nothing)
        'Deze routine controleert of voldaan wordt aan het datatype van het geselecteerde veld.
        'Wanneer er niet voldaan is aan de eigeschappen van het datatype, geeft dit ook een informatief boodschap.
        'Indien het veld op een grid staat, dan is grd (gridnaam) in te sluiten.
        'Indien het veld uit een popup komt, dan is pPopup (variabelenaam van de popup) in te sluiten.
        'Indien het veld uit een listview op een grid komt, dan is de listviewname in te sluiten.

        Dim current As TextBox = currentTextBox
        ' The trimmed text is written back into the control, so the user sees the normalised
        ' value.
        current.Text = current.Text.Trim
        ' The field code is the control name minus its first three characters; for example, a box
        ' named "txtBedrag" maps to "Bedrag". That code must exist both as a column of dt and as
        ' an element ID.
        Dim sVeld As String = current.Name.Substring(3)
        ' String.Format turns a DBNull or missing default into an empty string, so the comparison
        ' below works without null checks.
        Dim sDefault As String = String.Format("{0}", dt.Columns(sVeld).DefaultValue)
        Dim sHuidigeValue As String = current.Text
        ' An empty value, or one equal to the column default, is not validated. Totals are
        ' recalculated only when the default is "0".
        If sHuidigeValue = "" Or sHuidigeValue = sDefault Then
            'In de inlichtingen er heel wat velden waarin een default waarde is opgegeven.
            If sDefault = "0" Then
                ' The containers are tried in the order popup, grid, list view, so only the first
                ' one passed in has its totals recalculated.
                If Not pPopup Is Nothing Then
                    TellingenPopups(pPopup)
                ElseIf Not grd Is Nothing Then
                    TellingenGrids(grd)
                ElseIf Not lvwOpGrid Is Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
            Exit Sub
        End If
        Dim sDataType As String = HaalDataTypeVanElement(sVeld)
        ' Elements without a data type in the element table are accepted without validation.
        If sDataType = "" Then
            If sDefault = "0" Then
                If Not pPopup Is Nothing Then
                    TellingenPopups(pPopup)
                ElseIf Not grd Is Nothing Then
                    TellingenGrids(grd)
                ElseIf Not lvwOpGrid Is Nothing Then
                    TellingenListViewsOpGrid(lvwOpGrid)
                End If
            End If
            Exit Sub
        End If

        ' Passing True makes the check fill sTekstOmschrijvingDataTypeFout, which the message
        ' below includes.
        Dim bDataOK As Boolean = CheckWaardeObvDataType(sHuidigeValue, sDataType, True)

        If Not bDataOK Then
            If Not pPopup Is Nothing Then
                ' The popup is kept open while the modal message has focus and is set back to
                ' closing on outside focus afterwards.
                pPopup.StaysOpen = True
            End If
            Dim sVeldOmschrijving = HaalOmschrijvingVanElement(sVeld)
            ' The element description is used when available; otherwise the raw field code is
            ' shown.
            sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine _
                & "Veld" & vbTab & vbTab & IIf(sVeldOmschrijving <> "", sVeldOmschrijving, sVeld) & Environment.NewLine _
                & "Waarde" & vbTab & vbTab & sHuidigeValue & Environment.NewLine _
                & "Datatype" & vbTab & vbTab & sDataType & Environment.NewLine _
                & "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine & Environment.NewLine _
                  & "Wijzig dit eerst alvorens u verder gaat."
            PMmisc.Information(sTekstCheckData, Me)

            Try
                Dim current2 As TextBox = current
                ' Queued at Input priority so the text is selected after the current event
                ' handling has finished, putting the user back on the rejected value. Any
                ' exception from the dispatch is ignored.
                current.Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New Action(Sub() SelectTextboxText(current2)))
            Catch ex As Exception

            End Try

            If Not pPopup Is Nothing Then
                pPopup.StaysOpen = False
            End If
        Else
            ' Valid input triggers the totals for the same first non-Nothing container as above.
            If Not pPopup Is Nothing Then
                TellingenPopups(pPopup)
            ElseIf Not grd Is Nothing Then
                TellingenGrids(grd)
            ElseIf Not lvwOpGrid Is Nothing Then
                TellingenListViewsOpGrid(lvwOpGrid)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks up the data-type row with ID sDataType in PMfuncties.PMdtDataTypen; an unknown type is
    ''' treated as valid (True). Type "B" is exempt from every check, "A" is checked for length and
    ''' optionally letters only, "N" for number, sign, decimals and range, and "D" for a parsable
    ''' date.
    ''' </summary>
    Private Function CheckWaardeObvDataType(ByVal sWaarde As String, ByVal sDataType As String, ByVal bHaalOmschrijvingFout As Boolean) As Boolean
        'Controleert of een waarde overeenstemt met het opgegeven datatype.
        'Geeft bij een foutieve waarde óók een omschrijving van deze fout terug.  (Wanneer dit niet verplicht is 'bHaalOmschrijvingFout' op 'False' zetten)

        Dim bResultaat As Boolean = True

        Dim bDataOK As Boolean = True
        ' Reset here so a description from a previous value cannot carry over.
        sTekstOmschrijvingDataTypeFout = ""
        Dim rowenType() As DataRow = PMfuncties.PMdtDataTypen.Select("ID='" & sDataType & "'")
        If rowenType.Count <> 0 Then

            Dim drt As DataRow = (rowenType.First)

            Dim sType As String = drt.Item("Type").ToString
            Dim iLengte As Integer = drt.Item("Lengte").ToString
            Dim bLengteVerplicht As Boolean = False
            ' The optional flag columns are read inside Try blocks, so a missing column or a
            ' DBNull value leaves the flag False.
            Try
                bLengteVerplicht = drt.Item("LengteVerplicht")
            Catch ex As Exception

            End Try

            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = drt.Item("Alfabetisch")
            Catch ex As Exception

            End Try
            Dim sStringFormat As String = drt.Item("StringFormat").ToString
            Dim sDecimalen As String = drt.Item("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try
                bPositief = drt.Item("Positief")
            Catch ex As Exception

            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = drt.Item("Negatief")
            Catch ex As Exception

            End Try
            Dim sMin As String = drt.Item("Min").ToString
            Dim sMax As String = drt.Item("Max").ToString
            Dim sMin2 As String = ""
            Dim bDecimalenFout As Boolean = False

            ' The allowed total length includes a separator and the decimals. Example: Lengte 7
            ' with Decimalen 2 gives 10, which fits "1234567.89".
            Dim iLengteTotaal As Integer = iLengte
            If sDecimalen <> "" Then
                iLengteTotaal = iLengteTotaal + 1 + CType(sDecimalen, Integer)
            End If

            ' Length is checked first for every type except "B". With LengteVerplicht, the value
            ' must be exactly iLengteTotaal characters long, otherwise at most that long.
            If sType <> "B" And (sWaarde.Length > iLengteTotaal Or (bLengteVerplicht And sWaarde.Length <> iLengteTotaal)) Then
                bDataOK = False
            ElseIf sType <> "B" Then
                Select Case sType
                    Case "A"
                        If bAlfabetisch Then
                            If Not CheckAlfabetisch(sWaarde) Then
                                bDataOK = False
                            End If
                        End If
                    Case "N"
                        If Not IsNumeric(sWaarde) Then
                            bDataOK = False
                        Else
                            ' Positive-only types reject values below zero and negative-only types
                            ' reject values above zero. When both flags, or neither, are set,
                            ' either sign is accepted.
                            If (bPositief And Not bNegatief And CType(sWaarde, Double) < 0) _
                                Or (Not bPositief And bNegatief And CType(sWaarde, Double) > 0) Then
                                bDataOK = False
                            End If
                            If sDecimalen = "" Then
                                ' When no decimals are configured, any dot or comma rejects the
                                ' value and sets bDecimalenFout, so the description explains the
                                ' decimals rule instead of the length.
                                If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                    bDataOK = False
                                    bDecimalenFout = True
                                Else
                                    If sMax <> "" Then
                                        ' Without decimals, the Max and Min bounds are compared as
                                        ' Long integers.
                                        Dim lMaxi As Long = CType(sMax, Long)
                                        Dim lWaarde As Long = CType(sWaarde, Long)
                                        If lWaarde > lMaxi Then
                                            If sMin2 <> "" Then
                                                Dim lMin2 As Long = CType(sMin2, Long)
                                                If lWaarde < lMin2 Then
                                                    bDataOK = False
                                                End If
                                            Else
                                                bDataOK = False
                                            End If
                                        End If
                                    End If
                                    If sMin <> "" Then
                                        Dim lMini As Long = CType(sMin, Long)
                                        If CType(sWaarde, Long) < lMini Then
                                            bDataOK = False
                                        End If
                                    End If
                                    ' These two data types must also pass CheckElfProef over the
                                    ' base length.
                                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                        If Not CheckElfProef(sWaarde, iLengte) Then
                                            bDataOK = False
                                        End If
                                    End If
                                End If
                            Else
                                ' When decimals are configured, a dot or comma is required; the
                                ' number of digits after it is limited only by the total length
                                ' check above.
                                If sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1 Then
                                    bDataOK = False
                                Else
                                    ' With decimals, the bounds are compared as Double.
                                    If sMax <> "" Then
                                        Dim dblMaxi As Double = CType(sMax, Double)
                                        Dim dblWaarde As Double = CType(sWaarde, Double)
                                        If dblWaarde > dblMaxi Then
                                            bDataOK = False
                                        End If
                                    End If
                                    If sMin <> "" Then
                                        Dim dblMini As Double = CType(sMin, Double)
                                        Dim dblWaarde As Double = CType(sWaarde, Double)
                                        If dblWaarde < dblMini Then
                                            bDataOK = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Case "D"
                        Try
                            ' Any text that Convert.ToDateTime can parse under the current culture
                            ' passes.
                            Dim test As Date = Convert.ToDateTime(sWaarde)
                        Catch ex As Exception
                            bDataOK = False
                        End Try
                End Select
            End If

            ' The description is built only for a failed value and only when the caller asked for
            ' it.
            If Not bDataOK And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bDecimalenFout, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch,
                                             sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMin2)
            End If

            bResultaat = bDataOK
        End If

        Return bResultaat

    End Function

    ''' <summary>
    ''' Character codes 65–90 and 97–122 are ASCII A–Z and a–z, so digits, spaces and accented
    ''' letters fail. An empty string returns True because the loop never runs.
    ''' </summary>
    Public Function CheckAlfabetisch(ByVal sWaarde As String) As Boolean
        'Geeft True als alle karakters van de meegegeven string a-z of A-Z zijn, in de andere gevallen geeft de functie False als resultaat
        Dim bAlfabetisch As Boolean = True

        Dim iChar As Integer = 0
        For i = 0 To sWaarde.Length - 1
            iChar = AscW(sWaarde.Substring(i, 1))

            If Not ((iChar >= 65 And iChar <= 90) Or (iChar >= 97 And iChar <= 122)) Then
                bAlfabetisch = False
                Exit For
            End If
        Next

        Return bAlfabetisch
    End Function

    ''' <summary>
    ''' Writes the explanation into sTekstOmschrijvingDataTypeFout. A decimals error takes
    ''' precedence. With a mandatory length, a length phrase comes first and a type-specific range
    ''' or kind is appended. Otherwise only "N" and "A" types get a description, which replaces the
    ''' text.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, _
                                             ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, _
                                             ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean, _
                                             ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)
        'Deze routine maakt een omschrijving van de datatypefout.
        Dim sTekstTotMet As String = " t/m "

        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CType(sDecimalen, Integer).ToString & " decimalen."
            End If
        Else
            If bLengteVerplicht Then
                ' Example: iLengte 1 gives "Verplichte lengte van 1 positie", and iLengte 5 gives
                ' "... 5 posities".
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")

                Select Case sType
                    Case "N"
                        ' Without bounds, the range is built by wrapping " t/m " once per
                        ' position. For iLengte 3, positive only gives "000 t/m 999", both signs
                        ' give "-999 t/m 999", and negative only gives "-999 t/m 000".
                        If sMin = "" And sMax = "" Then
                            If bPositief And Not bNegatief Then
                                For i = 1 To iLengte
                                    sTekstTotMet = "0" & sTekstTotMet & "9"
                                Next
                            ElseIf bPositief And bNegatief Then
                                For i = 1 To iLengte
                                    sTekstTotMet = "9" & sTekstTotMet & "9"
                                Next
                                sTekstTotMet = "-" & sTekstTotMet
                            ElseIf Not bPositief And bNegatief Then
                                For i = 1 To iLengte
                                    sTekstTotMet = "9" & sTekstTotMet & "0"
                                Next
                                sTekstTotMet = "-" & sTekstTotMet
                            End If
                        Else
                            If sMin = "" And sMax <> "" Then
                                ' Only Max is given, so it is padded with leading zeros to the
                                ' length and Min is filled in. Example: iLengte 4 and Max "50"
                                ' give "0000 t/m 0050", or "-9999 t/m 0050" when negatives are
                                ' allowed.
                                Do Until sMax.Length >= iLengte
                                    sMax = "0" & sMax
                                Loop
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
                                If sMin2 <> "" Then
                                    Do Until sMin2.Length >= iLengte
                                        sMin2 = "0" & sMin2
                                    Loop
                                End If
                            ElseIf sMin <> "" And sMax = "" Then
                                ' Only Min is given, so it is padded and Max is filled in.
                                ' Example: iLengte 3 and Min "5" give "005 t/m 999" for positive
                                ' types, or "005 t/m 000" otherwise.
                                Do Until sMin.Length >= iLengte
                                    sMin = "0" & sMin
                                Loop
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
                                ' With both bounds, each is zero-padded to the mandatory length so
                                ' the range shows the exact digit count.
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
                            sTekstTotMet = sMin & sTekstTotMet & sMax
                            If sMin2 <> "" Then
                                sTekstTotMet = sTekstTotMet & " of groter of gelijk aan " & sMin2
                            End If
                        End If
                        ' The range is appended in brackets after the length phrase, for example
                        ' "Verplichte lengte van 3 posities numeriek (000 t/m 999)".
                        sTekstOmschrijvingDataTypeFout &= " numeriek (" & sTekstTotMet & ")"
                        If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                            sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                        End If
                        If sDecimalen <> "" Then
                            sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CType(sDecimalen, Integer).ToString & " decimalen."
                        End If
                    Case "A"
                        If Not bAlfabetisch Then
                            sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                        Else
                            sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                        End If
                    Case "D"
                        sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
                End Select

            Else
                ' Without a mandatory length, the bounds are not padded. For iLengte 3 and a
                ' positive-only type, the loop gives " t/m 999" and the prefix gives "0 t/m 999".
                If sType = "N" Then   'Dus niet verplichte lengte
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            For i = 1 To iLengte
                                sTekstTotMet &= "9"
                            Next
                            sTekstTotMet = "0" & sTekstTotMet
                        ElseIf bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sTekstTotMet = "9" & sTekstTotMet & "9"
                            Next
                            sTekstTotMet = "-" & sTekstTotMet
                        ElseIf Not bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sTekstTotMet = "9" & sTekstTotMet & "0"
                            Next
                            sTekstTotMet = "-" & sTekstTotMet & "0"
                        End If
                    Else
                        ' A missing bound is filled with the widest value for the length. Min
                        ' becomes "0", or "-999" when negatives are allowed with iLengte 3. Max
                        ' becomes "0", or "999" when positives are allowed.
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
                        sTekstTotMet = sMin & sTekstTotMet & sMax
                    End If
                    ' Replaces any earlier text, giving for example "Numeriek 0 t/m 999".
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sTekstTotMet
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CType(sDecimalen, Integer).ToString & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    ' Example: an alphanumeric type of length 5 gives "Lengte van 0 tot maximaal 5
                    ' posities alfanumeriek".
                    sTekstOmschrijvingDataTypeFout = "Lengte van 0 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                    If Not bAlfabetisch Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one line to the shared sTekstCheckData. The section heading sOnderdeel is written
    ''' only while iTellerCheckData is 0, and each call increments the counter, so the heading
    ''' appears once before the first entry after the counter was last zero.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then
            sTekstCheckData &= Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub

#Region "DataType"
    ''' <summary>
    ''' Returns the DataType of the element with this ID from PMfuncties.PMdtElementen, or an empty
    ''' string when the element is not found. CheckDataIndividueleTextBox treats that empty string
    ''' as nothing to validate.
    ''' </summary>
    Private Function HaalDataTypeVanElement(ByVal sCode As String) As String
        Dim sResultaat As String
        Dim drs() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sCode & "'")
        If drs.Count = 0 Then
            sResultaat = ""
        Else
            sResultaat = drs.First.Item("DataType").ToString
        End If
        Return sResultaat
    End Function

    ''' <summary>
    ''' Returns the element's description, or an empty string when the element is not found, in
    ''' which case the error message falls back to the field code.
    ''' </summary>
    Private Function HaalOmschrijvingVanElement(ByVal sCode As String) As String
        Dim sResultaat As String
        Dim drs() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sCode & "'")
        If drs.Count = 0 Then
            sResultaat = ""
        Else
            sResultaat = drs.First.Item("Omschrijving").ToString
        End If
        Return sResultaat
    End Function

#End Region

#End Region

End Class
End Namespace
