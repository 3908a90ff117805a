' Sends the open VAT return to an external SBR manager program, and checks the return's fields
' against data type rules. The click handler saves pending changes and checks that an entry point
' and the manager executable exist. It then writes an accept XML and passes it on the command line
' with a pipe-separated string of company and period data. After the program exits, it reads the
' result from an .xbrl or .log file beside the XML. On the validation side, CheckDataVoorExport
' collects every failure on the form in the shared sTekstCheckData and iTellerCheckData fields,
' and CheckDataTextBoxLostFocus checks a single box when it loses focus. Both rely on
' CheckWaardeObvDataType, which reads its rules from PMdtDataTypen and can leave an explanation in
' sTekstOmschrijvingDataTypeFout.
Imports System.Collections
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports Microsoft.Reporting.WinForms

Partial Public Class VatReturnWindow
    Inherits Window
    Implements INotifyPropertyChanged

    Private Sub cmdVerzenden_Click(sender As Object, e As RoutedEventArgs)

        ' The three checks run left to right and stop at the first False, so the VAT number
        ' deviation check only runs for an active return that passed Controleren.
        If (iActieveAangifte) AndAlso (Controleren() = True) AndAlso (ControleerAfwijkingenInOmzetbelastingnummers() = True) Then
            ' Unsaved edits are stored first so the database row matches what is sent.
            If CheckZijnErWijzigingen() Then
                OpslaanAangifte()
            End If

            ' An empty entry point for the kind of return being sent, supplement or regular as
            ' chosen by IsSuppletieSbr, stops the send with a message naming the return year.
            If (Not IsSuppletieSbr And sEntryPointOmzetbelasting = "") Or
               (IsSuppletieSbr And sEntryPointSuppletie = "") Then
                PMmisc.Information("De huidige versie van deze module is niet geschikt " +
                                   "voor het verzenden van SBR aanleveringen voor het jaar " +
                                   iAangifteJaar.ToString() + "." + Environment.NewLine + Environment.NewLine +
                                   "Mogelijk dient u een update te downloaden via BRANODEX-UpdateManager. " +
                                   "Neem eventueel contact op met de afdeling Helpdesk.", Me)
                Exit Sub
            End If

            ' The manager executable is expected in the same folder as the running assembly.
            Dim sMapmet1 As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Dim sPMSBRManager As String = sMapmet1 & "\" & sBestandsnaamSBRManager
            If Not File.Exists(sPMSBRManager) Then
                PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sMapmet1 & "'." & Environment.NewLine & Environment.NewLine &
                             "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
                Exit Sub
            End If
            ' MaakAcceptXml must succeed, because its file at sVolledigPadExportXML is passed with
            ' -x and later serves as the base name for the result files.
            If Not MaakAcceptXml() Then
                PMmisc.Information("Het aanmaken van het xml databestand is niet gelukt." & Environment.NewLine & Environment.NewLine &
                                   "Neem eventueel contact op met de afdeling Helpdesk.", Me)
                Exit Sub
            End If

            ' The popup is closed before the external program takes over.
            PopupSBR.IsOpen = False

            Dim sXbrlKlantData As String = XbrlKlantDataGenerate()

            Dim bpSBRManager As New Process
            bpSBRManager.StartInfo.FileName = sPMSBRManager
            ' Every argument passes through ZetChr34 so that spaces, quotes and trailing
            ' backslashes in paths or company data survive command-line parsing. The -m argument
            ' is always an empty quoted string, and -t and -b pick the supplement or regular value
            ' by IsSuppletieSbr.
            bpSBRManager.StartInfo.Arguments = "-m " & ZetChr34("") &
                                               " -t " & ZetChr34(IIf(IsSuppletieSbr, sEntryPointSuppletie, sEntryPointOmzetbelasting)) &
                                               " -p " & ZetChr34(sXbrlKlantData) &
                                               " -x " & ZetChr34(sVolledigPadExportXML) &
                                               " -b " & ZetChr34(IIf(IsSuppletieSbr, sBerichtsoortSuppletie, sBerichtsoortOmzetbelasting))
            Mouse.OverrideCursor = Cursors.Wait
            bpSBRManager.Start()
            ' WaitForExit blocks the UI thread until the manager closes, so the wait cursor is the
            ' only feedback until then; the result files are read only after exit.
            bpSBRManager.WaitForExit()

            Dim sInfo As String = ""
            ' An exception anywhere in this block skips the remaining steps and is shown to the user
            ' after the cursor reset.
            Try
                ' A failure to delete the accept file does not stop the further processing.
                Try
                    ' The accept XML is only input for the manager and is removed once the manager
                    ' has exited.
                    File.Delete(sVolledigPadExportXML)
                Catch ex As Exception
                End Try
                ' Result paths replace the last three characters of the accept path, which assumes
                ' a three-letter extension: C:\tmp\aangifte.xml gives C:\tmp\aangifte.xbrl here
                ' and C:\tmp\aangifte.log below.
                Dim sBestandsNaam As String = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "xbrl"
                Dim sBestandsNaamLog As String = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "log"

                Dim alOmzetbelasting As New Collections.Hashtable
                Dim alOmzetbelastingExtra As New Collections.Hashtable
                ' The extra hashtable holds the update key, the row whose ID is the active return,
                ' and it is reused for the second update below.
                alOmzetbelastingExtra.Add("ID", iActieveAangifte)
                alOmzetbelasting.Add("Omzetbelastingnummer", txtAangifteOmzetbelastingnummer.Text)
                ' The VAT number from the form is written back whether or not the manager produced
                ' a result.
                PMdb.UpdateRecords("tblOmzetbelasting", alOmzetbelasting, alOmzetbelastingExtra)

                ' An .xbrl file means the manager created a submission; only then is the return
                ' marked as sent, with the current user and time.
                If File.Exists(sBestandsNaam) Then
                    alOmzetbelasting = New Collections.Hashtable
                    alOmzetbelasting.Add("Verzonden", True)
                    alOmzetbelasting.Add("PersoonID", pub_iPersoonID)
                    alOmzetbelasting.Add("DatumVerzonden", Now)
                    PMdb.UpdateRecords("tblOmzetbelasting", alOmzetbelasting, alOmzetbelastingExtra)

                    ' The list is refilled so the sent status shows, and bVerzonden together with
                    ' ZichtbaarheidAangifteVerzenden updates which controls are visible.
                    VulAangifteLijst(True)

                    bVerzonden = True
                    ZichtbaarheidAangifteVerzenden()

                    ' The .xbrl file is removed once it has served as the success marker.
                    File.Delete(sBestandsNaam)
                    sInfo = "De aangifte is als SBR aanlevering aangemaakt in BRANODEX-SBR Manager ter fiattering of verzending. " & vbCrLf & vbCrLf &
                                     "Controleer na verzending altijd de status van een aanlevering via BRANODEX-SBR Manager. " &
                                     "Mogelijk zijn er fouten opgetreden in het aanleverproces." & vbCrLf & vbCrLf &
                                     "Alleen als een aanlevering onder 'Goed afgeleverd' staat is deze correct verzonden."
                ElseIf File.Exists(sBestandsNaamLog) Then
                    ' With no .xbrl but a .log present, the log is opened in Notepad. If Notepad
                    ' cannot start, or if neither file exists, sInfo stays empty and no message
                    ' follows.
                    Dim pNotepad As New Process
                    pNotepad.StartInfo = New ProcessStartInfo("notepad.exe", sBestandsNaamLog)
                    Try
                        pNotepad.Start()
                        sInfo = "Er is een fout opgetreden bij het aanmaken van de SBR aanlevering. Het bestand met de foutmelding is geopend." &
                            Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                sInfo = "Er is een fout opgetreden bij het verwerken van de SBR aanlevering." & Environment.NewLine & Environment.NewLine &
                        ex.Message & Environment.NewLine & Environment.NewLine &
                        "Neem eventueel contact op met de afdeling Helpdesk."
            End Try

            ' The cursor is reset before the message, so the dialog does not show a wait cursor.
            Mouse.OverrideCursor = Nothing
            If sInfo <> "" Then
                PMmisc.Information(sInfo, Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wraps the text in double quotes and escapes any double quote inside it.
    ''' </summary>
    Private Function ZetChr34(ByVal sTekst As String) As String
        ' Backslashes directly before a quote are doubled and the quote is escaped, and a trailing
        ' run of backslashes is doubled so it cannot escape the closing quote. For example, a\"b
        ' becomes "a\\\"b", C:\map\ becomes "C:\map\\", and Nothing becomes "".
        ZetChr34 = """" & System.Text.RegularExpressions.Regex.Replace(System.Text.RegularExpressions.Regex.Replace(If(sTekst, ""), "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """"
    End Function

    ''' <summary>
    ''' Builds the -p argument as Key=Value pairs, each ended by "|", in a fixed order from
    ''' KvKBedrijf= through Betalingskenmerk=.
    ''' </summary>
    Private Function XbrlKlantDataGenerate() As String

        XbrlKlantDataGenerate = ""

        Dim sKvkBedrijf As String
        ' sVestigingsnummerBedrijf stays empty, so it adds nothing between the KvK and VAT number
        ' pairs.
        Dim sVestigingsnummerBedrijf As String = ""
        Dim sOmzetbelastingnummerBedrijf As String = ""

        ' The KvK number is trimmed, but the VAT number is taken exactly as typed.
        sKvkBedrijf = "KvKBedrijf=" & txtAangifteKvknummer.Text.Trim() & "|"
        sOmzetbelastingnummerBedrijf = "OmzetbelastingNummerBedrijf=" & txtAangifteOmzetbelastingnummer.Text & "|"

        Dim sNaamBedrijf As String = "NaamBedrijf=" & Me.pub_sBedrijfsNaam & "|"
        ' Double quotes become single quotes. Pairs of spaces are replaced in a single pass, so
        ' three spaces shrink to two, not one.
        sNaamBedrijf = sNaamBedrijf.Replace("""", "'").Replace("  ", " ")

        Dim sAdresBedrijf As String = ""
        Dim sHuisnummerBedrijf As String = ""
        Dim sToevoegingBedrijf As String = ""
        Dim sPostcodeBedrijf As String = ""
        Dim sPlaatsBedrijf As String = ""
        Dim sLandBedrijf As String = ""

        ' The address is fetched with address type 4 first; only if HaalAdres returns False is
        ' type 1 tried, filling the same ByRef variables.
        If Not PMfuncties.HaalAdres(PMdb, pub_iRelatieID, 4, sAdresBedrijf, sHuisnummerBedrijf, sToevoegingBedrijf, sPostcodeBedrijf, sPlaatsBedrijf, , , sLandBedrijf) Then
            PMfuncties.HaalAdres(PMdb, pub_iRelatieID, 1, sAdresBedrijf, sHuisnummerBedrijf, sToevoegingBedrijf, sPostcodeBedrijf, sPlaatsBedrijf, , , sLandBedrijf)
        End If

        sAdresBedrijf = "AdresBedrijf=" & sAdresBedrijf & "|"
        sHuisnummerBedrijf = "HuisnummerBedrijf=" & sHuisnummerBedrijf & "|"
        sToevoegingBedrijf = "ToevoegingBedrijf=" & sToevoegingBedrijf & "|"
        sPostcodeBedrijf = "PostcodeBedrijf=" & sPostcodeBedrijf & "|"
        sPlaatsBedrijf = "PlaatsBedrijf=" & sPlaatsBedrijf & "|"
        sLandBedrijf = "LandBedrijf=" & sLandBedrijf & "|"

        Dim sVerslagjaar As String = "Verslagjaar=" & iAangifteJaar.ToString() & "|"
        ' Period dates come from the date pickers and the submission date is today, all formatted
        ' with the sXbrlDatum pattern.
        Dim sPeriodeStartDatum As String = "PeriodeStartDatum=" & Format(txtAangifteBegindatum.SelectedDate, sXbrlDatum).ToString() & "|"
        Dim sPeriodeEindDatum As String = "PeriodeEindDatum=" & Format(txtAangifteEinddatum.SelectedDate, sXbrlDatum).ToString() & "|"
        Dim sAanleverDatum As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"

        ' Aangifteperiode and Tijdvak are read from the row selected in lvwAangiftes, so a return
        ' must be selected there; both are converted to Integer before being written.
        Dim drGeselecteerdeData As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)

        ' iActieveCategorie is written as its numeric value.
        Dim sCategorie As String = "Categorie=" & iActieveCategorie.ToString() & "|"
        Dim sAangifteperiode As String = "Aangifteperiode=" & CType(drGeselecteerdeData.Item("Aangifteperiode"), Integer).ToString() & "|"
        Dim sTijdvak As String = "Tijdvak=" & CType(drGeselecteerdeData.Item("Tijdvak"), Integer).ToString() & "|"

        Dim sBetalingskenmerk As String = "Betalingskenmerk=" & txtAangifteBetalingskenmerk.Text & "|"

        XbrlKlantDataGenerate = sKvkBedrijf & sVestigingsnummerBedrijf & sOmzetbelastingnummerBedrijf & sNaamBedrijf &
                                sAdresBedrijf & sHuisnummerBedrijf & sToevoegingBedrijf & sPostcodeBedrijf & sPlaatsBedrijf & sLandBedrijf &
                                sVerslagjaar & sPeriodeStartDatum & sPeriodeEindDatum & sAanleverDatum &
                                sCategorie & sAangifteperiode & sTijdvak & sBetalingskenmerk
    End Function

    ''' <summary>
    ''' Checks every return field before export and shows one combined message for all failures;
    ''' returns False when sTekstCheckData ends up non-empty.
    ''' </summary>
    Private Function CheckDataVoorExport() As Boolean

        CheckDataVoorExport = True

        ' Both shared accumulators are reset here, because CheckDataElement only appends to them
        ' and uses the counter to write its heading once.
        sTekstCheckData = ""
        iTellerCheckData = 0

        Mouse.OverrideCursor = Cursors.Wait
        Dim myMsgBox As New frmMsgBox
        myMsgBox.txtMsg.Text = "Controleren van ingevoerde data..."
        myMsgBox.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. " &
                                         "Een ogenblik geduld s.v.p."
        myMsgBox.Show()
        ' DoEvents lets the message window paint before the checks below occupy the UI thread.
        PMmisc.DoEvents()

        ' Each text box is checked under its element name; empty boxes and boxes holding the
        ' element's default value are skipped inside CheckDataElement.
        CheckDataElement(txtNameContactSupplierDeclarant)
        CheckDataElement(txtTelephoneNumberContactSupplierDeclarant)
        CheckDataElement(txtNameContactSupplierConsultant)
        CheckDataElement(txtTelephoneNumberContactSupplierConsultant)
        CheckDataElement(txtIdentificationServicebureau)
        CheckDataElement(txtNameContactSupplierServicebureau)
        CheckDataElement(txtTelephoneNumberContactSupplierServicebureau)
        CheckDataElement(txtContactInitials)
        CheckDataElement(txtContactPrefix)
        CheckDataElement(txtContactSurname)
        CheckDataElement(txtContactTelephoneNumber)
        CheckDataElement(txtTaxConsultantNumber)
        CheckDataElement(txtMessageReferenceSupplierVAT)
        CheckDataElement(txtDateTimeCreation)
        CheckDataElement(txtTaxedTurnoverSuppliesServicesGeneralTariff)
        CheckDataElement(txtValueAddedTaxSuppliesServicesGeneralTariff)
        CheckDataElement(txtTaxedTurnoverSuppliesServicesReducedTariff)
        CheckDataElement(txtValueAddedTaxSuppliesServicesReducedTariff)
        CheckDataElement(txtTaxedTurnoverSuppliesServicesOtherRates)
        CheckDataElement(txtValueAddedTaxSuppliesServicesOtherRates)
        CheckDataElement(txtTaxedTurnoverPrivateUse)
        CheckDataElement(txtValueAddedTaxPrivateUse)
        CheckDataElement(txtSuppliesServicesNotTaxed)
        CheckDataElement(txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred)
        CheckDataElement(txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred)
        CheckDataElement(txtSuppliesToCountriesOutsideTheEC)
        CheckDataElement(txtSuppliesToCountriesWithinTheEC)
        CheckDataElement(txtInstallationDistanceSalesWithinTheEC)
        CheckDataElement(txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC)
        CheckDataElement(txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC)
        CheckDataElement(txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC)
        CheckDataElement(txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC)
        CheckDataElement(txtValueAddedTaxOwed)
        CheckDataElement(txtValueAddedTaxOnInput)
        CheckDataElement(txtSmallEntrepreneurProvisionReduction)
        CheckDataElement(txtEstimateFromPreviousReturns)
        CheckDataElement(txtEstimateOnThisReturn)
        CheckDataElement(txtValueAddedTaxAmountTotalNew)
        CheckDataElement(txtValueAddedTaxAmountTotalOld)
        CheckDataElement(txtValueAddedTaxOwedToBePaidBack)

        Dim sInfo As String = ""
        ' Required fields are checked separately, because CheckDataElement accepts an empty value.
        If txtAangifteOmzetbelastingnummer.Text = "" Then
            sInfo = "Het omzetbelastingnummer van de onderneming ontbreekt. Dit is een verplicht veld."
            VulTekstCheckData(sInfo, "Aangifte")
        End If

        ' The consultant number is required only when the consultant checkbox is ticked.
        If chkAangifteConsulent.IsChecked And
           txtTaxConsultantNumber.Text = "" Then
            sInfo = "Het beconnummer van de consulent ontbreekt. Dit is een verplicht veld."
            VulTekstCheckData(sInfo, "Aangifte")
        End If

        If txtAangifteKvknummer.Text.Trim() = "" Then
            sInfo = "Het Kvk-nummer van de onderneming ontbreekt. Dit is een verplicht veld t.b.v. de communicatie met BRANODEX-SBR Manager."
            VulTekstCheckData(sInfo, "Aangifte")
        End If

        PMmisc.DoEvents()
        myMsgBox.Close()
        Mouse.OverrideCursor = Nothing

        If sTekstCheckData <> "" Then
            CheckDataVoorExport = False
            sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine &
                               sTekstCheckData & Environment.NewLine & Environment.NewLine &
                               "Wijzig eerst de waarden alvorens u deze " & IIf(iActieveCategorie = ECategorie.Suppletie, "suppletie ", "") & "aangifte kunt afronden."
            ' StaysOpen is raised while the message shows, so the popup does not close when focus
            ' moves to the dialog, and is lowered afterwards.
            PopupSBR.StaysOpen = True
            PMmisc.Information(sTekstCheckData, Me)
            PopupSBR.StaysOpen = False
        End If

    End Function

    ''' <summary>
    ''' Checks one text box and appends a line to sTekstCheckData when its value fails its data
    ''' type; it shows nothing itself.
    ''' </summary>
    Private Sub CheckDataElement(ByVal myTextBox As TextBox)

        ' The trimmed text is written back, so the box itself loses its leading and trailing
        ' spaces.
        myTextBox.Text = myTextBox.Text.Trim()

        Dim sWaarde As String = myTextBox.Text

        If sWaarde <> "" Then

            ' The element name is the control name without its three-character prefix:
            ' txtContactSurname gives ContactSurname, the key for the default, data type and
            ' description lookups.
            Dim sElementnaam As String = myTextBox.Name.Substring(3)

            ' An element is checked only when all three code checks accept its name.
            If CheckJaarAfhankelijkeCode(sElementnaam) Then
                If CheckAangifteTypeCode(sElementnaam) Then
                    If CheckContactgegevensCode(sElementnaam) Then

                        Dim sDefaultWaarde As String = HaalDefaultValueVanElement(sElementnaam)

                        ' A value equal to the element's default is not checked.
                        If sWaarde <> sDefaultWaarde Then

                            Dim sDataType As String = HaalDataTypeVanElement(sElementnaam)

                            ' Elements without a data type are not checked.
                            If sDataType <> "" Then
                                ' False is passed because the combined report needs no per-field
                                ' explanation text.
                                If Not CheckWaardeObvDataType(sWaarde, sDataType, False) Then
                                    Dim sOmschrijving As String = HaalOmschrijvingVanElement(sElementnaam)

                                    ' The "Aangifte" heading goes in only before the first
                                    ' failure, which iTellerCheckData tracks.
                                    If iTellerCheckData = 0 Then
                                        sTekstCheckData += Environment.NewLine & "Aangifte"
                                    End If
                                    ' Each failure line reads description | value | data type,
                                    ' with the element name in place of an empty description.
                                    sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sElementnaam) & " | " & sWaarde & " | " & sDataType
                                    iTellerCheckData += 1
                                End If
                            End If

                        End If

                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks the text box held in currentTextBox as it loses focus and shows a detailed message on
    ''' failure; fields whose default is "0" also trigger SubTellingAangifte.
    ''' </summary>
    Private Sub CheckDataTextBoxLostFocus()

        Dim myTextBox As TextBox = currentTextBox
        myTextBox.Text = myTextBox.Text.Trim()

        Dim sElementnaam As String = myTextBox.Name.Substring(3)
        Dim sDefaultWaarde As String = HaalDefaultValueVanElement(sElementnaam)
        Dim sWaarde As String = myTextBox.Text

        ' An empty or default value skips the check, but a field with default "0" still triggers
        ' SubTellingAangifte.
        If sWaarde = "" Or sWaarde = sDefaultWaarde Then
            If sDefaultWaarde = "0" Then
                SubTellingAangifte()
            End If

            Exit Sub
        End If

        Dim sDataType As String = HaalDataTypeVanElement(sElementnaam)

        ' Without a data type, the value is accepted as it stands.
        If sDataType = "" Then
            If sDefaultWaarde = "0" Then
                SubTellingAangifte()
            End If

            Exit Sub
        End If

        ' The enclosing popup, if any, is held open while the message dialog has focus.
        Dim myPopup As Popup = HaalParentPopup(myTextBox)

        ' True asks CheckWaardeObvDataType to fill sTekstOmschrijvingDataTypeFout, which the
        ' message below uses.
        If Not CheckWaardeObvDataType(sWaarde, sDataType, True) Then
            If Not myPopup Is Nothing Then
                myPopup.StaysOpen = True
            End If

            Dim sOmschrijving As String = HaalOmschrijvingVanElement(sElementnaam)
            sTekstCheckData = "De ingegeven waarde voldoet niet aan het datatype." & Environment.NewLine & Environment.NewLine &
                "Veld" & vbTab & vbTab & IIf(sOmschrijving <> "", sOmschrijving, sElementnaam) & Environment.NewLine &
                "Waarde" & vbTab & vbTab & sWaarde & Environment.NewLine &
                "Datatype" & vbTab & vbTab & sDataType & Environment.NewLine &
                "Omschrijving" & vbTab & sTekstOmschrijvingDataTypeFout & Environment.NewLine &
                Environment.NewLine & "Wijzig dit eerst alvorens u verder gaat."
            PMmisc.Information(sTekstCheckData, Me)
            Try
                ' Selecting the text is queued at Input priority so it runs after the dialog has
                ' closed and focus events have settled; an exception there is ignored.
                myTextBox.Dispatcher.BeginInvoke(Windows.Threading.DispatcherPriority.Input, New Action(Sub() myTextBox.SelectAll()))
            Catch ex As Exception
            End Try
            If Not myPopup Is Nothing Then
                myPopup.StaysOpen = False
            End If
        Else
            ' Only a valid value triggers SubTellingAangifte; an invalid amount does not
            ' recalculate.
            If sDefaultWaarde = "0" Then
                SubTellingAangifte()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns whether sWaarde meets the rules of data type sDataType in PMdtDataTypen; an unknown
    ''' data type ID returns True. When the value fails and bHaalOmschrijvingFout is True, every
    ''' rule is passed to HaalOmschrijvingDataTypeFout.
    ''' </summary>
    Private Function CheckWaardeObvDataType(ByVal sWaarde As String, ByVal sDataType As String, ByVal bHaalOmschrijvingFout As Boolean) As Boolean
        CheckWaardeObvDataType = True

        Dim bDataTypeOK As Boolean = True
        ' Cleared first, so an earlier value's explanation is never shown for this one.
        sTekstOmschrijvingDataTypeFout = ""

        Dim drCurrentDataType() As DataRow = PMdtDataTypen.Select("ID='" & sDataType & "'")
        ' Any number of matching rows counts as True here, and only the first row is used.
        If drCurrentDataType.Count() Then
            Dim drDatatype As DataRow = drCurrentDataType.First
            Dim sType As String = drDatatype("Type").ToString()
            Dim iLengte As Integer = drDatatype("Lengte").ToString()
            Dim bLengteVerplicht As Boolean = False
            ' Optional flags are read inside Try blocks, so a value that cannot convert to
            ' Boolean, such as DBNull, leaves the flag False.
            Try
                bLengteVerplicht = drDatatype("LengteVerplicht")
            Catch ex As Exception
            End Try
            Dim bAlfabetisch As Boolean = False
            Try
                bAlfabetisch = drDatatype("Alfabetisch")
            Catch ex As Exception
            End Try
            Dim sStringFormat As String = drDatatype("StringFormat").ToString()
            Dim sDecimalen As String = drDatatype("Decimalen").ToString()
            Dim bPositief As Boolean = False
            Try
                bPositief = drDatatype("Positief")
            Catch ex As Exception
            End Try
            Dim bNegatief As Boolean = False
            Try
                bNegatief = drDatatype("Negatief")
            Catch ex As Exception
            End Try
            Dim sMin As String = drDatatype("Min").ToString()
            Dim sMax As String = drDatatype("Max").ToString()
            Dim sBereikVan As String = ""
            Dim bDecimalenInvoerFout As Boolean = False

            ' The maximum length counts the digits, one decimal separator and the decimals: Lengte
            ' 9 with Decimalen 2 allows 12 characters, as in 123456789,12.
            Dim iMaxLenth As Integer = iLengte
            If sDecimalen <> "" Then
                iMaxLenth += 1 + CInt(sDecimalen)
            End If

            Dim sWaardeZonderMinTeken As String = sWaarde

            ' For numeric types minus signs do not count toward the length, so -123 has length 3.
            If sType = "N" Then
                sWaardeZonderMinTeken = sWaardeZonderMinTeken.Replace("-", "")
            End If

            ' With LengteVerplicht the length must equal the maximum exactly, for example 12
            ' characters in the case above.
            If sWaardeZonderMinTeken.Length > iMaxLenth Or (bLengteVerplicht And sWaardeZonderMinTeken.Length <> iMaxLenth) Then
                bDataTypeOK = False
            Else
                If sType = "A" Then
                    ' alfabetisch
                    If bAlfabetisch Then
                        If Not CheckAlfabetisch(sWaarde) Then
                            bDataTypeOK = False
                        End If
                    End If

                ElseIf sType = "N" Then
                    ' numeriek
                    If Not IsNumeric(sWaarde) Then
                        bDataTypeOK = False
                    Else
                        ' positief of negatief
                        If (bPositief And Not bNegatief And CDbl(sWaarde) < 0) Or
                           (Not bPositief And bNegatief And CDbl(sWaarde) > 0) Then
                            bDataTypeOK = False
                        End If

                        ' geheel getal
                        If sDecimalen = "" Then
                            ' Whole-number types reject any dot or comma, and bDecimalenInvoerFout
                            ' marks this case for HaalOmschrijvingDataTypeFout.
                            If sWaarde.IndexOf(".") <> -1 Or
                                sWaarde.IndexOf(",") <> -1 Then
                                bDataTypeOK = False
                                bDecimalenInvoerFout = True
                            Else
                                ' datacontrole bereik
                                If sMax <> "" Then
                                    ' sBereikVan is empty here, so any value above sMax fails;
                                    ' with Max 9999, the value 10000 is rejected.
                                    Dim dMax As Long = CLng(sMax)
                                    Dim dCurrent As Long = CLng(sWaarde)
                                    If dCurrent > dMax Then
                                        If sBereikVan <> "" Then
                                            Dim dMin As Long = CLng(sBereikVan)
                                            If dCurrent < dMin Then
                                                bDataTypeOK = False
                                            End If
                                        Else
                                            bDataTypeOK = False
                                        End If
                                    End If
                                End If

                                ' datacontrole min
                                If sMin <> "" Then
                                    ' With Min 1, the value 0 is rejected.
                                    Dim dMin As Long = CLng(sMin)
                                    If CLng(sWaarde) < dMin Then
                                        bDataTypeOK = False
                                    End If
                                End If

                                ' datacontrole specifieke elementen
                                If sDataType = "SoFinr" Or sDataType = "vpbnr" Then
                                    ' elfproef
                                    If Not CheckElfProef(sWaarde, iLengte) Then
                                        bDataTypeOK = False
                                    End If
                                End If
                            End If
                        ' kommagetal
                        Else
                            ' Decimal types require a separator, so 100 fails where 100,00 or
                            ' 100.00 passes this test.
                            If sWaarde.IndexOf(".") <= -1 And sWaarde.IndexOf(",") <= -1 Then
                                bDataTypeOK = False
                            Else
                                ' datacontrole bereik
                                If sMax <> "" Then
                                    ' Bounds for decimal types are compared as Double, parsed by
                                    ' CDbl under the current culture.
                                    Dim dMax As Double = CDbl(sMax)
                                    Dim dCurrent As Double = CDbl(sWaarde)
                                    If dCurrent > dMax Then
                                        bDataTypeOK = False
                                    End If
                                End If

                                ' datacontrole min
                                If sMin <> "" Then
                                    Dim dMin As Double = CDbl(sMin)
                                    If CDbl(sWaarde) < dMin Then
                                        bDataTypeOK = False
                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf sType = "D" Then
                    ' datum
                    Try
                        ' A date passes when Convert.ToDateTime can parse it under the current
                        ' culture; the parsed value is discarded.
                        Dim datum As Date = Convert.ToDateTime(sWaarde)
                    Catch ex As Exception
                        bDataTypeOK = False
                    End Try
                End If
            End If

            If Not bDataTypeOK And bHaalOmschrijvingFout Then
                HaalOmschrijvingDataTypeFout(bDecimalenInvoerFout, sDataType, sType, iLengte, bLengteVerplicht, bAlfabetisch, sStringFormat, sDecimalen, bPositief, bNegatief, sMin, sMax, sBereikVan)
            End If

            ' bDataTypeOK starts True, so the value passes unless one of the rules above cleared
            ' it.
            CheckWaardeObvDataType = bDataTypeOK
        End If

    End Function

End Class
