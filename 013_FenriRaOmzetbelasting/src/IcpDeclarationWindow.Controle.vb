' Validates values typed into the ICP declaration window's text boxes and decides which element
' codes apply to the current declaration. When a text box loses focus, CheckDataTextBoxLostFocus
' normalises its text and looks up the element's default value, element type and data type. It
' then checks the value against the matching row of PMdtDataTypen through CheckWaardeObvDataType,
' which relies on HaalDecimaleWaarde, CheckAlfabetisch and the eleven test in CheckElfProef.
' Failures are reported through PMmisc.Information while the enclosing popup is held open, and the
' text box is refocused afterwards. The fields sTekstOmschrijvingDataTypeFout and
' sTekstCheckElfProef are cleared at the start of the check that fills them.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports BRANODEX.Services
Imports BRANODEX.Configuration
Imports BRANODEX.CompositeControls

Partial Public Class IcpDeclarationWindow
    Inherits Window
    Implements INotifyPropertyChanged

#Region "CheckData"
    ''' <summary>
    ''' Works on the text box held in currentTextBox, so that field must be set before the call. The
    ''' element name is the control name minus its first three characters, so txtSuppliesAmount
    ''' gives SuppliesAmount. The value reaches ZetDataRowWaardeICP only for element type "M", and
    ''' only when it is empty, equals the default, has no data type or passes the data type check; a
    ''' value that fails the check is not written.
    ''' </summary>
    Private Sub CheckDataTextBoxLostFocus()
        With Me.currentTextBox
            .Text = .Text.Trim
            If .Name = txtSuppliesAmount.Name Or .Name = txtServicesAmount.Name Or .Name = txtSuppliesABCAmount.Name Then
                ' Leading zeros are stripped from the three amount fields, so "00150" becomes
                ' "150" and "000" becomes empty, which then takes the empty-value branch below.
                .Text = .Text.TrimStart({"0"c})
            End If
            If .Name = txtVATIdentificationNumberNational.Name Then .Text = .Text.ToUpper
            Dim sTextBoxName = .Name.Substring(3)
            Dim sDefaultValue = HaalDefaultValueVanElement(sTextBoxName)
            Dim sElementType = HaalElementTypeVanElement(sTextBoxName)
            Dim sValue = .Text

            If sValue = "" Or sValue = sDefaultValue Then 'Indien textbox leeg is of gevuld met de default waarde, dan controle op verplichting.
                If sElementType = "M" Then 'Verplicht veld, waarde kan niet leeg zijn of kan niet de default waarde hebben
                    ZetDataRowWaardeICP(sValue, sTextBoxName, sDefaultValue)
                End If
            Else 'Textbox is gevuld, nu controle op datatype
                ' A filled value whose element has no data type is not checked; a mandatory
                ' element is written as it is.
                Dim sDataType = HaalDataTypeVanElement(sTextBoxName)
                If sDataType = "" Then
                    If sElementType = "M" Then 'Verplicht veld, waarde kan niet leeg zijn of kan niet de default waarde hebben
                        ZetDataRowWaardeICP(sValue, sTextBoxName, sDefaultValue)
                    End If
                Else 'Textbox is gevuld en heeft een goede datatype, nu kijken of de waarde goed is
                    ' The popup is looked up before the check so it can be held open while the
                    ' message is shown and released afterwards.
                    Dim myParentPopup = HaalParentPopup(Me.currentTextBox)
                    If Not CheckWaardeObvDataType(sValue, sDataType, True) Then
                        'Indien textBox geen waarde bevat welke voldoet aan het ingevulde datatype, dan popup StaysOpen uitzetten en foutmeldin tonen
                        If Not myParentPopup Is Nothing Then
                            myParentPopup.StaysOpen = True
                        End If

                        Dim sOmschrijving = HaalOmschrijvingVanElement(sTextBoxName)
                        ' sTekstOmschrijvingDataTypeFout is read here after CheckWaardeObvDataType
                        ' has run with its last argument True, so that call must come first. The
                        ' element description is used as the field label when present, otherwise
                        ' the element name.
                        sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & System.Environment.NewLine & System.Environment.NewLine &
                                                                    "Veld" & vbTab & vbTab & IIf(sOmschrijving <> "", sOmschrijving, sTextBoxName) & System.Environment.NewLine &
                                                                    "Waarde" & vbTab & vbTab & sValue & System.Environment.NewLine &
                                                                    "Datatype" & vbTab & vbTab & sDataType & System.Environment.NewLine &
                                                                    "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & System.Environment.NewLine & System.Environment.NewLine &
                                                                    "Wijzig dit eerst alvorens u verder gaat."

                        PMmisc.Information(sTekstCheckData, Me)
                        Try
                            ' Focus and selection are queued on the dispatcher at Input priority
                            ' rather than set directly, so they take effect after the lost-focus
                            ' handling has finished. Any exception from queuing is ignored, and
                            ' StaysOpen is reset below before the queued action runs.
                            .Dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Input, New System.Action(Sub()
                                                                                                                       .Focus()
                                                                                                                       .SelectionStart = 0
                                                                                                                       .SelectionLength = .Text.Length
                                                                                                                   End Sub))
                        Catch ex2 As Exception

                        End Try

                        If Not myParentPopup Is Nothing Then
                            myParentPopup.StaysOpen = False
                        End If
                    Else
                        If sElementType = "M" Then 'Verplicht veld, waarde kan niet leeg zijn of kan niet de default waarde hebben
                            ZetDataRowWaardeICP(sValue, sTextBoxName, sDefaultValue)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the value satisfies the data type row whose ID equals sDataType, and also
    ''' when no such row exists. The row gives a base type ("A", "N" or "D"), a length, optional
    ''' decimals, sign flags and a range. The length is checked first, and the per-type content
    ''' checks follow only when it passes. bHaalOmschrijvingFout controls whether a failure
    ''' description is built.
    ''' </summary>
    Private Function CheckWaardeObvDataType(ByVal sWaarde As String, ByVal sDataType As String, ByVal bHaalOmschrijvingFout As Boolean) As Boolean
        Dim bReturn As Boolean = True
        Dim bWaardeIsDataTypeConform As Boolean = True
        ' Cleared first so that a description from an earlier failed check is not shown for this
        ' one.
        sTekstOmschrijvingDataTypeFout = ""

        'Haal de parameters op van dit data type (type, lengte, afwijkende decimalen etc)
        Dim aRows As DataRow() = PMdtDataTypen.Select("ID='" & sDataType & "'")

        If aRows.Count <> 0 Then
            Dim myRow = aRows.First
            Dim sType As String = myRow.Item("Type").ToString
            Dim iLengte As Integer = myRow.Item("Lengte").ToString
            Dim bLengteVerplicht As Boolean = False
            ' The flag columns are read inside Try blocks, so a missing or non-Boolean value such
            ' as DBNull leaves the flag False instead of aborting the check.
            Try
                bLengteVerplicht = myRow.Item("LengteVerplicht")
            Catch ex As Exception

            End Try
            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = myRow.Item("Alfabetisch")
            Catch ex As Exception

            End Try
            Dim sStringFormat As String = myRow.Item("StringFormat").ToString
            Dim sDecimalen As String = myRow.Item("Decimalen").ToString
            Dim bPositief As Boolean = False
            Try
                bPositief = myRow.Item("Positief")
            Catch ex As Exception

            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = myRow.Item("Negatief")
            Catch ex As Exception

            End Try
            Dim sMin As String = myRow.Item("Min").ToString
            Dim sMax As String = myRow.Item("Max").ToString
            Dim sMinAlternatief As String = ""
            Dim bReturnIfMinIsAlternatiefDate As Boolean = False

            'Bereken de maximale lengte van het data
            Dim iMaxLengte = iLengte
            ' Decimals widen the allowed length by the separator plus the decimal digits: Lengte
            ' 10 with Decimalen 2 gives 13, so "1234567890,12" fits.
            If sDecimalen <> "" Then
                iMaxLengte = iMaxLengte + 1 + CInt(sDecimalen) 'Plus 1 voor het separator teken (punt of komma)
            End If

            Dim sEditWaarde = sWaarde
            ' The minus sign does not count toward the length of a numeric value, so "-123" is
            ' measured as 3.
            If sType = "N" Then
                sEditWaarde = sEditWaarde.Replace("-", "") 'Negatief teken verwijderen indien aanwezig
            End If
            ' With LengteVerplicht the value must be exactly iMaxLengte long; without it, it may
            ' be shorter. A length failure skips every content check below.
            If sEditWaarde.Length > iMaxLengte Or (bLengteVerplicht And Not sEditWaarde.Length = iMaxLengte) Then 'Max lengte niet overschreden, hoeft dus ook niet gectrl of bij numeriek waarden de minste lengte wordt gehaald
                bWaardeIsDataTypeConform = False
            Else
                ' Type "A" tests for letters only when Alfabetisch is set; otherwise any text
                ' within the length passes.
                If sType = "A" Then
                    If bAlfabetisch Then
                        If Not CheckAlfabetisch(sWaarde) Then
                            bWaardeIsDataTypeConform = False
                        End If
                    End If
                ElseIf sType = "N" Then
                    ' Sign rules apply only when exactly one of Positief and Negatief is set.
                    ' Positief alone rejects values below zero, Negatief alone rejects values
                    ' above zero, and zero passes both.
                    If Not IsNumeric(sWaarde) Then
                        bWaardeIsDataTypeConform = False
                    Else
                        'Positief, negatief, decimaal, range
                        If (bPositief And Not bNegatief And CDbl(sWaarde) < 0) Or (Not bPositief And bNegatief And CDbl(sWaarde) > 0) Then
                            bWaardeIsDataTypeConform = False
                        End If
                        ' Without configured decimals any point or comma fails, so both "12.5" and
                        ' the thousands form "1.250" are rejected. bReturnIfMinIsAlternatiefDate
                        ' is then passed on to the failure description.
                        If sDecimalen = "" Then
                            If sWaarde.IndexOf(".") <> -1 Or sWaarde.IndexOf(",") <> -1 Then 'Geen decimalen te bekennen
                                bWaardeIsDataTypeConform = False
                                bReturnIfMinIsAlternatiefDate = True
                            Else
                                'Maximum
                                If sMax <> "" Then
                                    ' Whole numbers are compared as Long against Max and Min, each
                                    ' converted implicitly from the row text and from the value.
                                    Dim iMax As Long = sMax
                                    Dim iWaarde As Long = sWaarde
                                    If iWaarde > iMax Then
                                        If sMinAlternatief <> "" Then
                                            Dim iMinAlt As Long = sMinAlternatief
                                            If iWaarde < iMinAlt Then
                                                bWaardeIsDataTypeConform = False
                                            End If
                                        Else
                                            bWaardeIsDataTypeConform = False
                                        End If
                                    End If
                                End If
                                'Minimum
                                If sMin <> "" Then
                                    Dim iMin As Long = sMin
                                    Dim iWaarde As Long = sWaarde
                                    If iWaarde < iMin Then
                                        bWaardeIsDataTypeConform = False
                                    End If
                                End If

                                'Elfproef doen voor SOFINummer
                                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                    ' The data types SoFinr and vpbnr must also pass the eleven
                                    ' test over exactly Lengte digits.
                                    If Not CheckElfProef(sWaarde, iLengte) Then
                                        bWaardeIsDataTypeConform = False
                                    End If
                                End If
                            End If
                        Else
                            ' With decimals configured the value needs at least one point or
                            ' comma, so "125" fails while "125,00" passes. This also guarantees
                            ' the separator that HaalDecimaleWaarde requires.
                            If sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1 Then 'Geen decimalen te bekennen
                                bWaardeIsDataTypeConform = False
                            Else
                                'Maximum
                                If sMax <> "" Then
                                    Dim dMax As Double = sMax
                                    ' The value is parsed by HaalDecimaleWaarde, so both
                                    ' "1.234,56" and "1,234.56" compare as 1234.56. Max itself is
                                    ' converted with the current culture.
                                    Dim dWaarde As Double = HaalDecimaleWaarde(sWaarde)
                                    If dWaarde > dMax Then
                                        bWaardeIsDataTypeConform = False
                                    End If
                                End If
                                'Minimum
                                If sMin <> "" Then
                                    ' The minimum is compared on the exact decimals.
                                    Dim dMin As Double = CDbl(sMin)
                                    Dim dWaarde As Double = HaalDecimaleWaarde(sWaarde)
                                    If dWaarde < dMin Then
                                        bWaardeIsDataTypeConform = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf sType = "D" Then
                    ' Type "D" accepts anything Convert.ToDateTime can parse under the current
                    ' culture. Types other than "A", "N" and "D" get only the length check.
                    Try
                        Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        bWaardeIsDataTypeConform = False
                    End Try
                End If
            End If

            ' The description is built only on failure and only when requested, and it receives
            ' every parameter read from the row.
            If Not bWaardeIsDataTypeConform And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bReturnIfMinIsAlternatiefDate, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sMinAlternatief)
            End If
            bReturn = bWaardeIsDataTypeConform
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Treats the last point or comma as the decimal separator and drops any earlier ones as
    ''' thousands separators. It then rebuilds the number with the current culture's separator so
    ''' that CDbl parses it. Example in a comma culture: "1.234,56" gives iSep 5, then "1234" plus
    ''' "," plus "56", which is 1234.56. The value must contain a point or comma, because with
    ''' neither iSep is -1 and Substring throws.
    ''' </summary>
    Private Function HaalDecimaleWaarde(ByVal sWaarde As String) As Double
        'Laatste punt of komma is het decimaalteken, overige tekens zijn duizendtallen
        Dim sDecSep = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim iSep = sWaarde.LastIndexOfAny({"."c, ","c})
        Return CDbl(sWaarde.Substring(0, iSep).Replace(".", "").Replace(",", "") & sDecSep & sWaarde.Substring(iSep + 1))
    End Function

    ''' <summary>
    ''' Returns False for contact codes of the party that is not reporting. When chkOpgaafDeclarant
    ''' is checked the consultant fields, including TaxConsultantNumber, are excluded; otherwise the
    ''' declarant fields are excluded. Every other code returns True.
    ''' </summary>
    Private Function CheckContactgegevensCode(ByVal sCode As String) As Boolean
        If Me.chkOpgaafDeclarant.IsChecked.Value Then
            If sCode = "TaxConsultantNumber" Or
                sCode = "NameContactSupplierConsultant" Or
                sCode = "StreetNameNLConsultant" Or
                sCode = "HouseNumberNLConsultant" Or
                sCode = "HouseNumberAdditionConsultant" Or
                sCode = "PostalCodeNLConsultant" Or
                sCode = "PlaceOfResidenceNLConsultant" Or
                sCode = "TelephoneNumberContactSupplierConsultant" Then
                Return False
            End If
        Else
            If sCode = "NameContactSupplierDeclarant" Or
                sCode = "StreetNameNLDeclarant" Or
                sCode = "HouseNumberNLDeclarant" Or
                sCode = "HouseNumberAdditionDeclarant" Or
                sCode = "PostalCodeNLDeclarant" Or
                sCode = "PlaceOfResidenceNLDeclarant" Or
                sCode = "TelephoneNumberContactSupplierDeclarant" Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns False for codes that do not belong to the declaration year's form. Before 2014 these
    ''' are the Contact and software package codes. From 2014 they are the NL address and
    ''' contact-supplier codes of declarant and consultant, plus VersionApplication and
    ''' SoftwareSupplierCode.
    ''' </summary>
    Private Function CheckJaarAfhankelijkeCode(ByVal sCode As String) As Boolean
        'Kijkrichting, vanaf 2014 wordt van declarant naar consultant
        If Me.IsIcpVoor2014 Then
            If sCode = "ContactInitials" Or
                sCode = "ContactPrefix" Or
                sCode = "ContactSurname" Or
                sCode = "ContactTelephoneNumber" Or
                sCode = "ContactStreetNameNL" Or
                sCode = "ContactHouseNumberNL" Or
                sCode = "ContactHouseNumberAddition" Or
                sCode = "ContactPostalCodeNL" Or
                sCode = "ContactPlaceOfResidenceNL" Or
                sCode = "SoftwareVendorAccountNumber" Or
                sCode = "SoftwarePackageName" Or
                sCode = "SoftwarePackageVersion" Or
                sCode = "ProfessionalAssociationForTaxServiceProvidersName" Then
                Return False
            End If
        Else 'Vanaf 2014
            If sCode = "NameContactSupplierDeclarant" Or
                sCode = "NameContactSupplierConsultant" Or
                sCode = "TelephoneNumberContactSupplierDeclarant" Or
                sCode = "TelephoneNumberContactSupplierConsultant" Or
                sCode = "StreetNameNLDeclarant" Or
                sCode = "StreetNameNLConsultant" Or
                sCode = "HouseNumberNLDeclarant" Or
                sCode = "HouseNumberNLConsultant" Or
                sCode = "HouseNumberAdditionDeclarant" Or
                sCode = "HouseNumberAdditionConsultant" Or
                sCode = "PostalCodeNLDeclarant" Or
                sCode = "PostalCodeNLConsultant" Or
                sCode = "PlaceOfResidenceNLDeclarant" Or
                sCode = "PlaceOfResidenceNLConsultant" Or
                sCode = "VersionApplication" Or
                sCode = "SoftwareSupplierCode" Then
                Return False
            End If
        End If

        'Vanaf 2015 verwijderd
        If Not Me.IsIcpVoor2015 Then
            ' Separately from the 2014 split, the Contact address codes are also excluded whenever
            ' IsIcpVoor2015 is False.
            If sCode = "ContactStreetNameNL" Or
                sCode = "ContactHouseNumberNL" Or
                sCode = "ContactHouseNumberAddition" Or
                sCode = "ContactPostalCodeNL" Or
                sCode = "ContactPlaceOfResidenceNL" Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs the eleven test on a string of exactly iMaxLengte ASCII digits and writes the reason
    ''' for any failure to sTekstCheckElfProef. Digits are weighted from iMaxLengte down to 2, the
    ''' last digit is subtracted, and the total must be divisible by 11. Only lengths 6 and 9 are
    ''' weighted; for any other length the total stays 0 and the test passes.
    ''' </summary>
    Private Function CheckElfProef(ByVal sWaarde As String, ByVal iMaxLengte As Integer) As Boolean
        Dim bReturn As Boolean = True
        sTekstCheckElfProef = ""
        ' IsNumeric alone would accept signs, separators or spaces, so every character must also
        ' be one of 0 to 9.
        If Not IsNumeric(sWaarde) OrElse Not sWaarde.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then
            sTekstCheckElfProef = "De ingegeven waarde is geen nummer. Wijzig dit eerst."
            bReturn = False
        ElseIf sWaarde.Length <> iMaxLengte Then
            sTekstCheckElfProef = "De ingegeven waarde bestaat niet uit de vereiste " & iMaxLengte.ToString & " cijfers. Wijzig dit eerst."
            bReturn = False
        Else
            'Nu elfproef doen
            Dim i1 As Integer = 0
            Dim i2 As Integer = 0
            Dim i3 As Integer = 0
            Dim i4 As Integer = 0
            Dim i5 As Integer = 0
            Dim i6 As Integer = 0
            Dim i7 As Integer = 0
            Dim i8 As Integer = 0
            Dim iControle As Integer = 0

            ' Example for 6 digits: "123456" gives 6+10+12+12+10-6 = 44, and 44 Mod 11 is 0, so it
            ' passes.
            If iMaxLengte = 6 Then
                Dim Pos1 As Integer = CDbl(sWaarde.Substring(0, 1)) * 6
                i1 = CDbl(sWaarde.Substring(1, 1)) * 5
                i2 = CDbl(sWaarde.Substring(2, 1)) * 4
                i3 = CDbl(sWaarde.Substring(3, 1)) * 3
                i4 = CDbl(sWaarde.Substring(4, 1)) * 2
                i5 = CDbl(sWaarde.Substring(5, 1)) * 1
                iControle = Pos1 + i1 + i2 + i3 + i4 - i5
            ElseIf iMaxLengte = 9 Then
                ' Example for 9 digits: "123456782" gives 9+16+21+24+25+24+21+16-2 = 154, which is
                ' 14 times 11, so it passes.
                Dim Pos1 As Integer = CDbl(sWaarde.Substring(0, 1)) * 9
                i1 = CDbl(sWaarde.Substring(1, 1)) * 8
                i2 = CDbl(sWaarde.Substring(2, 1)) * 7
                i3 = CDbl(sWaarde.Substring(3, 1)) * 6
                i4 = CDbl(sWaarde.Substring(4, 1)) * 5
                i5 = CDbl(sWaarde.Substring(5, 1)) * 4
                i6 = CDbl(sWaarde.Substring(6, 1)) * 3
                i7 = CDbl(sWaarde.Substring(7, 1)) * 2
                i8 = CDbl(sWaarde.Substring(8, 1)) * 1
                iControle = Pos1 + i1 + i2 + i3 + i4 + i5 + i6 + i7 - i8
            End If

            If iControle Mod 11 <> 0 Then
                sTekstCheckElfProef = "Het ingegeven nummer voldoet niet aan de elfproef. Vul een juiste waarde van " & iMaxLengte.ToString & " posities in."
                bReturn = False
            End If
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Accepts only the ASCII letters A to Z and a to z; digits, spaces, hyphens and accented
    ''' letters fail, and an empty string passes. "Abc1" stops at the "1" and returns False.
    ''' </summary>
    Public Function CheckAlfabetisch(ByVal sWaarde As String) As Boolean
        Dim bReturn As Boolean = True
        Dim iKarakterNummer = 0
        For i = 0 To sWaarde.Length - 1
            iKarakterNummer = AscW(sWaarde.Substring(i, 1))
            If Not ((iKarakterNummer >= 65 And iKarakterNummer <= 90) Or (iKarakterNummer >= 97 And iKarakterNummer <= 122)) Then
                bReturn = False
                Exit For
            End If
        Next

        Return bReturn
    End Function

    ''' <summary>
    ''' Normalises the text box in place by removing spaces, points and "NL". The result must have
    ''' 12 positions, with "B" at position 10 and nine leading digits that pass the eleven test. "NL
    ''' 123456782B01" is rewritten to "123456782B01" and accepted. An empty result is accepted
    ''' without checks, and only the first failing rule is reported.
    ''' </summary>
    Private Function CheckOmzetbelastingnummer(ByVal myTextBox As TextBox) As Boolean
        'Structuur: 12 posities (zonder 'NL'), positie 10 is een letter 'B', positie 1 t/m 9 mooten voldoen aan de eleproef.
        'Indien deze textbox wel gevulde is door middel van de popup maar niet wordt gestept (literaly copy-paste data) dan wordt de omzetbelastingnummer check opnoeuw uitgevoerd
        'Spaties eerst verwijderen uit het omzetbelastingnummer
        myTextBox.Text = myTextBox.Text.Replace(" ", "")
        myTextBox.Text = myTextBox.Text.Replace(".", "")
        ' Replace removes every occurrence of "NL" in the text, wherever it appears.
        myTextBox.Text = myTextBox.Text.Replace("NL", "")

        Dim sOmzetbelastingnummer As String = myTextBox.Text
        'Indien leeg dan bypass de controles
        If sOmzetbelastingnummer = "" Then
            Return True
        End If

        Dim mesg As String = ""
        If Len(sOmzetbelastingnummer) <> 12 Then
            mesg = "Het omzetbelastingnummer dient uit 12 posities te bestaan (zonder 'NL'). Wijzig dit eerst."

        ElseIf sOmzetbelastingnummer.Substring(9, 1) <> "B" Then
            mesg = "De tiende positie van het omzetbelastingnummer dient een 'B' te zijn. Wijzig dit eerst."

        ElseIf Not IsNumeric(sOmzetbelastingnummer.Substring(0, 9)) Then
            mesg = "Positie 1 t/m 9 van het omzetbelastingnummer dient numeriek te zijn. Wijzig dit eerst."

        ElseIf Not CheckElfProef(sOmzetbelastingnummer.Substring(0, 9), 9) Then
            mesg = "Positie 1 t/m 9 van het omzetbelastingnummer voldoet niet aan de elfproef. Wijzig dit eerst."
        End If

        If mesg <> "" Then
            mesg = mesg & System.Environment.NewLine & System.Environment.NewLine &
            "Voorbeeld omzetbelastingnummer: 012345678B01" & System.Environment.NewLine &
            "- 12 postities (zonder 'NL')" & System.Environment.NewLine &
            "- positie 10 is letter 'B'" & System.Environment.NewLine &
            "- positie 1 t/m 9 moet voldoen aan de elfproef"
            'popup staysopen uitzetten en foutmeldin tonen
            PopupSBR.StaysOpen = True
            ' StaysOpen is True only around the message call, so PopupSBR remains open while the
            ' message is shown and closes on outside clicks again afterwards.
            PMmisc.Information(mesg, Me)
            PopupSBR.StaysOpen = False

            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Applies the same in-place normalisation without removing "NL". The result must be six digits
    ''' that pass the six-position eleven test, so "123 456" becomes "123456" and passes. Empty text
    ''' is accepted.
    ''' </summary>
    Private Function CheckBeconnummer(ByVal myTextBox As TextBox) As Boolean
        'Structuur: 6 nummers en vanaf 01-01-2016 nog een 01 er achter
        'Indien deze textbox wel gevulde is door middel van de popup maar niet wordt gestept (literaly copy-paste data) dan wordt de beconnummer check opnoeuw uitgevoerd
        'Spaties eerst verwijderen uit het beconnummer
        myTextBox.Text = myTextBox.Text.Replace(" ", "")
        myTextBox.Text = myTextBox.Text.Replace(".", "")

        Dim sBeconnummer As String = myTextBox.Text
        'Indien leeg dan bypass de controles
        If sBeconnummer = "" Then
            Return True
        End If

        Dim mesg As String = ""
        If Len(sBeconnummer) <> 6 Then
            mesg = "Het beconnummer dient uit 6 posities te bestaan. Wijzig dit eerst."
        ElseIf Not IsNumeric(sBeconnummer) Then
            mesg = "Het beconnummer dient numeriek te zijn. Wijzig dit eerst."
        ElseIf Not CheckElfProef(sBeconnummer, 6) Then
            mesg = "Het beconnummer voldoet niet aan de elfproef. Wijzig dit eerst."
        End If

        If mesg <> "" Then
            PopupSBR.StaysOpen = True
            PMmisc.Information(mesg, Me)
            PopupSBR.StaysOpen = False

            Return False
        End If

        Return True
    End Function

#End Region

End Class
