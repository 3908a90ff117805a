' Builds Dutch explanations of field validation errors, collects check messages under section
' headings, starts recalculations after edits in popups, grids or list views, and exports the
' credit report data to an XML file in the temp folder. MaakExportXml creates the document through
' a fixed chain of builders: declaration, root, header, datasource and data groups. Table sections
' are then written in taxonomy order, with MaakXmlEnkelvoudig handling single-row tables. Results
' are passed through class fields rather than return values: sTekstOmschrijvingDataTypeFout,
' sTekstCheckData with its counter iTellerCheckData, and the export path.
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' Writes its result into sTekstOmschrijvingDataTypeFout instead of returning it. It checks
    ''' three cases in priority order: a decimals error, then a mandatory length, and otherwise a
    ''' plain range or length description.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean, ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)
        ' The digit padding in the loops below grows outward on both sides of this separator, so
        ' it always ends up between the lower and upper bound.
        Dim sOnder As String = " t/m "

        ' A decimals error overrides every other flag. If sDecimalen is filled, CInt must be able
        ' to parse it or the call throws.
        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
            End If

        ElseIf bLengteVerplicht Then
            ' IIf picks the singular "positie" only for a length of 1.
            sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")

            If sType = "N" Then  'numeriek type gegevens
                If sMin = "" And sMax = "" Then
                    If bPositief And Not bNegatief Then
                        ' For iLengte 3 with only positives allowed, the loop builds "0 t/m 9",
                        ' then "00 t/m 99", then "000 t/m 999".
                        For i = 1 To iLengte
                            sOnder = "0" & sOnder & "9"
                        Next
                    ElseIf bPositief And bNegatief Then
                        ' With both signs allowed and iLengte 3, this yields "999 t/m 999", which
                        ' becomes "-999 t/m 999" on the next line. If neither sign flag is set,
                        ' none of the branches changes sOnder.
                        For i = 1 To iLengte
                            sOnder = "9" & sOnder & "9"
                        Next
                        sOnder = "-" & sOnder
                    ElseIf Not bPositief And bNegatief Then
                        ' For negatives only, iLengte 3 gives "999 t/m 000", which becomes "-999
                        ' t/m 000".
                        For i = 1 To iLengte
                            sOnder = "9" & sOnder & "0"
                        Next
                        sOnder = "-" & sOnder
                    End If
                Else
                    ' Only an upper bound is given, so it is padded to the full width. Example:
                    ' iLengte 4 and sMax "250" give "0250", with sMin "0000", or "-9999" when
                    ' negatives are allowed.
                    If sMin = "" And sMax <> "" Then
                        While sMax.Length < iLengte
                            sMax = "0" & sMax
                        End While

                        If bNegatief Then
                            For i = 1 To iLengte
                                sMin &= "9"
                            Next
                            sMin = "-" & sMin
                        Else
                            For i = 1 To iLengte
                                sMin &= "0"
                            Next
                        End If

                        ' sMin2 is padded to the same width so the extra lower limit reads like
                        ' the other bounds.
                        If sMin2 <> "" Then
                            While sMin2.Length < iLengte
                                sMin2 = "0" & sMin2
                            End While
                        End If
                    ElseIf sMin <> "" And sMax = "" Then
                        While sMin.Length < iLengte
                            sMin = "0" & sMin
                        End While

                        If Not bPositief Then
                            For i = 1 To iLengte
                                sMax &= "0"
                            Next
                        Else
                            For i = 1 To iLengte
                                sMax &= "9"
                            Next
                        End If
                    ElseIf sMin <> "" And sMax <> "" Then
                        While sMin.Length < iLengte
                            sMin = "0" & sMin
                        End While

                        While sMax.Length < iLengte
                            sMax = "0" & sMax
                        End While

                        If sMin2 <> "" Then
                            While sMin2.Length < iLengte
                                sMin2 = "0" & sMin2
                            End While
                        End If
                    End If

                    ' The example above gives "0000 t/m 0250". A filled sMin2 is then added as an
                    ' alternative "or at least" limit.
                    sOnder = sMin & sOnder & sMax

                    If sMin2 <> "" Then
                        sOnder = sOnder & " of groter of gelijk aan " & sMin2
                    End If
                End If

                sTekstOmschrijvingDataTypeFout &= " numeriek (" & sOnder & ")"

                ' Only the data types SoFinr and vpbnr get the elfproef remark.
                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                    sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                End If

                ' Decimals are mentioned here as an extra requirement on top of the length, not as
                ' an error.
                If sDecimalen <> "" Then
                    sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                End If
            ElseIf sType = "A" Then
                If Not bAlfabetisch Then
                    sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                Else
                    sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                End If
            ElseIf sType = "D" Then 'datums
                ' For dates with a mandatory length, only the expected day-month-year layout is
                ' added.
                sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
            End If
        Else
            ' Without a mandatory length, bounds are not zero-padded, sMin2 is ignored, and the
            ' text below replaces rather than extends the field.
            If sType = "N" Then  'numeriek type gegevens
                If sMin = "" And sMax = "" Then
                    If bPositief And Not bNegatief Then
                        ' For iLengte 3 with only positives allowed, this gives " t/m 999", which
                        ' becomes "0 t/m 999" on the next line.
                        For i = 1 To iLengte
                            sOnder &= "9"
                        Next
                        sOnder = "0" & sOnder
                    ElseIf bPositief And bNegatief Then
                        For i = 1 To iLengte
                            sOnder = "9" & sOnder & "9"
                        Next
                        sOnder = "-" & sOnder
                    ElseIf Not bPositief And bNegatief Then
                        For i = 1 To iLengte
                            sOnder = "9" & sOnder & "0"
                        Next
                        sOnder = "-" & sOnder & "0"
                    End If
                Else
                    ' Only an upper bound is given, so the lower bound becomes a negative string
                    ' of nines, or simply "0" when negatives are not allowed.
                    If sMin = "" And sMax <> "" Then
                        If bNegatief Then
                            For i = 1 To iLengte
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
                            For i = 1 To iLengte
                                sMax &= "9"
                            Next
                        End If
                    End If

                    sOnder = sMin & sOnder & sMax
                End If
                ' The range is written without parentheses here, unlike the mandatory-length text.
                sTekstOmschrijvingDataTypeFout = "Numeriek " & sOnder
                If sDecimalen <> "" Then
                    sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                End If
            ElseIf sType = "A" Then
                ' Email fields get their own rule text. The lower length of 6 is fixed, and only
                ' the maximum comes from iLengte.
                If sDataType = "email" Then
                    sTekstOmschrijvingDataTypeFout = "Moet één '@' bevatten (niet op de eerste of laatste positie) en moet een lengte hebben van 6 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                Else
                    ' Other alphanumeric fields may be empty. A date type without a mandatory
                    ' length matches no branch here, so the field keeps whatever text it already
                    ' held.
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
    ''' Adds a check message to sTekstCheckData. The section heading sOnderdeel is written only
    ''' while iTellerCheckData is zero, so a new heading appears only after that counter is set back
    ''' to zero.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then
            sTekstCheckData &= Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub

    ''' <summary>
    ''' Sends a popup to the matching recalculation. The comparison is by Name, and any exception
    ''' from the recalculation is swallowed.
    ''' </summary>
    Private Sub TellingenPopups(ByVal pPopup As System.Windows.Controls.Primitives.Popup)
        Try
            ' These balance and profit-and-loss explanation popups all change values that feed the
            ' shared balance/P&L subtotal routine.
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name Or pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name Or pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or pPopup.Name = PopupToelichtingBalansKortlopendeSchulden.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or pPopup.Name = PopupToelichtingWenVPersoneelskosten.Name Or pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Then
                SubTellingBalansWenV()
            ElseIf pPopup.Name = PopupToelichtingBalansInvesteringenMva.Name Then
                TellingInvesteringenMva()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates the balance/P&amp;L subtotals when the given grid is the balance grid or the
    ''' profit-and-loss grid. Errors are swallowed.
    ''' </summary>
    Private Sub TellingenGrids(ByVal grd As System.Windows.Controls.Grid)
        Try
            If grd.Name = grdBalans.Name Or grd.Name = grdWenv.Name Then
                SubTellingBalansWenV()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the two activity list views, for the current and previous period, trigger the
    ''' cost-price recalculation. Exceptions thrown inside it end up in this Catch.
    ''' </summary>
    Private Sub TellingenListViewsOpGrid(ByVal lvw As System.Windows.Controls.ListView)
        Try
            If lvw.Name = lvwToelichtingWenvActiviteiten.Name Or lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                TellingToelichtingWenvActiviteiten(lvw)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates CostPriceTurnoverOperation for the selected activity row. This happens only
    ''' when the text box being edited is one of the three cost fields that feed it.
    ''' </summary>
    Private Sub TellingToelichtingWenvActiviteiten(ByVal lvw As System.Windows.Controls.ListView)
        Dim sWaarde As String = ""

        Try
            ' If currentTextBox is Nothing, the exception is caught and sWaarde stays empty, so
            ' nothing is recalculated.
            sWaarde = currentTextBox.Name
            ' Removing the suffix lets one name check cover both the current-period and the
            ' previous-period text boxes.
            sWaarde = sWaarde.Replace("VorigePeriode", "")
        Catch ex As Exception
        End Try

        If sWaarde = "txtPurchaseCostsOperation" OrElse sWaarde = "txtEmployeeBenefitsExpensesOperation" OrElse sWaarde = "txtOtherOperatingExpensesOperation" Then
            ' With no selected row nothing happens. The conversions below run outside any Try, so
            ' a DBNull cell makes CStr throw to the caller.
            Dim dt As DataRow = PMmisc.GetSelectedDataRowFromListView(lvw)

            If Not dt Is Nothing Then

                Dim sPeriode As String = ""

                ' The list view decides the column suffix, so each period's row updates only its
                ' own columns.
                If lvw.Name = lvwToelichtingWenvActiviteitenVorigePeriode.Name Then
                    sPeriode = "VorigePeriode"
                End If

                ' The result of AlgemeneOpTelling over the three cost columns is stored in the
                ' cost-price column. The remaining arguments are passed empty.
                dt("CostPriceTurnoverOperation" & sPeriode) = AlgemeneOpTelling(CStr(dt("PurchaseCostsOperation" & sPeriode)), CStr(dt("EmployeeBenefitsExpensesOperation" & sPeriode)), CStr(dt("OtherOperatingExpensesOperation" & sPeriode)), "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the export XML and saves it to the temp folder, returning True on success. Any
    ''' exception returns False, and the wait cursor and progress window are undone on both paths.
    ''' </summary>
    Private Function MaakExportXml() As Boolean
        Mouse.OverrideCursor = Cursors.Wait

        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Genereren van xml databestanden..."
        frm.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        frm.Show()
        ' DoEvents lets the progress window draw before the long synchronous build blocks the UI
        ' thread.
        PMmisc.DoEvents()

        Try
            Dim doc As New System.Xml.XmlDocument()

            ' The builder calls must run in this order, because each one appends to the element
            ' returned by the one before.
            MaakXmlDeclaration(doc)

            Dim root As System.Xml.XmlElement = MaakXmlRoot(doc)

            MaakXmlHeader(doc, root)

            'taxonomie elementen element
            Dim hec As System.Xml.XmlElement = MaakXmlDatasource(doc, root)

            'hoofdelementen, het volgorde element geeft aan waar het element in de taxonomie staat geïndiceerd
            Dim tde1 As System.Xml.XmlElement = MaakXmlDataGroup(doc, hec, False)

            ' Current-period sections use row 0 of the single-row tables. The multi-row tables are
            ' written unfiltered, interleaved in the required taxonomy order.
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtAlgemeen, sAlgemeen)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtGrondslagen, sGrondslagen)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtGrondslagenMeervoudig, "", "", False, False)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtToelichtingBalans, sToelichtingBalans)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtToelichtingBalansMeervoudig, "", "", False, False)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "", "", False, False)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "", "", False, False)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "", "", False, False)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtToelichtingWenvMeervoudig, "", "", False, False)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(doc, tde1, virtualPMdtOverigeToelichtingenMeervoudig, "", "", False, False)
            MaakXmlEnkelvoudig(doc, tde1, virtualPMdtOverigeGegevens, sOverigeGegevens)

            ' The previous period gets its own data group, built with the True flag, and all
            ' values below go into that group.
            If bVorigePeriodeOpnemen Then
                Dim tdeVp As System.Xml.XmlElement = MaakXmlDataGroup(doc, hec, True)
                ' Previous-period dates come from the VorigePeriode columns on the first krediet
                ' row. An empty or invalid date makes CDate throw, which fails the whole export.
                Dim dtKr As DataRow = virtualPMdtKrediet.Rows(0)

                MaakXmlRowIndividueelElement(doc, tdeVp, "StartDateForFinancialPeriod", Format(CDate(dtKr.Item("StartDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "EndDateForFinancialPeriod", Format(CDate(dtKr.Item("EndDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "DocumentCreationDate", Format(CDate(dtKr.Item("DocumentCreationDateVorigePeriode")), sXbrlDatum).ToString, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "DocumentAdoptionStatus", dtKr.Item("DocumentAdoptionStatusVorigePeriode").ToString, "")
                ' An adoption date is written only when the previous-period adoption status
                ' converts to True.
                If CBool(dtKr.Item("DocumentAdoptionStatusVorigePeriode")) Then
                    MaakXmlRowIndividueelElement(doc, tdeVp, "DocumentAdoptionDate", Format(CDate(dtKr.Item("DocumentAdoptionDateVorigePeriode")), sXbrlDatum).ToString, "")
                End If
                ' Employee counts are exported only for the two company legal forms, and only when
                ' the previous-period field is filled in.
                If txtAverageNumberEmployeesVorigePeriode.Text <> "" And (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
                    MaakXmlRowIndividueelElement(doc, tdeVp, "AverageNumberEmployees", dtKr.Item("AverageNumberEmployeesVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(doc, tdeVp, "AverageNumberEmployeesNetherlands", dtKr.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(doc, tdeVp, "AverageNumberEmployeesAbroad", dtKr.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, "0,00")
                End If
                ' These identifying values are read directly from the window's controls, not from
                ' period-specific columns.
                MaakXmlRowIndividueelElement(doc, tdeVp, "LegalForm", sActieveRechtsvorm, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "FinancialStatementType", cmbFinancialStatementType.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "NameBusiness", txtNameBusiness.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "StatutoryNameEntity", txtStatutoryNameEntity.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "bankcd_RegistrationChamberOfCommerce", txtbankcd_RegistrationChamberOfCommerce.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "EmailAddressFull", txtEmailAddressFull.Text, "")
                ' When no establishment date is picked, an empty value is passed instead of a
                ' formatted date.
                MaakXmlRowIndividueelElement(doc, tdeVp, "DateEstablishmentEntity", If(txtDateEstablishmentEntity.SelectedDate.HasValue, Format(txtDateEstablishmentEntity.SelectedDate.Value, sXbrlDatum), ""), "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "AccountNumberBank", txtAccountNumberBank.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "PostalCodeStatutoryPlaceOfResidence", txtPostalCodeStatutoryPlaceOfResidence.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "StatutoryPlaceOfResidence", txtStatutoryPlaceOfResidence.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "SbiBusinessCode", txtSbiBusinessCode.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "ReasonDelivery", cmbReasonDelivery.Text, "")
                MaakXmlRowIndividueelElement(doc, tdeVp, "BankName", cmbBankName.Text, "")

                ' Only the OperationSpecification rows of the profit-and-loss explanation are
                ' exported for the previous period.
                MaakXmlMeervoudig(doc, tdeVp, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, " AND ID='OperationSpecification'", False, True)

                Dim sFilter As String = ""

                ' The legal form decides both which FTE elements are written and which
                ' specification rows the filter below selects from the other explanations.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(doc, tdeVp, "NumberOfBusinessPartnersInFTEs", txtNumberOfBusinessPartnersInFTEs.Text, "0")
                    sFilter = " AND ID='BusinessPartnersSpecification'"
                Else
                    MaakXmlRowIndividueelElement(doc, tdeVp, "NumberOfManagingDirectorsInFTEs", txtNumberOfManagingDirectorsInFTEs.Text, "0")
                    MaakXmlRowIndividueelElement(doc, tdeVp, "NumberOfSupervisoryDirectorsInFTEs", txtNumberOfSupervisoryDirectorsInFTEs.Text, "0")
                    sFilter = " AND ID='ManagingSupervisoryDirectorsSpecification'"
                End If

                MaakXmlMeervoudig(doc, tdeVp, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sFilter, False, False)

                ' True makes MaakXmlEnkelvoudig use row 1, the previous-period row, and skip
                ' tables that have only one row.
                MaakXmlEnkelvoudig(doc, tdeVp, virtualPMdtBalans, sBalans, True)
                MaakXmlEnkelvoudig(doc, tdeVp, virtualPMdtWenv, sWenv, True)
                MaakXmlEnkelvoudig(doc, tdeVp, virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                MaakXmlMeervoudig(doc, tdeVp, virtualPMdtToelichtingBalansMeervoudig, "", "", True, False)
                MaakXmlMeervoudig(doc, tdeVp, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "", "", True, False)
                MaakXmlMeervoudig(doc, tdeVp, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "", "", True, False)
                MaakXmlMeervoudig(doc, tdeVp, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "", "", True, False)
                MaakXmlEnkelvoudig(doc, tdeVp, virtualPMdtToelichtingWenv, sToelichtingWenv, True)
            End If

            Dim stempPad As String = System.IO.Path.GetTempPath()
            ' Format "HHmm" uses a 24-hour clock, so an export at 14:05 is named "..._1405.xml".
            ' Two exports in the same minute write to the same name.
            Dim sbestandsnaam As String = "BRANODEX-Krediet_" & Format(Now(), "HHmm") & ".xml"

            ' The path is stored before Save, so it stays set even when saving throws and the
            ' function returns False.
            sVolledigPadSemansysExportXML = stempPad & "\" & sbestandsnaam

            doc.Save(sVolledigPadSemansysExportXML)
        Catch ex As Exception
            ' The exception is discarded. The caller learns only False, and neither the progress
            ' window nor the cursor is left behind.
            frm.Close()
            Mouse.OverrideCursor = Nothing

            Return False
        End Try

        frm.Close()
        Mouse.OverrideCursor = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Writes one row of a table as an XML data row under group. The comment label sComment goes
    ''' before it when given.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef doc As Xml.XmlDocument, ByRef group As Xml.XmlElement, ByRef dt As DataTable, Optional ByVal sComment As String = "", Optional bBetreftVorigePeriode As Boolean = False)
        ' An empty table produces no comment and no elements.
        If dt.Rows.Count = 0 Then
            Return
        End If

        ' A previous-period write needs a second row. With exactly one row the table is skipped,
        ' and with more rows only row 1 is used.
        If bBetreftVorigePeriode And dt.Rows.Count = 1 Then
            Return
        End If

        If sComment <> "" Then
            ' The label is padded with two spaces on each side, so sBalans appears as "<!--  " &
            ' sBalans & "  -->".
            Dim commentNode As Xml.XmlComment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(commentNode)
        End If

        Dim row As DataRow = Nothing
        If bBetreftVorigePeriode Then
            row = dt.Rows(1)
        Else
            row = dt.Rows(0)
        End If

        ' Every column is passed, from index 0 to the last, so the row's full column set is handed
        ' to MaakXmlRow.
        MaakXmlRow(doc, group, dt, row, 0, dt.Columns.Count - 1, "", False)
    End Sub

End Class
End Namespace
