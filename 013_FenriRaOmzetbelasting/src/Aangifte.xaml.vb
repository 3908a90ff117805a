' Helpers for the VAT return window: they decide which element codes apply to the current return,
' validate the numbers typed into text boxes and build the Dutch messages shown to the user. Each
' Check...Code function returns False for codes that must be left out. CheckJaarAfhankelijkeCode
' uses the period flags, CheckAangifteTypeCode uses the return type and CheckContactgegevensCode
' uses the declarant radio button. CheckOmzetbelastingnummer and CheckBeconnummer normalise a text
' box in place and then call CheckElfProef. Several methods return their text through shared
' fields (sTekstCheckElfProef, sTekstOmschrijvingDataTypeFout, sTekstCheckData with
' iTellerCheckData) instead of return values. The Haal... functions read element metadata from the
' PMdtElementen table or walk the logical tree.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup
Imports BRANODEX
Imports BRANODEX.CompositeControls
Imports BRANODEX.Services

Partial Public Class VatReturnWindow

    Inherits Window

    ''' <summary>
    ''' Its checked state decides whether CheckContactgegevensCode drops the consultant contact
    ''' codes or the declarant contact codes.
    ''' </summary>
    Friend WithEvents chkAangifteDeclarant As RadioButton

    ''' <summary>
    ''' Checks are cumulative: a code is rejected as soon as any period rule matches it, and codes
    ''' not named in any rule pass. For example, with IsObVoor2014 False and IsObVoor2022 False,
    ''' "VersionApplication" is rejected by the first block and
    ''' "SmallEntrepreneurProvisionReduction" by the last.
    ''' </summary>
    Private Function CheckJaarAfhankelijkeCode(sCode As String) As Boolean

        ' The two branches reject mutually exclusive sets of contact and software codes, so
        ' exactly one of the sets is always excluded.
        If IsObVoor2014 Then

            If sCode = "ContactInitials" Or sCode = "ContactPrefix" Or sCode = "ContactSurname" Or sCode = "ContactTelephoneNumber" Or sCode = "SoftwareVendorAccountNumber" Or sCode = "SoftwarePackageName" Or sCode = "SoftwarePackageVersion" Or sCode = "ProfessionalAssociationForTaxServiceProvidersName" Then Return False

        Else

            If sCode = "NameContactSupplierDeclarant" Or sCode = "TelephoneNumberContactSupplierDeclarant" Or sCode = "NameContactSupplierConsultant" Or sCode = "TelephoneNumberContactSupplierConsultant" Or sCode = "IdentificationServicebureau" Or sCode = "NameContactSupplierServicebureau" Or sCode = "TelephoneNumberContactSupplierServicebureau" Or sCode = "VersionApplication" Or sCode = "SoftwareSupplierCode" Then Return False

        End If


        ' Applies independently of the block above, so a code can be accepted there and still be
        ' rejected here.
        If Not IsObVoor2015 Then

            If sCode = "EstimateFromPreviousReturns" Or sCode = "EstimateOnThisReturn" Then Return False

        End If

        If Not IsObVoor2022 Then

            If sCode = "SmallEntrepreneurProvisionReduction" Then Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' The new and old total amount codes only pass when the return is flagged as a supplementary
    ''' (suppletie) return.
    ''' </summary>
    Private Function CheckAangifteTypeCode(sCode As String) As Boolean

        If Not IsSuppletieSbr Then
            If sCode = "ValueAddedTaxAmountTotalNew" Or sCode = "ValueAddedTaxAmountTotalOld" Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Keeps only the contact codes of the party the user selected: choosing the declarant drops
    ''' the consultant number and consultant contact codes, and otherwise the declarant contact
    ''' codes are dropped.
    ''' </summary>
    Private Function CheckContactgegevensCode(sCode As String) As Boolean

        ' IsChecked is a nullable Boolean, so .Value needs the radio button to be in a checked or
        ' unchecked state, not indeterminate.
        If chkAangifteDeclarant.IsChecked.Value Then

            If sCode = "TaxConsultantNumber" Or sCode = "NameContactSupplierConsultant" Or sCode = "TelephoneNumberContactSupplierConsultant" Then Return False

        Else

            If sCode = "NameContactSupplierDeclarant" Or sCode = "TelephoneNumberContactSupplierDeclarant" Then Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns True only for a string of exactly iMaxLengte ASCII digits whose weighted sum is
    ''' divisible by 11. On failure the reason is left in sTekstCheckElfProef for the caller to
    ''' show, and the field is cleared first so an earlier message never lingers.
    ''' </summary>
    Private Function CheckElfProef(sWaarde As String, iMaxLengte As Integer) As Boolean

        CheckElfProef = True
        sTekstCheckElfProef = ""

        ' IsNumeric alone would accept signs, decimals or spaces, so every character is also
        ' required to be 0–9. An empty string fails here.
        If Not IsNumeric(sWaarde) OrElse Not sWaarde.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then

            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            Return False

        Else

            If sWaarde.Length <> iMaxLengte Then

                sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
                Return False

            Else

                'Doe elfproef
                Dim iWaarde1 As Integer = 0
                Dim iWaarde2 As Integer = 0
                Dim iWaarde3 As Integer = 0
                Dim iWaarde4 As Integer = 0
                Dim iWaarde5 As Integer = 0
                Dim iWaarde6 As Integer = 0
                Dim iWaarde7 As Integer = 0
                Dim iWaarde8 As Integer = 0
                Dim iWaardeTotaal As Integer = 0

                ' Weights run from the length down to 2 for all but the last digit, and the last
                ' digit is subtracted. Example for 6 digits "123456": 6+10+12+12+10 = 50, minus 6
                ' gives 44, which is divisible by 11 and passes.
                If iMaxLengte = 6 Then

                    Dim iWaarde0 As Integer = sWaarde.Substring(0, 1) * 6
                    iWaarde1 = sWaarde.Substring(1, 1) * 5
                    iWaarde2 = sWaarde.Substring(2, 1) * 4
                    iWaarde3 = sWaarde.Substring(3, 1) * 3
                    iWaarde4 = sWaarde.Substring(4, 1) * 2
                    iWaarde5 = sWaarde.Substring(5, 1) * 1
                    iWaardeTotaal = iWaarde0 + iWaarde1 + iWaarde2 + iWaarde3 + iWaarde4 - iWaarde5

                ElseIf iMaxLengte = 9 Then

                    Dim iWaarde0 As Integer = sWaarde.Substring(0, 1) * 9
                    iWaarde1 = sWaarde.Substring(1, 1) * 8
                    iWaarde2 = sWaarde.Substring(2, 1) * 7
                    iWaarde3 = sWaarde.Substring(3, 1) * 6
                    iWaarde4 = sWaarde.Substring(4, 1) * 5
                    iWaarde5 = sWaarde.Substring(5, 1) * 4
                    iWaarde6 = sWaarde.Substring(6, 1) * 3
                    iWaarde7 = sWaarde.Substring(7, 1) * 2
                    iWaarde8 = sWaarde.Substring(8, 1) * 1
                    iWaardeTotaal = iWaarde0 + iWaarde1 + iWaarde2 + iWaarde3 + iWaarde4 + iWaarde5 + iWaarde6 + iWaarde7 - iWaarde8

                End If

                ' For any length other than 6 or 9 the total stays 0, and 0 Mod 11 is 0.
                If iWaardeTotaal Mod 11 <> 0 Then

                    sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                    Return False

                End If

            End If

        End If

    End Function

    ''' <summary>
    ''' Only ASCII letters pass, so accented letters, digits and spaces make it return False. An
    ''' empty string returns True because the loop never runs.
    ''' </summary>
    Public Function CheckAlfabetisch(sWaarde As String) As Boolean

        'Deze functie controleert of de meegegeven string alleen uit alfabetische tekens bestaat.

        CheckAlfabetisch = True

        Dim iCharacter As Integer = 0

        For iTeller As Integer = 0 To sWaarde.Length - 1

            iCharacter = AscW(sWaarde.Substring(iTeller, 1))

            ' 65–90 are the character codes for A–Z and 97–122 for a–z.
            If Not (iCharacter >= 65 And iCharacter <= 90) And Not (iCharacter >= 97 And iCharacter <= 122) Then
                CheckAlfabetisch = False
                Exit For
            End If

        Next iTeller

    End Function

    ''' <summary>
    ''' The cleaned value is written back into the text box, so the user sees the normalised number
    ''' even when validation fails. An empty box counts as valid, which leaves it to other code to
    ''' decide whether the field is required.
    ''' </summary>
    Private Function CheckOmzetbelastingnummer(myTextBox As TextBox) As Boolean

        'Verwijder eventuele spaties, punten en 'NL'
        myTextBox.Text = myTextBox.Text.Replace(" ", "")
        myTextBox.Text = myTextBox.Text.Replace(".", "")
        ' Removes every "NL" in the text, not only a leading country prefix. For example, "NL
        ' 123.456.782.B01" becomes "123456782B01".
        myTextBox.Text = myTextBox.Text.Replace("NL", "")

        Dim sOnderdeel As String = myTextBox.Text
        Select Case sOnderdeel

            'als de textbox leeg is, retourneer True
            Case ""
                Return True

            Case Else

                'Toets eerst op lengte
                Dim sInformatieBericht As String = ""

                ' The checks run in order and only the first failing one sets the message. Length
                ' is tested first because the Substring calls below need at least 10 characters.
                If Len(sOnderdeel) <> 12 Then

                    sInformatieBericht = "Het omzetbelastingnummer dient uit 12 posities te bestaan (zonder 'NL'). Wijzig dit eerst."

                ElseIf sOnderdeel.Substring(9, 1) <> "B" Then

                    sInformatieBericht = "De tiende positie van het omzetbelastingnummer dient een 'B' te zijn. Wijzig dit eerst."

                ElseIf Not IsNumeric(sOnderdeel.Substring(0, 9)) Then

                    sInformatieBericht = "Positie 1 t/m 9 van het omzetbelastingnummer dient numeriek te zijn. Wijzig dit eerst."

                ElseIf Not CheckElfProef(sOnderdeel.Substring(0, 9), 9) Then

                    sInformatieBericht = "Positie 1 t/m 9 van het omzetbelastingnummer voldoet niet aan de elfproef. Wijzig dit eerst."

                End If

                If sInformatieBericht <> "" Then

                    ' Adds a format example to every number message so the user sees the expected
                    ' layout whatever the failing rule was.
                    sInformatieBericht &= Environment.NewLine & Environment.NewLine & "Voorbeeld omzetbelastingnummer: 012345678B01" & Environment.NewLine & "- 12 postities (zonder 'NL')" & Environment.NewLine & "- positie 10 is letter 'B'" & Environment.NewLine & "- positie 1 t/m 9 moet voldoen aan de elfproef"

                    ' With StaysOpen False, a WPF Popup closes when focus or the mouse moves
                    ' outside it. Setting it to True while the message is shown keeps the popup
                    ' holding the text box open, and it is restored afterwards.
                    PopupSBR.StaysOpen = True

                    PMmisc.Information(sInformatieBericht, Me)

                    PopupSBR.StaysOpen = False

                    Return False

                End If

                Return True

        End Select

    End Function

    ''' <summary>
    ''' Works like CheckOmzetbelastingnummer but expects 6 digits, removes only spaces and dots, and
    ''' shows no format example. Empty input counts as valid.
    ''' </summary>
    Private Function CheckBeconnummer(myTextBox As TextBox) As Boolean

        'Verwijder eventuele spaties en punten
        myTextBox.Text = myTextBox.Text.Replace(" ", "")
        myTextBox.Text = myTextBox.Text.Replace(".", "")

        Dim sOnderdeel As String = myTextBox.Text
        Select Case sOnderdeel

            'als de textbox leeg is, retourneer True
            Case ""
                Return True

            Case Else

                'Toets eerst op lengte
                Dim sInformatieBericht As String = ""

                ' The IsNumeric test repeats a check that CheckElfProef also makes. It just gives
                ' a clearer message before the checksum is tried.
                If Len(sOnderdeel) <> 6 Then

                    sInformatieBericht = "Het beconnummer dient uit 6 posities te bestaan. Wijzig dit eerst."

                ElseIf Not IsNumeric(sOnderdeel) Then

                    sInformatieBericht = "Het beconnummer dient numeriek te zijn. Wijzig dit eerst."

                ElseIf Not CheckElfProef(sOnderdeel, 6) Then

                    sInformatieBericht = "Het beconnummer voldoet niet aan de elfproef. Wijzig dit eerst."

                End If

                If sInformatieBericht <> "" Then

                    PopupSBR.StaysOpen = True

                    PMmisc.Information(sInformatieBericht, Me)

                    PopupSBR.StaysOpen = False

                    Return False

                End If

                Return True

        End Select

    End Function

    ''' <summary>
    ''' Builds the explanation for a field whose value broke its data-type rules and stores it in
    ''' sTekstOmschrijvingDataTypeFout. The text covers the allowed length, kind of characters and
    ''' numeric range. sDecimalen must be empty or an integer string, because CInt would fail
    ''' otherwise.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(bDecimalenFout As Boolean, sDataType As String, sType As String, iLengte As Integer, bLengteVerplicht As Boolean,
                                             bAlfabetisch As Boolean, sStringFormat As String, sDecimalen As String, bPositief As Boolean, bNegatief As Boolean,
                                             sMin As String, sMax As String, sMin2 As String)

        ' sTotMet starts as " t/m " ("up to") and the loops below grow the lower and upper bounds
        ' around it.
        Dim sTotMet As String = " t/m "

        ' A decimals error replaces every other explanation: it says either that decimals are not
        ' allowed or how many are required.
        If bDecimalenFout Then

            If sDecimalen = "" Then

                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."

            Else

                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."

            End If


        Else

            If bLengteVerplicht Then

                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")

                If sType = "N" Then

                    If sMin = "" And sMax = "" Then

                        ' Each loop pass wraps one digit on each side. With iLengte 3 the results
                        ' are "000 t/m 999" for positive only, "-999 t/m 999" for both signs and
                        ' "-999 t/m 000" for negative only.
                        If bPositief And Not bNegatief Then
                            For iTeller As Integer = 1 To iLengte
                                sTotMet = "0" & sTotMet & "9"
                            Next
                        ElseIf bPositief And bNegatief Then
                            For iTeller As Integer = 1 To iLengte
                                sTotMet = "9" & sTotMet & "9"
                            Next
                            sTotMet = "-" & sTotMet
                        ElseIf Not bPositief And bNegatief Then
                            For iTeller As Integer = 1 To iLengte
                                sTotMet = "9" & sTotMet & "0"
                            Next
                            sTotMet = "-" & sTotMet
                        End If

                    Else

                        ' Given bounds are left-padded with zeros to the fixed length and a
                        ' missing bound is filled in. For example, with iLengte 4, sMax "50" and
                        ' no negatives, the range is "0000 t/m 0050".
                        If sMin = "" And sMax <> "" Then

                            Do While sMax.Length < iLengte
                                sMax = "0" & sMax
                            Loop

                            If bNegatief Then
                                For iTeller As Integer = 1 To iLengte
                                    sMin &= "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                For iTeller As Integer = 1 To iLengte
                                    sMin &= "0"
                                Next
                            End If

                            ' sMin2 is only padded here and is added to the text below as an
                            ' alternative lower limit ("or greater than or equal to").
                            If sMin2 <> "" Then
                                Do While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                Loop
                            End If

                        ElseIf sMin <> "" And sMax = "" Then

                            Do While sMin.Length < iLengte
                                sMin = "0" & sMin
                            Loop

                            ' With no upper bound, a field that does not allow positive values is
                            ' capped at all zeros and otherwise at all nines.
                            If Not bPositief Then
                                For iTeller As Integer = 1 To iLengte
                                    sMax &= "0"
                                Next
                            Else
                                For iTeller As Integer = 1 To iLengte
                                    sMax &= "9"
                                Next
                            End If

                        ElseIf sMin <> "" And sMax <> "" Then

                            Do While sMin.Length < iLengte
                                sMin = "0" & sMin
                            Loop

                            Do While sMax.Length < iLengte
                                sMax = "0" & sMax
                            Loop

                            If sMin2 <> "" Then
                                Do While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                Loop
                            End If

                        End If


                        sTotMet = sMin & sTotMet & sMax

                        If sMin2 <> "" Then sTotMet &= " of groter of gelijk aan " & sMin2

                    End If

                    sTekstOmschrijvingDataTypeFout &= " numeriek (" & sTotMet & ")"

                    ' These two data types carry an extra note that the value must also pass the
                    ' eleven check.
                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"

                    If sDecimalen <> "" Then sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."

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

                ' Without a fixed length, bounds are not padded. With iLengte 3, positive only,
                ' the range becomes "0 t/m 999", and negative only becomes "-999 t/m 0".
                If sType = "N" Then

                    If sMin = "" And sMax = "" Then

                        If bPositief And Not bNegatief Then
                            For iTeller As Integer = 1 To iLengte
                                sTotMet &= "9"
                            Next
                            sTotMet = "0" & sTotMet
                        ElseIf bPositief And bNegatief Then
                            For iTeller As Integer = 1 To iLengte
                                sTotMet = "9" & sTotMet & "9"
                            Next
                            sTotMet = "-" & sTotMet
                        ElseIf Not bPositief And bNegatief Then
                            For iTeller As Integer = 1 To iLengte
                                sTotMet = "9" & sTotMet
                            Next
                            sTotMet = "-" & sTotMet & "0"
                        End If
                    Else

                        If sMin = "" And sMax <> "" Then
                            If bNegatief Then
                                For iTeller As Integer = 1 To iLengte
                                    sMin &= "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                sMin = "0"
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            If Not bPositief Then
                                sMax = "0"
                            Else
                                For iTeller As Integer = 1 To iLengte
                                    sMax &= "9"
                                Next
                            End If
                        End If

                        sTotMet = sMin & sTotMet & sMax

                    End If

                    ' This assignment replaces the text rather than appending to it, because
                    ' nothing about the length has been written in this branch.
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sTotMet
                    If sDecimalen <> "" Then sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."

                ElseIf sType = "A" Then

                    ' Alphanumeric fields without a fixed length are described only by their
                    ' maximum length and allowed characters.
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
    ''' Adds one message line to the collected check text in sTekstCheckData. The section heading
    ''' sOnderdeel is written only while iTellerCheckData is 0, so a group of messages gets a single
    ''' heading as long as the counter is reset between groups.
    ''' </summary>
    Private Sub VulTekstCheckData(sTekst As String, sOnderdeel As String)

        If iTellerCheckData = 0 Then sTekstCheckData &= Environment.NewLine & sOnderdeel
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1

    End Sub

    ''' <summary>
    ''' Looks up the element row by ID in PMdtElementen and returns its DefaultValue as text. An
    ''' unknown code gives an empty string, and if IDs repeat the first matching row is used.
    ''' </summary>
    Private Function HaalDefaultValueVanElement(sCode As String) As String

        Dim myArrRows() As DataRow = PMdtElementen.Select("ID='" & sCode & "'")

        If myArrRows.Count = 0 Then
            Return ""
        Else
            Return myArrRows.First.Item("DefaultValue").ToString
        End If

    End Function

    ''' <summary>
    ''' Same lookup as HaalDefaultValueVanElement, returning the Prefix column, or an empty string
    ''' for an unknown code.
    ''' </summary>
    Private Function HaalPrefixVanElement(sCode As String) As String

        Dim myArrRows() As DataRow = PMdtElementen.Select("ID='" & sCode & "'")

        If myArrRows.Count = 0 Then
            Return ""
        Else
            Return myArrRows.First.Item("Prefix").ToString
        End If

    End Function

    ''' <summary>
    ''' Same lookup, returning the DataType column, or an empty string when no row matches.
    ''' </summary>
    Private Function HaalDataTypeVanElement(sCode As String) As String

        Dim myArrRows() As DataRow = PMdtElementen.Select("ID='" & sCode & "'")

        If myArrRows.Count = 0 Then
            Return ""
        Else
            Return myArrRows.First.Item("DataType").ToString
        End If

    End Function

    ''' <summary>
    ''' Same lookup, returning the Omschrijving (description) column, or an empty string when no row
    ''' matches.
    ''' </summary>
    Private Function HaalOmschrijvingVanElement(sCode As String) As String

        Dim myArrRows() As DataRow = PMdtElementen.Select("ID='" & sCode & "'")

        If myArrRows.Count = 0 Then
            Return ""
        Else
            Return myArrRows.First.Item("Omschrijving").ToString
        End If

    End Function

    ''' <summary>
    ''' Walks up the logical tree from the sender to the nearest Popup ancestor, or returns Nothing
    ''' when the tree ends first. DirectCast requires the sender to be a DependencyObject.
    ''' </summary>
    Private Function HaalParentPopup(sender As Object) As Popup

        Dim myParent = DirectCast(sender, DependencyObject)

        ' The loop stops either on a Popup or when GetParent returns Nothing at the top of the
        ' logical tree. The check below tells the two cases apart.
        While myParent IsNot Nothing AndAlso TypeOf myParent IsNot Popup

            myParent = LogicalTreeHelper.GetParent(myParent)

        End While

        If TypeOf myParent Is Popup Then
            Return CType(myParent, Popup)
        Else
            Return Nothing
        End If

    End Function

End Class
