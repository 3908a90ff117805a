' Turns field validation settings into a Dutch description of the expected input, gathers check
' messages per section, recalculates the balance and profit-and-loss totals for certain popups and
' grids, and writes the credit report data to an XML file in the temp folder. MaakExportXml builds
' the document in a fixed order: declaration, root, header, datasource and a current-period group.
' It then fills that group from single-row tables through MaakXmlEnkelvoudig and from multi-row
' tables through MaakXmlMeervoudig, and both of these hand each chosen row to MaakXmlRow.
' Single-row tables keep the active period in row 0 and the previous period in row 1, while
' multi-row tables mark each row with an IsVorigePeriode value of 0 or 1. Results are passed back
' through shared fields such as sTekstOmschrijvingDataTypeFout and sTekstCheckData, not through
' return values.
Imports System.Windows.Input
Imports System.Xml
Imports BRANODEX.Domain.DomainEntities
Imports BRANODEX.Services.ServiceFaults
Imports BRANODEX.Services.Extensions
Imports BRANODEX.Services.Dto
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

#Region "Methodes"

#Region "Validatie"

    ''' <summary>
    ''' Builds the explanation of a data type error in sTekstOmschrijvingDataTypeFout. The flags
    ''' pick one branch: decimal errors first, then fixed-length (bLengteVerplicht) or
    ''' maximum-length rules, split by sType "N" (numeric), "A" (alphanumeric) or "D" (date). A
    ''' numeric range is written as "min t/m max", and missing bounds are filled in from iLengte and
    ''' the sign flags. sDecimalen must be empty or a whole number, because CInt is applied to it.
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean, ByVal sStringFormat As String, ByVal sDecimalen As String, ByVal bPositief As Boolean, ByVal bNegatief As Boolean, ByVal sMin As String, ByVal sMax As String, ByVal sMin2 As String)

        ' The separator is the seed for building the range: digits are added on either side of it,
        ' so the finished text reads like "000 t/m 999".
        Dim sTekst As String = " t/m "

        ' A decimal error replaces the whole message. An empty sDecimalen means no decimals are
        ' allowed at all; otherwise it holds the required count of decimals.
        If bDecimalenFout Then
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
            End If
        Else
            ' In the fixed-length branch the message starts with the required length and the range
            ' text is appended to it. In the other branch the message is assigned anew.
            If bLengteVerplicht Then
                sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                ' With no explicit bounds the range is generated from the signs. For example,
                ' iLengte = 3 gives "000 t/m 999" for positive only, "-999 t/m 999" for both signs
                ' and "-999 t/m 000" for negative only.
                If sType = "N" Then
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' positief getal -
                            For i = 1 To iLengte
                                ' Each pass wraps the current text in one more digit on each side,
                                ' so after iLengte passes both sides have iLengte digits.
                                sTekst = "0" & sTekst & "9"
                            Next
                        ElseIf bPositief And bNegatief Then
                            ' positief en negatief getal -
                            For i = 1 To iLengte
                                sTekst = "9" & sTekst & "9"
                            Next
                            sTekst = "-" & sTekst
                        ElseIf Not bPositief And bNegatief Then
                            ' negatief getal -
                            For i = 1 To iLengte
                                sTekst = "9" & sTekst & "0"
                            Next
                            sTekst = "-" & sTekst
                        End If
                    Else
                        If sMin = "" And sMax <> "" Then
' The jump back to the label tests the While condition again, so the net effect is to pad sMax
' with leading zeros up to iLengte characters. For example, "50" with iLengte 3 becomes "050".
blabla:
                            While sMax.Length < iLengte
                                sMax = "0" & sMax
                                GoTo blabla
                            End While
                            ' The missing lower bound is generated: "-999" when negatives are
                            ' allowed, otherwise "000" for iLengte 3.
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
                            ' sMin2 is an optional second lower bound. It is padded the same way
                            ' and added as an "of groter of gelijk aan" clause after the range.
                            If sMin2 <> "" Then
blababla:
                                While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                    GoTo blababla
                                End While
                            End If
                        ElseIf sMin <> "" And sMax = "" Then
' With only a lower bound, sMin is padded and the upper bound becomes all zeros when positives are
' not allowed, or all nines otherwise. For example, "5" with iLengte 2 gives "05 t/m 99".
blablabla:
                            While sMin.Length < iLengte
                                sMin = "0" & sMin
                                GoTo blablabla
                            End While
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
' When both bounds are given, each one is only padded to the fixed length, so "1" and "12" with
' iLengte 3 give "001 t/m 012".
blablablabla:
                            While sMin.Length < iLengte
                                sMin = "0" & sMin
                                GoTo blablablabla
                            End While
blablablablabla:
                            While sMax.Length < iLengte
                                sMax = "0" & sMax
                                GoTo blablablablabla
                            End While
                            If sMin2 <> "" Then
blablablablablabla:
                                While sMin2.Length < iLengte
                                    sMin2 = "0" & sMin2
                                    GoTo blablablablablabla
                                End While
                            End If
                        End If
                        ' sTekst still holds the " t/m " seed at this point, so the two bounds end
                        ' up on either side of it.
                        sTekst = sMin & sTekst & sMax
                        If sMin2 <> "" Then
                            sTekst = sTekst & " of groter of gelijk aan " & sMin2

                        End If
                    End If
                    sTekstOmschrijvingDataTypeFout &= " numeriek (" & sTekst & ")"
                    ' Only these two data types get the eleven-test remark, and only when the
                    ' length is fixed.
                    If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                        sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                    End If
                    ' Required decimals are added after the range. For example, sDecimalen "2"
                    ' appends " plus verplicht 2 decimalen.".
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    If Not bAlfabetisch Then
                        sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                    Else
                        sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                    End If
                ElseIf sType = "D" Then
                    ' In the maximum-length branch below, type "D" has no case, so the field keeps
                    ' whatever text it held before.
                    sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
                End If
            Else
                If sType = "N" Then
                    ' Without a fixed length the ranges are built differently. For positive only,
                    ' nines are appended and a single "0" is put in front: iLengte 3 gives "0 t/m
                    ' 999" rather than "000 t/m 999".
                    If sMin = "" And sMax = "" Then
                        If bPositief And Not bNegatief Then
                            ' positief getal -
                            For i = 1 To iLengte
                                sTekst &= "9"
                            Next
                            sTekst = "0" & sTekst
                        ElseIf bPositief And bNegatief Then
                            ' positief en negatief getal -
                            For i = 1 To iLengte
                                sTekst = "9" & sTekst & "9"
                            Next
                            sTekst = "-" & sTekst
                        ElseIf Not bPositief And bNegatief Then
                            For i = 1 To iLengte
                                sTekst = "9" & sTekst & "0"
                            Next
                            sTekst = "-" & sTekst
                        End If
                    Else
                        ' A missing lower bound becomes "-999…" when negatives are allowed, or a
                        ' bare "0". A missing upper bound becomes a bare "0" or iLengte nines.
                        ' Bounds that are given are not padded here, and sMin2 is not used in this
                        ' branch.
                        If sMin = "" And sMax <> "" Then
                            ' negatief toegevoeg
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
                        sTekst = sMin & sTekst & sMax
                    End If
                    ' The message is replaced here, not appended to, so it starts with "Numeriek"
                    ' followed by the range.
                    sTekstOmschrijvingDataTypeFout = "Numeriek " & sTekst
                    If sDecimalen <> "" Then
                        sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                    End If
                ElseIf sType = "A" Then
                    ' Email addresses get their own message with a minimum of 6 positions and a
                    ' single '@' rule. All other alphanumeric fields allow lengths from 0 up to
                    ' iLengte.
                    If sDataType = "email" Then
                        sTekstOmschrijvingDataTypeFout = "Moet één '@' bevatten (niet op de eerste of laatste positie) en moet een lengte hebben van 6 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                    Else
                        sTekstOmschrijvingDataTypeFout = "Lengte van 0 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                        If Not bAlfabetisch Then
                            sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                        Else
                            sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one check message to sTekstCheckData. The section heading sOnderdeel is written only
    ''' while iTellerCheckData is 0, so the caller must reset the counter to 0 before each section
    ''' to get a new heading.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then
            sTekstCheckData &= Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub
#End Region

#Region "Totalisatie"
    ''' <summary>
    ''' Recalculates the balance and profit-and-loss totals when the given popup is one of the
    ''' listed explanation popups. Popups are matched by Name, not by reference.
    ''' </summary>
    Private Sub TellingenPopups(ByVal pPopup As System.Windows.Controls.Primitives.Popup)
        Try
            ' Or evaluates every comparison. A Nothing argument raises an exception when Name is
            ' read, and the empty Catch below swallows it, so nothing is recalculated.
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name Or pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name Or pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or pPopup.Name = PopupToelichtingBalansKortlopendeSchulden.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or pPopup.Name = PopupToelichtingWenVPersoneelskosten.Name Or pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Then
                SubTellingBalansWenV()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Does the same for the balance and profit-and-loss grids, matched by Name; any exception is
    ''' ignored.
    ''' </summary>
    Private Sub TellingenGrids(ByVal grd As System.Windows.Controls.Grid)
        Try
            If grd.Name = grdBalans.Name Or grd.Name = grdWenv.Name Then
                SubTellingBalansWenV()
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub TellingenListViewsOpGrid(ByVal lvw As System.Windows.Controls.ListView)
        Try
            If lvw.Name = "" Then
            End If
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "XmlExport"
    ''' <summary>
    ''' Builds the export XML and saves it to the temp folder. It returns True on success and False
    ''' if any step throws. In both cases the progress window is closed and the wait cursor is
    ''' reset.
    ''' </summary>
    Private Function MaakExportXml() As Boolean
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMessageBox As New frmMsgBox
        frmMessageBox.txtMsg.Text = "Genereren van xml databestanden..."
        frmMessageBox.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        frmMessageBox.Show()
        ' Lets the UI process pending messages so that the progress window is drawn before the
        ' long-running build starts.
        PMmisc.DoEvents()
        Try
            ' The order of the calls below sets the order of the elements in the output, because
            ' each call appends to the same group.
            Dim xmlDoc As New XmlDocument
            'verklaring
            MaakXmlDeclaration(xmlDoc)
            'Root
            Dim eRoot As XmlElement = MaakXmlRoot(xmlDoc)
            'Header
            MaakXmlHeader(xmlDoc, eRoot)
            'Datasource
            Dim eDatasource As XmlElement = MaakXmlDatasource(xmlDoc, eRoot)
            'CurrentGroup
            Dim eCurrentGroup As XmlElement = MaakXmlDataGroup(xmlDoc, eDatasource, False)

            ' Each single-row table is preceded by an XML comment with the section name held in
            ' the matching string field.
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtAlgemeen, sAlgemeen)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtGrondslagen, sGrondslagen)
            ' Multi-row tables in the current group are called without a comment or filter, so
            ' only their rows with IsVorigePeriode = 0 are written.
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtGrondslagenMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingBalans, sToelichtingBalans)
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(xmlDoc, eCurrentGroup, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, eCurrentGroup, virtualPMdtOverigeGegevens, sOverigeGegevens)

            ' The previous-period group is built from the "…VorigePeriode" columns of the first
            ' row of virtualPMdtKrediet. The period-independent company details are taken directly
            ' from the current window controls.
            If bVorigePeriodeOpnemen Then
                Dim eCurrentGroupVorigePeriode As XmlElement = MaakXmlDataGroup(xmlDoc, eDatasource, True)
                Dim dr As DataRow
                dr = virtualPMdtKrediet.Rows(0)
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "StartDateForFinancialPeriod", Format(CDate(dr("StartDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "EndDateForFinancialPeriod", Format(CDate(dr("EndDateForFinancialPeriodVorigePeriode")), sXbrlDatum).ToString, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "DocumentAdoptionStatus", dr("DocumentAdoptionStatusVorigePeriode").ToString, "")
                ' The adoption date is written only when the previous-period adoption status is
                ' true; CBool throws if the column holds no valid boolean.
                If CBool(dr("DocumentAdoptionStatusVorigePeriode")) = True Then
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "DocumentAdoptionDate", Format(CDate(dr("DocumentAdoptionDateVorigePeriode")), sXbrlDatum).ToString, "")
                End If
                ' Employee counts are exported only for the two limited-company legal forms, and
                ' only when the previous-period field on screen is filled in.
                If txtAverageNumberEmployeesVorigePeriode.Text <> "" And (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "AverageNumberEmployees", dr("AverageNumberEmployeesVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "AverageNumberEmployeesNetherlands", dr("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "AverageNumberEmployeesAbroad", dr("AverageNumberEmployeesAbroadVorigePeriode").ToString, "0,00")
                End If
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "LegalForm", sActieveRechtsvorm, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "FinancialStatementType", cmbFinancialStatementType.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "NameBusiness", txtNameBusiness.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "StatutoryNameEntity", txtStatutoryNameEntity.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "bankcd_RegistrationChamberOfCommerce", txtbankcd_RegistrationChamberOfCommerce.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "EmailAddressFull", txtEmailAddressFull.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "DateEstablishmentEntity", If(txtDateEstablishmentEntity.SelectedDate.HasValue, Format(txtDateEstablishmentEntity.SelectedDate.Value, sXbrlDatum), ""), "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "DocumentCreationDate", If(txtDocumentCreationDate.SelectedDate.HasValue, Format(txtDocumentCreationDate.SelectedDate.Value, sXbrlDatum), ""), "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "AccountNumberBank", txtAccountNumberBank.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "PostalCodeStatutoryPlaceOfResidence", txtPostalCodeStatutoryPlaceOfResidence.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "StatutoryPlaceOfResidence", txtStatutoryPlaceOfResidence.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "SbiBusinessCode", txtSbiBusinessCode.Text, "")
                MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "BankName", cmbBankName.Text, "")

                ' Selects current-period rows (IsVorigePeriode = 0) that have the ID
                ' OperationSpecification, but passes the last flag as True to MaakXmlRow so that
                ' they are written inside the previous-period group.
                MaakXmlMeervoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, " AND ID='OperationSpecification'", False, True)
                Dim sZeerOptioneleFilter As String = ""
                ' The legal form decides which count fields are written and which specification ID
                ' the following multi-row export is limited to. Filters must start with " AND "
                ' because they are appended to the period condition.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "NumberOfBusinessPartnersInFTEs", txtNumberOfBusinessPartnersInFTEs.Text, "0")
                    sZeerOptioneleFilter = " AND ID='BusinessPartnersSpecification'"
                Else
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "NumberOfManagingDirectorsInFTEs", txtNumberOfManagingDirectorsInFTEs.Text, "0")
                    MaakXmlRowIndividueelElement(xmlDoc, eCurrentGroupVorigePeriode, "NumberOfSupervisoryDirectorsInFTEs", txtNumberOfSupervisoryDirectorsInFTEs.Text, "0")
                    sZeerOptioneleFilter = " AND ID='ManagingSupervisoryDirectorsSpecification'"
                End If
                MaakXmlMeervoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sZeerOptioneleFilter)

                ' Passing True makes the single-row tables write row 1, and it skips any table
                ' that has only one row.
                MaakXmlEnkelvoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtBalans, sBalans, True)
                MaakXmlEnkelvoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtWenv, sWenv, True)
                MaakXmlEnkelvoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                ' With True as the period flag these calls select only the rows marked
                ' IsVorigePeriode = 1.
                MaakXmlMeervoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingBalansMeervoudig, "", "", True)
                MaakXmlMeervoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, "", "", True)
                MaakXmlMeervoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, "", "", True)
                MaakXmlMeervoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, "", "", True)
                MaakXmlEnkelvoudig(xmlDoc, eCurrentGroupVorigePeriode, virtualPMdtToelichtingWenv, sToelichtingWenv, True)
            End If

            Dim sTempPath As String = System.IO.Path.GetTempPath
            ' The file name carries only hours and minutes, for example
            ' "BRANODEX-Krediet_1405.xml" at 14:05. A second export in the same minute overwrites
            ' the first.
            Dim sTijdVoorFilenameXML As String = "_" & Format(Now(), "HHmm")
            Dim sFileNameXML As String = "BRANODEX-Krediet" & sTijdVoorFilenameXML & ".xml"
            ' The full path is kept in a field, so later code can find the file that was written
            ' last.
            sVolledigPadSemansysExportXML = sTempPath & "\" & sFileNameXML

            xmlDoc.Save(sVolledigPadSemansysExportXML)

        Catch ex As Exception
            ' On any failure the partly built document is not saved, and the caller only sees
            ' False.
            frmMessageBox.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try

        frmMessageBox.Close()
        Mouse.OverrideCursor = Nothing
        Return True

    End Function
    ''' <summary>
    ''' Writes every column of one row of a single-row table through MaakXmlRow, with an empty ID
    ''' and no previous-period flag. Row 0 holds the active period and row 1 the previous period.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef doc As System.Xml.XmlDocument, ByRef group As System.Xml.XmlElement, ByRef dt As DataTable, Optional sComment As String = "", Optional bBetreftVorigePeriode As Boolean = False)
        If dt.Rows.Count = 0 Then Exit Sub
        ' A table with only one row has no previous-period data, so nothing is written for it, not
        ' even the comment.
        If bBetreftVorigePeriode = True And dt.Rows.Count = 1 Then Exit Sub
        If dt.Rows.Count <> 0 Then
            ' The name is padded with spaces inside the comment markers so that it reads as "<!--
            ' name  -->".
            If sComment <> "" Then
                Dim comment As System.Xml.XmlComment = doc.CreateComment("  " & sComment & "  ")
                group.AppendChild(comment)
            End If
            Dim dr As DataRow = Nothing
            If bBetreftVorigePeriode Then
                dr = dt.Rows(1) '1 = van de vorige periode
            Else
                dr = dt.Rows(0) '0 = van de actieve periode 
            End If
            Dim iStartColIndex As Integer
            Dim iEndColIndex As Integer

            iStartColIndex = 0
            ' The range covers all columns from the first to the last.
            iEndColIndex = dt.Columns.Count - 1
            MaakXmlRow(doc, group, dt, dr, iStartColIndex, iEndColIndex, "", False)
        End If
    End Sub
    ''' <summary>
    ''' Writes the rows of a multi-row table grouped by ID. Rows are selected by period flag plus an
    ''' optional extra filter, each distinct ID is visited once, and for each ID every matching row
    ''' is written over the column range that HaalAfwijkendeStartEnEindIndex returns for that ID.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef doc As System.Xml.XmlDocument, ByRef group As System.Xml.XmlElement, ByRef dt As DataTable, Optional sComment As String = "", Optional sZeerOptioneleIdFilter As String = "", Optional bBetreftVorigePeriode As Boolean = False, Optional bBetreftVorigePeriodeMaarInHuidige As Boolean = False)

        ' An empty table produces nothing, not even the comment.
        If dt.Rows.Count = 0 Then Exit Sub
        If dt.Rows.Count <> 0 Then
            If sComment <> "" Then
                Dim comment As System.Xml.XmlComment = doc.CreateComment("  " & sComment & "  ")
                group.AppendChild(comment)
            End If

            ' This helper table collects the distinct IDs. Rows with IDs A, B, A give two entries,
            ' A and B.
            Dim d As DataTable = New DataTable
            d.Columns.Add("ID")
            ' For example, with the flag True and the filter " AND ID='X'", the expression is
            ' "IsVorigePeriode=1 AND ID='X'".
            Dim drs() As DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sZeerOptioneleIdFilter)

            For i As Integer = 0 To drs.Length - 1
                Dim sRijId As String = drs(i).Item("ID").ToString
                ' An ID is added only if it is not already in the helper table, so each ID is
                ' exported once even when it has several rows.
                Dim selarr As DataRow() = d.Select("ID='" & sRijId & "'")
                If selarr.Length = 0 Then
                    Dim drd As DataRow = d.NewRow
                    drd("ID") = sRijId
                    d.Rows.Add(drd)
                End If
            Next

            ' An empty filter string returns every row of the helper table.
            For Each dr As DataRow In d.Select("")
                Dim sID As String = dr.Item("ID").ToString

                ' For these two tables an ID is skipped entirely when
                ' CheckRechtsvormEnConsolidatieTuple rejects it for the active legal form and
                ' consolidation.
                If (dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName) AndAlso CheckRechtsvormEnConsolidatieTuple(sID) = False Then
                    Continue For
                End If
                Dim iStartColIndex As Integer = 0
                Dim iEndColIndex As Integer = 0
                ' Sets the start and end column indexes through ByRef arguments. When it returns
                ' False the ID is not written.
                Dim res As Boolean = HaalAfwijkendeStartEnEindIndex(sID, iStartColIndex, iEndColIndex)

                If res = True Then
                    ' Rows are selected again by ID and period only. The extra filter is not
                    ' repeated here, but the IDs themselves already come from the filtered
                    ' selection.
                    Dim SDSdrs() As DataRow = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
                    For Each dr1ID As DataRow In SDSdrs
                        'rows per id wegschrijven
                        MaakXmlRow(doc, group, dt, dr1ID, iStartColIndex, iEndColIndex, sID, bBetreftVorigePeriodeMaarInHuidige)
                    Next
                End If
            Next
        End If
    End Sub
#End Region

#End Region


End Class

End Namespace
