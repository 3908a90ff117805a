Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Xml

Imports BRANODEX
Imports BRANODEX.CompositeControls
Imports BRANODEX.Services
Imports BRANODEX.DomeinServices.PMlogin

Imports System.Threading
Imports FenriRaKrediet.WebServiceSBR

Namespace FenriRaKrediet


Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

    Friend WithEvents frmKrediet2015 As BalanceSheetNotesWindow2
    Friend WithEvents LayoutRoot As Grid
    Friend WithEvents mnuOpslaan As MenuItem
    Friend WithEvents mnuRapportageVerwijderen As MenuItem
    Friend WithEvents mnuRapportageTordeLix As MenuItem
    Friend WithEvents mnuTordeLixPeriode As MenuItem
    Friend WithEvents mnuAndereKlant As MenuItem
    Friend WithEvents mnuOorspronkelijkeKlant As MenuItem
    Friend WithEvents mnuKredietrapportage2017 As MenuItem
    Friend WithEvents mnuKredietrapportage2016 As MenuItem
    Friend WithEvents mnuKredietrapportage2014 As MenuItem
    Friend WithEvents mnuKredietrapportage2013 As MenuItem
    Friend WithEvents mnuKredietrapportage2012 As MenuItem
    Friend WithEvents mnuKredietrapportage2011 As MenuItem
    Friend WithEvents mnuKredietrapportage2010 As MenuItem
    Friend WithEvents mnuKredietrapportage2009 As MenuItem
    Friend WithEvents mnuTordeLix As MenuItem
    Friend WithEvents mnuSBRManager As MenuItem
    Friend WithEvents mnuSymbid As MenuItem
    Friend WithEvents SbrKnoppenPaneel As DockPanel
    Friend WithEvents imgSBR As Image
    Friend WithEvents imgGeblokkeerd As Image
    Friend WithEvents imgVrij As Image
    Friend WithEvents tbCtrl As TabControl
    Friend WithEvents txtBusinessNames As TextBox
    Friend WithEvents txtvenjbw2i_LegalEntityName As TextBox
    Friend WithEvents txtPostalCodeLegalEntityRegisteredOffice As TextBox
    Friend WithEvents txtLegalEntityRegisteredOffice As TextBox
    Friend WithEvents txtDateEstablishmentLegalEntity As BRANODEX.DatePicker
    Friend WithEvents txtDateChangeRegulationsLegalEntity As BRANODEX.DatePicker

#Region " Aanmaken symbid "


    ''' <summary>
    ''' Returns False when the folder dialog is cancelled or generation throws, and True otherwise.
    ''' </summary>
    Private Function MaakExportXmlSymbid() As Boolean

        Dim ofd As New System.Windows.Forms.FolderBrowserDialog
        ofd.Description = "Selecteer de map waarin de instance moet worden opgeslagen..."
        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim strPath = ofd.SelectedPath
            Mouse.OverrideCursor = Cursors.Wait

            Dim frmWaitMsg As New frmMsgBox
            With frmWaitMsg
                .txtMsg.Text = "Genereren van xbrl instance..."
                .txtProcedureInfo.Text = "De applicatie maakt een instance bestand aan op basis van de xbrl specificaties van de Banken taxonomie. Een ogenblik geduld s.v.p."
                .Show()

                PMmisc.DoEvents()
            End With
            Try

                ' The report's year chooses the taxonomy and the prefix, which must change together.
                Dim jaar As Integer = iRapportageJaar

                Dim UrlTaxonomy As String
                If jaar = 2013 Then
                    UrlTaxonomy = "http://www.nltaxonomie.nl/8.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2013.xsd"
                ElseIf jaar = 2014 Then
                    UrlTaxonomy = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
                Else
                    UrlTaxonomy = "http://www.nltaxonomie.nl/9.0/report/kvk/entrypoints/algemeen/kvk-rpt-grote-rechtspersoon-2014.xsd"
                End If

                ' prefixes zijn gekopieerd uit instanties die zijn aangeleverd
                Dim sPrefixBw2 As String = "bw2-i_"
                ' For later years every element name gets the longer prefix, e.g.
                ' "venj-bw2-i_Assets". The rj prefix stays the same for all years.
                If jaar > 2013 Then
                    sPrefixBw2 = "venj-" & sPrefixBw2
                End If

                Dim sPrefixRj As String = "rj-i_"

                ' begin consolidatietype voor het aanmaken van Accept-documenten
                Dim fsMember As AcceptDataTransport.FinancialStatementsTypeMember = AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember
                ' Consolidated and commercial are the defaults. Only the exact strings
                ' "Enkelvoudig" and "Fiscaal" switch them.
                If sActieveJaarrekeningType = "Enkelvoudig" Then
                    fsMember = AcceptDataTransport.FinancialStatementsTypeMember.SeparateMember
                End If

                Dim grMember As AcceptDataTransport.BasisOfPreparationMember = AcceptDataTransport.BasisOfPreparationMember.CommercialMember
                If sActieveGrondslagType = "Fiscaal" Then
                    grMember = AcceptDataTransport.BasisOfPreparationMember.FiscalMember
                End If

                ' MaakAcceptDoc must run before the KvK number and the data groups are added to
                ' the document.
                Dim ad As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.KvK, jaar, grMember, fsMember)
                ad.MaakAcceptDoc()
                ad.KvkNummer = HaalKvknummer()

                'common data

                Dim StartDate As DateTime = DirectCast(txtStartDateForFinancialPeriod, System.Windows.Controls.DatePicker).SelectedDate.Value
                Dim EndDate As DateTime = DirectCast(txtEndDateForFinancialPeriod, System.Windows.Controls.DatePicker).SelectedDate.Value
                Dim xd As XmlElement = ad.MaakAcceptCommonDataGroup(StartDate, EndDate, True)

                'scenario info

                Dim xdScenario As XmlElement = ad.MaakXmlDataGroupScenario(xd, False, True, AcceptDataTransport.EquityComponentsMember.EquityMember)


                ' Sent as the decimals attribute of every amount, so all amounts are reported to
                ' whole units.
                Dim decimalen As String = "0"
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "Assets", txtAssets.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "TradeReceivables", txtTradeReceivables.Text, decimalen)
                ' Always sent as 0, whatever the form holds.
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "TradeReceivablesMaturityExceedingOneYear", "0", decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "CashAndCashEquivalents", txtCashAndCashEquivalents.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "AssetsCurrent", txtAssetsCurrent.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "Equity", txtEquity.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "LiabilitiesCurrent", txtLiabilitiesCurrent.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "OperatingIncome", txtOperatingIncome.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "CostsRawMaterialsConsumables", txtCostsRawMaterialsConsumables.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "CostsOutsourcedWorkOtherExternalExpenses", txtCostsOutsourcedWorkOtherExternalExpenses.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixRj & "WagesSalariesSocialSecurityCharges", txtWagesSalariesSocialSecurityCharges.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "DepreciationPropertyPlantEquipmentAmortisationIntangibleAssets", txtDepreciationPropertyPlantEquipmentAmortisationIntangibleAssets.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "OperatingExpensesOther", txtOperatingExpensesOther.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "OperatingExpenses", txtOperatingExpenses.Text, decimalen)
                ad.MaakAcceptDataElement(xdScenario, sPrefixBw2 & "NetResultAfterTax", txtNetResultAfterTax.Text, decimalen)

                Dim xbrlService As New AcceptService()
                Dim symbidXbrl As String = xbrlService.GenerateAcceptXbrl(ad.AcceptDoc.OuterXml, UrlTaxonomy, iRapportageJaar, LicentieService.Current.Licentiehouder.LicentieNummer)
                ' When the service returns an empty string, no file is written, but the function
                ' still returns True.
                If symbidXbrl <> "" Then
                    ' save as file
                    Dim fileNameSymbid As String = "Symbid_" & ad.KvkNummer & "_" & Format(EndDate, "MMyyyy")
                    Dim fullFilePathSymbid = strPath & "\" & fileNameSymbid & ".xbrl"
                    Dim fullFilePathSymbidAccept = strPath & "\" & fileNameSymbid & ".xml"

                    File.WriteAllText(fullFilePathSymbid, symbidXbrl)
                    PMmisc.Information("Instance '" & fileNameSymbid & ".xbrl" & "' opgeslagen in de map '" & strPath & "'.", Me)
                End If
            Catch ex As Exception
                ' OverrideCursor applies to the whole application, so it must be reset on every
                ' exit path or the wait cursor stays.
                frmWaitMsg.Close()
                Mouse.OverrideCursor = Nothing
                Return False
            End Try
            frmWaitMsg.Close()
            Mouse.OverrideCursor = Nothing
            Return True
        End If

        Return False

    End Function

    Private Function ControlerenSymbid() As Boolean
        'return true als de export gecontroleerd is. false als ok niet
        OpslaanDataVanFormulierInDataTables()

        If CheckSymbidData() = False Then
            Return False
        Else
            Return True
        End If

    End Function

    Private Function CheckSymbidData() As Boolean

        'Algemeen wordt bij de export gecontroleerd op
        'Verplichte velden
        'De ingevulde data
        'Consistentie

        'Balans wordt bij de export gecontroleerd op
        'Verplichte velden
        'De ingevulde data
        'Consistentie
        iTellerCheckData = 0 ' de teller wordt alleen bij het optellen van meerdere velden gebruikt, niet als alleen checkdata op elkaar wordt uitgevoerd. 
        sTekstCheckData = "" ' wordt gebruikt in check-scripts om te controleren op 1 bepaald teken - bij tijdacc-check. Anders is de oude waarde nog aanwezig, dit levert foute meldingen op.
        ' Messages from all three sections build up in sTekstCheckData, so every problem is shown
        ' in one message.
        CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen, False)
        CheckDataConsistentieSymbid(sAlgemeen)

        iTellerCheckData = 0
        CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, False)
        CheckDataConsistentieSymbid(sBalans)

        iTellerCheckData = 0
        CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, False)
        CheckDataConsistentieSymbid(sWenv)

        ' Any message from any section blocks the export.
        If sTekstCheckData <> "" Then
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & System.Environment.NewLine _
                & sTekstCheckData & System.Environment.NewLine & System.Environment.NewLine _
                & "Wijzig eerst de waarden alvorens u de export kunt afronden."
            PMmisc.Information(sTekstCheckData, Me)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds one message per failed rule to the check text. The sWenv section has no checks.
    ''' </summary>
    Private Sub CheckDataConsistentieSymbid(sOnderdeel As String)
        'In deze routine worden de economische eenheden gecontroleerd

        Dim dr As DataRow
        Dim sTekst As String = ""

        Dim sTekstCheck As String = "Huidige periode - "

        'Checks op algemene info velden
        If sOnderdeel = sAlgemeen Then

            ' Assumes the table holds at least one row. Rows(0) throws on an empty table.
            dr = virtualPMdtAlgemeen.Rows(0)
            If HaalKvknummer() = "" Then
                sTekst = "Het Kvk-nummer ontbreekt. Dit is een verplicht veld."
                VulTekstCheckData(sTekst, sAlgemeen)
            End If

            'Vergelijk begin- en einddatum. De begindatum mag niet na de einddatum liggen.

            Dim datumvan As Date
            Dim datumtm As Date

            'Controle op de velden met periodestart en einddatum
            If dr.Item("StartDateForFinancialPeriod") Is DBNull.Value Or dr.Item("EndDateForFinancialPeriod") Is DBNull.Value _
                Then
                If dr.Item("StartDateForFinancialPeriod") Is DBNull.Value Then
                    sTekst = "De begindatum van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sAlgemeen)
                End If
                If dr.Item("EndDateForFinancialPeriod") Is DBNull.Value Then
                    sTekst = "De einddatum van de rapportage ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(sTekst, sAlgemeen)
                End If

                ' A missing date ends the Algemeen checks, so start and end are only compared when
                ' both are filled.
                Exit Sub
            Else
                datumvan = CDate(dr.Item("StartDateForFinancialPeriod"))
                datumtm = CDate(dr.Item("EndDateForFinancialPeriod"))
            End If

            ' Vergelijk begin en einddatum
            If Date.Compare(datumvan, datumtm) > 0 Then
                'datum1 > datum2
                sTekst = "De begindatum van de rapportage (" & Format(datumvan, "dd-MM-yyyy") & ") mag niet voorbij de einddatum (" & Format(datumtm, "dd-MM-yyyy") & ") liggen."
                VulTekstCheckData(sTekst, sAlgemeen)
                Exit Sub
            End If
        ElseIf sOnderdeel = sBalans Then
            'Indien zowel de velden 'Totaal Tallano' en 'Totaal Passiva' zijn gevuld dan checken of deze velden gelijk zijn.
            dr = virtualPMdtBalans.Rows(0)
            Dim Assets As String = dr.Item("Assets").ToString
            Dim EquityAndLiabilities As String = dr.Item("EquityAndLiabilities").ToString
            ' The comparison is on text, not amounts: "1000" and "1000.00" count as unequal, and
            ' two empty fields count as equal, which is why the empty check below is still needed.
            If Assets <> EquityAndLiabilities Then
                sTekstCheckGelijkheid = "(" & IIf(Assets = "", "leeg", Assets) & "<>" & IIf(EquityAndLiabilities = "", "leeg", EquityAndLiabilities) & ")"
                sTekst = sTekstCheck & "Totaal tallano moet gelijk zijn aan totaal passiva " & sTekstCheckGelijkheid
                VulTekstCheckData(sTekst, sOnderdeel)
            End If
            ' If both totals are empty, only this message appears. If just one is empty, the
            ' inequality message above appears as well.
            If Assets = "" Or EquityAndLiabilities = "" Then
                sTekst = sTekstCheck & "Totaal tallano en totaal passiva zijn verplicht. Vul eventueel een 0 in als waarde"
                VulTekstCheckData(sTekst, sOnderdeel)
            End If
        ElseIf sOnderdeel = sWenv Then

        End If

    End Sub

#End Region


#Region " Aanmaken symbid "

    ''' <summary>
    ''' Changes only the text boxes; the data tables are updated on the next save. An empty result
    ''' field does nothing.
    ''' </summary>
    Private Sub cmdBalansVerwerkenResultaat_Click(sender As Object, e As RoutedEventArgs)

        'de knop om de balans opnieuw op te maken heeft dezelfde actie als de htm-knop. Omdat de afhandeling van de toegevoegde mutaties hierbij moeilijk is,
        'wijzigt deze knop alleen de waarden in de PMdtBalans. De balans-knoppen (behalve de refresh-knop) wijzen bij terechtkomst in de drilldownpagina zelf
        'naar de juiste positie in de drilldown.
        Dim sResult As String = txtResultForTheYear.Text
        If sResult = "" Then
            Exit Sub
        End If

        Dim txtBox As TextBox = Nothing

        'Het enige textveld waarin het resultaat kan worden opgenomen is 'Result for the year'. Voor de enkelvoudige balans is dit de eigen vermogens van de onderneming.
        'Voor de enkelvoudige balans is dit het veld "RetainedEarnings". Dit veld bevat ook de rest van de post die staan genoemd in
        ' specificaties van de balans.
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            txtBox = txtEquityBusinessNaturalPersons
        Else
            txtBox = txtRetainedEarnings
        End If

        Try
            ' Adds the result to the current equity field, e.g. 1000 plus 250 gives 1250. If the
            ' equity field is empty or not a number, CDbl throws and the Catch replaces the field
            ' with the result alone; a result that is not a number leaves a numeric equity field
            ' and the result field as they are.
            Dim dTotaalResultaat As Double = CDbl(txtBox.Text)
            Dim dResult As Double = CDbl(sResult)
            txtBox.Text = (dTotaalResultaat + dResult).ToString
            ' Clearing the result field once it is posted means a second click leaves at the empty
            ' check above instead of adding the result twice.
            txtResultForTheYear.Text = ""
        Catch ex As Exception
            If Not IsNumeric(txtBox.Text) Then
                txtBox.Text = sResult
                txtResultForTheYear.Text = ""
            End If
        End Try

    End Sub

    Private Sub cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim visibilityResultaatVerwerking As Visibility

        visibilityResultaatVerwerking = Visibility.Hidden
        ' Only the value "Na" shows the button. Hidden keeps its layout space, so the panel does
        ' not shift.
        If cmbBalanceSheetBeforeAfterAppropriationResults.SelectedValue = "Na" Then
            visibilityResultaatVerwerking = Visibility.Visible
        End If
        cmdBalansVerwerkenResultaat.Visibility = visibilityResultaatVerwerking

    End Sub

#End Region


#Region " SBR - status opvragen "

    Private Sub CheckStatus500()
        'Hier worden alleen status 500 berichten aangemaakt. Om status 200 berichten sneller te laten verlopen, worden deze als notificatie op de client
        'laten queueën.

        'Er wordt een status bericht verstuurd bij een succesvol foutvrij gecontroleerd bestand.
        If iActieveRapportage = 0 OrElse (bGecontroleerd = False Or bVerzonden = False) Then
            Exit Sub
        End If

        Try
            ' The web call runs on its own thread so the window stays responsive. This Try only
            ' covers creating and starting the thread, not exceptions raised inside
            ' SetSBRStatus500.
            Dim strt As New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf SetSBRStatus500))
            strt.Start()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on a background thread and reads virtualPMdtAlgemeen from there. Its only output is
    ''' HasStatus500.
    ''' </summary>
    Private Sub SetSBRStatus500()
        'Call the sbr-webservice
        Dim client As New WebServicesSBRSoapClient
        'set het authenticate-object. De inhoud hiervan wordt gedowngrade in de SBR-webservice-manager
        Dim auth As New Authenticate
        auth.EMail = "SBRWebApp@service.example"
        auth.Password = "YOUR_PASSWORD"
        auth.Licentie = "YOUR_LICENSE"
        auth.IsChecked = True ' bevinden we ons in de testomgeving - false; anders true!

        Dim dr = virtualPMdtAlgemeen.Rows(0)
        Dim Btwnummer As String = HaalKvknummer()
        Dim startperiod As Date = CDate(dr.Item("StartDateForFinancialPeriod"))
        Dim enddperiod As Date = CDate(dr.Item("EndDateForFinancialPeriod"))

        Dim soort As BerichtSoort = WebServiceSBR.BerichtSoort.Alle
        ' TryParse without ignoreCase needs the exact enum spelling; otherwise no status is
        ' requested.
        If [Enum].TryParse(sBerichtsoortSBRManager, soort) = False Then
            Exit Sub
        End If

        Dim gotstatus500 As Boolean = False
        Try
            gotstatus500 = client.GetStatusPeriodeAanlevering(auth, Btwnummer, soort, iRapportageJaar, startperiod, enddperiod)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Reached only after a successful call; a failed call or an unparsable message type leaves
        ' HasStatus500 at its previous value.
        HasStatus500 = gotstatus500

    End Sub

#End Region


End Class
End Namespace
