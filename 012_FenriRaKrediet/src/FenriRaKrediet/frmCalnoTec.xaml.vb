' Validates one edited text box against a data-type table and, when the value is acceptable,
' refreshes the balance-sheet and profit-and-loss totals. CheckDataIndividueleTextBox is the entry
' point. It reads the field named by the text box and checks the value with
' CheckWaardeObvDataType. On failure, that check calls HaalOmschrijvingDataTypeFout, which fills
' sTekstOmschrijvingDataTypeFout with a readable rule, and the entry point shows it in a message.
' On success, control passes to TellingenPopups, TellingenGrids or TellingenListViewsOpGrid, which
' decide by control name whether SubTellingBalansWenV runs. The text box to check must already be
' stored in currentTextBox before the entry point is called.
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports BRANODEX
Imports BRANODEX.Domain

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

    ''' <summary>
    ''' Text box that CheckDataIndividueleTextBox reads, trims and selects, so it must be assigned
    ''' before that method runs.
    ''' </summary>
    Private currentTextBox As TextBox

    ''' <summary>
    ''' Only the Name of grdBalans and grdWenv is used here, compared in TellingenGrids to decide
    ''' whether totals are recalculated.
    ''' </summary>
    Friend WithEvents grdBalans As Grid
    Friend WithEvents grdWenv As Grid
    ''' <summary>
    ''' These 13 popups are matched by Name in TellingenPopups, and a match triggers
    ''' SubTellingBalansWenV.
    ''' </summary>
    Friend WithEvents PopupToelichtingBalansOverigeEffecten As Popup
    Friend WithEvents PopupToelichtingBalansHandelsvorderingen As Popup
    Friend WithEvents PopupToelichtingBalansAandelenkapitaal As Popup
    Friend WithEvents PopupToelichtingBalansHandelscrediteuren As Popup
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfsopbrengsten As Popup
    Friend WithEvents PopupToelichtingWenVKostenUitbesteedWerk As Popup
    Friend WithEvents PopupToelichtingWenVLonenEnSalarissen As Popup
    Friend WithEvents PopupToelichtingWenVAfschrijvingenIvaMva As Popup
    Friend WithEvents PopupToelichtingWenVOverigeWaardeveranderingIvaMva As Popup
    Friend WithEvents PopupToelichtingWenVOverigeBedrijfskosten As Popup
    Friend WithEvents PopupToelichtingWenVRentebaten As Popup
    Friend WithEvents PopupToelichtingWenVRentelasten As Popup
    Friend WithEvents PopupToelichtingWenVAandeelResultaatDeelnemingen As Popup

#Region "Check data"
    ''' <summary>
    ''' Pass at most one of grd, pPopup and lvwOpGrid in practice. If several are given, the popup
    ''' wins, then the grid, then the list view, both when refreshing totals and when deciding
    ''' whether to keep a popup open.
    ''' </summary>
    Private Sub CheckDataIndividueleTextBox(ByVal dt As DataTable, Optional ByVal grd As Grid = Nothing, Optional ByVal pPopup As Popup = Nothing, Optional ByVal lvwOpGrid As ListView = Nothing)
        With currentTextBox
            .Text = .Text.Trim
            ' The first three characters of the control name are dropped to get the element name,
            ' so "txtOmzet" maps to the column and element "Omzet". The name must be at least
            ' three characters long.
            Dim sElement As String = .Name.Substring(3)
            ' Interpolation turns the column's default into text, so a numeric default of 0
            ' compares as "0".
            Dim sDefaultValue As String = $"{dt.Columns(sElement).DefaultValue}"
            Dim sWaarde As String = .Text
            Select Case sWaarde
                ' An empty value or one equal to the column default is never validated. It only
                ' triggers a recount, and only when the default is "0", so clearing a numeric
                ' field still updates the totals.
                Case "", sDefaultValue
                    If sDefaultValue = "0" Then
                        If pPopup IsNot Nothing Then
                            TellingenPopups(pPopup)
                        ElseIf grd IsNot Nothing Then
                            TellingenGrids(grd)
                        ElseIf lvwOpGrid IsNot Nothing Then
                            TellingenListViewsOpGrid(lvwOpGrid)
                        End If
                    End If
                Case Else
                    ' An element without a registered data type is accepted as entered, and the
                    ' same "0"-default recount rule applies.
                    Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sElement)
                    If sDataType = "" Then
                        If sDefaultValue = "0" Then
                            If pPopup IsNot Nothing Then
                                TellingenPopups(pPopup)
                            ElseIf grd IsNot Nothing Then
                                TellingenGrids(grd)
                            ElseIf lvwOpGrid IsNot Nothing Then
                                TellingenListViewsOpGrid(lvwOpGrid)
                            End If
                        End If
                    Else
                        ' Passing True makes the check also build sTekstOmschrijvingDataTypeFout,
                        ' which the message below includes as the rule description.
                        If CheckWaardeObvDataType(sWaarde, sDataType, True) = False Then
                            If pPopup IsNot Nothing Then
                                ' Keeps the popup from closing while the message dialog takes
                                ' focus; it is set back to False once the dialog is dismissed.
                                pPopup.StaysOpen = True
                            End If
                            Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sElement)
                            sTekstCheckData = ("De ingegeven waarde voldoet niet aan het datatype." &
                                               Environment.NewLine & Environment.NewLine & "Veld" & vbTab & vbTab &
                                               IIf(sOmschrijving <> "", sOmschrijving, sElement) & Environment.NewLine & "Waarde" & vbTab & vbTab & sWaarde & Environment.NewLine & "Datatype" & vbTab & vbTab & sDataType &
                                               Environment.NewLine & "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout &
                                               Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder gaat.")
                            PMmisc.Information(sTekstCheckData, Me)
                            Try
                                ' Selection is queued at Input priority so it runs after the
                                ' dialog has closed and focus has returned, leaving the bad value
                                ' selected for overwriting. Any failure is ignored.
                                .Dispatcher.BeginInvoke(DispatcherPriority.Input, New Action(Sub() .SelectAll()))
                            Catch ex As Exception

                            End Try
                            If pPopup IsNot Nothing Then
                                pPopup.StaysOpen = False
                            End If
                            ' Leaves without recounting, so an invalid value never reaches the
                            ' totals.
                            Exit Sub
                        End If
                        If pPopup IsNot Nothing Then
                            TellingenPopups(pPopup)
                        ElseIf grd IsNot Nothing Then
                            TellingenGrids(grd)
                        ElseIf lvwOpGrid IsNot Nothing Then
                            TellingenListViewsOpGrid(lvwOpGrid)
                        End If
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns True when sWaarde satisfies the rules stored for sDataType in
    ''' PMfuncties.PMdtDataTypen. The checks are total length, then per-type rules: "A" alphabetic,
    ''' "N" sign, decimals, min/max and elfproef, and "D" date parsing. A type with no row in the
    ''' table is accepted.
    ''' </summary>
    Private Function CheckWaardeObvDataType(ByVal sWaarde As String, ByVal sDataType As String, ByVal bHaalOmschrijvingFout As Boolean) As Boolean
        Dim bIsCorrect As Boolean = True                'true: data is correct | false: data niet correct
        Dim bIsCorrectDefinitief As Boolean = True      'idem, definitief op basis van alle iswaarden
        ' Cleared on every call so an earlier failure's description cannot leak into this check.
        sTekstOmschrijvingDataTypeFout = ""             'wordt nu ook ingevuld via onderstaande check

        ' Single quotes are doubled so the ID can be embedded in the DataTable.Select filter
        ' expression.
        Dim selectDataTypes As DataRow() = PMfuncties.PMdtDataTypen.Select("ID='" & Replace(sDataType, "'", "''") & "'")
        If selectDataTypes.Count = 0 Then Return True               'geen beperkingen op datatype, dus data is correct
        Dim rowDataType As DataRow = selectDataTypes.First
        Dim sType As String = rowDataType($"Type").ToString
        ' The Lengte text is converted implicitly to Integer, so a row must hold a numeric length.
        Dim iLengte As Integer = rowDataType($"Lengte").ToString
        Dim bLengteVerplicht As Boolean = False
        ' A DBNull or missing LengteVerplicht column makes the cast throw, which leaves the flag
        ' False. The same pattern applies to Alfabetisch, Positief and Negatief below.
        Try
            bLengteVerplicht = rowDataType($"LengteVerplicht")
        Catch ex As Exception
        End Try
        Dim bAlfabetisch As Boolean = False
        Try
            bAlfabetisch = rowDataType($"Alfabetisch")
        Catch ex As Exception
        End Try
        Dim sStringFormat As String = rowDataType($"StringFormat").ToString
        Dim sDecimalen As String = rowDataType($"Decimalen").ToString
        Dim bPositief As Boolean = False
        Try
            bPositief = rowDataType($"Positief")
        Catch ex As Exception
        End Try
        Dim bNegatief As Boolean = False
        Try
            bNegatief = rowDataType($"Negatief")
        Catch ex As Exception
        End Try
        Dim sMin As String = rowDataType($"Min").ToString
        Dim sMax As String = rowDataType($"Max").ToString
        Dim sMin2 As String = ""
        Dim bDecimalenFout As Boolean = False

        Dim iLengteString As Integer = iLengte
        ' The allowed length includes a separator and the decimals. For example, Lengte 10 with
        ' Decimalen "2" gives 10 + 1 + 2 = 13, so "1234567890,12" fits exactly.
        If sDecimalen <> "" Then iLengteString += 1 + CInt(sDecimalen)

        ' Booleans skip the length test. Any other type fails if the value is longer than allowed,
        ' or, when LengteVerplicht is set, if it is not exactly that length.
        If sType <> "B" And (sWaarde.Length > iLengteString Or (bLengteVerplicht = True And sWaarde.Length <> iLengteString)) Then
            bIsCorrect = False
        Else
            Select Case sType
                Case "B"                'Boolean
                Case "A"                'Alfa Numeriek
                    If bAlfabetisch = True Then
                        bIsCorrect = CheckAlfabetisch(sWaarde)
                    End If
                Case "N"                'Numeriek
                    If Not IsNumeric(sWaarde) Then
                        bIsCorrect = False
                    Else
                        ' A sign rule only applies when exactly one of Positief and Negatief is
                        ' set. Positive-only rejects values below zero and negative-only rejects
                        ' values above zero; both or neither allow any sign.
                        If (bPositief = True And bNegatief = False And CDbl(sWaarde) < 0) Or
                           (bPositief = False And bNegatief = True And CDbl(sWaarde) > 0) Then
                            bIsCorrect = False
                        End If
                        If sDecimalen = "" Then
                            ' Without Decimalen any point or comma is rejected, even in "1.000".
                            ' bDecimalenFout makes the description say decimals are not allowed.
                            If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then
                                bIsCorrect = False
                                bDecimalenFout = True
                            Else
                                ' Whole numbers are compared as Long. For example, Max "100"
                                ' rejects "150", and Min "10" rejects "5".
                                If sMax <> "" Then
                                    Dim iMax As Long = CLng(sMax)
                                    Dim iWaarde As Long = CLng(sWaarde)
                                    If iWaarde > iMax Then
                                        ' sMin2 is initialised empty above, so a value above Max
                                        ' fails here.
                                        If sMin2 <> "" Then
                                            Dim iMin2 As Long = CLng(sMin2)
                                            If iWaarde < iMin2 Then
                                                bIsCorrect = False
                                            End If
                                        Else
                                            bIsCorrect = False
                                        End If
                                    End If
                                End If
                                If sMin <> "" Then
                                    Dim iMin As Long = CLng(sMin)
                                    If CLng(sWaarde) < iMin Then
                                        bIsCorrect = False
                                    End If
                                End If
                                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                    ' CheckElfProef receives the value and the configured length
                                    ' for these two data types only.
                                    If Not CheckElfProef(sWaarde, iLengte) Then
                                        bIsCorrect = False
                                    End If
                                End If
                            End If
                        Else
                            ' When Decimalen is set, a value without a point or comma falls to the
                            ' Else branch and is rejected. Only the Max and Min bounds are checked
                            ' on decimal input.
                            If sWaarde.IndexOf(".") > -1 OrElse sWaarde.IndexOf(",") > -1 Then
                                ' A single point without a comma is read as the decimal separator.
                                Dim sWaardeDecimaal As String = sWaarde
                                ' "12.5" becomes "12,5" under a culture whose decimal separator is
                                ' a comma, so CDbl reads it as twelve and a half. "1.234,5"
                                ' already has a comma and is left unchanged.
                                If sWaarde.IndexOf(",") = -1 AndAlso sWaarde.IndexOf(".") = sWaarde.LastIndexOf(".") Then
                                    sWaardeDecimaal = sWaarde.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                                End If
                                If sMax <> "" Then
                                    Dim iMax As Double = CDbl(sMax)
                                    If CDbl(sWaardeDecimaal) > iMax Then
                                        bIsCorrect = False
                                    End If
                                End If
                                If sMin <> "" Then
                                    Dim iMin As Double = CDbl(sMin)
                                    ' Both values are compared without rounding. For example,
                                    ' -0,4 fails a Min of 0.
                                    If CDbl(sWaardeDecimaal) < iMin Then
                                        bIsCorrect = False
                                    End If
                                End If
                            Else
                                bIsCorrect = False
                            End If
                        End If
                    End If
                Case "D"                'Datum
                    Try
                        ' Parsing uses the current culture's date rules; any exception marks the
                        ' value as invalid.
                        Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        bIsCorrect = False
                    End Try
            End Select
        End If

        ' The description is built only for invalid values and only when the caller asks for it.
        If bIsCorrect = False And bHaalOmschrijvingFout Then
            HaalOmschrijvingDataTypeFout(bDecimalenFout, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMin2)
        End If

        bIsCorrectDefinitief = bIsCorrect

        Return bIsCorrectDefinitief                         'datatype conform ingave
    End Function

    ''' <summary>
    ''' Accepts only ASCII letters A-Z (codes 65-90) and a-z (97-122), and stops at the first other
    ''' character. An empty string passes.
    ''' </summary>
    Function CheckAlfabetisch(ByVal sWaarde As String) As Boolean
        Dim bIsCorrect As Boolean = True
        Dim iAsc As Integer = 0

        For i As Integer = 0 To sWaarde.Length - 1
            iAsc = AscW(sWaarde.Substring(i, 1))
            If (iAsc < 65 Or iAsc > 90) And (iAsc < 97 Or iAsc > 122) Then
                bIsCorrect = False
                Exit For
            End If
        Next
        CheckAlfabetisch = bIsCorrect
    End Function
    ''' <summary>
    ''' Builds the human-readable rule for sDataType in sTekstOmschrijvingDataTypeFout from the same
    ''' properties CheckWaardeObvDataType read. The text has three forms: a decimals message, a
    ''' fixed-length message or a variable-length message.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean,
                                             ByVal sStringFormat As String, ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean,
                                             ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)
        ' Range text is built by wrapping this separator, adding digits on both sides for each
        ' position of iLengte.
        Dim sTekstTo As String = " t/m "

        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
            End If
        Else
            If bLengteVerplicht = True Then
                ' IIf chooses singular "positie" for length 1 and plural "posities" otherwise.
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief = True And bNegatief = False Then
                            ' With iLengte 3, the text grows " t/m " to "0 t/m 9", then "00 t/m
                            ' 99", then "000 t/m 999".
                            For i As Integer = 1 To iLengte
                                sTekstTo = "0" & sTekstTo & "9"
                            Next
                        ElseIf bPositief = True And bNegatief = True Then
                            ' With iLengte 2 this gives "99 t/m 99", and the minus makes it "-99
                            ' t/m 99".
                            For i As Integer = 1 To iLengte
                                sTekstTo = "9" & sTekstTo & "9"
                            Next
                            sTekstTo = "-" & sTekstTo
                        ElseIf bPositief = False And bNegatief = True Then
                            ' With iLengte 2 this gives "99 t/m 00", shown as "-99 t/m 00".
                            For i As Integer = 1 To iLengte
                                sTekstTo = "9" & sTekstTo & "0"
                            Next
                            sTekstTo = "-" & sTekstTo
                        End If
                    Else
                        If sMin = "" And sMax <> "" Then
                            ' Max is zero-padded to the fixed length, so Max "50" with iLengte 3
                            ' becomes "050". The generated Min is then "000", or "-999" when
                            ' negatives are allowed.
                            Do While (sMax.Length < iLengte)
                                sMax = "0" & sMax
                            Loop
                            If bNegatief = True Then
                                For i As Integer = 1 To iLengte
                                    sMin &= "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                For i As Integer = 1 To iLengte
                                    sMin &= "0"
                                Next
                            End If
                            If sMin2 <> "" Then
                                Do While (sMin2.Length < iLengte)
                                    sMin2 = "0" & sMin2
                                Loop
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            ' Min is padded to the fixed length. A missing Max becomes all zeros
                            ' when positives are not allowed and all nines otherwise.
                            Do While (sMin.Length < iLengte)
                                sMin = "0" & sMin
                            Loop
                            If bPositief = False Then
                                For i As Integer = 1 To iLengte
                                    sMax &= "0"
                                Next
                            Else
                                For i As Integer = 1 To iLengte
                                    sMax &= "9"
                                Next
                            End If
                        ElseIf sMin <> "" And sMax <> "" Then
                            Do While (sMin.Length < iLengte)
                                sMin = "0" & sMin
                            Loop
                            Do While (sMax.Length < iLengte)
                                sMax = "0" & sMax
                            Loop
                            If sMin2 <> "" Then
                                Do While (sMin2.Length < iLengte)
                                    sMin2 = "0" & sMin2
                                Loop
                            End If
                        End If
                        ' Joins the bounds around " t/m ", for example "000 t/m 050".
                        sTekstTo = sMin & sTekstTo & sMax
                        If sMin2 <> "" Then sTekstTo &= " of groter of gelijk aan " & sMin2
                    End If
                    ' Appended to the length sentence, giving for instance "Verplichte lengte van
                    ' 3 posities numeriek (000 t/m 999)".
                    sTekstOmschrijvingDataTypeFout &= " numeriek (" & sTekstTo & ")"
                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                        sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                    End If
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    If bAlfabetisch = False Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                ElseIf sType = "D" Then
                    ' Date types only get a format hint added to the length sentence.
                    sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
                End If
            Else
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief = True And bNegatief = False Then
                            ' Variable-length positive-only ranges start at 0. With iLengte 3 the
                            ' text becomes "0 t/m 999".
                            For i As Integer = 1 To iLengte
                                sTekstTo &= "9"
                            Next
                            sTekstTo = "0" & sTekstTo
                        ElseIf bPositief = True And bNegatief = True Then
                            For i As Integer = 1 To iLengte
                                sTekstTo = "9" & sTekstTo & "9"
                            Next
                            sTekstTo = "-" & sTekstTo
                        ElseIf bPositief = False And bNegatief = True Then
                            For i As Integer = 1 To iLengte
                                sTekstTo = "9" & sTekstTo & "0"
                            Next
                            sTekstTo = "-" & sTekstTo
                        End If
                    Else
                        If sMin = "" And sMax <> "" Then
                            ' Bounds are not padded here. A missing Min becomes "0", or minus a
                            ' row of nines when negatives are allowed. A missing Max becomes "0"
                            ' or a row of nines.
                            If bNegatief = True Then
                                For i As Integer = 1 To iLengte
                                    sMin &= "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                sMin = "0"
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            If bPositief = False Then
                                sMax = "0"
                            Else
                                For i As Integer = 1 To iLengte
                                    sMax &= "9"
                                Next
                            End If
                        End If
                        sTekstTo = sMin & sTekstTo & sMax
                    End If
                    ' Replaces rather than appends, for example "Numeriek 0 t/m 999".
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sTekstTo
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    ' Non-fixed alphanumeric fields describe the allowed range from zero up to the
                    ' maximum number of positions.
                    sTekstOmschrijvingDataTypeFout = "Lengte van 0 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                    If bAlfabetisch = False Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one line to sTekstCheckData. The section heading sOnderdeel is written only while
    ''' iTellerCheckData is 0, so it appears once until the counter is set back to 0.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub

    ''' <summary>
    ''' Recounts only when the popup's name matches one of the 13 explanation popups. Any exception
    ''' during the comparison is swallowed, and the totals are then left as they were.
    ''' </summary>
    Private Sub TellingenPopups(pPopup As Popup)
        Try
            If pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or
                pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or
                pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or
                pPopup.Name = PopupToelichtingWenVLonenEnSalarissen.Name Or pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or
                pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Or
                pPopup.Name = PopupToelichtingWenVRentebaten.Name Or pPopup.Name = PopupToelichtingWenVRentelasten.Name Or
                pPopup.Name = PopupToelichtingWenVAandeelResultaatDeelnemingen.Name Then
                SubTellingBalansWenV()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Matches by name against the balance-sheet and profit-and-loss grids. Other grids do not
    ''' trigger SubTellingBalansWenV, and exceptions are swallowed.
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
    ''' Branches on the list view's name; neither case runs any code.
    ''' </summary>
    Private Sub TellingenListViewsOpGrid(lvw As ListView)
        Try
            Select Case lvw.Name
                Case ""
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
End Namespace
