' Menu actions for the VAT return window. VulSbrGegevensBijOpstarten loads the client's
' identification numbers and contact details from the database into text boxes. The XML import
' compares the file against those boxes, then overwrites the amount fields and recomputes the
' totals. Shared window state decides which actions may run: pub_iRelatieID, iActieveAangifte,
' bVerzonden, iActieveCategorie and iAangifteJaar. Handlers that switch client or build the year
' report first call CheckOpslaan and go on only when it returns True.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports Microsoft.Win32
Imports BRANODEX.Domain
Imports Wpf = System.Windows.Controls
Imports System.Xml.Serialization
Imports System.Windows

Partial Public Class VatReturnWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

#Region "Module variables"

    ''' <summary>
    ''' Return ID read by mnuAndereKlant_Click: when the relation picker does not lead to a client
    ''' change, a nonzero value here makes the handler jump to that return.
    ''' </summary>
    Dim pub_iRelatiePickerAangifteID As Long

#End Region

    ''' <summary>
    ''' Menu items whose IsEnabled state Menu_MouseEnter recalculates from the active return,
    ''' category and sent flag.
    ''' </summary>
    Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem
    Friend WithEvents mnuImport As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOverzichtHuidigeRegel As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOverzichtHuidigTijdvak As System.Windows.Controls.MenuItem
    Friend WithEvents txtAangifteBetalingskenmerk As System.Windows.Controls.TextBox
    Friend WithEvents chkInvoerOmzet As System.Windows.Controls.RadioButton
    Friend WithEvents chkInvoerAlgemeenTariefVrij As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Read by mnuSBRManager_Click, trimmed, as the number handed to the SBR manager.
    ''' </summary>
    Friend WithEvents txtAangifteKvknummer As System.Windows.Controls.TextBox
    Friend WithEvents txtNameContactSupplierConsultant As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberContactSupplierDeclarant As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberContactSupplierConsultant As System.Windows.Controls.TextBox
    Friend WithEvents txtContactInitials As System.Windows.Controls.TextBox
    Friend WithEvents txtContactPrefix As System.Windows.Controls.TextBox
    Friend WithEvents txtContactSurname As System.Windows.Controls.TextBox
    Friend WithEvents txtContactTelephoneNumber As System.Windows.Controls.TextBox

#Region "Form procedures"
    ''' <summary>
    ''' Fills the identification and contact boxes with one query: the client is joined to its NAW
    ''' row, its entity and its assigned tax adviser, filtered on pub_iRelatieID. Values are cleaned
    ''' before they are shown, and missing adviser data falls back to the current user's personnel
    ''' record.
    ''' </summary>
    Private Sub VulSbrGegevensBijOpstarten()
        Dim strSQLSBR As String = " SELECT Klanten.[OB-nummer] AS Omzetbelastingnummer, Klanten.[KvK-nummer] AS Kvknummer, tblEntiteiten.BeconNummer, tblEntiteiten.TelefoonNummer, tblPersoneelEigen.NaamPersoneel, tblPersoneelEigen.Voorletters, tblPersoneelEigen.Tussenvoegsels, tblPersoneelEigen.Achternaam, tblNAW.TelNr" _
                                & " FROM (((Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID) LEFT JOIN tblPersoneelEigen ON Klanten.[Fiscaal adviseur] = tblPersoneelEigen.PersoonID) LEFT JOIN tblFuncties ON tblPersoneelEigen.Functie = tblFuncties.FunctieID" _
                                & " WHERE tblNAW.RelatieID=" & pub_iRelatieID
        ' The reader stays open through the loop and is closed after it, before any fallback
        ' lookups run a second query.
        Dim readerSBR As OdbcDataReader = PMdb.GetReader(strSQLSBR)

        Dim sOBNummer As String = ""
        Dim sBeconNummer As String = ""
        Dim sTelefoonnummer As String = ""
        Dim sKvKnummer As String = ""
        Dim sContactNaamPersoneel As String = ""
        Dim sContactInitials As String = ""
        Dim sContactPrefix As String = ""
        Dim sContactSurname As String = ""
        Try
            ' Each row overwrites every variable and box, so with several matching rows the last
            ' one wins. With no rows the strings stay empty and the telephone boxes keep their
            ' earlier text.
            While readerSBR.Read()
                sOBNummer = readerSBR.Item("Omzetbelastingnummer").ToString
                sBeconNummer = readerSBR.Item("BeconNummer").ToString

                ' The entity telephone number goes into both the consultant and the contact
                ' telephone boxes.
                txtTelephoneNumberContactSupplierConsultant.Text = readerSBR.Item("TelefoonNummer").ToString.Trim
                txtContactTelephoneNumber.Text = readerSBR.Item("TelefoonNummer").ToString.Trim

                sKvKnummer = readerSBR.Item("Kvknummer").ToString
                sContactNaamPersoneel = readerSBR.Item("NaamPersoneel").ToString.Trim
                sContactInitials = readerSBR.Item("Voorletters").ToString.Trim
                sContactPrefix = readerSBR.Item("Tussenvoegsels").ToString.Trim
                sContactSurname = readerSBR.Item("Achternaam").ToString.Trim
                ' Spaces are stripped from the client's own telephone number before it is shown.
                txtTelephoneNumberContactSupplierDeclarant.Text = Replace(readerSBR.Item("TelNr").ToString, " ", "")
            End While
        Catch ex As Exception

        End Try
        readerSBR.Close()

        ' Spaces and dots go first, then every "NL" occurrence. For example "NL 12.34" becomes
        ' "NL12.34", then "NL1234", then "1234".
        sOBNummer = sOBNummer.Replace(" ", "")
        sOBNummer = sOBNummer.Replace(".", "")
        sOBNummer = sOBNummer.Replace("NL", "")
        txtAangifteOmzetbelastingnummer.Text = sOBNummer

        ' Same cleaning as the tax number but without removing "NL".
        sBeconNummer = sBeconNummer.Replace(" ", "")
        sBeconNummer = sBeconNummer.Replace(".", "")
        txtTaxConsultantNumber.Text = sBeconNummer

        sKvKnummer = sKvKnummer.Replace(" ", "")
        sKvKnummer = sKvKnummer.Replace(".", "")
        txtAangifteKvknummer.Text = sKvKnummer

        ' No adviser name came back, so all four name parts are taken from the personnel row of
        ' the current user (pub_iPersoonID) instead, keeping them consistent with each other.
        If sContactNaamPersoneel = "" Then
            sContactNaamPersoneel = PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            sContactInitials = PMdb.GetValue("Voorletters", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            sContactPrefix = PMdb.GetValue("Tussenvoegsels", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            sContactSurname = PMdb.GetValue("Achternaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
        End If
        txtNameContactSupplierConsultant.Text = sContactNaamPersoneel

        ' The consultant name box is already filled, so this fallback only affects the surname
        ' box. A record holding just a full name still yields a non-empty surname.
        If sContactSurname = "" Then
            sContactSurname = sContactNaamPersoneel
        End If
        txtContactInitials.Text = sContactInitials
        txtContactPrefix.Text = sContactPrefix
        ' The payment reference is filled last, after all identification fields are set.
        txtContactSurname.Text = sContactSurname

        'Betaalkenmerk toevoegen aan aangifte
        txtAangifteBetalingskenmerk.Text = HaalBetalingskenmerk()
    End Sub

    ''' <summary>
    ''' Runs on every hover, so menu state always reflects the return selected at that moment. With
    ''' no active return (0), all four items are disabled.
    ''' </summary>
    Private Sub Menu_MouseEnter(sender As Object, e As Input.MouseEventArgs)
        If iActieveAangifte = 0 Then
            mnuOpslaan.IsEnabled = False
            mnuImport.IsEnabled = False
            mnuOverzichtHuidigeRegel.IsEnabled = False
            mnuOverzichtHuidigTijdvak.IsEnabled = False
        Else
            mnuOpslaan.IsEnabled = True
            ' Import needs an unsent return of category Aangifte. A sent return, or a Suppletie
            ' row, keeps it disabled.
            mnuImport.IsEnabled = Not bVerzonden And iActieveCategorie = ECategorie.Aangifte
            mnuOverzichtHuidigeRegel.IsEnabled = True
            ' The current-period overview is not offered for Grootboek rows; every other category
            ' allows it.
            If iActieveCategorie = ECategorie.Grootboek Then
                mnuOverzichtHuidigTijdvak.IsEnabled = False
            Else
                mnuOverzichtHuidigTijdvak.IsEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saving is delegated to OpslaanIndienNodig.
    ''' </summary>
    Private Sub mnuOpslaan_Click(sender As Object, e As RoutedEventArgs)
        OpslaanIndienNodig()
    End Sub

    ''' <summary>
    ''' The handler checks for an active, unsent return itself, without relying on the menu's
    ''' enabled state. It replaces the return's amount fields with values from an XML return file.
    ''' </summary>
    Private Sub mnuImport_Click(sender As Object, e As RoutedEventArgs)
        'XML-file inlezen en afsluitende berichten tonen
        If iActieveAangifte <> 0 And Not bVerzonden Then
            ' The selected list row supplies the period type and period number of the current
            ' return. These are used in the mismatch check and message below.
            Dim drListView As DataRow = PMmisc.GetSelectedDataRowFromListView(lvwAangiftes)

            Dim iTijdvak As Integer = drListView.Item("Tijdvak")
            Dim iAangifteperiode As Integer = drListView.Item("Aangifteperiode")
            HaalTijdvakOmschrijving(iAangifteperiode, iTijdvak)

            ' The tax number comes from the box filled by VulSbrGegevensBijOpstarten, already
            ' stripped of spaces, dots and "NL".
            Dim strOBNummer As String = txtAangifteOmzetbelastingnummer.Text
            Dim strInformationText As String = ""

            'Openen xml-bestand
            Dim dlgXMLIni As OpenFileDialog = New OpenFileDialog()
            dlgXMLIni.Filter = "XML bestanden|*.xml"

            ' A cancelled dialog leaves FileName empty, which the next check treats as nothing to
            ' do.
            dlgXMLIni.ShowDialog()
            Dim strXMLIniBestanden As String = dlgXMLIni.FileName
            If strXMLIniBestanden = "" Then
                'do nothing
            Else
                'Read xml file
                Dim myFileStream As New FileStream(strXMLIniBestanden, FileMode.Open, FileAccess.Read)
                ' Any deserialization failure is caught and leaves xmlAangifte as Nothing, which
                ' the validation below reports to the user.
                Dim myAangifteOmzetbelasting As New XmlSerializer(GetType(AangifteOmzetbelasting))

                'Call the Deserialize method and cast to the object type.
                Dim xmlAangifte As AangifteOmzetbelasting = Nothing
                Try
                    xmlAangifte = CType(myAangifteOmzetbelasting.Deserialize(myFileStream), AangifteOmzetbelasting)
                Catch ex As Exception
                    'Error by deserialization
                End Try
                ' The file is released before any message is shown or any field is changed.
                myFileStream.Dispose()

                ' A missing root, identifying section or calculation section stops the import
                ' before any box is touched. The calculation section is required because it is
                ' read unconditionally further down.
                If xmlAangifte Is Nothing OrElse (xmlAangifte.IdentificerendeGegevens Is Nothing Or xmlAangifte.Berekening Is Nothing) Then
                    '.Berekening is mandatory by BTW-aangifteXMLschema.xsd
                    strInformationText = "Het xml-bestand dat u probeert in te lezen voldoet niet aan de eisen. Mogelijk heeft het xml-bestand een andere indeling dan wordt verwacht (OB-BAPI indeling)." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk. De procedure wordt afgebroken."
                    PMmisc.Information(strInformationText, Me)
                    Exit Sub
                End If

                ' Only the first identifying element is used, even if the file holds more.
                Dim aangifte As AangifteOmzetbelastingIdentificerendeGegevens = xmlAangifte.IdentificerendeGegevens.FirstOrDefault()
                ' Year, period number and tax number are compared as text, so they must match
                ' digit for digit; 3 and "03" count as different. Any mismatch needs the user's
                ' confirmation.
                If iAangifteJaar.ToString <> aangifte.Aangiftejaar Or iTijdvak.ToString <> aangifte.Aangiftetijdvak Or strOBNummer <> aangifte.OBNummer Then
                    'Jaar en nummer  kloppen niet met huidige aangifte. Toch doorgaan doen met import?
                    strInformationText &= "De gegevens in het xml-bestand betreffen mogelijk niet het juiste tijdvak of bedrijf." _
                                    & Environment.NewLine _
                                    & Environment.NewLine & "Huidige aangifte:" _
                                    & Environment.NewLine & " - tijdvak: " & iAangifteJaar.ToString & " - " & iTijdvak.ToString _
                                    & Environment.NewLine & " - omzetbelastingnummer: " & strOBNummer _
                                    & Environment.NewLine _
                                    & Environment.NewLine & "Gegevens in xml-bestand:" _
                                    & Environment.NewLine & " - tijdvak: " & aangifte.Aangiftejaar & " - " & aangifte.Aangiftetijdvak _
                                    & Environment.NewLine & " - omzetbelastingnummer: " & aangifte.OBNummer _
                                    & Environment.NewLine _
                                    & Environment.NewLine & "Na het importeren kunt u de gegevens uiteraard nog aanpassen. Wilt u doorgaan met importeren?"
                    ' Answering No leaves every field unchanged.
                    If PMmisc.Question(strInformationText, MessageBoxButton.YesNo, Me) = MessageBoxResult.No Then
                        Exit Sub
                    End If
                End If

                'Ophalen gegevens binnenlandse verrichtingen
                If xmlAangifte.DoorUBinnenland Is Nothing Then
                    ' A section missing from the file clears its boxes rather than keeping old
                    ' values.
                    txtTaxedTurnoverSuppliesServicesGeneralTariff.Text = ""
                    txtValueAddedTaxSuppliesServicesGeneralTariff.Text = ""
                    txtTaxedTurnoverSuppliesServicesReducedTariff.Text = ""
                    txtValueAddedTaxSuppliesServicesReducedTariff.Text = ""
                    txtTaxedTurnoverSuppliesServicesOtherRates.Text = ""
                    txtValueAddedTaxSuppliesServicesOtherRates.Text = ""
                    txtTaxedTurnoverPrivateUse.Text = ""
                    txtValueAddedTaxPrivateUse.Text = ""
                    txtSuppliesServicesNotTaxed.Text = ""
                Else
                    ' Only the first domestic-supplies element is read.
                    Dim xmlDoorUBinnenland As AangifteOmzetbelastingDoorUBinnenland = xmlAangifte.DoorUBinnenland.FirstOrDefault()
                    ' Together with the radio button below, this decides which rate fields are
                    ' written. Boxes not written keep their previous text.
                    If chkInvoerAlgemeenTariefVrij.IsChecked.GetValueOrDefault Then
                        txtTaxedTurnoverSuppliesServicesGeneralTariff.Text = xmlDoorUBinnenland.OmzetHoog
                        txtValueAddedTaxSuppliesServicesGeneralTariff.Text = xmlDoorUBinnenland.OmzetbelastingHoog
                    End If

                    If chkInvoerGereduceerdTariefVrij.IsChecked.GetValueOrDefault Then
                        txtTaxedTurnoverSuppliesServicesReducedTariff.Text = xmlDoorUBinnenland.OmzetLaag
                        txtValueAddedTaxSuppliesServicesReducedTariff.Text = xmlDoorUBinnenland.OmzetbelastingLaag
                    End If

                    'Omzet of omzetbelasting alleen als invoer.
                    If chkInvoerOmzet.IsChecked.GetValueOrDefault Then
                        txtTaxedTurnoverSuppliesServicesGeneralTariff.Text = xmlDoorUBinnenland.OmzetHoog
                        txtTaxedTurnoverSuppliesServicesReducedTariff.Text = xmlDoorUBinnenland.OmzetLaag
                    Else
                        txtValueAddedTaxSuppliesServicesGeneralTariff.Text = xmlDoorUBinnenland.OmzetbelastingHoog
                        txtValueAddedTaxSuppliesServicesReducedTariff.Text = xmlDoorUBinnenland.OmzetbelastingLaag
                    End If

                    ' Other rates, private use and not-taxed supplies are always copied, whatever
                    ' the entry mode.
                    txtTaxedTurnoverSuppliesServicesOtherRates.Text = xmlDoorUBinnenland.OmzetOverig
                    txtValueAddedTaxSuppliesServicesOtherRates.Text = xmlDoorUBinnenland.OmzetbelastingOverig

                    txtTaxedTurnoverPrivateUse.Text = xmlDoorUBinnenland.OmzetPriveGebruik
                    txtValueAddedTaxPrivateUse.Text = xmlDoorUBinnenland.OmzetbelastingPriveGebruik

                    txtSuppliesServicesNotTaxed.Text = xmlDoorUBinnenland.OmzetBelastMet0OfNiet
                End If

                'Ophalen gegevens buitenlandse verrichtingen
                If xmlAangifte.DoorUBuitenland Is Nothing Then
                    ' No foreign-supplies section, so the three export fields are cleared.
                    txtSuppliesToCountriesOutsideTheEC.Text = ""
                    txtSuppliesToCountriesWithinTheEC.Text = ""
                    txtInstallationDistanceSalesWithinTheEC.Text = ""
                Else
                    ' Only the first foreign-supplies element is read.
                    Dim xmlDoorUBuitenland As AangifteOmzetbelastingDoorUBuitenland = xmlAangifte.DoorUBuitenland.FirstOrDefault()
                    txtSuppliesToCountriesOutsideTheEC.Text = xmlDoorUBuitenland.OmzetBuitenEUUitvoer
                    txtSuppliesToCountriesWithinTheEC.Text = xmlDoorUBuitenland.OmzetBinnenEU
                    txtInstallationDistanceSalesWithinTheEC.Text = xmlDoorUBuitenland.OmzetInstAfstBinnenEU
                End If

                'Ophalen gegevens verlegde omzet/BTW
                If xmlAangifte.AanUBinnenland Is Nothing Then
                    ' No reverse-charge section, so both reverse-charge fields are cleared.
                    txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred.Text = ""
                    txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.Text = ""
                Else
                    ' Only the first reverse-charge element is read.
                    Dim xmlAanUBinnenland As AangifteOmzetbelastingAanUBinnenland = xmlAangifte.AanUBinnenland.FirstOrDefault()
                    txtTurnoverSuppliesServicesByWhichVATTaxationIsTransferred.Text = xmlAanUBinnenland.OmzetVerlegd
                    txtValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred.Text = xmlAanUBinnenland.OmzetbelastingVerlegd
                End If

                'Ophalen gegevens inkomende omzet
                If xmlAangifte.AanUBuitenland Is Nothing Then
                    ' No incoming-supplies section, so all four import fields are cleared.
                    txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC.Text = ""
                    txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.Text = ""
                    txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC.Text = ""
                    txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.Text = ""
                Else
                    ' Only the first incoming-supplies element is read.
                    Dim xmlAanUBuitenland As AangifteOmzetbelastingAanUBuitenland = xmlAangifte.AanUBuitenland.FirstOrDefault()
                    txtTurnoverFromTaxedSuppliesFromCountriesOutsideTheEC.Text = xmlAanUBuitenland.OmzetBuitenEUInvoer
                    txtValueAddedTaxOnSuppliesFromCountriesOutsideTheEC.Text = xmlAanUBuitenland.OmzetbelastingBuitenEUInvoer
                    txtTurnoverFromTaxedSuppliesFromCountriesWithinTheEC.Text = xmlAanUBuitenland.OmzetGoederenBinnenEU
                    txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC.Text = xmlAanUBuitenland.OmzetbelastingGoederenBinnenEU
                End If

                'Ophalen gegevens berekening. Berekening is verplicht.
                Dim xmlBerekening As AangifteOmzetbelastingBerekening = xmlAangifte.Berekening.FirstOrDefault()
                ' The calculation section was checked for Nothing above, so it is always present
                ' here, and its first element is used.
                txtValueAddedTaxOnInput.Text = xmlBerekening.Voorbelasting

                ' The small-entrepreneur reduction is copied only when IsObVoor2022 is True.
                ' Otherwise the box is cleared, whatever the file holds.
                If IsObVoor2022 Then
                    txtSmallEntrepreneurProvisionReduction.Text = xmlBerekening.KleineOndernemersregeling
                Else
                    txtSmallEntrepreneurProvisionReduction.Text = ""
                End If

                ' The two estimate fields follow the same pattern under IsObVoor2015.
                If IsObVoor2015 Then
                    txtEstimateFromPreviousReturns.Text = xmlBerekening.SchattingVorigeAangifte
                    txtEstimateOnThisReturn.Text = xmlBerekening.SchattingDezeAangifte
                Else
                    txtEstimateFromPreviousReturns.Text = ""
                    txtEstimateOnThisReturn.Text = ""
                End If

                ' Totals are recomputed only after every imported box has been written.
                TotaalTellingAangifte(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The two flags select the overview: (True, False) for the current line, (False, True) for the
    ''' current period and (False, False) for the year sum.
    ''' </summary>
    Private Sub mnuOverzichtHuidigeRegel_Click(sender As Object, e As RoutedEventArgs)
        ToonOverzichtAangifte(True, False)
    End Sub

    Private Sub mnuOverzichtHuidigTijdvak_Click(sender As Object, e As RoutedEventArgs)
        ToonOverzichtAangifte(False, True)
    End Sub

    Private Sub mnuOverzichtJaarSom_Click(sender As Object, e As RoutedEventArgs)
        ToonOverzichtAangifte(False, False)
    End Sub

    ''' <summary>
    ''' The year overview is a separate report built from all of the client's rows for the year.
    ''' </summary>
    Private Sub mnuOverzichtJaar_Click(sender As Object, e As RoutedEventArgs)
        ToonOverzichtJaaroverzicht()
    End Sub

    Private Sub mnuOverzichtClassic_Click(sender As Object, e As RoutedEventArgs)
        ToonOverzichtClassic()
    End Sub

    ''' <summary>
    ''' The picker's result decides the path: True switches client through WijzigenKlant. Otherwise
    ''' a return ID left in pub_iRelatiePickerAangifteID triggers a jump to that return.
    ''' </summary>
    Private Sub mnuAndereKlant_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpslaan() Then
            If ShowEnHaalWaardeUitRelatiePicker() Then
                WijzigenKlant()
            Else
                If pub_iRelatiePickerAangifteID <> 0 Then
                    SpringNaarJuisteAangifteUitRelatiePicker()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns to the client the application was started for. The company name is reloaded before
    ''' WijzigenKlant runs, and nothing happens if that client is already active.
    ''' </summary>
    Private Sub mnuOorspronkelijkeKlant_Click(sender As Object, e As RoutedEventArgs)
        If CheckOpslaan() Then
            If pub_iRelatieID <> Application.args_iRelatieID Then
                pub_iRelatieID = Application.args_iRelatieID
                pub_sBedrijfsNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID).ToString
                WijzigenKlant()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The ICP window opens modally for the current client. This window is dimmed to 0.8 opacity
    ''' until that one closes. Without a client (0) nothing opens.
    ''' </summary>
    Private Sub mnuICP_Click(sender As Object, e As RoutedEventArgs)
        If pub_iRelatieID <> 0 Then
            Me.Opacity = 0.8
            Dim frmICP As New IcpDeclarationWindow(pub_iRelatieID, bVerzendenToegestaan)
            frmICP.ShowDialog()
            Me.Opacity = 1
        End If
    End Sub

    ''' <summary>
    ''' The SBR manager gets the chamber of commerce number and either the supplement or the regular
    ''' message type, chosen by IsSuppletieSbr.
    ''' </summary>
    Private Sub mnuSBRManager_Click(sender As Object, e As RoutedEventArgs)
        PMfuncties.OpstartenSBRManager(
                               txtAangifteKvknummer.Text.Trim(), IIf(IsSuppletieSbr, sBerichtsoortSuppletie, sBerichtsoortOmzetbelasting), sBestandsnaamSBRManager)
    End Sub

    ''' <summary>
    ''' Builds the annual report from every stored row of the current client and year.
    ''' </summary>
    Private Sub ToonOverzichtJaaroverzicht()
        Dim strOverzichtInformatie As String
        Dim iAantalRijen As Long

        ' Pending changes must be settled first, so the report reflects saved data.
        If CheckOpslaan() Then
            'Rapport samenstellen om op te roepen
            strOverzichtInformatie = "Naam : " & pub_sBedrijfsNaam & Environment.NewLine & "OB-nummer : " & txtAangifteOmzetbelastingnummer.Text & Environment.NewLine & "Jaar : " & iAangifteJaar   'Overzichtstring bij laatste reportgrid te zien
            ' A progress box is shown and DoEvents lets it paint before the query blocks the
            ' thread. It is closed at the end whether or not rows were found.
            Dim frmPMMsgBox As frmMsgBox = New frmMsgBox()
            frmPMMsgBox.txtMsg.Text = "Uitvoeren van query..."
            frmPMMsgBox.txtProcedureInfo.Text = "De applicatie haalt de aangiftegegevens op. Een ogenblik geduld s.v.p."
            frmPMMsgBox.Show()
            PMmisc.DoEvents()

            'Query's klaarzetten

            Dim strSQL As String = ""
            Dim strSQLselectSelect As String
            Dim strSQLselectFrom As String = ""
            Dim strSQLSelectWhere As String = ""
            Dim strSQLSort As String = ""

            ' The nested CASE turns the period codes into Dutch labels. Aangifteperiode 0 is a
            ' month, split at Tijdvak 7, so Tijdvak 12 falls to the ELSE branch, 'december'.
            ' Period 1 gives quarters, so Tijdvak 3 becomes '3e kwartaal'. Period 2 is the whole
            ' year. Period 3 maps Tijdvak 1 and 2 to 'november' and 'december', and anything else
            ' to 'ander boekjaarkwartaal'. Categorie 0, 1 and 2 become Aangifte, Suppletie and
            ' Grootboek.
            strSQLselectSelect = " SELECT Jaar, Tijdvak, (CASE WHEN Aangifteperiode=0 AND Tijdvak <7" _
                                    & " THEN (CASE WHEN Tijdvak=1 THEN 'januari' ELSE (CASE WHEN Tijdvak=2 THEN 'februari' ELSE (CASE WHEN Tijdvak=3 THEN 'maart' ELSE (CASE WHEN Tijdvak=4 THEN 'april' ELSE (CASE WHEN Tijdvak=5" _
                                    & " THEN 'mei' ELSE (CASE WHEN Tijdvak=6 THEN 'juni' END) END) END) END) END) END)" _
                                & " ELSE (CASE WHEN Aangifteperiode=0" _
                                    & " THEN (CASE WHEN Tijdvak=7 THEN 'juli' ELSE (CASE WHEN Tijdvak=8 THEN 'augustus' ELSE (CASE WHEN Tijdvak=9 THEN 'september' ELSE (CASE WHEN Tijdvak=10 THEN 'oktober' ELSE (CASE WHEN Tijdvak=11 THEN 'november' ELSE 'december' END) END) END) END) END)" _
                                    & " ELSE (CASE WHEN Aangifteperiode=1" _
                                        & " THEN (CASE WHEN Tijdvak=1 THEN '1e kwartaal' ELSE (CASE WHEN Tijdvak=2 THEN '2e kwartaal' ELSE (CASE WHEN Tijdvak=3 THEN '3e kwartaal' ELSE '4e kwartaal' END) END) END)" _
                                        & " ELSE (CASE WHEN Aangifteperiode=2" _
                                            & " THEN 'heel jaar' " _
                                            & " ELSE (CASE WHEN Aangifteperiode=3" _
                                                        & " THEN (CASE WHEN Tijdvak=1 THEN 'november' ELSE (CASE WHEN Tijdvak=2 THEN 'december' ELSE 'ander boekjaarkwartaal' END) END)" _
                                                        & " END)" _
                                            & " END)" _
                                        & " END)" _
                                    & " END)" _
                                & " END) As TijdvakOmschrijving, (CASE WHEN Aangifteperiode=0 THEN 'Maand' ELSE (CASE WHEN Aangifteperiode=1 THEN 'Kwartaal' ELSE (CASE WHEN Aangifteperiode=2 THEN 'Jaar' ELSE (CASE WHEN Aangifteperiode=3 THEN 'Boekjaarkwartaal' END) END) END) END) AS AangifteperiodeOmschrijving, tblOmzetbelasting.Categorie, (CASE WHEN Categorie=0 THEN 'Aangifte' ELSE (CASE WHEN Categorie=1 THEN 'Suppletie' ELSE (CASE WHEN Categorie=2 THEN 'Grootboek' END) END) END) AS CategorieOmschrijving, Betaald, Betaaldatum, Opmerking, Subtotaal5c, Schuld, TaxedTurnoverSuppliesServicesGeneralTariff, ValueAddedTaxSuppliesServicesGeneralTariff, TaxedTurnoverSuppliesServicesReducedTariff, ValueAddedTaxSuppliesServicesReducedTariff, TaxedTurnoverSuppliesServicesOtherRates, ValueAddedTaxSuppliesServicesOtherRates, TaxedTurnoverPrivateUse, ValueAddedTaxPrivateUse, SuppliesServicesNotTaxed, TurnoverSuppliesServicesByWhichVATTaxationIsTransferred, ValueAddedTaxSuppliesServicesByWhichVATTaxationIsTransferred, SuppliesToCountriesOutsideTheEC, SuppliesToCountriesWithinTheEC, InstallationDistanceSalesWithinTheEC, TurnoverFromTaxedSuppliesFromCountriesOutsideTheEC, ValueAddedTaxOnSuppliesFromCountriesOutsideTheEC, TurnoverFromTaxedSuppliesFromCountriesWithinTheEC, ValueAddedTaxOnSuppliesFromCountriesWithinTheEC, ValueAddedTaxOwed, ValueAddedTaxOnInput, SmallEntrepreneurProvisionReduction, EstimateFromPreviousReturns, EstimateOnThisReturn, ValueAddedTaxAmountTotalNew, ValueAddedTaxAmountTotalOld, ValueAddedTaxOwedToBePaidBack"
            strSQLselectFrom = " FROM tblOmzetbelasting"

            ' Restricts the rows to the active client and the year of the current return.
            strSQLSelectWhere = " WHERE RelatieID=" & pub_iRelatieID & "AND Jaar=" & iAangifteJaar
            ' Rows come out grouped by period type, then period, with return, supplement and
            ' ledger rows in category order.
            strSQLSort = " ORDER BY tblOmzetbelasting.Aangifteperiode ASC, tblOmzetbelasting.Tijdvak ASC, Categorie ASC"

            'Bouw query's
            strSQL = strSQLselectSelect & strSQLselectFrom & strSQLSelectWhere & strSQLSort

            'Voer hoofdquery uit
            Dim dtOverzicht As New DataTable()
            ' All matching rows are loaded into one table, which becomes the report's data source.
            PMdb.GetData(strSQL, dtOverzicht)
            iAantalRijen = dtOverzicht.Rows.Count


            ' With no rows no report is shown; only the progress box closes.
            If iAantalRijen > 0 Then
                ' Set the parameters
                Dim parameters = New List(Of ReportParameter)
                parameters.Clear()
                ' The title and the criteria text both carry the year, so the printed report
                ' identifies the client and period.
                parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", "Jaaroverzicht omzetbelasting " & iAangifteJaar.ToString, False))
                parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", Today.ToString("dd-MM-yyyy"), False))
                parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", Application.PersoneelsID, False))
                parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", strOverzichtInformatie, False))

                Dim strOmzetHoogTarief As String = "Hoog tarief"
                ' The label for the first rate depends on the year. Years before
                ' dVanafdatum21.Year get "Algemeen tarief", later years "Hoog tarief".
                If iAangifteJaar < dVanafdatum21.Year Then strOmzetHoogTarief = "Algemeen tarief"
                parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Omschrijving1a", strOmzetHoogTarief, False))
                ' The flags are passed as text ("True" or "False") and tell the report layout
                ' which year-dependent fields apply.
                parameters.Add(New ReportParameter("IsObVoor2015", CStr(IsObVoor2015), False))   'Toegevoegd 2016
                parameters.Add(New ReportParameter("IsObVoor2022", CStr(IsObVoor2022), False))
                ' The report opens maximized with dtOverzicht as its data.
                PMfuncties.GenereerRapportInFrmReport(PMdb, "tblOmzetbelasting", "dsOmzetbelasting_tblOmzetbelasting", "rptOmzetbelastingJaaroverzicht", parameters, WindowState.Maximized, "", dtOverzicht)
            End If
            frmPMMsgBox.Close()
        End If
    End Sub

#End Region


End Class
