' Builds the texts that explain a failed field check and writes the ICP (intra-community supplies)
' declaration to an XML file. HaalOmschrijvingDataTypeFout and VulTekstCheckData build message
' text in the shared fields sTekstOmschrijvingDataTypeFout and sTekstCheckData. The
' Haal*VanElement lookups read element metadata from PMdtElementen. MaakAcceptXml drives the
' export: it creates an AcceptDataTransport document and adds a common data group. It then passes
' each filled textbox through MaakOfSkipAcceptElement, and the table rows through
' MaakAcceptMeervoudig and VulAcceptTupleElement. It saves the result and puts its path in
' sVolledigPadExportXML.
Imports System.Windows.Input
Imports System.Windows

Imports System.IO

Imports System.Windows.Controls

Imports System.Xml
Imports BRANODEX.CompositeControls

Partial Public Class IcpDeclarationWindow
    Inherits System.Windows.Window

#Region "Contextmenu"
    ''' <summary>
    ''' Writes the result into sTekstOmschrijvingDataTypeFout. sOmschrijving starts as the range
    ''' separator " t/m ", and the loops grow digits around it. For example, with iLengte 3,
    ''' positive only and a mandatory length, the three passes give "0 t/m 9", then "00 t/m 99",
    ''' then "000 t/m 999". A decimal error takes precedence over all other rules and ends the
    ''' method early.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean, ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)
        'Als er een fout is in het datatype, stel dan de omschrijving van dit datatype samen
        Dim sOmschrijving As String = " t/m "
        If bDecimalenFout Then
            ' An empty sDecimalen means the field allows no decimals at all. Otherwise it holds
            ' the required count and must convert to Integer.
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
                Exit Sub
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & (CType(sDecimalen, Integer)).ToString() & " decimalen."
                Exit Sub
            End If
        Else
            ' Mandatory length: the header is assigned here and every later part is appended to it
            ' with &=. For example, 3 gives "Verplichte lengte van 3 posities", and 1 gives the
            ' singular "positie".
            If bLengteVerplicht = True Then
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString() & IIf(iLengte = 1, " positie", " posities")
                If sType = "N" Then 'Numeriek
                    If sMin = "" And sMax = "" Then
                        ' No explicit bounds, so the range is built from the sign flags alone.
                        ' With iLengte 3: positive only gives "000 t/m 999", both signs give "-999
                        ' t/m 999", and negative only gives "-999 t/m 000". If both flags are
                        ' False, the bare " t/m " remains.
                        If bPositief And Not bNegatief Then
                            For intCount As Integer = 1 To iLengte
                                sOmschrijving = "0" & sOmschrijving & "9"
                            Next
                        ElseIf bPositief And bNegatief Then
                            For intCount As Integer = 1 To iLengte
                                sOmschrijving = "9" & sOmschrijving & "9"
                            Next
                            sOmschrijving = "-" & sOmschrijving
                        ElseIf Not bPositief And bNegatief Then
                            For intCount As Integer = 1 To iLengte
                                sOmschrijving = "9" & sOmschrijving & "0"
                            Next
                            sOmschrijving = "-" & sOmschrijving
                        End If
                    Else
                        ' Only a maximum is given, so it is left-padded with zeros to the fixed
                        ' length. For example, "50" with iLengte 3 becomes "050". The missing
                        ' minimum becomes "-999" when negatives are allowed, otherwise "000".
                        If sMin = "" And sMax <> "" Then
                            Do Until sMax.Length() >= iLengte
                                sMax = "0" & sMax
                            Loop
                            If bNegatief Then
                                For intCount As Integer = 1 To iLengte
                                    sMin = sMin & "9"
                                Next
                                sMin = "-" & sMin
                            Else
                                For intCount As Integer = 1 To iLengte
                                    sMin = sMin & "0"
                                Next
                            End If
                            ' sMin2 is an alternative lower bound. It is padded the same way and
                            ' later appended as "of groter of gelijk aan".
                            If sMin2 <> "" Then
                                Do Until sMin2.Length() >= iLengte
                                    sMin2 = "0" & sMin2
                                Loop
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
                            Do Until sMin.Length() >= iLengte
                                sMin = "0" & sMin
                            Loop
                            If Not bPositief Then
                                For intCount As Integer = 1 To iLengte
                                    sMax = sMax & "0"
                                Next
                            Else
                                For intCount As Integer = 1 To iLengte
                                    sMax = sMax & "9"
                                Next
                            End If
                        ElseIf sMin <> "" And sMax <> "" Then
                            Do Until sMin.Length() >= iLengte
                                sMin = "0" & sMin
                            Loop
                            Do Until sMax.Length >= iLengte
                                sMax = "0" & sMax
                            Loop
                            If sMin2 <> "" Then
                                Do Until sMin2.Length() >= iLengte
                                    sMin2 = "0" & sMin2
                                Loop
                            End If
                        End If
                        ' For example, sMin "000" and sMax "050" give "000 t/m 050", which is
                        ' appended below as " numeriek (000 t/m 050)".
                        sOmschrijving = sMin & sOmschrijving & sMax
                        If sMin2 <> "" Then sOmschrijving &= " of groter of gelijk aan " & sMin2
                    End If
                    sTekstOmschrijvingDataTypeFout &= " numeriek " & "(" & sOmschrijving & ")"

                    ' For these two data types the message also says the value must pass the
                    ' eleven test.
                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                        sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                    End If

                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CType(sDecimalen, Integer).ToString() & " decimalen."
                        Exit Sub
                    End If
                ElseIf sType = "A" Then
                    If bAlfabetisch = False Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                ElseIf sType = "D" Then 'Datum
                    ' Only the mandatory-length branch describes type "D". Without a mandatory
                    ' length, a "D" type leaves sTekstOmschrijvingDataTypeFout as it was.
                    sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
                End If
            Else
                ' Variable length: the range has no zero padding. With iLengte 3, positive only
                ' gives "0 t/m 999", both signs give "-999 t/m 999", and negative only gives "-999
                ' t/m 0". sMin2 is not used on this path.
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            For intCount As Integer = 1 To iLengte
                                sOmschrijving = sOmschrijving & "9"
                            Next
                            sOmschrijving = "0" & sOmschrijving
                        ElseIf bPositief And bNegatief Then
                            For intCount As Integer = 1 To iLengte
                                sOmschrijving = "9" & sOmschrijving & "9"
                            Next
                            sOmschrijving = "-" & sOmschrijving
                        ElseIf Not bPositief And bNegatief Then
                            For intCount As Integer = 1 To iLengte
                                sOmschrijving = "9" & sOmschrijving
                            Next
                            sOmschrijving = "-" & sOmschrijving & "0"
                        End If
                    Else
                        ' A missing bound becomes "0", or nines of the full length. A given bound
                        ' is used unpadded. For example, sMax "50" with no negatives gives "0 t/m
                        ' 50".
                        If sMin = "" And sMax <> "" Then
                            If bNegatief Then
                                For intCount As Integer = 1 To iLengte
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
                                For intCount As Integer = 1 To iLengte
                                    sMax = sMax & "9"
                                Next
                            End If
                        End If
                        sOmschrijving = sMin & sOmschrijving & sMax
                    End If
                    ' Assigned with = rather than &=, so the message is exactly "Numeriek " plus
                    ' the range, plus any decimals clause.
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sOmschrijving
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CType(sDecimalen, Integer).ToString() & " decimalen."
                        Exit Sub
                    End If
                ElseIf sType = "A" Then 'Alfanumeriek
                    ' For example, iLengte 5 gives "Lengte van 0 tot maximaal 5 posities
                    ' alfanumeriek".
                    sTekstOmschrijvingDataTypeFout = "Lengte van 0 tot maximaal " & iLengte.ToString() & IIf(iLengte = 1, " positie", " posities")
                    If bAlfabetisch = False Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Check data"

    ''' <summary>
    ''' Appends one check message to sTekstCheckData. The section title sOnderdeel is written only
    ''' while iTellerCheckData is still 0, so a section gets a single title before its first
    ''' message. Resetting the counter to 0 makes the next call start a new titled section.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then
            sTekstCheckData &= Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub


#End Region

#Region "XmlFunctions"
    ''' <summary>
    ''' Looks up the metadata row whose ID equals the detail code and returns its DefaultValue. It
    ''' returns "" when no row matches. If several rows match, the first one is used. The four
    ''' lookups below follow the same pattern for other columns.
    ''' </summary>
    Private Function HaalDefaultValueVanElement(ByVal sCode As String) As String
        Dim rows As DataRow() = PMdtElementen.Select("ID='" & sCode & "'")

        If rows.Count() = 0 Then
            Return ""
        Else
            Return rows.First()("DefaultValue").ToString()
        End If
    End Function

    ''' <summary>
    ''' Supplies the XML namespace prefix for declarations before 2018. From 2018 on,
    ''' MaakOfSkipAcceptElement uses "bd-i" instead.
    ''' </summary>
    Private Function HaalPrefixVanElement(ByVal sCode As String) As String
        Dim rows As DataRow() = PMdtElementen.Select("ID='" & sCode & "'")

        If rows.Count() = 0 Then
            Return ""
        Else
            Return rows.First()("Prefix").ToString()
        End If
    End Function

    Private Function HaalDataTypeVanElement(ByVal sCode As String) As String
        Dim rows As DataRow() = PMdtElementen.Select("ID='" & sCode & "'")

        If rows.Count() = 0 Then
            Return ""
        Else
            Return rows.First()("DataType").ToString()
        End If
    End Function

    Private Function HaalElementTypeVanElement(ByVal sCode As String) As String
        Dim rows As DataRow() = PMdtElementen.Select("ID='" & sCode & "'")

        If rows.Count() = 0 Then
            Return ""
        Else
            Return rows.First()("ElementType").ToString()
        End If
    End Function

    Private Function HaalOmschrijvingVanElement(ByVal sCode As String) As String
        Dim rows As DataRow() = PMdtElementen.Select("ID='" & sCode & "'")

        If rows.Count() = 0 Then
            Return ""
        Else
            Return rows.First()("Omschrijving").ToString()
        End If
    End Function
#End Region

#Region "Xml Verzending"

    ''' <summary>
    ''' ParentPopup zoeken om deze te kunnen sluiten
    ''' Zie: http://stackoverflow.com/questions/4701828/close-popup-from-menuitem-click-event
    ''' </summary>
    ''' <param name="sender">Het object waarvoor de ParentPopup wordt gezocht</param>
    ''' <returns>ParentPopup ivm mogelijke sluiting</returns>
    Private Function HaalParentPopup(ByVal sender As Object) As Controls.Primitives.Popup
        ' DirectCast throws if sender is not a DependencyObject. The loop climbs the logical tree
        ' and stops at the first Popup or at the root, so the result is Nothing when no Popup
        ' encloses sender.
        Dim parent As DependencyObject = DirectCast(sender, DependencyObject)
        Do Until parent Is Nothing OrElse TypeOf parent Is Controls.Primitives.Popup
            parent = LogicalTreeHelper.GetParent(parent)
        Loop
        Return (TryCast(parent, Controls.Primitives.Popup))
    End Function


#Region "Verzendfuncties"
    ''' <summary>
    ''' Returns True when the file was written, and False when any step threw. The exception itself
    ''' is not passed on, only the False result.
    ''' </summary>
    Private Function MaakAcceptXml() As Boolean
        Mouse.OverrideCursor = Cursors.Wait
        Dim msgBox As New frmMsgBox
        msgBox.txtMsg.Text = "Genereren van xml databestand..."
        msgBox.txtProcedureInfo.Text = "De applicatie maakt een databestand aan op basis van de xbrl specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        msgBox.Show()
        ' DoEvents lets the progress window paint before the long, synchronous document build
        ' blocks the UI thread.
        PMmisc.DoEvents()
        Try
            Dim adt As New AcceptDataTransport(_opgaafYear)
            ' MaakAcceptDoc is called first because the number and the data groups below are added
            ' to the document it creates.
            adt.MaakAcceptDoc()

            ' For a fiscal entity, the entity-level number from its own field is the declarant
            ' number. The individual number is added separately below.
            If bFiscaleEenheid Then
                adt.Omzetbelastingnummer = txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text
            Else
                adt.Omzetbelastingnummer = txtOpgaafOmzetbelastingnummer.Text
            End If

            ' SelectedDate.Value throws when no date is picked. The Catch then turns that into a
            ' False result.
            Dim startDate As Date = CType(txtOpgaafBegindatum, DatePicker).SelectedDate.Value
            Dim endDate As Date = CType(txtOpgaafEinddatum, DatePicker).SelectedDate.Value

            Dim parent As Xml.XmlElement = adt.MaakAcceptCommonDataGroup(startDate, endDate, True, False)

            If bFiscaleEenheid Then
                ' The individual VAT number of a fiscal entity is written under the detail code
                ' VATIdentificationNumberNLFiscalEntityDivision, which MaakOfSkipAcceptElement
                ' substitutes for it.
                MaakOfSkipAcceptElement(adt, parent, txtOpgaafOmzetbelastingnummer)
            End If

            ' This temporary TextBox lets values that have no field on screen go through the same
            ' path as real fields. Its Name, minus the "txt" prefix, becomes the detail code, and
            ' the year decides which code name applies.
            Dim txtBox As New Controls.TextBox
            txtBox.Name = IIf(_opgaafYear < 2014, "txtVersionApplication", "txtSoftwarePackageVersion")
            txtBox.Text = sSoftwareversie
            MaakOfSkipAcceptElement(adt, parent, txtBox)

            txtBox.Name = IIf(_opgaafYear < 2014, "txtSoftwareSupplierCode", "txtSoftwareVendorAccountNumber")
            txtBox.Text = sRelatienummerBelastingdienst
            MaakOfSkipAcceptElement(adt, parent, txtBox)

            txtBox.Name = "txtSoftwarePackageName"
            txtBox.Text = "BRANODEX-Record SBR"
            MaakOfSkipAcceptElement(adt, parent, txtBox)

            MaakOfSkipAcceptElement(adt, parent, txtNameContactSupplierDeclarant)
            MaakOfSkipAcceptElement(adt, parent, txtStreetNameNLDeclarant)
            MaakOfSkipAcceptElement(adt, parent, txtHouseNumberNLDeclarant)
            MaakOfSkipAcceptElement(adt, parent, txtHouseNumberAdditionDeclarant)
            MaakOfSkipAcceptElement(adt, parent, txtPostalCodeNLDeclarant)
            MaakOfSkipAcceptElement(adt, parent, txtPlaceOfResidenceNLDeclarant)
            MaakOfSkipAcceptElement(adt, parent, txtTelephoneNumberContactSupplierDeclarant)

            MaakOfSkipAcceptElement(adt, parent, txtNameContactSupplierConsultant)
            MaakOfSkipAcceptElement(adt, parent, txtStreetNameNLConsultant)
            MaakOfSkipAcceptElement(adt, parent, txtHouseNumberNLConsultant)
            MaakOfSkipAcceptElement(adt, parent, txtHouseNumberAdditionConsultant)
            MaakOfSkipAcceptElement(adt, parent, txtPostalCodeNLConsultant)
            MaakOfSkipAcceptElement(adt, parent, txtPlaceOfResidenceNLConsultant)
            MaakOfSkipAcceptElement(adt, parent, txtTelephoneNumberContactSupplierConsultant)

            MaakOfSkipAcceptElement(adt, parent, txtContactInitials)
            MaakOfSkipAcceptElement(adt, parent, txtContactPrefix)
            MaakOfSkipAcceptElement(adt, parent, txtContactSurname)
            MaakOfSkipAcceptElement(adt, parent, txtContactStreetNameNL)
            MaakOfSkipAcceptElement(adt, parent, txtContactHouseNumberNL)
            MaakOfSkipAcceptElement(adt, parent, txtContactHouseNumberAddition)
            MaakOfSkipAcceptElement(adt, parent, txtContactPostalCodeNL)
            MaakOfSkipAcceptElement(adt, parent, txtContactPlaceOfResidenceNL)
            MaakOfSkipAcceptElement(adt, parent, txtContactTelephoneNumber)

            MaakOfSkipAcceptElement(adt, parent, txtTaxConsultantNumber)
            MaakOfSkipAcceptElement(adt, parent, txtMessageReferenceSupplierICP)
            MaakOfSkipAcceptElement(adt, parent, txtDateTimeCreation)

            ' The repeated tuples and the correction groups come after all the single elements.
            MaakAcceptMeervoudig(adt, parent)

            Dim sTempFolder As String = System.IO.Path.GetTempPath()
            Dim sTime As String = Format(Now, "HHmm")
            ' The file name combines the VAT number with the hour and minute. For example, 14:05
            ' gives "_1405.xml", so a second export in the same minute for the same number
            ' replaces the first file.
            Dim sCommandNote As String = "BRANODEX-ICP" & adt.Omzetbelastingnummer & "_" & sTime & ".xml"
            sVolledigPadExportXML = sTempFolder & "\" & sCommandNote
            adt.AcceptDoc.Save(sVolledigPadExportXML)
        Catch ex As Exception
            ' The progress window and cursor are restored on both the failure and success paths,
            ' otherwise the wait cursor would stay active.
            msgBox.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try

        msgBox.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Adds one XML element for a filled textbox, or nothing when the value is empty or the year or
    ''' contact rules reject its code. The detail code is the textbox name without its first three
    ''' characters. For example, txtPostalCodeNLDeclarant gives PostalCodeNLDeclarant.
    ''' </summary>
    Private Sub MaakOfSkipAcceptElement(ByVal adt As AcceptDataTransport, ByVal parent As XmlElement, ByVal myTextBox As Controls.TextBox, Optional ByVal isCorrectie As Boolean = False)

        Dim sValue As String = myTextBox.Text
        If sValue = "" Then 'Is de waarde leeg dan hoeft het element niet aangemaakt te worden.
            Exit Sub
        End If

        Dim sDetailCode As String = myTextBox.Name.Substring(3) 'Haal de detailcode uit de naam van de textbox
        If bFiscaleEenheid And myTextBox.Name = txtOpgaafOmzetbelastingnummer.Name Then
            sDetailCode = "VATIdentificationNumberNLFiscalEntityDivision"
        End If
        If Not CheckJaarAfhankelijkeCode(sDetailCode) Then 'Controleren of gegevens aangeleverd mogen worden i.v.m. wet- en regelgeving
            Exit Sub
        End If

        If Not CheckContactgegevensCode(sDetailCode) Then 'Controleren of gegevens aangeleverd mogen worden i.v.m. wet- en regelgeving
            Exit Sub
        End If

        ' The default value is looked up with the full code, before "Declarant" or "Consultant" is
        ' removed. Reordering these steps would change which metadata row is found.
        Dim sDefaultValue As String = HaalDefaultValueVanElement(sDetailCode)
        Dim sXmlPrefix As String = "bd-i"

        If _opgaafYear < 2018 Then
            sXmlPrefix = HaalPrefixVanElement(sDetailCode)
        End If
        ' Declarant and consultant fields share the same XML element names. For example,
        ' txtStreetNameNLConsultant and txtStreetNameNLDeclarant both become "bd-i_StreetNameNL"
        ' from 2018 on. TaxConsultantNumber keeps "Consultant" because that word is part of its
        ' element name.
        sDetailCode = sDetailCode.Replace("Declarant", "")
        If sDetailCode <> "TaxConsultantNumber" Then
            sDetailCode = sDetailCode.Replace("Consultant", "") 'Verwijder de Consultant uit de namen
        End If
        ' ICP declarations before 2014 spell this element with a lowercase "c".
        If sDetailCode = "TaxConsultantNumber" And IsIcpVoor2014 Then
            sDetailCode = "TaxconsultantNumber"
        End If

        adt.MaakAcceptDataElement(parent, sXmlPrefix & "_" & sDetailCode, sValue, sDefaultValue)
    End Sub

    ''' <summary>
    ''' Writes the rows of virtualPMdtICPMeervoudig as tuples. Regular rows go under the main group,
    ''' one tuple per filled amount. Correction rows are grouped by period, and each distinct
    ''' Begindatum/Einddatum pair gets its own common data group.
    ''' </summary>
    Private Sub MaakAcceptMeervoudig(ByVal adt As AcceptDataTransport, ByVal parent As XmlElement)
        Dim dtICPMeervoudigLoc As DataTable = virtualPMdtICPMeervoudig

        If dtICPMeervoudigLoc.Rows.Count() = 0 Then 'Er is niets om te verzenden
            Exit Sub
        End If

        Dim sXmlPrefix As String = "bd-t"
        If _opgaafYear < 2018 Then
            sXmlPrefix = "bd-ob-tuple"
        End If
        'Toevoegen icp-aangiften
        Dim dRows As DataRow() = dtICPMeervoudigLoc.Select("SuppliesAmount<>'' AND IsCorrectie=0")
        For Each dRow As DataRow In dRows
            Dim tuple As XmlElement = adt.MaakAcceptTupleElement(parent, sXmlPrefix & "_IntraCommunitySupplies")
            VulAcceptTupleElement(adt, tuple, dtICPMeervoudigLoc, dRow, "SuppliesAmount")
        Next

        dRows = dtICPMeervoudigLoc.Select("ServicesAmount<>'' AND IsCorrectie=0")
        For Each dRow As DataRow In dRows
            Dim tuple As XmlElement = adt.MaakAcceptTupleElement(parent, sXmlPrefix & "_IntraCommunityServices")
            VulAcceptTupleElement(adt, tuple, dtICPMeervoudigLoc, dRow, "ServicesAmount")
        Next
        dRows = dtICPMeervoudigLoc.Select("SuppliesABCAmount<>'' AND IsCorrectie=0")
        For Each dRow As DataRow In dRows
            Dim tuple As XmlElement = adt.MaakAcceptTupleElement(parent, sXmlPrefix & "_IntraCommunityABCSupplies")
            VulAcceptTupleElement(adt, tuple, dtICPMeervoudigLoc, dRow, "SuppliesABCAmount")
        Next


        'Toevoegen correcties
        Dim dtCorrecties As DataTable
        Dim correctieRows As DataRow()
        correctieRows = dtICPMeervoudigLoc.Select("IsCorrectie=1")
        ' When there are no corrections, the method stops here and the regular tuples are left as
        ' they are.
        If correctieRows.Length = 0 Then Exit Sub
        dtCorrecties = New DataTable
        dtCorrecties.Columns.Add("Begindatum", GetType(Date))
        dtCorrecties.Columns.Add("Einddatum", GetType(Date))

        'Voeg alle voorkomende datums toe aan de correctietabel
        For Each dRow As DataRow In correctieRows
            Dim begindatumCorrectie As Date = dRow("Begindatum")
            Dim einddatumCorrectie As Date = dRow("Einddatum")

            ' The dates are concatenated into the filter as text in the current culture's date
            ' format. The check keeps each period pair once, however many correction rows share
            ' it.
            If Not dtCorrecties.Select("Begindatum='" & begindatumCorrectie & "' AND Einddatum='" & einddatumCorrectie & "'").Length > 0 Then 'Voeg alleen toe als deze datumcombinaties nog niet bekend zijn
                Dim nRow As DataRow = dtCorrecties.NewRow()
                nRow("Begindatum") = begindatumCorrectie
                nRow("Einddatum") = einddatumCorrectie
                dtCorrecties.Rows.Add(nRow)
            End If
        Next
        ' An empty filter returns every row, so each distinct correction period is handled exactly
        ' once.
        Dim correctieDatumCombinaties As DataRow() = dtCorrecties.Select("")
        For Each corrDatum As DataRow In correctieDatumCombinaties
            Dim correctieBeginDatum As Date = corrDatum("Begindatum")
            Dim correctieEindDatum As Date = corrDatum("Einddatum")

            ' Each period gets its own common data group on the document, with that period's start
            ' and end date, rather than an element under parent.
            Dim commonDataGroup As XmlElement = adt.MaakAcceptCommonDataGroup(correctieBeginDatum, correctieEindDatum, True, False)

            Dim sWhere As String = " AND IsCorrectie=1 AND Begindatum='" & correctieBeginDatum & "' AND Einddatum='" & correctieEindDatum & "'"
            ' Unlike regular rows, correction amounts of '0' are also skipped, so only nonzero
            ' corrections are written.
            Dim correctieICPAangiften As DataRow() = dtICPMeervoudigLoc.Select("SuppliesAmount<>'' AND SuppliesAmount<>'0'" & sWhere)
            For Each dRow As DataRow In correctieICPAangiften
                Dim tuple As XmlElement = adt.MaakAcceptTupleElement(commonDataGroup, sXmlPrefix & "_IntraCommunitySuppliesCorrection")
                VulAcceptTupleElement(adt, tuple, dtICPMeervoudigLoc, dRow, "SuppliesAmount", True)
            Next

            Dim correctieICPDlvAangiften As DataRow() = dtICPMeervoudigLoc.Select("ServicesAmount<>'' AND ServicesAmount<>'0'" & sWhere)
            For Each dRow As DataRow In correctieICPDlvAangiften
                Dim tuple As XmlElement = adt.MaakAcceptTupleElement(commonDataGroup, sXmlPrefix & "_IntraCommunityServicesCorrection")
                VulAcceptTupleElement(adt, tuple, dtICPMeervoudigLoc, dRow, "ServicesAmount", True)
            Next

            Dim correctieICPABCAangiften As DataRow() = dtICPMeervoudigLoc.Select("SuppliesABCAmount<>'' AND SuppliesABCAmount<>'0'" & sWhere)
            For Each dRow As DataRow In correctieICPABCAangiften
                Dim tuple As XmlElement = adt.MaakAcceptTupleElement(commonDataGroup, sXmlPrefix & "_IntraCommunityABCSuppliesCorrection")
                VulAcceptTupleElement(adt, tuple, dtICPMeervoudigLoc, dRow, "SuppliesABCAmount", True)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes columns 1 through 5 of drow as child elements of tuple; column 0 is never written.
    ''' Empty values are skipped. Of the three amount columns, only sAlleenDezeCode is written, so
    ''' each tuple holds exactly one amount.
    ''' </summary>
    Private Sub VulAcceptTupleElement(ByVal adt As AcceptDataTransport, ByVal tuple As XmlElement, ByVal dt As DataTable, ByVal drow As DataRow, ByVal sAlleenDezeCode As String, Optional ByVal isCorrectie As Boolean = False)
        For iTeller As Integer = 1 To 5
            Dim sValue As String = drow(iTeller).ToString
            If sValue = "" Then
                Continue For
            End If
            Dim sDetailCode As String = dt.Columns(iTeller).ColumnName
            If sDetailCode = "SuppliesAmount" Or sDetailCode = "ServicesAmount" Or sDetailCode = "SuppliesABCAmount" Then
                If sDetailCode <> sAlleenDezeCode Then
                    Continue For
                Else
                    ' ABC supplies use the same element name as ordinary supplies, and only the
                    ' tuple name tells them apart. For a correction the name becomes, for example,
                    ' CorrectionsSuppliesAmount.
                    If sDetailCode = "SuppliesABCAmount" Then
                        sDetailCode = "SuppliesAmount"
                    End If
                    If isCorrectie = True Then
                        sDetailCode = "Corrections" & sDetailCode
                    End If
                End If
            ElseIf sDetailCode = "CountryCodeISOEC" Then
                ' The column name has no hyphen, but the element name needs one.
                sDetailCode = "CountryCodeISO-EC"
            End If

            ' Formatting through String.Format turns a DBNull default into "" instead of throwing.
            Dim sDefaultValue As String = String.Format("{0}", dt.Columns(iTeller).DefaultValue)
            Dim sXmlPrefix As String = "bd-i"
            If _opgaafYear < 2018 Then
                sXmlPrefix = "bd-ob"
            End If
            adt.MaakAcceptDataElement(tuple, sXmlPrefix & "_" & sDetailCode, sValue, sDefaultValue)

        Next
    End Sub
#End Region


#End Region

End Class
