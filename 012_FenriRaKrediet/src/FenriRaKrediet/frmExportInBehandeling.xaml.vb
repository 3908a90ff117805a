' Builds the data-bridge XML export of the credit report from the window's virtual data tables and
' form fields, and saves it to the temp folder; small helpers also trigger balance and
' profit-and-loss totals and post the year result into equity. MaakExportXml drives the build: it
' creates the declaration, root, header and datasource, then one datagroup for the current period
' and, when bVorigePeriodeOpnemen is True, a second one for the previous period. Single-row tables
' go through MaakXmlEnkelvoudig and multi-row tables grouped by ID through MaakXmlMeervoudig; both
' end in MaakXmlRow, while MaakXmlRowIndividueelElement writes one datarow from a code and a form
' value. Elements appear in the file in the order these calls are made, so reordering the calls
' reorders the output.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window


    ''' <summary>
    ''' Recalculates balance and profit-and-loss totals through SubTellingBalansWenV, but only when
    ''' the given popup is one of the listed explanation popups. The match is by Name, so any popup
    ''' sharing one of those names also triggers it. Any exception is swallowed, so a failing
    ''' recalculation leaves the screen as it was without a message.
    ''' </summary>
    Private Sub TellingenPopups(pPopup As Controls.Primitives.Popup)
        Try
            If pPopup.Name = PopupToelichtingBalansVasteBedrijfsmiddelen.Name Or
                pPopup.Name = PopupToelichtingBalansParticipantenEnMaatschappijen.Name Or
                pPopup.Name = PopupToelichtingBalansOverigeEffecten.Name Or
                pPopup.Name = PopupToelichtingBalansHandelsvorderingen.Name Or
                pPopup.Name = PopupToelichtingBalansAandelenkapitaal.Name Or
                pPopup.Name = PopupToelichtingBalansOverigeVoorzieningen.Name Or
                pPopup.Name = PopupToelichtingBalansHandelscrediteuren.Name Or
                pPopup.Name = PopupToelichtingWenVOverigeBedrijfsopbrengsten.Name Or
                pPopup.Name = PopupToelichtingWenVKostenUitbesteedWerk.Name Or
                pPopup.Name = PopupToelichtingWenVLonenEnSalarissen.Name Or
                pPopup.Name = PopupToelichtingWenVAfschrijvingenIvaMva.Name Or
                pPopup.Name = PopupToelichtingWenVOverigeWaardeveranderingIvaMva.Name Or
                pPopup.Name = PopupToelichtingWenVOverigeBedrijfskosten.Name Or
                pPopup.Name = PopupToelichtingWenVRentebaten.Name Or
                pPopup.Name = PopupToelichtingWenVRentelasten.Name Or
                pPopup.Name = PopupToelichtingWenVAandeelResultaatDeelnemingen.Name Then
                SubTellingBalansWenV()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as for popups: only grdBalans or grdWenv, matched by Name, trigger
    ''' SubTellingBalansWenV, and exceptions are swallowed.
    ''' </summary>
    Private Sub TellingenGrids(grd As Grid)
        Try
            If grd.Name = grdBalans.Name Or
            grd.Name = grdWenv.Name Then
                SubTellingBalansWenV()
            End If
        Catch

        End Try
    End Sub

    Private Sub TellingenListViewsOpGrid(lvw As ListView)
        Try
            If lvw.Name = "" Then
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Builds the complete XML document and saves it, returning True on success and False when any
    ''' step throws. sVolledigPadSemansysExportXML is only set just before saving, so after a False
    ''' result it may still hold the path of an earlier export. The wait cursor and the message
    ''' window are undone on both paths.
    ''' </summary>
    Private Function MaakExportXml() As Boolean

        Mouse.OverrideCursor = Cursors.Wait

        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Genereren van xml databestanden..."
        frm.txtProcedureInfo.Text = "De applicatie maakt databestanden aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
        frm.Show()
        PMmisc.DoEvents()

        Try
            Dim doc As New System.Xml.XmlDocument()
            ' An XmlDocument needs its declaration as the first node and takes only one root
            ' element, so the declaration is created before MaakXmlRoot appends its comment and
            ' the root, and the header and datasource are nested under that root.
            Dim declaration As System.Xml.XmlDeclaration = MaakXmlDeclaration(doc)
            Dim root As System.Xml.XmlElement = MaakXmlRoot(doc)
            Dim header As System.Xml.XmlElement = MaakXmlHeader(doc, root)
            Dim Source As System.Xml.XmlElement = MaakXmlDatasource(doc, root)
            ' dgMain holds the current-period data; the tables below are written into it in this
            ' order, and a table without rows adds nothing, not even its comment.
            Dim dgMain As System.Xml.XmlElement = MaakXmlDataGroup(doc, Source)

            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtAlgemeen, sAlgemeen)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtBalans, sBalans)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtWenv, sWenv)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtGrondslagen, sGrondslagen)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtToelichtingBalans, sToelichtingBalans)
            ' Multi-row tables called without a comment argument get no preceding XML comment, and
            ' with no ID filter every ID in the table is considered.
            MaakXmlMeervoudig(doc, dgMain, virtualPMdtToelichtingBalansMeervoudig)
            MaakXmlMeervoudig(doc, dgMain, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)
            MaakXmlMeervoudig(doc, dgMain, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)
            MaakXmlMeervoudig(doc, dgMain, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtToelichtingWenv, sToelichtingWenv)
            MaakXmlMeervoudig(doc, dgMain, virtualPMdtToelichtingWenvMeervoudig)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
            MaakXmlMeervoudig(doc, dgMain, virtualPMdtOverigeToelichtingenMeervoudig)
            MaakXmlEnkelvoudig(doc, dgMain, virtualPMdtOverigeGegevens, sOverigeGegevens)

            'maak de datagroup voor de vorige periode voor grondslagen
            If bVorigePeriodeOpnemen = True Then

                ' Passing True makes MaakXmlDataGroup take the previous-period start and end dates
                ' and label its comment with the year before iRapportageJaar. The general fields
                ' below come one by one from the form controls rather than from
                ' virtualPMdtAlgemeen.
                Dim dgVorigePeriode As System.Xml.XmlElement = MaakXmlDataGroup(doc, Source, True)

                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "LegalForm", sActieveRechtsvorm)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "FinancialStatementType", cmbFinancialStatementType.Text)
                ' The True argument to HaalDatumString picks the previous-period date, matching
                ' the period of this datagroup.
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "StartDateForFinancialPeriod", PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, True))
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "EndDateForFinancialPeriod", PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, True))
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "BalanceSheetBeforeAfterAppropriationResults", cmbBalanceSheetBeforeAfterAppropriationResults.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "Namebusiness", txtNamebusiness.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "StatutoryNameEntity", txtStatutoryNameEntity.Text)
                ' SelectedDate is a nullable date, so an empty picker yields an empty string and
                ' MaakXmlRowIndividueelElement skips the element; a filled picker gives a
                ' culture-formatted date that is parsed back there and rewritten in sXbrlDatum.
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "DateEstablishmentEntity", txtDateEstablishmentEntity.SelectedDate.ToString)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "DocumentCreationDate", txtDocumentCreationDate.SelectedDate.ToString)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "AccountNumberBank", txtAccountNumberBank.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "PostalCodeNL_Stat", txtPostalCodeNL_Stat.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "SbiBusinessCode", txtSbiBusinessCode.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "BankName", cmbBankName.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "NameIntermediary", txtNameIntermediary.Text)
                MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "DomicileIntermediary", txtDomicileIntermediary.Text)

                ' Only the ID OperationSpecification from the current profit-and-loss
                ' specification table goes into the previous period; once that ID passes,
                ' MaakXmlMeervoudig writes every row carrying it.
                MaakXmlMeervoudig(doc, dgVorigePeriode, virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv, "ID='OperationSpecification'")

                Dim sFilter As String = ""
                ' Legal forms other than the two listed get the partners count and the partners
                ' specification; those two get the directors count and the directors
                ' specification. The "0,00" default marks the count as a two-decimal number, so
                ' "1,5" is written as "1.5" with Decimals 2.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "NumberOfPartnersInFTEs", txtNumberOfPartnersInFTEs.Text, "0,00")
                    'filter "ID='PartnersSpecification'"
                    sFilter = "ID='PartnersSpecification'"
                Else
                    MaakXmlRowIndividueelElement(doc, dgVorigePeriode, "NumberOfDirectorsInFTEs", txtNumberOfDirectorsInFTEs.Text, "0,00")
                    'filter "ID='DirectorsSupervisoryDirectorsSpecification'"
                    sFilter = "ID='DirectorsSupervisoryDirectorsSpecification'"
                End If
                ' The filter chosen above limits which IDs of the other-notes table are exported
                ' for the previous period.
                MaakXmlMeervoudig(doc, dgVorigePeriode, virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen, sFilter)

                ' The previous-period balance, profit-and-loss and their notes come from separate
                ' VorigePeriode tables, while the XML comments reuse the current-period labels.
                MaakXmlEnkelvoudig(doc, dgVorigePeriode, virtualPMdtBalansVorigePeriode, sBalans)
                MaakXmlEnkelvoudig(doc, dgVorigePeriode, virtualPMdtWenvVorigePeriode, sWenv)
                MaakXmlEnkelvoudig(doc, dgVorigePeriode, virtualPMdtToelichtingBalansVorigePeriode, sToelichtingBalans)
                MaakXmlMeervoudig(doc, dgVorigePeriode, virtualPMdtToelichtingBalansMeervoudigVorigePeriode)
                MaakXmlMeervoudig(doc, dgVorigePeriode, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode)
                MaakXmlMeervoudig(doc, dgVorigePeriode, virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode)
                MaakXmlMeervoudig(doc, dgVorigePeriode, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode)
                MaakXmlEnkelvoudig(doc, dgVorigePeriode, virtualPMdtToelichtingWenvVorigePeriode, sToelichtingWenv)

            End If

            Dim FolderTempXMLFiles As String = System.IO.Path.GetTempPath()
            ' The stamp holds hour and minute only, so an export at 14:05 ends in _1405.xml, and
            ' two exports within the same minute write the same path, the later one replacing the
            ' earlier file.
            Dim stamp As String = "_" & Format(Now(), "HHmm")
            Dim BestandsnaamBasis As String = "BRANODEX-Krediet" & stamp & ".xml"
            sVolledigPadSemansysExportXML = FolderTempXMLFiles & "\" & BestandsnaamBasis

            doc.Save(sVolledigPadSemansysExportXML)

        Catch ex As Exception
            ' On any exception the window is closed and the cursor reset here, because the cleanup
            ' below the Try block is not reached after Return False.
            frm.Close()
            Mouse.OverrideCursor = Nothing
            Return False
        End Try

        frm.Close()
        Mouse.OverrideCursor = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Writes a single-row table: only row 0 is read and every column from first to last is handed
    ''' to MaakXmlRow, so any further rows are ignored. An empty table is left before its comment is
    ''' written, so no comment without data appears.
    ''' </summary>
    Private Sub MaakXmlEnkelvoudig(ByRef doc As Xml.XmlDocument, ByRef group As Xml.XmlElement, ByRef dt As DataTable, Optional sComment As String = "")
        If dt.Rows.Count = 0 Then
            ' er zijn geen rijen, tabel overslaan
            Exit Sub
        End If

        ' The comment text is padded with two spaces on each side, giving e.g. <!--  label  --> in
        ' the output.
        If sComment <> "" Then
            ' voeg eerst het commentaar toe
            Dim comment As Xml.XmlComment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(comment)
        End If

        'op basis van alleen de eerste rij
        Dim dr As DataRow = dt.Rows(0)

        ' we zitten op rij en moeten alle columnen toevoegen zonder iteraties 
        Dim iStartIndex As Integer = 0
        ' With 5 columns the range is 0 to 4; MaakXmlRow then decides per column whether it is
        ' written.
        Dim iEindIndex As Integer = dt.Columns.Count - 1

        'voeg nu elementen toe vanaf eerste kolom tot en met laatste kolom
        MaakXmlRow(doc, group, dt, dr, iStartIndex, iEindIndex)

    End Sub

    ''' <summary>
    ''' Writes a multi-row table grouped by its ID column. It first collects the distinct IDs from
    ''' the rows matching sZeerOptioneleIdFilter, in the order they are met, then per ID applies the
    ''' legal-form check (other-notes table only) and the column range, and writes every row with
    ''' that ID through MaakXmlRow. The filter therefore only decides which IDs take part; once an
    ''' ID is chosen, all its rows in dt are written.
    ''' </summary>
    Private Sub MaakXmlMeervoudig(ByRef doc As Xml.XmlDocument, ByRef group As Xml.XmlElement, ByRef dt As DataTable, Optional sComment As String = "", Optional sZeerOptioneleIdFilter As String = "")


        If dt.Rows.Count = 0 Then
            ' er zijn geen rijen, tabel overslaan
            Exit Sub
        End If

        'Voeg Commentaar toe
        Dim comment As Xml.XmlComment
        If sComment <> "" Then
            ' voeg eerst het commentaar toe
            comment = doc.CreateComment("  " & sComment & "  ")
            group.AppendChild(comment)
        End If

        'bepaal welke ID's er zijn
        Dim dtIDList As New DataTable
        ' dtIDList serves as a distinct list: an ID is added only when Select finds no row with it
        ' yet, so rows with IDs A, B, A yield A, B.
        dtIDList.Columns.Add("ID")

        Dim dar As DataRow() 'zodat we met een optioneel filter op ID's kunnen filteren
        ' DataTable.Select with an empty string returns all rows, so without a filter every ID is
        ' collected.
        dar = dt.Select(sZeerOptioneleIdFilter) ' filter bepaalt welke Ids worden verwerkt (zie virtualPMdtOverigeToelichtingenMeervoudig)

        For Each dr As DataRow In dar
            Dim sID As String = dr("ID").ToString
            ' A Length of 0 converts to False, meaning the ID is not listed yet.
            If CBool(dtIDList.Select("ID='" & sID & "'").Length) = False Then
                Dim drList As DataRow = dtIDList.NewRow
                drList("ID") = sID
                dtIDList.Rows.Add(drList)
            End If
        Next

        'creeer nu vanaf de eerste tot en met de laatste rij een xmlrow voor elke rij (al dan niet met filter) 
        For Each drList As DataRow In dtIDList.Select("")

            Dim sID As String = drList("ID").ToString


            'controleer of we alle id's of alleen voor bepaalde rechtsvormen moeten kiezen
            If dt.TableName <> virtualPMdtOverigeToelichtingenMeervoudig.TableName OrElse CheckRechtsvormEnConsolidatieTuple(sID) = True Then
                'alleen voor betreffende rechtsvorm

                Dim iStartIndex As Integer = 0
                Dim iEindIndex As Integer = 0
                ' The start and end indexes are handed to HaalAfwijkendeStartEnEindIndex, and rows
                ' are written only when it returns True, using the values the two variables hold
                ' afterwards.
                If HaalAfwijkendeStartEnEindIndex(sID, iStartIndex, iEindIndex) = True Then

                    ' Rows are taken from the full table again, not from the filtered array, and
                    ' each passes sID so its codes are prefixed and the last datarow gets
                    ' Finalize.
                    For Each drRow As DataRow In dt.Select("ID='" & sID & "'")

                        MaakXmlRow(doc, group, dt, drRow, iStartIndex, iEindIndex, sID)

                    Next

                End If


            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes one datarow per column from iStartIndex to iEindIndex that survives the filters, each
    ''' with account code, account name (both the column name, prefixed with sID when given), value
    ''' and, for numeric columns, a rounding element. Whether a column is numeric is read from its
    ''' DefaultValue. When sID is given, a Finalize element is added to the last datarow written by
    ''' this call.
    ''' </summary>
    Private Sub MaakXmlRow(ByRef doc As Xml.XmlDocument, ByRef group As Xml.XmlElement, ByVal dt As DataTable, ByVal drow As DataRow, ByVal iStartIndex As Integer, ByVal iEindIndex As Integer, Optional sID As String = "")

        ' rowElement lives outside the loop so that afterwards it points at the last datarow
        ' written, which receives Finalize; it stays Nothing when no column was written.
        Dim rowElement As Xml.XmlElement = Nothing
        Dim subElement As Xml.XmlElement = Nothing

        'voeg nu elementen toe vanaf eerste kolom tot en met laatste kolom
        For i As Integer = iStartIndex To iEindIndex

            'voeg alleen toe als er een tekst is
            Dim sElementText As String = drow(i).ToString

            ' Empty values are skipped, except in the directors specification where every column
            ' in range is written, so an empty field there still yields a datarow with an empty
            ' value.
            If Not (sElementText = "" And sID <> "DirectorsSupervisoryDirectorsSpecification") Then

                'bepaal elementnaam
                Dim sCode As String = dt.Columns(i).ColumnName

                ' alleen datapunten die tot de doelgroep behoren
                If CheckRechtsvormEnConsolidatieCode(sCode) = True Then
                    ' The general table and the other-notes table get extra code filters; a column
                    ' failing one is skipped with Continue For before any element is created.
                    If dt.TableName = virtualPMdtAlgemeen.TableName Then
                        'alleen adresgegevens van stam KvK of postadres en afwijkende periode-eindatum of vastgesteld jaarrekening
                        If CheckAdresCode(sCode) = False Then Continue For
                        If CheckVastgesteldEnAfwijkendePeriodeCode(sCode) = False Then Continue For
                    ElseIf dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Then
                        If CheckOverigeToelichtingenCode(sCode) = False Then Continue For
                    End If


                    'als we een id hebben, dan taggen we de naam met "id,veldnaam"
                    If sID <> "" Then
                        ' For ID OperationSpecification and column Amount the code becomes
                        ' "OperationSpecification,Amount".
                        sCode = sID & "," & sCode
                    End If

                    ' A DefaultValue of "0" marks a whole number and yields Decimals INF; "0,00"
                    ' marks a two-decimal amount, yields Decimals 2 and turns the decimal comma
                    ' into a dot, so "1234,56" becomes "1234.56". Any other default leaves
                    ' sAantalDecimaal empty and no rounding element is written.
                    Dim sAantalDecimaal As String = ""
                    Dim sDefaultValue As String = String.Format("{0}", dt.Columns(i).DefaultValue)
                    If sDefaultValue = "0" Then
                        sAantalDecimaal = "INF"
                    ElseIf sDefaultValue = "0,00" Then
                        sAantalDecimaal = "2"
                        sElementText = sElementText.Replace(",", ".")
                    End If


                    ' Boolean values convert to the text "True" or "False" and are lowered to
                    ' "true" or "false" as XML booleans are written.
                    If sElementText = "True" Or sElementText = "False" Then
                        'booleans kleine letters
                        sElementText = sElementText.ToLower
                    End If



                    ' Euro signs are spelled out as EUR and the character with code 146 is
                    ' replaced by a plain apostrophe before writing.
                    sElementText = sElementText.Replace("€", "EUR")
                    sElementText = sElementText.Replace(Chr(146), "'"c)

                    Dim dtDateAccountValue As Date

                    ' Any non-numeric value that holds a "-" or "/" and parses as a date under the
                    ' current culture is rewritten in sXbrlDatum. Numeric columns are left as they
                    ' are, but other text that happens to look like a date is reformatted too.
                    If sAantalDecimaal = "" AndAlso (sElementText.IndexOf("-") <> -1 Or sElementText.IndexOf("/") <> -1) AndAlso Date.TryParse(sElementText, dtDateAccountValue) Then
                        sElementText = Format(dtDateAccountValue, sXbrlDatum)
                    End If


                    ' CreateElement takes its prefix from the qualified name string and binds it
                    ' to sDatabridgeURL.
                    rowElement = doc.CreateElement(sDatarow, sDatabridgeURL)
                    group.AppendChild(rowElement)

                    subElement = doc.CreateElement(sAccountcode, sDatabridgeURL)
                    subElement.InnerText = sCode
                    rowElement.AppendChild(subElement)

                    ' The account name repeats the code; no separate label is written.
                    subElement = doc.CreateElement(sAccountname, sDatabridgeURL)
                    subElement.InnerText = sCode
                    rowElement.AppendChild(subElement)

                    subElement = doc.CreateElement(sAccountvalue, sDatabridgeURL)
                    subElement.InnerText = sElementText
                    rowElement.AppendChild(subElement)


                    ' Only numeric columns get common:RoundingMethod with a Decimals child, placed
                    ' after the value inside the same datarow.
                    If sAantalDecimaal <> "" Then
                        Dim grndRounding As Xml.XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
                        rowElement.AppendChild(grndRounding)

                        subElement = doc.CreateElement("common:Decimals", sCommonURL)
                        subElement.InnerText = sAantalDecimaal
                        grndRounding.AppendChild(subElement)
                    End If

                End If

            End If 'geeft aan of we een waarde hebben (of vrijstelling geldt)

        Next

        'voor de Specificatie van overige toelichtingen -> vrijstelling: Finalize toevoegen
        If sID <> "" AndAlso Not rowElement Is Nothing Then

            'op het einde van een datarow volgend op het laatste element de tag "Finalize" toevoegen
            subElement = doc.CreateElement(sFinalize, sDatabridgeURL)
            ' Finalize is empty and becomes the last child of the final datarow written for this
            ' table row.
            rowElement.AppendChild(subElement)

        End If

    End Sub


    ''' <summary>
    ''' Writes a single datarow from a code and a form value, with the same structure and number
    ''' handling as MaakXmlRow but without code filters, ID prefix, Finalize or the replacement of
    ''' code 146. Nothing is written when either the code or the value is empty.
    ''' </summary>
    Private Sub MaakXmlRowIndividueelElement(ByVal doc As Xml.XmlDocument, ByVal group As Xml.XmlElement, ByVal sCode As String, ByVal sWaarde As String, Optional ByVal sDefaultValue As String = "")

        'voeg alleen toe als er een tekst en een code is
        If sCode = "" Or sWaarde = "" Then
            Exit Sub
        End If

        Dim sAantalDecimaal As String = ""
        Dim rowElement As Xml.XmlElement = Nothing
        Dim subElement As Xml.XmlElement = Nothing

        If sDefaultValue = "0" Then
            sAantalDecimaal = "INF"
        ElseIf sDefaultValue = "0,00" Then
            sAantalDecimaal = "2"
            sWaarde = sWaarde.Replace(",", ".")
        End If


        If sWaarde = "True" Or sWaarde = "False" Then
            'booleans kleine letters
            sWaarde = sWaarde.ToLower
        End If


        sWaarde = sWaarde.Replace("€", "EUR")

        Dim dtDateAccountValue As Date

        ' Unlike MaakXmlRow there is no check for "-" or "/", so any non-numeric value that parses
        ' as a date under the current culture is rewritten in sXbrlDatum.
        If sAantalDecimaal = "" AndAlso Date.TryParse(sWaarde, dtDateAccountValue) Then
            sWaarde = Format(dtDateAccountValue, sXbrlDatum)
        End If

        rowElement = doc.CreateElement(sDatarow, sDatabridgeURL)
        group.AppendChild(rowElement)

        subElement = doc.CreateElement(sAccountcode, sDatabridgeURL)
        subElement.InnerText = sCode
        rowElement.AppendChild(subElement)

        subElement = doc.CreateElement(sAccountname, sDatabridgeURL)
        subElement.InnerText = sCode
        rowElement.AppendChild(subElement)

        subElement = doc.CreateElement(sAccountvalue, sDatabridgeURL)
        subElement.InnerText = sWaarde
        rowElement.AppendChild(subElement)


        If sAantalDecimaal <> "" Then
            Dim grndRounding As Xml.XmlElement = doc.CreateElement("common:RoundingMethod", sCommonURL)
            rowElement.AppendChild(grndRounding)

            subElement = doc.CreateElement("common:Decimals", sCommonURL)
            subElement.InnerText = sAantalDecimaal
            grndRounding.AppendChild(subElement)
        End If

    End Sub


    ''' <summary>
    ''' Adds the version 1.0, UTF-8 declaration as the document's first node and returns it; it has
    ''' to run before anything else is appended to doc.
    ''' </summary>
    Private Function MaakXmlDeclaration(ByRef doc As Xml.XmlDocument) As Xml.XmlDeclaration
        '<?xml version="1.0" encoding="UTF-8"?>
        Dim declaration As Xml.XmlDeclaration
        declaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        doc.AppendChild(declaration)
        Return declaration
    End Function

    ''' <summary>
    ''' Appends a comment with the assembly version and then the root element, whose namespace
    ''' declarations are added as ordinary attributes; the comment ends up before the root because
    ''' nodes are appended in order.
    ''' </summary>
    Private Function MaakXmlRoot(ByRef doc As Xml.XmlDocument) As Xml.XmlElement

        Dim xmlAttribute As Xml.XmlAttribute = Nothing

        'add commentaar
        'feb 2016: moest `—` vervangen worden door `-`
        Dim comment As Xml.XmlComment = doc.CreateComment(" Northwind Advies -  Datafile generated by BRANODEX-XBRL, version " & PMfuncties.HaalAssemblyVersie())
        doc.AppendChild(comment)

        'add parent node + attribute
        'note: netjes zou zijn om de ns1 namespace op te nemen in de Prefix en Uri maar dit leidde
        'tot problemen bij het oproepen van de validator website op eda.
        'Daarom hebben we dan toch maar "ns1:" en de data bridge namespace verwijderd en wordt in de root
        '"databridge" alvast gere-defineerd (tussen spatie en op voorhand aan de uri tevens een spatie)
        '<ns1:Databridge 
        'xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" 
        'xmlns:common="http://www.eurofiling.info/xbrl/ext/fcd/common" 
        'xmlns:ns1="http://www.eurofiling.info/xbrl/taxonomy/fr-gaap/2011-09-13/databridge" 
        'xsi:schemaLocation="
        'http://www.eurofiling.info/xbrl/taxonomy/fr-gaap/2011-09-13/databridge  http://www.eurofiling.info/xbrl/2011/taxonomy-fr-gaap-io-extension/public/member-specific/common/Dicing/databridge.xsd ">
        Dim root As Xml.XmlElement = doc.CreateElement(sDatabridge, sDatabridgeURL)
        doc.AppendChild(root)

        'xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" 
        xmlAttribute = doc.CreateAttribute("xmlns:xsi")
        xmlAttribute.Value = sXsiURL
        root.Attributes.Append(xmlAttribute)

        'xmlns:common="http://www.eurofiling.info/xbrl/ext/fcd/common" 
        xmlAttribute = doc.CreateAttribute("xmlns:common")
        xmlAttribute.Value = sCommonURL
        root.Attributes.Append(xmlAttribute)

        'xmlns:ns1="http://www.eurofiling.info/xbrl/taxonomy/fr-gaap/2011-09-13/databridge" 
        xmlAttribute = doc.CreateAttribute("xmlns:" & sPrefixDatabridge)
        ' The prefix declared here comes from sPrefixDatabridge, so in the output sDatabridgeURL
        ' is bound to that prefix on the root.
        xmlAttribute.Value = sDatabridgeURL
        root.Attributes.Append(xmlAttribute)


        'xsi:schemaLocation="
        'http://www.eurofiling.info/xbrl/taxonomy/fr-gaap/2011-09-13/databridge  http://www.eurofiling.info/xbrl/2011/taxonomy-fr-gaap-io-extension/public/member-specific/common/Dicing/databridge.xsd ">
        xmlAttribute = doc.CreateAttribute("xsi:schemaLocation")
        xmlAttribute.Value = sSchemeURL
        root.Attributes.Append(xmlAttribute)

        Return root

    End Function

    ''' <summary>
    ''' Writes the common:Header block with the business name from txtNamebusiness and today's date
    ''' as both creation and modification date, so every re-export shows the current day.
    ''' </summary>
    Private Function MaakXmlHeader(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement) As Xml.XmlElement
        'produceer de volgende output
        'Header 
        '	<common:Header xmlns:common="http://www.eurofiling.info/xbrl/ext/fcd/common">
        '		<common:Name>Profit</common:Name>
        '		<common:Description>Source type Financial Conparability Database</common:Description>
        '		<common:CreationDate>2016/01/27</common:CreationDate>
        '		<common:ModificationDate>2016/01/27</common:ModificationDate>
        '	</common:Header>

        Dim header As Xml.XmlElement
        Dim comment As Xml.XmlComment
        'voeg commentaar toe
        comment = doc.CreateComment("  Header  ")
        root.AppendChild(comment)

        'voeg parent element toe
        header = doc.CreateElement("common:Header", sCommonURL)
        root.AppendChild(header)

        'voeg subelement toe 1
        Dim sub1 As Xml.XmlElement
        sub1 = doc.CreateElement("common:Name", sCommonURL)
        header.AppendChild(sub1)
        sub1.InnerText = txtNamebusiness.Text

        'voeg subelement toe 2
        sub1 = doc.CreateElement("common:Description", sCommonURL)
        header.AppendChild(sub1)
        sub1.InnerText = "?"

        'voeg subelement toe 3
        sub1 = doc.CreateElement("common:CreationDate", sCommonURL)
        header.AppendChild(sub1)
        sub1.InnerText = Format(Today(), "yyyy/MM/dd")

        'voeg subelement toe 4
        sub1 = doc.CreateElement("common:ModificationDate", sCommonURL)
        header.AppendChild(sub1)
        sub1.InnerText = Format(Today(), "yyyy/MM/dd")

        Return header

    End Function

    ''' <summary>
    ''' Adds the datasource element after a Datasource comment; MaakExportXml hangs every datagroup
    ''' under the element returned here.
    ''' </summary>
    Private Function MaakXmlDatasource(ByRef doc As Xml.XmlDocument, ByRef root As Xml.XmlElement) As Xml.XmlElement
        Dim comment As Xml.XmlComment
        'voeg commentaar toe
        comment = doc.CreateComment("  Datasource  ")
        root.AppendChild(comment)

        'voeg datasource toe
        Dim datasource As Xml.XmlElement = doc.CreateElement(sDatasource, sDatabridgeURL)
        root.AppendChild(datasource)

        Return datasource

    End Function

    ''' <summary>
    ''' Builds one datagroup holding the period, entity and currency context followed by four
    ''' scenario elements, and returns it for the callers to fill with datarows. With
    ''' bDataGroupVorigePeriode True the dates come from the previous period and the comment year is
    ''' one less, e.g. iRapportageJaar 2023 gives "Datagroup for 2022".
    ''' </summary>
    Private Function MaakXmlDataGroup(ByRef doc As Xml.XmlDocument, ByRef Source As Xml.XmlElement, Optional ByVal bDataGroupVorigePeriode As Boolean = False) As Xml.XmlElement

        Dim sStartDate As String = PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "StartDateForFinancialPeriod", sXbrlDatum, bDataGroupVorigePeriode)
        Dim sEndDate As String = PMfuncties.HaalDatumString(virtualPMdtAlgemeen, "EndDateForFinancialPeriod", sXbrlDatum, bDataGroupVorigePeriode)
        Dim sKvknr As String = HaalKvknummer()

        Dim comment As Xml.XmlComment = doc.CreateComment("  Datagroup for " & IIf(bDataGroupVorigePeriode, (iRapportageJaar - 1).ToString, iRapportageJaar.ToString) & "  ")
        Source.AppendChild(comment)

        'voeg datagroup toe
        Dim group As Xml.XmlElement = doc.CreateElement(sDatagroup, sDatabridgeURL)
        Source.AppendChild(group)

        Dim subElement As Xml.XmlElement


        'voeg subelement toe 1
        subElement = doc.CreateElement("common:PeriodStart", sCommonURL)
        subElement.InnerText = sStartDate
        group.AppendChild(subElement)

        'voeg subelement toe 2
        subElement = doc.CreateElement("common:PeriodEnd", sCommonURL)
        subElement.InnerText = sEndDate
        group.AppendChild(subElement)

        subElement = doc.CreateElement("common:PeriodInstant", sCommonURL)
        ' PeriodInstant takes the end date, so the instant of this group equals the period end.
        subElement.InnerText = sEndDate
        group.AppendChild(subElement)

        subElement = doc.CreateElement("common:EntityCode", sCommonURL)
        subElement.InnerText = sKvknr
        group.AppendChild(subElement)

        subElement = doc.CreateElement("common:EntityScheme", sCommonURL)
        subElement.InnerText = sEntitySchemeURL
        group.AppendChild(subElement)

        subElement = doc.CreateElement("common:CurrencyCode", sCommonURL)
        subElement.InnerText = sCurrency
        group.AppendChild(subElement)

        'voeg subelement toe 3
        Dim scenario As Xml.XmlElement = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        group.AppendChild(scenario)

        subElement = doc.CreateElement("common:ElementName", sCommonURL)
        subElement.InnerText = sScenarioElementName
        scenario.AppendChild(subElement)

        subElement = doc.CreateElement("common:ElementValue", sCommonURL)
        subElement.InnerText = sScenarioElementValueGrondslag
        scenario.AppendChild(subElement)

        'element: <ns1:Element>
        '  <common:ElementName>ConsolidatedStandAlone</common:ElementName>
        '  <common:ElementValue>OnStandAloneBasis</common:ElementValue>
        '</ns1:Element>
        scenario = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        group.AppendChild(scenario)

        'Element name
        subElement = doc.CreateElement("common:ElementName", sCommonURL)
        subElement.InnerText = sDimensionElementName
        scenario.AppendChild(subElement)

        'element value
        subElement = doc.CreateElement("common:ElementValue", sCommonURL)
        subElement.InnerText = sDimensionElementValueGrondslag
        scenario.AppendChild(subElement)


        'element: <ns1:Element>
        '  <common:ElementName>~FinancialStatementBasisType</common:ElementName>
        '  <common:ElementValue>~FinancialStatementBasisTypeConsolidated</common:ElementValue>
        '</ns1:Element>
        scenario = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        group.AppendChild(scenario)

        'Element name
        subElement = doc.CreateElement("common:ElementName", sCommonURL)
        ' The name of this third element is the scenario element name prefixed with "~".
        subElement.InnerText = "~" & sScenarioElementName
        scenario.AppendChild(subElement)

        'element value
        Dim sSEVtype As String = sScenarioElementValueTypeVennootschappelijk
        ' Only the exact text "Vennootschappelijk" keeps
        ' sScenarioElementValueTypeVennootschappelijk; any other text, including empty, selects
        ' sScenarioElementValueTypeGeconsolideerd.
        If Not (sActieveJaarrekeningType = "Vennootschappelijk") Then
            sSEVtype = sScenarioElementValueTypeGeconsolideerd
        End If

        subElement = doc.CreateElement("common:ElementValue", sCommonURL)
        subElement.InnerText = sSEVtype
        scenario.AppendChild(subElement)

        'element: <ns1:Element>
        '  <common:ElementName>ConsolidatedStandAlone</common:ElementName>
        '  <common:ElementValue>ConsolidatedBasis</common:ElementValue>
        '</ns1:Element>
        scenario = doc.CreateElement(sScenarioElement, sDatabridgeURL)
        group.AppendChild(scenario)

        'Element name
        subElement = doc.CreateElement("common:ElementName", sCommonURL)
        subElement.InnerText = sDimensionElementName
        scenario.AppendChild(subElement)

        'element value
        subElement = doc.CreateElement("common:ElementValue", sCommonURL)
        subElement.InnerText = sDimensionElementValueType
        scenario.AppendChild(subElement)


        Return group

    End Function

    ''' <summary>
    ''' Adds the year result from txtResultForTheYear to the equity field that fits the legal form;
    ''' nothing happens when the result field is empty.
    ''' </summary>
    Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As RoutedEventArgs)

        Dim sResultaat As String = txtResultForTheYear.Text
        If sResultaat = "" Then Exit Sub

        'resultaat toevoegen aan Eigen Vermogen doen we aan door het resultaat op te tellen bij Eigen Vermogen !
        'Bij Eigen Vermogen mogen geen euro's kunnen worden ingevuld; uitsluitend bij resultaat.
        'alleen inzetenbare waarde in een van de RetainedEarnings velden moet het resultaat worden opgeteld.
        'We moeten bepalen over welk veld het gaat.

        Dim txtElementOmTeVullen As TextBox = Nothing
        ' Legal forms other than the two listed post the result into
        ' txtEquityBusinessNaturalPersons, those two into txtRetainedEarnings.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            txtElementOmTeVullen = txtEquityBusinessNaturalPersons
        Else
            txtElementOmTeVullen = txtRetainedEarnings
        End If


        Try
            ' CDbl follows the current culture, so with a decimal comma "1000" plus "250,5" gives
            ' "1250,5". Both conversions must succeed before any field changes.
            Dim dEigenVermogen As Double = CDbl(txtElementOmTeVullen.Text)
            Dim dResultaat As Double = CDbl(sResultaat)
            txtElementOmTeVullen.Text = (dEigenVermogen + dResultaat).ToString()
            ' The result field is cleared once it is posted, so the result cannot be added twice
            ' by clicking again.
            txtResultForTheYear.Text = ""

        Catch ex As Exception
            'waarde bevat euro; uitzondering
            ' Only a balance that is not a number takes the result text; a valid balance is kept.
            If Not IsNumeric(txtElementOmTeVullen.Text) Then
                ' This also covers an empty equity field, which then simply takes the result text;
                ' when the equity is numeric but the result is not, both fields keep their text.
                txtElementOmTeVullen.Text = sResultaat
                txtResultForTheYear.Text = ""
            End If
        End Try

    End Sub


End Class
End Namespace
