' Turns the form's credit data tables into one XML file in the temp folder, and builds the Dutch
' text shown when a field breaks its data-type rules. MaakExportXml drives the export:
' declaration, root, header and datasource are created first, and each later helper appends to the
' element the one before returned. Each group is filled by MaakXmlEnkelvoudig for single-row
' tables (row 0 current period, row 1 previous period) or by MaakXmlMeervoudig for repeating rows
' grouped by ID. The validation helpers write their results into sTekstOmschrijvingDataTypeFout
' and into sTekstCheckData with its counter iTellerCheckData.
Imports BRANODEX
Imports System.IO
Imports System.Windows.Markup
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.Data.OleDb
Imports System.Windows.Input
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.ServiceModel
Imports BRANODEX.Services.aspdatetime.Custom
Imports System.Xml
Imports System.Xml.Schema
Imports System.Data.SqlClient
Imports BRANODEX.BusinessRules
Imports Microsoft.Win32
Imports FenriRaKrediet.PMGrid
Imports System.Windows.Media.Animation
Imports BRANODEX.Domain
Imports System.Windows.Markup.XamlReader
Imports System.Data.Common

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    'DataTables Krediet

    'Geneste datatables (meervoud)


    'controle op de data


#Region "Functies rondom Xbrl, xml en schema"

#Region "control DataType"

    ''' <summary>
    ''' Builds the error description in sTekstOmschrijvingDataTypeFout from the field's type (N, A
    ''' or D), length, sign flags and optional bounds. A decimal error wins and returns at once.
    ''' Otherwise a fixed length gives a "Verplichte lengte" sentence, and a maximum length gives a
    ''' range or length sentence. Example: fixed length 3, type N, positive only and no bounds gives
    ''' "Verplichte lengte van 3 posities numeriek (000 t/m 999)".
    ''' </summary>
    Private Sub HaalOmschrijvingDataTypeFout(ByVal bDecimalenFout As Boolean, ByVal sDataType As String, ByVal sType As String, ByVal iLengte As Integer, ByVal bLengteVerplicht As Boolean, ByVal bAlfabetisch As Boolean _
                                             , ByVal sStringFormat As String, ByVal sDecimalen As String _
                                             , ByVal bPositief As Boolean, ByVal bNegatief As Boolean _
                                             , ByVal sMin As String, ByVal sMax As String, sMin2 As String)

        ' The range text is built outward from this separator, with digits added on both sides of
        ' it, so its position sits between the lower and upper bound.
        Dim sTo As String = " t/m "

        If bDecimalenFout = True Then
            ' An empty sDecimalen means no decimals are allowed at all. Any other value must
            ' convert with CInt, or an exception is thrown because there is no Try here.
            If sDecimalen = "" Then
                sTekstOmschrijvingDataTypeFout = "Het gebruik van decimalen (punten of komma's) is niet toegestaan."
                Exit Sub
            Else
                sTekstOmschrijvingDataTypeFout = "Verplicht aantal van " & CInt(sDecimalen) & " decimalen."
                Exit Sub
            End If
        End If

        If bLengteVerplicht = True Then
            ' This assignment replaces any earlier text, and the type-specific parts below are
            ' appended to it with &=.
            sTekstOmschrijvingDataTypeFout = "Verplichte lengte van " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")

            If sType = "N" Then

                'deze waren niet opgegeven als xsd facet, maar omschrijving was verplicht
                If sMin = "" And sMax = "" Then
                    ' With no facet bounds, the range is built from the length and sign flags.
                    ' Length 2 with both signs: " t/m " becomes "9 t/m 9", then "99 t/m 99", then
                    ' "-99 t/m 99". Negative only gives "-99 t/m 00". If neither flag is set, sTo
                    ' stays " t/m " without digits.
                    If bPositief = True And bNegatief = False Then
                        For iV As Integer = 1 To iLengte
                            sTo = "0" & sTo & "9"
                        Next
                    ElseIf bPositief = True And bNegatief = True Then
                        For iV As Integer = 1 To iLengte
                            sTo = "9" & sTo & "9"
                        Next
                        sTo = "-" & sTo
                    ElseIf bPositief = False And bNegatief = True Then
                        For iV As Integer = 1 To iLengte
                            sTo = "9" & sTo & "0"
                        Next
                        sTo = "-" & sTo
                    End If
                Else
                    ' Only a maximum is known, so it is left-padded to the fixed length and the
                    ' minimum is made from the sign flag. Length 3, sMax "50", not negative: "050"
                    ' and "000", giving "000 t/m 050". A value already at or over the length is
                    ' left as it is.
                    If sMin = "" And sMax <> "" Then
                        Do While sMax.Length < iLengte
                            sMax = "0" & sMax
                        Loop
                        If bNegatief = True Then
                            For iV As Integer = 1 To iLengte
                                sMin = sMin & "9"
                            Next
                            sMin = "-" & sMin
                        Else
                            For iV As Integer = 1 To iLengte
                                sMin = sMin & "0"
                            Next
                        End If
                        ' sMin2 is only padded here. It becomes an alternative lower bound in the
                        ' sentence below and does not take part in the range itself.
                        If sMin2 <> "" Then
                            Do While sMin2.Length < iLengte
                                sMin2 = "0" & sMin2
                            Loop
                        End If
                    ElseIf sMin <> "" And sMax = "" Then
                        ' Only a minimum is known. It is padded, and the maximum becomes all zeros
                        ' when positive values are not allowed, otherwise all nines of the fixed
                        ' length.
                        Do While sMin.Length < iLengte
                            sMin = "0" & sMin
                        Loop
                        If bPositief = False Then
                            For iV As Integer = 1 To iLengte
                                sMax = sMax & "0"
                            Next
                        Else
                            For iV As Integer = 1 To iLengte
                                sMax = sMax & "9"
                            Next
                        End If
                    ElseIf sMin <> "" And sMax <> "" Then
                        ' Both bounds are given, so both are padded with leading zeros so that the
                        ' message shows them at the required number of positions.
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
                    ' For example, sMin "001", sMax "250" and sMin2 "500" give "001 t/m 250 of
                    ' groter of gelijk aan 500".
                    sTo = sMin & sTo & sMax
                    If sMin2 <> "" Then
                        sTo &= " of groter of gelijk aan " & sMin2
                    End If
                End If

                sTekstOmschrijvingDataTypeFout &= " numeriek (" & sTo & ")"
                ' For these two data types the range alone is not enough, so the message adds that
                ' the eleven-test check must also hold.
                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                    sTekstOmschrijvingDataTypeFout &= " en moet voldoen aan de elfproef"
                End If
                If sDecimalen <> "" Then
                    sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                End If

            ElseIf sType = "A" Then
                ' Alphabetic fields get the explicit letter ranges in the text, while other text
                ' fields are just called alphanumeric.
                If bAlfabetisch = False Then
                    sTekstOmschrijvingDataTypeFout &= " alfanumeriek"
                Else
                    sTekstOmschrijvingDataTypeFout &= " alfabetisch [A-Z] of [a-z]"
                End If
            ElseIf sType = "D" Then
                ' Date fields get a fixed day-month-year pattern text, with no range or sign
                ' information.
                sTekstOmschrijvingDataTypeFout &= " DDag-MMaand-JJJJaar"
            End If

        Else 'lengte niet verplicht maar maximale lengte wel

            ' Maximum-length branch: the numeric sentence below replaces the text instead of
            ' appending to a prefix, and the bounds here are not padded. Example: positive only,
            ' length 3, no bounds gives " t/m 999", then "0 t/m 999", so the text is "Numeriek 0
            ' t/m 999".
            If sType = "N" Then

                If sMin = "" And sMax = "" Then
                    If bPositief = True And bNegatief = False Then
                        For iV As Integer = 1 To iLengte
                            sTo &= "9"
                        Next
                        sTo = "0" & sTo
                    ElseIf bPositief = True And bNegatief = True Then
                        For iV As Integer = 1 To iLengte
                            sTo = "9" & sTo & "9"
                        Next
                        sTo = "-" & sTo
                    ElseIf bPositief = False And bNegatief = True Then
                        'bijvoorbeeld een negatief bedrag tot -01
                        For iV As Integer = 1 To iLengte
                            sTo = "9" & sTo & "0"
                        Next
                        sTo = "-" & sTo & "0"
                    End If
                Else
                    ' A missing bound becomes either "0" or a string of nines of the maximum
                    ' length, depending on which sign is allowed. Example: sMax "500" with no
                    ' negatives gives "0 t/m 500".
                    If sMin = "" And sMax <> "" Then
                        If bNegatief = True Then
                            For iV As Integer = 1 To iLengte
                                sMin = sMin & "9"
                            Next
                            sMin = "-" & sMin
                        Else
                            sMin = "0"
                        End If
                    ElseIf sMin <> "" And sMax = "" Then
                        If bPositief = False Then
                            sMax = "0"
                        Else
                            For iV As Integer = 1 To iLengte
                                sMax = sMax & "9"
                            Next
                        End If
                    End If
                    sTo = sMin & sTo & sMax
                End If

                sTekstOmschrijvingDataTypeFout = "Numeriek " & sTo
                If sDecimalen <> "" Then
                    sTekstOmschrijvingDataTypeFout &= " plus verplicht " & CInt(sDecimalen) & " decimalen."
                End If

            ElseIf sType = "A" Then

                ' E-mail fields get their own rule text (one '@', not at either end, and at least
                ' 6 positions), and the alphanumeric or alphabetic suffix is left out for them.
                If sDataType = "email" Then
                    sTekstOmschrijvingDataTypeFout = "Moet één '@' bevatten (niet op de eerste of laatste positie) en moet een lengte hebben van 6 tot maximaal " & iLengte.ToString & IIf(iLengte = 1, " positie", " posities")
                Else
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
    ''' Appends one check message to sTekstCheckData. The section heading sOnderdeel is written only
    ''' while iTellerCheckData is 0, so a heading appears again only if the counter is back at zero
    ''' before the next section starts.
    ''' </summary>
    Private Sub VulTekstCheckData(ByVal sTekst As String, ByVal sOnderdeel As String)
        If iTellerCheckData = 0 Then
            sTekstCheckData &= Environment.NewLine & sOnderdeel
        End If
        sTekstCheckData &= Environment.NewLine & sTekst
        iTellerCheckData += 1
    End Sub
#End Region

#Region "TellenPumpKolommen"
    ''' <summary>
    ''' Matches the popup by Name against the listed note popups. Any match starts the same balance
    ''' sheet and profit-and-loss totals recalculation. Exceptions are swallowed, so a failing
    ''' recalculation leaves the totals unchanged without any message.
    ''' </summary>
    Private Sub TellingenPopups(ByVal pPopup As System.Windows.Controls.Primitives.Popup)
        Try
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name _
                Or pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name _
                Or pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name _
                Or pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name _
                Or pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name _
                Or pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name _
                Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name _
                Or pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name _
                Or pPopup.Name = PopupToelichtingWenVPersoneelskosten.Name _
                Or pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name _
                Or pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name _
                Or pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Then

                SubTellingBalansWenV()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same approach as for the popups: only the two main grids, matched by Name, trigger the
    ''' totals recalculation, and errors are ignored.
    ''' </summary>
    Private Sub TellingenGrids(ByVal grd As Grid)
        Try
            If grd.Name = grdBalans.Name _
               Or grd.Name = grdWenv.Name Then

                SubTellingBalansWenV()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TellingenListViewsOpGrid(ByVal lvw As ListView)
        Try
            Select Case lvw.Name
                Case ""

            End Select

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "functies voor het genereren van de xml"

    ''' <summary>
    ''' Builds and saves the export document. It returns True after a successful save and False on
    ''' any exception. The wait cursor and the progress box are reset on both paths, so callers only
    ''' need to check the result.
    ''' </summary>
    Private Function MaakExportXml() As Boolean
        Mouse.OverrideCursor = Cursors.Wait

        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Genereren van xml databestanden..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        frmMsgBox.Show()
        PMmisc.DoEvents()

        Try

            Dim xmlDoc As New XmlDocument
            Dim xmlElm As XmlElement
            Dim xmlElmData As XmlElement

            MaakXmlDeclaration(xmlDoc)

            xmlElm = MaakXmlRoot(xmlDoc)

            MaakXmlHeader(xmlDoc, xmlElm)

            ' The datasource element returned here is the parent of every data group below, so it
            ' must exist before any group is made.
            xmlElmData = MaakXmlDatasource(xmlDoc, xmlElm)

            Dim xmlElmGroup As XmlElement = Nothing

            'groep algemeen
            xmlElmGroup = MaakXmlDataGroup(xmlDoc, xmlElmData, False)
            ' Current-period group: each single-row table is preceded by an XML comment with its
            ' section name. The repeating tables are written without a comment, using their
            ' IsVorigePeriode=0 rows.
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtAlgemeen, sAlgemeen)
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtGrondslagen, sGrondslagen)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtGrondslagenMeervoudig)

            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalans, sToelichtingBalans)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtOverigeGegevens, sOverigeGegevens)

            ' The previous-period group is written only when this flag is set. Its dates come from
            ' row 0 of virtualPMdtKrediet, and a DBNull there fails the CType, which ends in the
            ' Catch and returns False.
            If bVorigePeriodeOpnemen Then
                'groep vorigePeriode
                xmlElmGroup = MaakXmlDataGroup(xmlDoc, xmlElmData, True)

                Dim dtrow As System.Data.DataRow = virtualPMdtKrediet.Rows(0)

                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "StartDateForFinancialPeriod", Format(CType(dtrow.Item("StartDateForFinancialPeriodVorigePeriode"), System.DateTime), sXbrlDatum).ToString)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "EndDateForFinancialPeriod", Format(CType(dtrow.Item("EndDateForFinancialPeriodVorigePeriode"), System.DateTime), sXbrlDatum).ToString)
                ' Employee counts are written only when the previous-period textbox is filled and
                ' the legal form is BV or NV. The values themselves are read from the data row,
                ' not from the textbox.
                If txtAverageNumberEmployeesVorigePeriode.Text <> "" And (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") Then 'verplicht
                    MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "AverageNumberEmployees", dtrow.Item("AverageNumberEmployeesVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "AverageNumberEmployeesNetherlands", dtrow.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString, "0,00")
                    MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "AverageNumberEmployeesAbroad", dtrow.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString, "0,00")
                End If
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "LegalForm", sActieveRechtsvorm)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "FinancialStatementType", cmbFinancialStatementType.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "Namebusiness", txtNamebusiness.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "StatutoryNameEntity", txtStatutoryNameEntity.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "bankcd_RegistrationChamberOfCommerce", txtbankcd_RegistrationChamberOfCommerce.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "DateEstablishmentEntity", If(txtDateEstablishmentEntity.SelectedDate.HasValue, Format(txtDateEstablishmentEntity.SelectedDate.Value, sXbrlDatum), ""))
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "DocumentCreationDate", If(txtDocumentCreationDate.SelectedDate.HasValue, Format(txtDocumentCreationDate.SelectedDate.Value, sXbrlDatum), ""))
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "AccountNumberBank", txtAccountNumberBank.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "PostalCodeNL_Stat", txtPostalCodeNL_Stat.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "PlaceOfResidenceNL_Stat", txtPlaceOfResidenceNL_Stat.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "SbiBusinessCode", txtSbiBusinessCode.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "BankName", cmbBankName.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "NameIntermediary", txtNameIntermediary.Text)
                MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "DomicileIntermediary", txtDomicileIntermediary.Text)

                ' The last argument is left at its default, so this selects rows with
                ' IsVorigePeriode=0 and ID OperationSpecification and places them in the
                ' previous-period group.
                MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, " AND ID='OperationSpecification'")

                Dim sZeerOptioneleIdFilter As String = ""
                ' The legal form decides both the FTE element (partners or directors) and which
                ' single tuple ID from the other notes table is written next.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then 'verplicht
                    MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "NumberOfPartnersInFTEs", txtNumberOfPartnersInFTEs.Text, "0")
                    sZeerOptioneleIdFilter = " AND ID='PartnersSpecification'"
                Else 'verplicht
                    MaakXmlRowIndividueelElement(xmlDoc, xmlElmGroup, "NumberOfDirectorsInFTEs", txtNumberOfDirectorsInFTEs.Text, "0")
                    sZeerOptioneleIdFilter = " AND ID='DirectorsSupervisoryDirectorsSpecification'"
                End If

                MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sZeerOptioneleIdFilter)

                ' Passing True makes MaakXmlEnkelvoudig read row 1 of each table. A table with
                ' only one row writes nothing for the previous period.
                MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtBalans, sBalans, True)
                MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtWenv, sWenv, True)

                MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalans, sToelichtingBalans, True)
                ' Empty comment and filter, with True selecting the rows marked IsVorigePeriode=1
                ' in each repeating table.
                MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansMeervoudig, , , True)
                MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, , , True)
                MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, , , True)
                MaakXmlMeervoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, , , True)
                MaakXmlEnkelvoudig(xmlDoc, xmlElmGroup, virtualPMdtToelichtingWenv, sToelichtingWenv, True)
            End If

            'zet pad van de xml
            Dim sTempPath As String
            Dim sSuffix As String
            Dim sFileName As String
            ' GetTempPath already ends with a separator, so the joined path contains a doubled
            ' one, which Windows accepts. The HHmm suffix means two exports in the same minute
            ' write to the same file name. The full path is kept in sVolledigPadSemansysExportXML.
            sTempPath = System.IO.Path.GetTempPath
            sSuffix = "_" & Format(Now, "HHmm")
            sFileName = "BRANODEX-Krediet" & sSuffix & ".xml"
            sVolledigPadSemansysExportXML = sTempPath & "\" & sFileName
            xmlDoc.Save(sVolledigPadSemansysExportXML)

        Catch ex As Exception
            ' On any failure nothing is reported to the user here. The caller only sees False, and
            ' a file may or may not have been saved.
            frmMsgBox.Close()

            Mouse.OverrideCursor = Nothing
            Return False
        End Try

        frmMsgBox.Close()

        Mouse.OverrideCursor = Nothing
        Return True


    End Function

    ''' <summary>
    ''' Writes one row of a single-row table across all its columns, from index 0 to Count-1. Row 0
    ''' is the current period and row 1 the previous period. An empty table, or a previous-period
    ''' request on a one-row table, adds nothing, not even the comment.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable _
                                   , Optional sComment As String = "", Optional bBetreftVorigePeriode As Boolean = False)

        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        If bBetreftVorigePeriode = True And dt.Rows.Count = 1 Then
            Exit Sub
        End If

        If sComment <> "" Then
            Dim comment As XmlComment
            comment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(comment)
        End If

        Dim dtrow As System.Data.DataRow = Nothing
        If bBetreftVorigePeriode = True Then
            dtrow = dt.Rows(1)
        Else
            dtrow = dt.Rows(0)
        End If
        Dim IndexKolomStart As Integer = 0
        Dim IndexKolomEind As Integer = dt.Columns.Count - 1

        MaakXmlRow(doc, group, dt, dtrow, IndexKolomStart, IndexKolomEind)

    End Sub

    ''' <summary>
    ''' Writes repeating rows grouped by ID. It first collects the distinct IDs, in order of first
    ''' appearance, from rows matching the period flag and the optional extra filter. Then, for each
    ''' ID, it writes every row of that ID. Example: IDs A, B, A give the list A, B, and A produces
    ''' two MaakXmlRow calls.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef doc As XmlDocument, ByRef group As XmlElement, ByRef dt As DataTable _
                                  , Optional sComment As String = "", Optional sZeerOptioneleIdFilter As String = "", Optional ByVal bBetreftVorigePeriode As Boolean = False)

        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        If sComment <> "" Then
            Dim comment As XmlComment
            comment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(comment)
        End If

        ' This one-column table is only a distinct list of IDs, used to write each ID once per
        ' call.
        Dim searchIDDt As New DataTable
        searchIDDt.Columns.Add("ID")

        'zoek alle id's op van de meervoudige records een/onder aangetekend in de datatable 
        Dim drows() As System.Data.DataRow = dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0") & sZeerOptioneleIdFilter)

        Dim i As Integer
        Dim sID As String
        Dim rowSearchID As System.Data.DataRow

        For i = 0 To drows.Length - 1
            sID = drows(i).Item("ID").ToString
            ' An ID is added only if it is not listed yet, so repeated IDs in dt do not cause the
            ' same tuple to be written twice.
            If (searchIDDt.Select("ID='" & sID & "'").Length = 0) Then
                rowSearchID = searchIDDt.NewRow
                rowSearchID.Item("ID") = sID
                searchIDDt.Rows.Add(rowSearchID)
            End If
        Next 'drows, volgende rij

        Dim IndexKolomStart As Integer
        Dim IndexKolomEind As Integer

        'Loop alle rijen van de Id-kolom af
        For Each drow As DataRow In searchIDDt.Select("")

            sID = drow.Item("ID").ToString

            'per rubriek mag er op consolidatieniveau of op rechtsvormniveau maar één rij worden opgeleverd
            If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName _
            Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
                ' For these two tables only one tuple per item may be delivered, at consolidation
                ' level or at legal-form level. IDs that fail this check are skipped completely.
                If Not CheckRechtsvormEnConsolidatieTuple(sID) Then
                    Continue For
                End If
            End If

            ' Reset for each ID so that no column range from the previous ID carries over into
            ' this call.
            IndexKolomStart = 0
            IndexKolomEind = 0

            ' Rows are written only when a column range for the ID is found. IDs without one are
            ' silently left out of the export.
            If HaalAfwijkendeStartEnEindIndex(sID, IndexKolomStart, IndexKolomEind) = True Then
                Dim meervoudigeRows() As System.Data.DataRow
                ' The rows are selected again by ID and the same period flag. The extra ID filter
                ' has already narrowed the ID list, so it does not need to be repeated here.
                meervoudigeRows = dt.Select("ID='" & sID & "' AND IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))
                For Each drowMeervoudig As DataRow In meervoudigeRows
                    MaakXmlRow(doc, group, dt, drowMeervoudig, IndexKolomStart, IndexKolomEind, sID)
                Next
            End If

        Next

    End Sub

#End Region

#End Region

End Class

End Namespace
