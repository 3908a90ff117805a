' Drives the ICP declaration window. It validates the selected declaration, warns about VAT
' numbers that differ from the last sent one, and hands the declaration to an external program
' that builds an XBRL submission. The send button runs Controleren, then
' ControleerAfwijkingenInOmzetbelastingnummers, and saves any pending changes. It then writes the
' accept XML, launches the external executable with arguments built by XbrlKlantDataGenerate,
' waits for it, and inspects the files left beside the export XML to decide whether to mark the
' record as sent. CheckDataVoorExport and its two helpers share sTekstCheckData and
' iTellerCheckData, which it resets on each run, to gather every failing field into one message.
' The fiscal-unit checkbox sets bFiscaleEenheid, which later decides whose number, name and
' address go into the submission data.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.ComponentModel

Imports System.Xml

Partial Public Class IcpDeclarationWindow
    Inherits Window

    ' Universele variabelen
    ' Variabelen voor SBR Manager

#Region "Events"
    ' Voert wijzigingen in rondom het veld FiscaleEenheid door
    Private Sub chkOpgaafFiscaleEenheid_Click(sender As Object, e As RoutedEventArgs)

        ' GetValueOrDefault treats an indeterminate (Nothing) checkbox state as unchecked, so only
        ' an explicit tick switches fiscal-unit mode on.
        If CType(sender, CheckBox).IsChecked.GetValueOrDefault = True Then
            bFiscaleEenheid = True
            ' Vul het omzetbelastingnummer van de fiscale eenheid a.d.h.v. de Fiatteringen indien dit bekend is
            txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text = HaalVorigeOmzetbelastingnummerFiscaleEenheid()
        Else
            ' Maak de inhoud van het omzetbelastingnummer van de fiscale eenheid leeg
            bFiscaleEenheid = False
            ' Clearing the number means an empty value is what cmdVerzenden later writes to tblICP
            ' and what the deviation check compares against.
            txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text = ""
        End If

        ' Called in both branches after bFiscaleEenheid has been updated, so it works from the new
        ' checkbox state.
        LeegmakenOfVullenAdresDeclarantFiscaleEenheid()
    End Sub
#End Region

#Region "Knopjes (inc. aanmaak SBR Manager)"

    ''' <summary>
    ''' Check-only button: it runs the same Controleren as sending but stops there, showing a
    ''' confirmation when everything passes. It returns silently when no declaration is active
    ''' (iActieveOpgaaf = 0) or when a check fails, leaving any reporting to the failing check.
    ''' </summary>
    Private Sub cmdControleren_Click(sender As Object, e As RoutedEventArgs)
        ' Voert de controles uit op de geselecteerde opgaaf
        If iActieveOpgaaf = 0 Then Exit Sub
        If Controleren() = False Then Exit Sub
        ' StaysOpen is raised around the modal message so the popup is not closed when the dialog
        ' takes focus, and lowered again afterwards to restore normal dismiss behaviour.
        PopupSBR.StaysOpen = True
        PMmisc.Information("De opgaaf ICP is gecontroleerd en goed bevonden. U kunt nu eventueel een SBR aanlevering aanmaken in BRANODEX-SBR Manager middels de knop 'Aanmaken SBR'.", Me)
        PopupSBR.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure: company VAT number, fiscal-unit
    ''' VAT number, intermediary number, then the full field-by-field export check. Each early
    ''' failure moves focus to the tab holding the faulty field.
    ''' </summary>
    Private Function Controleren() As Boolean
        ' Voert controle(s) uit al dan niet bij het opslaan
        If CheckOmzetbelastingnummer(txtOpgaafOmzetbelastingnummer) = False Then
            ' The tab is focused first so its content is brought forward before the text box
            ' itself gets focus; any exception from focusing is swallowed, so the method still
            ' returns False.
            tabAlgemeneGegevens.Focus()
            Try
                txtOpgaafOmzetbelastingnummer.Focus()
            Catch ex As Exception
            End Try
            Return False
        ElseIf CheckOmzetbelastingnummer(txtOpgaafOmzetbelastingnummerFiscaleEenheid) = False Then
            tabAlgemeneGegevens.Focus()
            Try
                txtOpgaafOmzetbelastingnummerFiscaleEenheid.Focus()
            Catch ex As Exception
            End Try
            Return False
        ElseIf CheckBeconnummer(txtTaxConsultantNumber) = False Then
            ' Only the tab is focused here, not the number field itself.
            tabVerzender.Focus()
            Return False
        ElseIf CheckDataVoorExport() = False Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Compares the VAT numbers now entered with those on the most recently sent declaration of the
    ''' same relation, and asks for confirmation when they differ. Returns True when there is
    ''' nothing to report or the user answers Yes.
    ''' </summary>
    Private Function ControleerAfwijkingenInOmzetbelastingnummers() As Boolean
        ' Controleert of de omzetbelastingnummers afwijken van de laatst verzonden opgaaf ICP

        Dim sHuidigOmzetbelastingnummer As String = txtOpgaafOmzetbelastingnummer.Text
        Dim sHuidigOmzetbelastingnummerFiscaleEenheid As String = txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text

        ' Empty defaults mean that when no sent declaration exists or the query fails, the
        ' previous values stay empty and the company-number comparison below is skipped.
        Dim sVorigOmzetbelastingnummer As String = ""
        Dim sVorigOmzetbelastingnummerFiscaleEenheid As String = ""
        Try
            ' Haal het omzetbelastingnummer op tijdens de vorige ICP-opgaafperiode
            Dim sSQL As String = "SELECT Omzetbelastingnummer, OmzetbelastingnummerFiscaleEenheid" & " " _
                               & "FROM tblICP" & " " _
                               & "WHERE Verzonden=1" & " " _
                               & "AND RelatieID=" & pub_iRelatieID & " " _
                               & "ORDER BY DatumVerzonden DESC, ID DESC"
            ' The ORDER BY puts the latest DatumVerzonden first, with the higher ID winning on
            ' equal dates; the values are read from the record GetRecord returns.
            Dim myDr As DataRow = PMdb.GetRecord(sSQL)
            If myDr IsNot Nothing Then
                sVorigOmzetbelastingnummer = myDr("Omzetbelastingnummer").ToString
                sVorigOmzetbelastingnummerFiscaleEenheid = myDr("OmzetbelastingnummerFiscaleEenheid").ToString
            End If
        Catch ex As Exception
        End Try

        ' Bepaal de tekst en de meldingen
        Dim sTekst As String = ""
        ' For example, a previous 'A1' and a current 'A2' adds a block listing both numbers; an
        ' empty previous value adds nothing.
        If sVorigOmzetbelastingnummer <> "" AndAlso sVorigOmzetbelastingnummer <> sHuidigOmzetbelastingnummer Then
            sTekst = sTekst & "Het omzetbelastingnummer dat u heeft ingevuld wijkt af van het vorige gebruikte nummer." & Environment.NewLine & _
                                Environment.NewLine & _
                                "Huidige: " & sHuidigOmzetbelastingnummer & Environment.NewLine & _
                                "Vorige: " & sVorigOmzetbelastingnummer & Environment.NewLine & _
                                Environment.NewLine
        End If

        ' The three branches report, in turn, a fiscal-unit number that was dropped, one newly
        ' added, or one changed; when both are empty or equal nothing is added. Because the
        ' previous values are empty when no sent declaration was found, a filled-in fiscal-unit
        ' number then takes the 'newly added' branch.
        If sVorigOmzetbelastingnummerFiscaleEenheid <> "" And sHuidigOmzetbelastingnummerFiscaleEenheid = "" Then
            sTekst = sTekst & "In de vorige opgaaf ICP was er sprake van een fiscale eenheid omzetbelastingnummer, terwijl u deze nu leeg heeft gelaten." & Environment.NewLine & _
                                Environment.NewLine
        ElseIf sVorigOmzetbelastingnummerFiscaleEenheid = "" And sHuidigOmzetbelastingnummerFiscaleEenheid <> "" Then
            sTekst = sTekst & "In de vorige opgaaf ICP was er geen sprake van een fiscale eenheid omzetbelastingnummer, terwijl u deze nu wel heeft ingevuld." & Environment.NewLine & _
                                Environment.NewLine
        ElseIf sVorigOmzetbelastingnummerFiscaleEenheid <> sHuidigOmzetbelastingnummerFiscaleEenheid Then
            sTekst = sTekst & "Het fiscale eenheid omzetbelastingnummer dat u heeft ingevuld wijkt af van het vorige gebruikte nummer." & Environment.NewLine & _
                                Environment.NewLine & _
                                "Huidige: " & sHuidigOmzetbelastingnummerFiscaleEenheid & Environment.NewLine & _
                                "Vorige: " & sVorigOmzetbelastingnummerFiscaleEenheid & Environment.NewLine & _
                                Environment.NewLine
        End If

        Dim iOption As MessageBoxButton
        ' All collected warnings go into one question, so the user confirms once however many
        ' differences were found.
        If sTekst <> "" Then
            sTekst = "Let op!" & Environment.NewLine & _
                     Environment.NewLine & _
                     sTekst & _
                     "Weet u zeker dat u door wilt gaan?"
            ' YesNoCancel is offered, but No and Cancel end the send in the same way.
            iOption = MessageBoxButton.YesNoCancel

            PopupSBR.StaysOpen = True
            Dim mbResult As MessageBoxResult = PMmisc.Question(sTekst, iOption, Me)
            PopupSBR.StaysOpen = False

            ' Any answer other than Yes, including closing the dialog, stops the send.
            If mbResult <> MessageBoxResult.Yes Then
                Return False
            End If
        End If

        ' Als we er hier komen zijn de gegevens OK
        Return True

    End Function

    ''' <summary>
    ''' Sends the active declaration: it validates, confirms number deviations, saves unsaved
    ''' changes, writes the accept XML, then runs the external executable and waits for it. The
    ''' outcome is read afterwards from files beside the export XML; the record is marked as sent
    ''' only when a .xbrl file is there.
    ''' </summary>
    Private Sub cmdVerzenden_Click(sender As Object, e As RoutedEventArgs)
        ' Klaarzetten van XBRL aanlevering in SBR Manager voor het verzenden naar de Belastingdienst

        ' Voer controles uit
        If iActieveOpgaaf = 0 Then Exit Sub
        If Controleren() = False Then Exit Sub
        ' Saving comes after both checks, so a declaration that fails validation or is cancelled
        ' at the deviation question is not saved here.
        If ControleerAfwijkingenInOmzetbelastingnummers() = False Then Exit Sub

        ' Opslaan (indien nodig)
        If CheckZijnErWijzigingen() = True Then
            OpslaanDataXML(iActieveOpgaaf)
        End If

        ' Gegevens klaarzetten
        If sInstanceXsd = "" Then
            ' sInstanceXsd is the template passed with -t; without one for _opgaafYear no
            ' submission can be built, so the user is told to update instead.
            PMmisc.Information("De huidige versie van deze module is niet geschikt voor het verzenden van SBR aanleveringen voor het jaar " & _opgaafYear & "." & Environment.NewLine & Environment.NewLine & "Mogelijk dient u een update te downloaden via BRANODEX-UpdateManager. Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If

        ' The executable is expected next to this assembly, not in the current working directory.
        Dim sExecutingDir As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim sSBRManagerFile As String = sExecutingDir & "\" & sBestandsnaamSBRManager

        ' This is checked before anything is written, so a missing program leaves no accept XML
        ' behind.
        If IO.File.Exists(sSBRManagerFile) = False Then
            PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sExecutingDir & "'." & Environment.NewLine & Environment.NewLine & _
                                "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
            Exit Sub
        End If

        'Maak eerst het XML accept-bestand en behandel evt. fouten
        If MaakAcceptXml() = False Then
            PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
            Exit Sub
        End If

        PopupSBR.IsOpen = False

        ' The customer data is built only after the accept XML exists and the popup has closed,
        ' right before launch.
        Dim sXbrlKlantData As String = XbrlKlantDataGenerate()

        Dim myProcess As New Process
        myProcess.StartInfo.FileName = sSBRManagerFile
        ' Every value is wrapped in double quotes so paths and the pipe-separated data, which may
        ' contain spaces, each arrive as one argument: -t template, -p customer data, -x export
        ' XML path, -b message type.
        myProcess.StartInfo.Arguments = "-m " & WrapInQuotes("") & " -t " & WrapInQuotes(sInstanceXsd) & " -p " & WrapInQuotes(sXbrlKlantData) & " -x " & WrapInQuotes(sVolledigPadExportXML) & " -b " & WrapInQuotes(sBerichtsoort)
        ' Showing modal dialog
        Mouse.OverrideCursor = System.Windows.Input.Cursors.Wait
        myProcess.Start()
        ' WaitForExit blocks the UI thread until the external program closes, so the window stays
        ' unresponsive under the wait cursor; the result files are only inspected after it has
        ' exited.
        myProcess.WaitForExit()
        Dim sTekst As String = ""

        ' Any exception in this block skips all remaining steps, including the database updates.
        ' The user is then shown a message with the error.
        Try
            ' Verwijder het XML accept-bestand; een fout hierbij houdt de verdere verwerking niet tegen
            Try
                ' The accept XML is not used after this point, so it is removed once the external
                ' program has finished.
                IO.File.Delete(sVolledigPadExportXML)
            Catch ex As Exception
            End Try

            ' Sla nu eerst de omzetbelastingnummers op
            Dim myHash As New Hashtable
            Dim whereHash As New Hashtable
            ' The same where clause is reused for both updates below, so both touch only the row
            ' of the active declaration.
            whereHash.Add("ID", iActieveOpgaaf)

            myHash.Add("Omzetbelastingnummer", txtOpgaafOmzetbelastingnummer.Text)
            myHash.Add("OmzetbelastingnummerFiscaleEenheid", txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text)
            ' The entered numbers are stored whatever the outcome; they only count for later
            ' deviation checks once the row is also marked Verzonden.
            PMdb.UpdateRecords("tblICP", myHash, whereHash)

            ' Sibling file names are derived by cutting the last three characters and appending a
            ' new extension. For example, 'C:\data\opgaaf.xml' becomes 'C:\data\opgaaf.xbrl' and
            ' 'C:\data\opgaaf.log', which requires a three-letter extension on the export path.
            Dim sSourceXbrlFileTemp As String = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "xbrl"
            Dim sLogFileTemp As String = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "log"

            ' A .xbrl file left by the external program counts as success and a .log file without
            ' it as failure; with neither, sTekst stays empty and no message is shown.
            If IO.File.Exists(sSourceXbrlFileTemp) = True Then

                ' De aanlevering is aangemaakt: markeer de opgaaf als "Verzonden"
                myHash = New Hashtable
                myHash.Add("Verzonden", True)
                myHash.Add("PersoonID", pub_iPersoonID)
                ' Who sent it and when are recorded; DatumVerzonden is what later deviation checks
                ' sort on. If a later step in this block throws, the error message appears
                ' although the row is already marked as sent.
                myHash.Add("DatumVerzonden", Now)
                PMdb.UpdateRecords("tblICP", myHash, whereHash)

                ' The list is reloaded before bVerzonden is set and the visibility updated, so the
                ' screen reflects the new sent state.
                VulOpgaafLijst(True)    ' Eerder ingelezen gegevens vernieuwen
                bVerzonden = True
                ZichtbaarheidOpgaafVerzenden()

                ' Verwijder de gekopieerde XBRL
                IO.File.Delete(sSourceXbrlFileTemp)

                ' Klaar!
                sTekst = "De opgaaf ICP is als SBR aanlevering aangemaakt in BRANODEX-SBR Manager ter fiattering of verzending. " & vbCrLf & vbCrLf & _
                         "Controleer na verzending altijd de status van een aanlevering via BRANODEX-SBR Manager. " & _
                         "Mogelijk zijn er fouten opgetreden in het aanleverproces." & vbCrLf & vbCrLf & _
                         "Alleen als een aanlevering onder 'Goed afgeleverd' staat is deze correct verzonden."

            ElseIf IO.File.Exists(sLogFileTemp) = True Then
                ' Kennelijk is er iets fout onderweg gegaan. Open het logbestand eens.
                Dim myProcessLog As New Process()
                ' Opens the log in Notepad; if starting it fails, the exception is swallowed and
                ' sTekst stays empty, so no message is shown at all.
                myProcessLog.StartInfo = New ProcessStartInfo("notepad.exe", sLogFileTemp)
                Try
                    myProcessLog.Start()
                    sTekst = "Er is een fout opgetreden bij het aanmaken van de SBR aanlevering. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & _
                        "Neem eventueel contact op met de afdeling Helpdesk."
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            ' Any failure in the block lands here, including a failed database update, and the
            ' exception text is shown to the user.
            sTekst = "Er is een fout opgetreden bij het verwerken van de SBR aanlevering." & Environment.NewLine & Environment.NewLine & _
                     ex.Message & Environment.NewLine & Environment.NewLine & _
                     "Neem eventueel contact op met de afdeling Helpdesk."
        End Try
        ' The wait cursor set before starting the process is cleared here whatever happened in the
        ' block above.
        Mouse.OverrideCursor = Nothing
        If sTekst <> "" Then
            PMmisc.Information(sTekst, Me)
        End If

    End Sub

    ' Deze functie wordt zowel voor export-xml:bestand als voor de XBRL-gegevens gebruikt
    Private Function WrapInQuotes(ByVal sTekst As String) As String
        ' Chr(34) is the double-quote character; for example 'C:\my dir\a.xml' becomes '"C:\my
        ' dir\a.xml"'. Quotes inside the text are not escaped, which is why XbrlKlantDataGenerate
        ' replaces them beforehand.
        Return Chr(34) & sTekst & Chr(34)
    End Function

    ''' <summary>
    ''' Builds the string passed with -p. Each field is written as 'Name=value|', so the result
    ''' looks like 'KvKBedrijf=12345678|OmzetbelastingNummerBedrijf=...|' and always ends with a
    ''' pipe.
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String
        ' waarde1=value1|waarde2=value 2|
        Dim sXbrlKlantData As String = ""

        Dim sKvKBedrijf As String = ""
        Dim sOmzetbelastingnummer As String = ""
        Dim sNaamBedrijf As String = ""
        Dim sAdresBedrijf As String = ""
        Dim sHuisnummerBedrijf As String = ""
        Dim sToevoegingBedrijf As String = ""
        Dim sPostcodeBedrijf As String = ""
        Dim sPlaatsBedrijf As String = ""
        Dim sLandBedrijf As String = ""

        Dim iRelatieID As Long = 0

        ' In fiscal-unit mode the submission carries the fiscal unit's number, name and relation,
        ' otherwise the company's own; the chosen relation then decides where the address comes
        ' from.
        If bFiscaleEenheid = True Then
            sOmzetbelastingnummer = txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text
            iRelatieID = pub_iRelatieID_FiscaleEenheid
            ' With no fiscal-unit relation the name stays empty, and an error during the lookup is
            ' swallowed with the same result.
            If iRelatieID <> 0 Then
                Try
                    sNaamBedrijf = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iRelatieID, "")
                Catch ex As Exception
                End Try
            End If
        Else
            sOmzetbelastingnummer = txtOpgaafOmzetbelastingnummer.Text
            sNaamBedrijf = pub_sBedrijfsNaam
            iRelatieID = pub_iRelatieID
        End If

        sKvKBedrijf = "KvKBedrijf=" & txtOpgaafKvknummer.Text.Trim & "|"
        sOmzetbelastingnummer = "OmzetbelastingNummerBedrijf=" & sOmzetbelastingnummer & "|"
        sNaamBedrijf = "NaamBedrijf=" & sNaamBedrijf & "|"
        ' Double quotes in the name become apostrophes, and pairs of spaces are collapsed in a
        ' single pass.
        sNaamBedrijf = sNaamBedrijf.Replace("""", "'").Replace("  ", " ")

        ' A relation id of zero means no stored relation, so the address is taken from the
        ' declarant fields on screen instead.
        If iRelatieID <> 0 Then
            ' Gegevens over declarant of fiscale eenheid worden uit de standaard-funties van BRANODEX gehaald
            ' Eerst het postadres; niet gevonden? Dan het fysieke adres
            If PMfuncties.HaalAdres(PMdb, CInt(iRelatieID), 4, sAdresBedrijf, sHuisnummerBedrijf, sToevoegingBedrijf, sPostcodeBedrijf, sPlaatsBedrijf, , , sLandBedrijf) = False Then ' 4 = postadres
                PMfuncties.HaalAdres(PMdb, CInt(iRelatieID), 1, sAdresBedrijf, sHuisnummerBedrijf, sToevoegingBedrijf, sPostcodeBedrijf, sPlaatsBedrijf, , , sLandBedrijf) ' 1 = fysiek adres
            End If
        Else

            sAdresBedrijf = txtStreetNameNLDeclarant.Text
            sHuisnummerBedrijf = txtHouseNumberNLDeclarant.Text
            sToevoegingBedrijf = txtHouseNumberAdditionDeclarant.Text
            sPostcodeBedrijf = txtPostalCodeNLDeclarant.Text
            sPlaatsBedrijf = txtPlaceOfResidenceNLDeclarant.Text
            ' The country is fixed because this path reads the Dutch address fields of the
            ' declarant.
            sLandBedrijf = "Nederland"

        End If

        sAdresBedrijf = "AdresBedrijf=" & sAdresBedrijf & "|"
        sHuisnummerBedrijf = "HuisnummerBedrijf=" & sHuisnummerBedrijf & "|"
        sToevoegingBedrijf = "ToevoegingBedrijf=" & sToevoegingBedrijf & "|"
        sPostcodeBedrijf = "PostcodeBedrijf=" & sPostcodeBedrijf & "|"
        sPlaatsBedrijf = "PlaatsBedrijf=" & sPlaatsBedrijf & "|"
        sLandBedrijf = "LandBedrijf=" & sLandBedrijf & "|"

        Dim sVerslagjaar As String = "Verslagjaar=" & _opgaafYear.ToString & "|"
        ' txtOpgaafBegindatum is cast to DatePicker and its SelectedDate is formatted with
        ' sXbrlDatum, giving a form like the one in the trailing comment.
        Dim sPeriodeStartDatum As String = "PeriodeStartDatum=" & Format(CType(txtOpgaafBegindatum, DatePicker).SelectedDate, sXbrlDatum).ToString & "|" ' Bijv: 20130101
        Dim sPeriodeEindDatum As String = "PeriodeEindDatum=" & Format(CType(txtOpgaafEinddatum, DatePicker).SelectedDate, sXbrlDatum).ToString & "|"
        Dim sAanleverDatum As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"
        ' The category is always 0.
        Dim sCategorie As String = "Categorie=0|"
        ' Aangifteperiode and Tijdvak come from the currently loaded declaration row and are
        ' converted to integers before being written.
        Dim sAangifteperiode As String = "Aangifteperiode=" & CInt(currentOpgaafDataRow("Aangifteperiode")).ToString & "|"
        Dim sTijdvak As String = "Tijdvak=" & CInt(currentOpgaafDataRow("Tijdvak")).ToString & "|"

        ' The order of the pairs here is the order in which they appear in the argument.
        sXbrlKlantData = sKvKBedrijf & sOmzetbelastingnummer & sNaamBedrijf & sAdresBedrijf & sHuisnummerBedrijf & sToevoegingBedrijf & sPostcodeBedrijf & sPlaatsBedrijf & sLandBedrijf & sVerslagjaar & sPeriodeStartDatum & sPeriodeEindDatum & sAanleverDatum & sCategorie & sAangifteperiode & sTijdvak
        ' Aanhalingstekens zouden het argument van de opdrachtregel afbreken
        sXbrlKlantData = sXbrlKlantData.Replace("""", "'")

        Return sXbrlKlantData
    End Function
#End Region

#Region "Controles voor ICP-XBRL"
    ' Hier wordt gecontroleerd op de XBRL-specificaties van de Belastingdienst. Deze mogen namelijk afwijken van het interne model.
    Private Function CheckDataVoorExport() As Boolean

        ' Starts out True; only a non-empty sTekstCheckData at the end turns it False.
        Dim bDataOK As Boolean = True
        ' The shared message buffer and counter are reset so messages from an earlier run do not
        ' carry over; CheckDataMeervoudig and CheckDataElement append to them.
        sTekstCheckData = ""
        iTellerCheckData = 0

        Mouse.OverrideCursor = System.Windows.Input.Cursors.Wait
        ' A non-modal message window is shown, and DoEvents lets it render before the checks block
        ' the UI; it is closed again at the end.
        Dim iMsg As New frmMsgBox
        iMsg.txtMsg.Text = "Controleren van ingevoerde data..."
        iMsg.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
        iMsg.Show()
        PMmisc.DoEvents()

        ' Controleer eerst de data in de meervoudige velden (ICP Regels)
        CheckDataMeervoudig()

        ' Each box below is checked against the datatype of the element named after the control
        ' minus its prefix; the order of the calls fixes the order of lines in the message.
        Dim myTextBox As TextBox

        myTextBox = txtNameContactSupplierDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtStreetNameNLDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtHouseNumberNLDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtHouseNumberAdditionDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtPostalCodeNLDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtPlaceOfResidenceNLDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtTelephoneNumberContactSupplierDeclarant
        CheckDataElement(myTextBox)
        myTextBox = txtNameContactSupplierConsultant
        CheckDataElement(myTextBox)
        myTextBox = txtStreetNameNLConsultant
        CheckDataElement(myTextBox)
        myTextBox = txtHouseNumberNLConsultant
        CheckDataElement(myTextBox)
        myTextBox = txtHouseNumberAdditionConsultant
        CheckDataElement(myTextBox)
        myTextBox = txtPostalCodeNLConsultant
        CheckDataElement(myTextBox)
        myTextBox = txtPlaceOfResidenceNLConsultant
        CheckDataElement(myTextBox)
        myTextBox = txtTelephoneNumberContactSupplierConsultant
        CheckDataElement(myTextBox)

        ' De contactgegevens zullen jaarafhankelijk worden opgehaald

        myTextBox = txtContactInitials
        CheckDataElement(myTextBox)
        myTextBox = txtContactPrefix
        CheckDataElement(myTextBox)
        myTextBox = txtContactSurname
        CheckDataElement(myTextBox)
        myTextBox = txtContactStreetNameNL
        CheckDataElement(myTextBox)
        myTextBox = txtContactHouseNumberNL
        CheckDataElement(myTextBox)
        myTextBox = txtContactHouseNumberAddition
        CheckDataElement(myTextBox)
        myTextBox = txtContactPostalCodeNL
        CheckDataElement(myTextBox)
        myTextBox = txtContactPlaceOfResidenceNL
        CheckDataElement(myTextBox)
        myTextBox = txtContactTelephoneNumber
        CheckDataElement(myTextBox)

        myTextBox = txtTaxConsultantNumber
        ' This field was already checked by CheckBeconnummer in Controleren before this method
        ' runs.
        CheckDataElement(myTextBox)
        myTextBox = txtMessageReferenceSupplierICP
        CheckDataElement(myTextBox)
        myTextBox = txtDateTimeCreation
        CheckDataElement(myTextBox)

        ' Controleer het omzetbelastingnummer en het Kvk-nummer.
        Dim msg As String = ""
        ' Het omzetbelastingnummer is een verplicht veld
        If txtOpgaafOmzetbelastingnummer.Text = "" Then
            msg = "Het omzetbelastingnummer van de onderneming ontbreekt. Dit is een verplicht veld."
            ' Required-field messages go through VulTekstCheckData under the 'SBR gegevens' group,
            ' separate from the datatype checks.
            VulTekstCheckData(msg, "SBR gegevens")
        End If

        ' Het omzetbelastingnummer van de fiscale eenheid is een verplicht veld wanneer er sprake is van een fiscale eenheid
        If bFiscaleEenheid = True AndAlso txtOpgaafOmzetbelastingnummerFiscaleEenheid.Text = "" Then
            msg = "Het omzetbelastingnummer van de fiscale eenheid ontbreekt. Dit is een verplicht veld."
            VulTekstCheckData(msg, "SBR gegevens")
        End If

        ' Het Kvk-nummer van de onderneming (cq. fiscale eenheid) is een verplicht veld
        If txtOpgaafKvknummer.Text.Trim = "" Then
            ' IIf names the fiscal unit or the company depending on bFiscaleEenheid, though the
            ' same Kvk box is checked in both cases.
            msg = "Het Kvk-nummer van de " & IIf(bFiscaleEenheid = True, "fiscale eenheid", "onderneming") & " ontbreekt. Dit is een verplicht veld t.b.v. de communicatie met de BRANODEX-SBR Manager."
            VulTekstCheckData(msg, "SBR gegevens")
        End If

        ' Het beconnummer van de intermediair is een verplicht veld wanneer de verzender die intermediair zelf is
        If chkOpgaafConsulent.IsChecked.GetValueOrDefault = True AndAlso txtTaxConsultantNumber.Text = "" Then
            msg = "Het beconnummer van de intermediair ontbreekt. Dit is een verplicht veld."
            VulTekstCheckData(msg, "SBR gegevens")
        End If

        ' Adresgegevens verzender ophalen op basis van het huidige boekjaar: afhankelijk van het jaar zijn verzendgegevens wel of niet verplicht.
        ' Als deze verplicht zijn, dan zijn alle velden verplicht.

        Dim sStreetNameNLVerzender As String = ""
        Dim sPostalCodeNLVerzender As String = ""
        Dim sPlaceOfResidenceNLVerzender As String = ""

        ' Before 2014 the sender address is the consultant's when the consultant box is ticked,
        ' and the declarant's otherwise. From 2014 it comes from the separate contact fields, and
        ' initials and surname become required.
        If _opgaafYear < 2014 Then
            If chkOpgaafConsulent.IsChecked.GetValueOrDefault Then
                sStreetNameNLVerzender = txtStreetNameNLConsultant.Text
                sPostalCodeNLVerzender = txtPostalCodeNLConsultant.Text
                sPlaceOfResidenceNLVerzender = txtPlaceOfResidenceNLConsultant.Text
            Else
                sStreetNameNLVerzender = txtStreetNameNLDeclarant.Text
                sPostalCodeNLVerzender = txtPostalCodeNLDeclarant.Text
                sPlaceOfResidenceNLVerzender = txtPlaceOfResidenceNLDeclarant.Text
            End If
        Else
            ' NAW-gegevens van de verzender
            If txtContactInitials.Text = "" Then
                msg = "De voorletters van de verzender ontbreken. Dit is een verplicht veld."
                VulTekstCheckData(msg, "SBR gegevens")
            End If
            If txtContactSurname.Text = "" Then
                msg = "De achternaam van de verzender ontbreekt. Dit is een verplicht veld."
                VulTekstCheckData(msg, "SBR gegevens")
            End If
            ' Het huisnummer van de verzender is alleen verplicht voor een opgaaf ICP van vóór 2015
            If IsIcpVoor2015 = True Then
                If txtContactHouseNumberNL.Text = "" Then
                    msg = "Het huisnummer van de verzender ontbreekt. Dit is een verplicht veld."
                    VulTekstCheckData(msg, "SBR gegevens")
                End If
            End If
            ' These copies only feed the street, postal code and place checks below.
            sStreetNameNLVerzender = txtContactStreetNameNL.Text
            sPostalCodeNLVerzender = txtContactPostalCodeNL.Text
            sPlaceOfResidenceNLVerzender = txtContactPlaceOfResidenceNL.Text
        End If

        ' De adresgegevens van de verzender zijn verplicht voor een opgaaf ICP van vóór 2015
        If IsIcpVoor2015 = True Then
            ' Example: a 2013 declaration with the consultant box ticked and an empty consultant
            ' postal code gets the postal-code message here, provided IsIcpVoor2015 is True.
            If sStreetNameNLVerzender = "" Then
                msg = "De straatnaam van de verzender ontbreekt. Dit is een verplicht veld."
                VulTekstCheckData(msg, "SBR gegevens")
            End If
            If sPostalCodeNLVerzender = "" Then
                msg = "De postcode van de verzender ontbreekt. Dit is een verplicht veld."
                VulTekstCheckData(msg, "SBR gegevens")
            End If
            If sPlaceOfResidenceNLVerzender = "" Then
                msg = "De plaats van de verzender ontbreekt. Dit is een verplicht veld."
                VulTekstCheckData(msg, "SBR gegevens")
            End If
        End If

        PMmisc.DoEvents()
        iMsg.Close()

        Mouse.OverrideCursor = Nothing

        ' Any message collected above, from datatype checks or required fields, makes the result
        ' False and is shown in one dialog with a header and a closing instruction.
        If sTekstCheckData <> "" Then
            bDataOK = False

            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & _
                            sTekstCheckData & Environment.NewLine & Environment.NewLine & _
                            "Wijzig eerst de waarden alvorens u deze opgaaf ICP kunt afronden."

            PopupSBR.StaysOpen = True
            PMmisc.Information(sTekstCheckData, Me)
            PopupSBR.StaysOpen = False
        End If

        Return bDataOK

    End Function

    ''' <summary>
    ''' Trims the box's text in place, then checks a non-empty value against its element's datatype.
    ''' The element name is the control name minus its first three characters, e.g.
    ''' 'txtContactInitials' gives 'ContactInitials'. The check runs only when
    ''' CheckJaarAfhankelijkeCode and CheckContactgegevensCode both accept the element, and is
    ''' skipped when the value equals the element's default or no datatype is known.
    ''' </summary>
    Private Sub CheckDataElement(ByVal myTextBox As TextBox)
        ' Writing the trimmed text back means the user sees the value that was actually checked.
        myTextBox.Text = myTextBox.Text.Trim
        Dim sHuidigeWaarde As String = myTextBox.Text

        If sHuidigeWaarde <> "" Then
            Dim sElement As String = myTextBox.Name.Substring(3)

            If CheckJaarAfhankelijkeCode(sElement) = True Then
                If CheckContactgegevensCode(sElement) = True Then

                    Dim sDefaultValue As String = HaalDefaultValueVanElement(sElement)

                    Dim bCheck As Boolean = True
                    ' Als de waarde gelijk is aan de DefaultValue dan hoeven we niets te controleren
                    If sHuidigeWaarde <> sDefaultValue Then
                        Dim sDataType As String = HaalDataTypeVanElement(sElement)
                        ' Haal het datatype van het element op
                        If sDataType <> "" Then
                            bCheck = CheckWaardeObvDataType(sHuidigeWaarde, sDataType, False)
                            If bCheck = False Then
                                ' Waarde mag niet. Geef foutmelding
                                Dim sOmschrijving As String = HaalOmschrijvingVanElement(sElement)
                                ' iTellerCheckData is shared with CheckDataMeervoudig, which runs
                                ' first, so the 'SBR gegevens' heading appears only when no
                                ' ICP-line error was recorded before it.
                                If iTellerCheckData = 0 Then
                                    sTekstCheckData += Environment.NewLine & "SBR gegevens"
                                End If
                                ' Each failure becomes one line 'description | value | datatype',
                                ' falling back to the element name when no description exists; an
                                ' element 'ContactInitials' without a description and value 'x1'
                                ' gives 'ContactInitials | x1 | ' followed by its datatype.
                                sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sElement) & " | " & sHuidigeWaarde & " | " & sDataType

                                iTellerCheckData += 1
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same datatype check to every row of the ICP-line table in
    ''' virtualPMdtICPMeervoudig, column by column, trimming each value back into the table.
    ''' Failures are added to the shared buffer under the 'ICP regels' heading.
    ''' </summary>
    Private Sub CheckDataMeervoudig()

        'Haal de tabel met FIN_CBS_ICPMEERVOUDIG op obv het databestand
        Dim dtMeervoudig As DataTable = Me.virtualPMdtICPMeervoudig
        Dim sNaamMeervoudig As String = "ICP regels"
        If dtMeervoudig.Rows.Count <> 0 Then

            'Loop alle kolommen na en behandel de waarden volgens het schema
            Dim iKolomVan As Integer = 1
            ' Columns 1 to 5 inclusive are checked; column 0 and any column after 5 are skipped.
            ' Each column name serves as the element name.
            Dim iKolomTot As Integer = 5

            ' Select("") returns an array of all rows, and values are written back into those rows
            ' while the loop runs.
            For Each oRow As DataRow In dtMeervoudig.Select("")

                For c As Integer = iKolomVan To iKolomTot

                    'Trim de waarde en zet deze terug in de tabel dtMeervoudig
                    oRow(c) = oRow(c).ToString.Trim

                    Dim sHuidigeWaarde As String = oRow(c).ToString
                    If sHuidigeWaarde <> "" Then

                        ' The column's DefaultValue is turned into text so it can be compared with
                        ' the cell; a value equal to that default is not checked.
                        Dim sDefaultValue As String = String.Format("{0}", dtMeervoudig.Columns.Item(c).DefaultValue)
                        If sHuidigeWaarde <> sDefaultValue Then

                            Dim sElement As String = dtMeervoudig.Columns.Item(c).ColumnName
                            Dim sDataType As String = HaalDataTypeVanElement(sElement)
                            If sDataType <> "" Then
                                Dim bCheck As Boolean = CheckWaardeObvDataType(sHuidigeWaarde, sDataType, False)
                                If bCheck = False Then
                                    ' Waarde mag niet. Geef foutmelding
                                    Dim sOmschrijving As String = HaalOmschrijvingVanElement(sElement)
                                    ' The heading is written only before the first failure of the
                                    ' whole run, since the counter starts at zero in
                                    ' CheckDataVoorExport.
                                    If iTellerCheckData = 0 Then
                                        sTekstCheckData += Environment.NewLine & sNaamMeervoudig
                                    End If
                                    sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sElement) & " | " & sHuidigeWaarde & " | " & sDataType

                                    iTellerCheckData += 1
                                End If
                            End If

                        End If
                    End If
                Next
            Next
        End If

    End Sub
#End Region

End Class
