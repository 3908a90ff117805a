' Builds a year-specific XBRL instance from the credit report window's balance-sheet and
' profit-and-loss text boxes, has a web service validate and generate it, and writes the result as
' a .xbrl file into a folder the user picks. Before export, the form values are copied into data
' tables and checked per section. The checks collect messages in the shared fields
' iTellerCheckData and sTekstCheckData through VulTekstCheckData. The file also moves the year
' result into an equity box, showing that button only for a balance sheet after appropriation. It
' also asks a remote service, on a background thread, for a status flag that it stores in
' HasStatus500.
#Region "Imports"
Imports System.IO
Imports System.Xml
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.PMmisc
Imports BRANODEX.Services
Imports FenriRaKrediet.WebServiceSBR
Imports FenriRaKrediet.AcceptDataTransport

#End Region
Namespace FenriRaKrediet
Partial Class CreditReportWindow
    Inherits System.Windows.Window

#Region "Menu"

#Region "Symbid grid"
    ''' <summary>
    ''' Maak bestand in xml-formaat in SymBid formaat
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MaakExportXmlSymbid() As Boolean

        ' Cancelling returns False before the wait cursor or the info window exist, so there is
        ' nothing to reset on that path.
        Dim dialog = New System.Windows.Forms.FolderBrowserDialog
        dialog.Description = "Selecteer de map waarin de instance moet worden opgeslagen..."
        If dialog.ShowDialog <> Forms.DialogResult.OK Then
            Return False
        End If
        Dim sMap = dialog.SelectedPath

        ' The wait cursor and the info window stay up until either the catch block or the closing
        ' lines after the Try reset them.
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmInfo As New frmMsgBox
        frmInfo.txtMsg.Text = "Genereren van xbrl instance..."
        frmInfo.txtProcedureInfo.Text = "De applicatie maakt een instance bestand aan op basis van " &
                                        "de xbrl specificaties van de Banken taxonomie. " &
                                        "Een ogenblik geduld s.v.p."
        frmInfo.Show()
        ' DoEvents lets the info window paint before the long synchronous work below blocks the UI
        ' thread.
        PMmisc.DoEvents()

        Try
            Dim iJaartal = iRapportageJaar

            ' Only 2013 gets the older taxonomy entry point; 2014 and every other year, including
            ' years before 2013, use the 2014 schema.
            Dim sXsdLocation As String
            Select Case iJaartal
                Case 2013
                    sXsdLocation = "http://www.nltaxonomie.nl/8.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2013.xsd"
                Case 2014
                    sXsdLocation = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
                Case Else
                    sXsdLocation = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
            End Select

            ' Element names are prefix plus concept, e.g. Assets becomes bw2-i_Assets for 2013 and
            ' venj-bw2-i_Assets for 2014 or later; years before 2013 keep the short prefix
            ' although they get the 2014 schema.
            Dim sPrefixElementen = "bw2-i_"
            If iJaartal > 2013 Then
                sPrefixElementen = "venj-" & sPrefixElementen
            End If
            ' Only the wages concept uses this second prefix, and it does not depend on the year.
            Dim sPrefixElementenVerslagleggingsstelsel = "rj-i_"

            ' Consolidated is the default; only the exact string Enkelvoudig selects separate
            ' statements, so any other value, including an empty one, yields consolidated.
            Dim eFinancialStatementsTypeMember As AcceptDataTransport.FinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember
            If sActieveJaarrekeningType = "Enkelvoudig" Then
                eFinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
            End If

            ' In the same way commercial is the default and only the exact string Fiscaal switches
            ' to fiscal.
            Dim eBasisOfPreparationMember As AcceptDataTransport.BasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
            If sActieveGrondslagType = "Fiscaal" Then
                eBasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.FiscalMember
            End If

            Dim oAcceptDataTransport As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.KvK, iJaartal,
                                                                eBasisOfPreparationMember, eFinancialStatementsTypeMember)
            ' The accept document is created before the data groups are built, and AcceptDoc is
            ' read back only after every element has been added.
            oAcceptDataTransport.MaakAcceptDoc()

            oAcceptDataTransport.KvkNummer = HaalKvknummer()

            ' SelectedDate is nullable, so .Value throws InvalidOperationException when a picker
            ' is empty; the catch block then shows that message and returns False.
            Dim dStartDateForFinancialPeriod As DateTime = Me.txtStartDateForFinancialPeriod.SelectedDate.Value
            Dim dEndDateForFinancialPeriod As DateTime = Me.txtEndDateForFinancialPeriod.SelectedDate.Value
            Dim xSbr_AcceptCommonData As XmlElement = oAcceptDataTransport.MaakAcceptCommonDataGroup(
                        dStartDateForFinancialPeriod, dEndDateForFinancialPeriod, True)

            ' Every fact below is placed in this scenario group, which is built on the common data
            ' group for the chosen period.
            Dim xScenarioGroup As XmlElement = oAcceptDataTransport.MaakXmlDataGroupScenario(xSbr_AcceptCommonData, False, True,
                                                         AcceptDataTransport.EquityComponentsMember.EquityMember)

            ' Decimals 0 marks each amount as a whole number; the text box contents are passed
            ' exactly as typed, without parsing here.
            Dim sDecimals = "0"
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "Assets", txtAssets.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "TradeReceivables", txtTradeReceivables.Text, sDecimals)
            ' The long-term trade receivables fact is always written as 0 instead of being taken
            ' from the form.
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "TradeReceivablesMaturityExceedingOneYear", "0", sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "CashAndCashEquivalents", txtCashAndCashEquivalents.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "AssetsCurrent", txtAssetsCurrent.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "Equity", txtEquity.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "LiabilitiesCurrent", txtLiabilitiesCurrent.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "OperatingIncome", txtOperatingIncome.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "CostsRawMaterialsConsumables", txtCostsRawMaterialsConsumables.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "CostsOutsourcedWorkOtherExternalExpenses", txtCostsOutsourcedWorkOtherExternalExpenses.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementenVerslagleggingsstelsel & "WagesSalariesSocialSecurityCharges", txtWagesSalariesSocialSecurityCharges.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets", txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "OperatingExpensesOther", txtOperatingExpensesOther.Text, sDecimals)

            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "OperatingExpenses", txtOperatingExpenses.Text, sDecimals)
            oAcceptDataTransport.MaakAcceptDataElement(xScenarioGroup, sPrefixElementen & "NetResultAfterTax", txtNetResultAfterTax.Text, sDecimals)

            'Valideren en Genereren instance d.m.v. webservice
            Dim oAcceptService As New AcceptService
            ' The service receives the raw accept XML, the schema location, the report year and
            ' the licence number and returns the instance text; an empty result skips writing and
            ' the function still returns True.
            Dim sXbrlInstancedoc As String = oAcceptService.GenerateAcceptXbrl(oAcceptDataTransport.AcceptDoc.OuterXml, sXsdLocation,
                                                                               iRapportageJaar, Services.LicentieService.Current.Licentiehouder.LicentieNummer)

            If sXbrlInstancedoc <> "" Then
                ' Example: KvK number 12345678 with end date 31-12-2014 gives the name
                ' Symbid_12345678_122014.
                Dim sInstanceFileName = "Symbid_" & oAcceptDataTransport.KvkNummer & "_" & Format(dEndDateForFinancialPeriod, "MMyyyy")

                ' File.WriteAllText overwrites any existing file with this name and writes UTF-8
                ' without a byte order mark.
                Dim sFullPathInstances = sMap & "\" & sInstanceFileName & ".xbrl"
                Dim sFullPathData = sMap & "\" & sInstanceFileName & ".xml"

                'afhankelijk van de gebruikte encoding zijn er verschillende methodes om het bestand te schrijven.
                'bron: http://www.cambiaresearch.com/articles/34/write-an-xml-file-to-disk-in-utf8-or-utf16
                File.WriteAllText(sFullPathInstances, sXbrlInstancedoc)
                PMmisc.Information("Instance '" & sInstanceFileName & ".xbrl' opgeslagen in de map '" & sMap & "'.", Me)
            End If
        Catch ex As Exception
            ' On any failure the info window and cursor are reset here, because the lines after
            ' the Try are not reached.
            frmInfo.Close()
            Mouse.OverrideCursor = Nothing
            PMmisc.Information("Er is een fout opgetreden bij het genereren van de instance: " & ex.Message, Me)
            Return False
        End Try

        frmInfo.Close()
        Mouse.OverrideCursor = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Controleer alle gegevenselementen FO-brede kd-veld-checks
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ControlerenSymbid() As Boolean
        ' The form is saved into the data tables first because the checks read the tables, not the
        ' controls.
        OpslaanDataVanFormulierInDataTables()
        If Not CheckSymbidData() Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Controleer data op alle labels
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CheckSymbidData() As Boolean

        ' The counter and message text are shared fields filled by VulTekstCheckData; the text
        ' accumulates over all three sections while the counter is reset before each one.
        iTellerCheckData = 0 'Reset Teller
        sTekstCheckData = ""

        'Het doorlussen van de controles heb ik uitgeschreven 
        '1. Eerst algemeen om algemene gegevens te checken
        '2. Dan specifiek
        CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen, False) ' Enkelvoudig.
        CheckDataConsistentieSymbid(sAlgemeen)

        iTellerCheckData = 0 'Reset Teller 
        CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, False) 'Balans
        CheckDataConsistentieSymbid(sBalans)

        iTellerCheckData = 0 'Reset Teller
        CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, False) 'Winst en Verlies
        CheckDataConsistentieSymbid(sWenv)

        ' A message from any section blocks the export, and the user sees all collected messages
        ' in one dialog.
        If sTekstCheckData <> "" Then
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData &
                              Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u de export kunt afronden."
            PMmisc.Information(sTekstCheckData, Me)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds a message through VulTekstCheckData for each rule broken in the given section; the
    ''' profit-and-loss case adds nothing.
    ''' </summary>
    Private Sub CheckDataConsistentieSymbid(ByVal sOnderdeel As String)

        Dim sMsgAlgemeen = ""
        Dim msgHuidigePeriode = "Huidige periode - "
        Select Case sOnderdeel
            Case sAlgemeen
                ' Each section reads only the first row, so the table must hold at least one row.
                Dim dr As DataRow = virtualPMdtAlgemeen.Rows(0)
                If HaalKvknummer() = "" Then
                    sMsgAlgemeen = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sMsgAlgemeen, sAlgemeen)
                End If

                ' Missing dates are reported one by one; the order check runs only when both dates
                ' exist, and equal start and end dates pass.
                If (dr("StartDateForFinancialPeriod") Is DBNull.Value) Or (dr("EndDateForFinancialPeriod") Is DBNull.Value) Then
                    If dr("StartDateForFinancialPeriod") Is DBNull.Value Then
                        sMsgAlgemeen = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sMsgAlgemeen, sAlgemeen)
                    End If
                    If dr("EndDateForFinancialPeriod") Is DBNull.Value Then
                        sMsgAlgemeen = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                        VulTekstCheckData(sMsgAlgemeen, sAlgemeen)
                    End If
                Else 'Als beide data zijn gevuld, controleer dan of de begindatum voor de einddatum ligt
                    Dim dStartDatum As Date = dr("StartDateForFinancialPeriod")
                    Dim dEndDatum As Date = dr("EndDateForFinancialPeriod")
                    If dStartDatum > dEndDatum Then
                        sMsgAlgemeen = "De begindatum van de rapportage (" & Format(dStartDatum, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(dEndDatum, "dd-MM-yyyy") & ") liggen."
                        VulTekstCheckData(sMsgAlgemeen, sAlgemeen)
                    End If
                End If

            Case sBalans
                'Algemene checks:
                '** Tallano is Passiva
                '' Totaal tallano moet gelijk zijn aan Totaal passiva

                Dim dr As DataRow
                dr = virtualPMdtBalans.Rows(0)
                ' The totals are compared as text, so 1000 and 1000.00 count as different, while
                ' two empty values count as equal and are caught by the required check below.
                Dim sAssets As String = dr("Assets").ToString
                Dim sEquityAndLiabilities As String = dr("EquityAndLiabilities").ToString
                If sAssets <> sEquityAndLiabilities Then
                    ' Example: Assets 500 with an empty total gives (500<>leeg), and that same
                    ' pair also triggers the required-field message below.
                    sTekstCheckGelijkheid = "(" & IIf(sAssets = "", "leeg", sAssets) & "<>" & IIf(sEquityAndLiabilities = "", "leeg", sEquityAndLiabilities) & ")"
                    sMsgAlgemeen = msgHuidigePeriode & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                    VulTekstCheckData(sMsgAlgemeen, sOnderdeel)
                End If

                If sAssets = "" Or sEquityAndLiabilities = "" Then
                    sMsgAlgemeen = msgHuidigePeriode & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                    VulTekstCheckData(sMsgAlgemeen, sOnderdeel)
                    Exit Sub
                End If

            Case sWenv

        End Select
    End Sub

#End Region

#Region "Balanspost Verwerken"
    Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As RoutedEventArgs)
        ' Adds the year result to an equity box chosen by legal form and then clears the result
        ' box; an empty result does nothing.
        Dim sWaarde As String = txtResultForTheYear.Text
        If sWaarde <> "" Then
            Dim txtDoel As TextBox = Nothing
            ' Any legal form other than BV and NV, including an empty one, goes to the
            ' natural-person equity box.
            If sActieveRechtsvorm <> "Besloten vennootschap" And
                        sActieveRechtsvorm <> "Naamloze vennootschap" Then
                txtDoel = txtEquityBusinessNaturalPersons
            Else 'BV's en NV's
                txtDoel = txtRetainedEarnings
            End If

            Try
                ' Example: a target of 1000 and a result of 250 give 1250; CType parses with the
                ' current culture.
                Dim dWaardeDoel As Double = CType(txtDoel.Text, Double)
                Dim dWaardeBron As Double = CType(sWaarde, Double)
                txtDoel.Text = (dWaardeDoel + dWaardeBron).ToString
                txtResultForTheYear.Text = ""
            Catch ex As Exception
                ' When the target text is not numeric, for example empty, the result text is
                ' copied over as is; when only the result text fails to convert, both boxes stay
                ' as they were.
                If Not IsNumeric(txtDoel.Text) Then
                    txtDoel.Text = sWaarde
                    txtResultForTheYear.Text = ""
                End If
            End Try
        End If

    End Sub

    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim eVisibility As Visibility = Visibility.Hidden
        ' Only the value Na shows the button; any other selection, or none, hides it.
        If cmbBalanceSheetBeforeAfterAppropriationResults.SelectedValue = "Na" Then
            eVisibility = Visibility.Visible
        End If

        cmdBalansVerwerkenResultaat.Visibility = eVisibility
    End Sub

#End Region

#Region "Status 500"
    ''' <summary>
    ''' Voorkom dat een rapportage die al is afgehandeld teruggezet wordt naar een lagere status
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckStatus500()
        ' The background check starts only when a report is active and both flags are True;
        ' otherwise HasStatus500 is left unchanged.
        If (iActieveRapportage <> Nothing) Then
            If (bGecontroleerd = False) Or (bVerzonden = False) Then
                Return
            End If
            Try
                ' The remote call runs on its own thread so the window stays responsive while the
                ' service answers.
                Dim t As New System.Threading.Thread(AddressOf SetSBRStatus500)
                t.Start()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Controleer of de laatste rapportage een status 500-melding heeft van de SBR Manager webserver
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSBRStatus500()
        ' Runs on the thread started by CheckStatus500 and reads the same data table that the UI
        ' thread fills.
        Dim wsSBR As New WebServicesSBRSoapClient()
        Dim auth500 As WebServiceSBR.Authenticate = New Authenticate
        auth500.EMail = "service@company.example"
        auth500.Password = "<password>"
        auth500.Licentie = "<licence-number>"
        auth500.IsChecked = True
        Dim dr As DataRow = virtualPMdtAlgemeen.Rows(0)

        Dim sKvkNummer As String = HaalKvknummer()
        ' Both period dates must be filled in the first row, since they are converted to Date
        ' directly.
        Dim dStartDateForFinancialPeriod As Date = dr("StartDateForFinancialPeriod")
        Dim dEndDateForFinancialPeriod As Date = dr("EndDateForFinancialPeriod")
        Dim berichtSoort500 As BerichtSoort = BerichtSoort.Alle

        ' The message kind comes from a string; if it does not parse to a BerichtSoort, no call is
        ' made and HasStatus500 keeps its value.
        If [Enum].TryParse(Of BerichtSoort)(sBerichtsoortSBRManager, berichtSoort500) Then
            Dim bStatus500Retrieved As Boolean = False
            Try
                ' Close after a successful call and Abort after a failed one release the client;
                ' after a failure HasStatus500 is left unchanged.
                bStatus500Retrieved = wsSBR.GetStatusPeriodeAanlevering(auth500, sKvkNummer, berichtSoort500, iRapportageJaar,
                                                                        dStartDateForFinancialPeriod, dEndDateForFinancialPeriod)
                wsSBR.Close()
            Catch ex As Exception
                wsSBR.Abort()
                Return
            End Try

            ' HasStatus500 is written from this background thread, not from the UI thread.
            HasStatus500 = bStatus500Retrieved
        End If

    End Sub
#End Region

#End Region

#Region "Controls"

#End Region

End Class
End Namespace
