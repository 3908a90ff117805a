' Manages the popup for creating a report and several controls on the general, balance and
' profit-and-loss tabs of the annual report window. Choosing a client clears all four year and
' period combos, then refills the year combos from a query. Choosing a year fills the matching
' period combo. The confirm button validates these choices and then either offers to re-import
' data for an existing report or inserts a new row into tblXbrlRapportage and selects it in the
' list. The handlers share window-level fields such as iRapportageJaar, bVorigePeriodeOpnemen, the
' iTordeLix period fields and the legal-form and message-type strings.
Imports FenriRaKrediet.PMvalmezo
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

    ''' <summary>
    ''' Reads all four combo texts once, so every check below uses the same values. After validation
    ''' the method takes one of two paths: a disabled client combo means an existing report, where
    ''' only changed periods matter; otherwise a client is required and a new report record is
    ''' inserted.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)
        Dim sJaarHuidig As String = cmbPopupNieuwKlantJaarHuidig.Text
        Dim sPeriodeHuidig As String = cmbPopupNieuwKlantPeriodeHuidig.Text
        Dim sJaarVorig As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim sPeriodeVorig As String = cmbPopupNieuwKlantPeriodeVorig.Text

        ' A year without a period blocks the confirm. The previous pair is checked only when
        ' bVorigePeriodeOpnemen is set. If both pairs fail, focus ends on the current period combo
        ' because that Focus call runs last.
        Dim bTeDoenPeriodeNietGekozen As Boolean = False
        If sJaarVorig <> "" And bVorigePeriodeOpnemen = True Then
            If sPeriodeVorig = "" Then
                bTeDoenPeriodeNietGekozen = True
                cmbPopupNieuwKlantPeriodeVorig.Focus()
            End If
        End If
        If sJaarHuidig <> "" Then
            If sPeriodeHuidig = "" Then
                bTeDoenPeriodeNietGekozen = True
                cmbPopupNieuwKlantPeriodeHuidig.Focus()
            End If
        End If
        If bTeDoenPeriodeNietGekozen = True Then
            Dim sBoodschapPeriodeGegroken As String = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine &
                                                      "Maak het jaar leeg of vul een bijbehorende periode in en probeert u het daarna opnieuw."
            ' StaysOpen is raised while the message box shows so the popup does not close when
            ' focus moves to the dialog. It is lowered afterwards, and the method returns without
            ' saving anything.
            PopupNieuw.StaysOpen = True

            PMmisc.msgBoxInfo(sBoodschapPeriodeGegroken, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        'lees cmb-inhoud in variabelen (waarden)
        Try
            ' The strings reach the integer fields through implicit conversion. Non-numeric text
            ' throws, and the catch sets both fields to 0. For example, "2023" and "4" store 2023
            ' and 4, while "2023" and "x" store 0 and 0. An empty year stores 0 whatever the
            ' period says.
            If sJaarHuidig = "" Then
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            Else
                iTordeLixJaar = sJaarHuidig
                iTordeLixPeriode = sPeriodeHuidig
            End If
        Catch ex As Exception
            iTordeLixJaar = 0
            iTordeLixPeriode = 0
        End Try
        ' When bVorigePeriodeOpnemen is False, the previous-period fields are not touched and keep
        ' their earlier values.
        If bVorigePeriodeOpnemen = True Then
            Try
                If sJaarVorig = "" Then
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                Else
                    iTordeLixJaarVorig = sJaarVorig
                    iTordeLixPeriodeVorig = sPeriodeVorig
                End If
            Catch ex As Exception
                iTordeLixJaarVorig = 0
                iTordeLixPeriodeVorig = 0
            End Try
        End If

        Dim sBoodschapBalanceGewijzigd As String

        ' On this path the popup is closed before any question is asked. bVorigePeriode decides
        ' which pair is compared with the stored temp values. Only a difference produces a
        ' message, and only a Yes re-imports. The method then exits without inserting a record.
        If cmbPopupNieuwKlant.IsEnabled = False Then

            PopupNieuw.IsOpen = False
            sBoodschapBalanceGewijzigd = ""
            If bVorigePeriode = True Then
                ' Example: a stored previous period of 2022/4 and a chosen 2022/3 differ on the
                ' period, so the overwrite question is asked.
                If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                    sBoodschapBalanceGewijzigd = "U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine &
                                                 "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven." & Environment.NewLine & Environment.NewLine &
                                                 "Wilt u de financiële gegevens opnieuw inlezen?"
                End If
            Else
                If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                    sBoodschapBalanceGewijzigd = "U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine &
                                                 "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. Daarnaast worden bijbehorende velden in de toelichtingen overschreven." & Environment.NewLine & Environment.NewLine &
                                                 "Wilt u de financiële gegevens opnieuw inlezen?"
                End If
            End If

            If sBoodschapBalanceGewijzigd <> "" Then
                If PMmisc.Question(sBoodschapBalanceGewijzigd, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    ImportRecordEnOfTordeLix(True)
                End If
            End If
            Exit Sub

        End If

        'bevestiging dat klant gekozen is
        Dim iRelatieID As Integer = 0
        ' If reading the selected row fails for any reason, iRelatieID stays 0 and is handled as
        ' if no client were chosen.
        Try
            iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPopupNieuwKlant), "RelatieID")
        Catch ex As Exception
        End Try

        If iRelatieID = 0 Then
            Dim sBoodschapGeenKlantGekozen As String = "U heeft geen klant gekozen." & Environment.NewLine & Environment.NewLine &
                                                       "Kies eerst een klant en probeert u het daarna opnieuw."
            ' Uses the same StaysOpen pattern as the period check, then reopens the client
            ' dropdown so the user can pick a client at once.
            PopupNieuw.StaysOpen = True

            PMmisc.msgBoxInfo(sBoodschapGeenKlantGekozen, MessageBoxButton.OK, Me)

            cmbPopupNieuwKlant.Focus()
            cmbPopupNieuwKlant.IsDropDownOpen = True
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        ' The wait cursor is cleared at the end of this method. Exceptions from the insert are
        ' swallowed, so a failed insert still reaches that reset.
        Mouse.OverrideCursor = System.Windows.Input.Cursors.Wait

        'nieuwe invoer opslaan
        Dim iRapportageID As Long = 0
        Try
            ' The keys and values in the Hashtable are passed to InsertRecord as one new row.
            ' VorigePeriodeOpnemen is written as True here whatever bVorigePeriodeOpnemen holds.
            ' Gecontroleerd and Verzonden start as False.
            Dim ht As New Hashtable
            ht.Add("RelatieID", iRelatieID)
            ht.Add("Jaar", iRapportageJaar)
            ht.Add("BerichtSoort", sBerichtsoort)
            ht.Add("VorigePeriodeOpnemen", True)
            ht.Add("Gecontroleerd", False)
            ht.Add("Verzonden", False)
            ht.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie)

            ' iRapportageID stays 0 if InsertRecord throws. Errors that PMdb collects itself are
            ' shown through GetErrorMessages rather than raised.
            iRapportageID = PMdb.InsertRecord("tblXbrlRapportage", ht)
            If PMdb.ErrorCount > 0 Then PMdb.GetErrorMessages(True)
        Catch ex As Exception

        End Try

        'evt. bij 'inclusief verzonden' even die aanklikken
        If chkToonVerzonden.IsChecked = True Then chkToonAlle.IsChecked = True

        'lijst met klanten in combo opnieuw vullen
        VulKlantenLijst(False, False)

        ' After the list is refilled, the row whose RapportID equals the new id is selected and
        ' scrolled into view. If no row matches, the index lookup throws and the catch ignores it,
        ' leaving the list unselected.
        If lvwKlanten.Items.Count > 0 Then
            Try
                PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iRapportageID)
                lvwKlanten.ScrollIntoView(lvwKlanten.Items.Item(lvwKlanten.SelectedIndex))
            Catch ex As Exception

            End Try
        End If

        ' The popup closes but keeps its field values, so the user can still see which client and
        ' periods were used.
        PopupNieuw.IsOpen = False
        'popup leegmaken? Even niet doen ter bevestiging dat specifiek deze aangemaakt is
        Mouse.OverrideCursor = Nothing
    End Sub


    ''' <summary>
    ''' Clears the year and period combos before refilling the years for the new client. If
    ''' SelectedValue cannot be converted, the exception is swallowed and the combos stay empty.
    ''' </summary>
    Private Sub cmbPopupNieuwKlant_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Try
            LeegmakenTordeLixPerioden()

            Dim iRelatieID As Integer = cmbPopupNieuwKlant.SelectedValue
            VulComboosTordeLixJaren(iRelatieID)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The shared year handler is detached while the combos are cleared, so Items.Clear and the
    ''' Text resets do not start period lookups with no year selected. It is attached again to both
    ''' year combos at the end.
    ''' </summary>
    Private Sub LeegmakenTordeLixPerioden()

        RemoveHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        RemoveHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        cmbPopupNieuwKlantPeriodeHuidig.Items.Clear()
        cmbPopupNieuwKlantPeriodeVorig.Items.Clear()

        cmbPopupNieuwKlantJaarHuidig.Text = ""
        cmbPopupNieuwKlantJaarVorig.Text = ""
        cmbPopupNieuwKlantPeriodeHuidig.Text = ""
        cmbPopupNieuwKlantPeriodeVorig.Text = ""

        AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        AddHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
    End Sub

    ''' <summary>
    ''' Both year combos use this handler, and the sender's Name decides which period combo is
    ''' refilled. The client id comes from the client combo when it is enabled (a new report) and
    ''' from iActieveRelatieID otherwise. When no year item is selected, the period combo is simply
    ''' left empty after the clear.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim cmbJaar As ComboBox = CType(sender, ComboBox)
        Dim cmbPeriode As ComboBox = Nothing

        If cmbJaar.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbPeriode = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbPeriode = cmbPopupNieuwKlantPeriodeHuidig
        End If
        cmbPeriode.Items.Clear()

        Dim iRelatieID As Integer = 0
        If cmbPopupNieuwKlant.IsEnabled Then
            iRelatieID = CInt(cmbPopupNieuwKlant.SelectedValue)
        Else
            iRelatieID = iActieveRelatieID
        End If

        Dim iJaar As Integer = 0

        Dim cmbItem = CType(cmbJaar.SelectedItem, ComboBoxItem)
        If cmbItem IsNot Nothing Then


            ' Content is always a year string from VulComboosTordeLixJaren. A non-numeric value
            ' would throw here, because this handler has no catch.
            iJaar = CInt(cmbItem.Content.ToString)

            VulComboTordeLixPeriode(iRelatieID, iJaar, cmbPeriode)
        End If
    End Sub

    ''' <summary>
    ''' Adds only years next to iRapportageJaar and ignores all others. For example, with
    ''' iRapportageJaar 2023: a 2023 row goes into both lists and becomes the current text, a 2024
    ''' row goes only into the current list, and a 2022 row goes only into the previous list and
    ''' becomes its text.
    ''' </summary>
    Private Sub VulComboosTordeLixJaren(iRelatieID As Integer)

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()

        Dim strSQL As String = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)
        Dim dtTordeLixJaren As New DataTable
        PMdb.GetData(strSQL, dtTordeLixJaren)

        ' Select() without a filter returns every row, in the order the query produced them.
        Dim drMetTordeLixJaren As DataRow() = dtTordeLixJaren.Select()
        For Each dr As DataRow In drMetTordeLixJaren
            Dim sJaar As String = dr("Year").ToString

            If sJaar = iRapportageJaar.ToString Then
                Dim cmbItem1 As New ComboBoxItem
                Dim cmbItem2 As New ComboBoxItem
                cmbItem1.Content = sJaar
                cmbItem2.Content = sJaar
                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbItem1)
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbItem2)
                ' Each combo needs its own ComboBoxItem, because one item cannot sit in two
                ' ItemsControls. That is why the same year is wrapped twice.
                cmbPopupNieuwKlantJaarHuidig.Text = sJaar
            ElseIf sJaar = (iRapportageJaar + 1).ToString Then
                Dim cmbItem As New ComboBoxItem
                cmbItem.Content = sJaar
                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbItem)
            ElseIf sJaar = (iRapportageJaar - 1).ToString Then
                Dim cmbItem As New ComboBoxItem
                cmbItem.Content = sJaar
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbItem)
                cmbPopupNieuwKlantJaarVorig.Text = sJaar
            End If

        Next

    End Sub
    ''' <summary>
    ''' Lists every Period value from the query for this client and year. For a new report, the
    ''' combo text is then set to the highest Period in bb_balance for that year and CompanyID. This
    ''' applies to whichever combo is passed, current or previous. If that lookup throws, the text
    ''' is left as it was.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(iRelatieID As Integer, iJaar As Integer, cmb As ComboBox)
        cmb.Items.Clear()
        Dim strSQL As String = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)
        Dim dtTordeLixPeriodes As New DataTable
        PMdb.GetData(strSQL, dtTordeLixPeriodes)

        Dim drMetTordeLixPeriodes As DataRow() = dtTordeLixPeriodes.Select()
        For Each dr As DataRow In drMetTordeLixPeriodes
            Dim cmbItem As New ComboBoxItem
            cmbItem.Content = dr("Period").ToString
            cmb.Items.Add(cmbItem)
        Next

        'nieuw item: selecteer de hoogste periode van het huidige jaar
        If cmbPopupNieuwKlant.IsEnabled = True Then
            Try
                Dim iPeriode As Integer = PMdb.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)
                cmb.Text = iPeriode.ToString
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Stores the sender in currentTextBox before the check runs against the general data table and
    ''' grid.
    ''' </summary>
    Private Sub txtNamebusiness_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)
    End Sub

    Private Sub txtDocumentInformation_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), Nothing)
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when a legal form is already set. On Yes, the handler is detached
    ''' while the dropdown is reopened in code so the question is not asked again, then attached
    ''' again, including on failure. The flag records that the legal form changed.
    ''' </summary>
    Private Sub cmbLegalForm_DropDownOpened(sender As Object, e As EventArgs)
        If cmbLegalForm.Text <> "" Then
            If PMmisc.Question("Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine &
                 "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & Environment.NewLine & Environment.NewLine &
                 "Wilt u doorgaan?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                Try
                    RemoveHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                    cmbLegalForm.Focus()
                    cmbLegalForm.IsDropDownOpen = True
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                    bRechtsvormGewijzigdVorigePeriodeNogNiet = True
                Catch ex As Exception
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' A selected item sets sActieveRechtsvorm and updates field visibility. A cleared selection
    ''' only empties the string and leaves visibility as it was.
    ''' </summary>
    Private Sub cmbLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Try
            Dim item As ComboBoxItem = CType(cmbLegalForm.SelectedItem, ComboBoxItem)

            If item IsNot Nothing Then
                sActieveRechtsvorm = item.Content.ToString
                ZichtbaarheidRechtsvorm()
            Else
                sActieveRechtsvorm = ""
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the message type from the bank name. For example, "ING" gives "ING_kred". No
    ''' selection or an error gives an empty string.
    ''' </summary>
    Private Sub cmbBankName_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Try
            Dim item As ComboBoxItem = CType(cmbBankName.SelectedItem, ComboBoxItem)

            If item IsNot Nothing Then
                sBerichtsoortSBRManager = item.Content.ToString & "_kred"
            Else
                sBerichtsoortSBRManager = ""
            End If
        Catch ex As Exception
            sBerichtsoortSBRManager = ""

        End Try


    End Sub


    Private Sub chkAlgemeenStatutairAdres_Checked(sender As Object, e As RoutedEventArgs)

        ZichtbaarheidAlgemeen()

    End Sub

    ''' <summary>
    ''' Shows exactly one of three address field sets. A checked statutory address shows only the
    ''' _Stat fields and hides the foreign-address checkbox and its label. Otherwise that checkbox
    ''' decides between the Abroad and NL fields. Visibility.Hidden keeps each field's layout space,
    ''' so the sets overlap without moving the form.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeen()

        Dim vNL_Stat As Visibility = Visibility.Hidden
        Dim vBuitenland As Visibility = Visibility.Hidden
        Dim vNL As Visibility = Visibility.Hidden
        Dim vBuitenlandLabels As Visibility = Visibility.Hidden

        If chkAlgemeenStatutairAdres.IsChecked = True Then
            vBuitenland = Visibility.Hidden
            vNL = Visibility.Hidden
            vBuitenlandLabels = Visibility.Hidden
            vNL_Stat = Visibility.Visible
        Else
            vNL_Stat = Visibility.Hidden
            vBuitenlandLabels = Visibility.Visible
            If chkAlgemeenBuitenlandsAdres.IsChecked = True Then
                vBuitenland = Visibility.Visible
                vNL = Visibility.Hidden
            Else
                vBuitenland = Visibility.Hidden
                vNL = Visibility.Visible

            End If

        End If
        txtInfoAlgemeenBuitenlandsAdres.Visibility = vBuitenlandLabels
        chkAlgemeenBuitenlandsAdres.Visibility = vBuitenlandLabels

        txtDescriptionLocationNL_Stat.Visibility = vNL_Stat
        txtStreetNameNL_Stat.Visibility = vNL_Stat
        txtHouseNumberNL_Stat.Visibility = vNL_Stat
        txtHouseNumberAdditionNL_Stat.Visibility = vNL_Stat
        txtPostalCodeNL_Stat.Visibility = vNL_Stat
        txtPlaceOfResidenceNL_Stat.Visibility = vNL_Stat
        txtPOBoxNumberNL_Stat.Visibility = vNL_Stat
        txtNameRegionNL_Stat.Visibility = vNL_Stat
        txtCountryNameISO_NL_Stat.Visibility = vNL_Stat

        txtDescriptionLocationNL.Visibility = vNL
        txtStreetNameNL.Visibility = vNL
        txtHouseNumberNL.Visibility = vNL
        txtHouseNumberAdditionNL.Visibility = vNL
        txtPostalCodeNL.Visibility = vNL
        txtPlaceOfResidenceNL.Visibility = vNL
        txtPOBoxNumberNL.Visibility = vNL
        txtNameRegionNL.Visibility = vNL
        txtCountryNameISO_NL.Visibility = vNL

        txtDescriptionLocationAbroad.Visibility = vBuitenland
        txtStreetNameAbroad.Visibility = vBuitenland
        txtHouseNumberAbroad.Visibility = vBuitenland
        txtHouseNumberAdditionAbroad.Visibility = vBuitenland
        txtPostalCodeAbroad.Visibility = vBuitenland
        txtPlaceOfResidenceAbroad.Visibility = vBuitenland
        txtPOBoxNumberAbroad.Visibility = vBuitenland
        txtNameRegionAbroad.Visibility = vBuitenland
        txtCountryNameISO_Abroad.Visibility = vBuitenland

    End Sub

    ''' <summary>
    ''' Picks the target box with the same precedence as ZichtbaarheidAlgemeen: statutory first,
    ''' then foreign, then the Dutch address.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)
        Dim txtCountryNameISO As TextBox = Nothing
        If chkAlgemeenStatutairAdres.IsChecked = True Then
            txtCountryNameISO = txtCountryNameISO_NL_Stat
        ElseIf chkAlgemeenBuitenlandsAdres.IsChecked = True Then
            txtCountryNameISO = txtCountryNameISO_Abroad
        Else
            txtCountryNameISO = txtCountryNameISO_NL
        End If

        Dim sHuidigeNaam As String = txtCountryNameISO.Text
        Dim sAlpha3 As String = ""
        ' Looks up the English name to find the Alpha3 code the picker should preselect.
        ' Apostrophes are doubled because DataTable.Select parses the filter as an expression with
        ' quoted strings. An empty or unknown name passes an empty code.
        If sHuidigeNaam <> "" Then
            Dim rijen As DataRow() = PMfuncties.PMdtLandCodes.Select("NaamENG='" & sHuidigeNaam.Replace("'", "''") & "'")
            For Each rij As DataRow In rijen
                If rij("NaamENG").ToString = sHuidigeNaam Then
                    sAlpha3 = rij("Alpha3").ToString
                    Exit For
                End If
            Next
        End If

        ' Places the picker in screen coordinates, 20 pixels right of and 180 pixels above the
        ' mouse.
        Dim iMouse As Point = PointToScreen(Mouse.GetPosition(Me))

        Dim frmKies As New LandcodePicker(sAlpha3) With {.Left = iMouse.X + 20, .Top = iMouse.Y - 180}
        ' The RowFilter on DefaultView limits the picker's bound list to Type=1 rows. It stays set
        ' on the shared table after the picker closes.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        frmKies.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes

        ' The window is dimmed only while the modal picker is open and returns to full opacity
        ' when ShowDialog comes back.
        Me.Opacity = 0.8
        frmKies.ShowDialog()
        Me.Opacity = 1


        ' "Annuleren" means cancel and leaves the box unchanged. An empty code, or a code with no
        ' Type=1 row, empties the box. Otherwise the English name of the chosen code is written.
        sAlpha3 = frmKies.sLandcode
        sHuidigeNaam = ""
        If sAlpha3 <> "Annuleren" Then
            If sAlpha3 <> "" Then
                Dim rijen As DataRow() = PMfuncties.PMdtLandCodes.Select("Type=1")
                For Each rij As DataRow In rijen
                    If rij("Alpha3").ToString = sAlpha3 Then
                        sHuidigeNaam = rij("NaamENG").ToString
                        Exit For
                    End If
                Next
            End If
            txtCountryNameISO.Text = sHuidigeNaam
        End If

    End Sub

    ''' <summary>
    ''' Appends fixed items to the general combos. Each list is one semicolon-separated string split
    ''' into items, so a new choice is added by extending that string. Nothing is cleared first, so
    ''' calling this twice would list every item twice.
    ''' </summary>
    Private Sub VulComboosAlgemeen()

        'cmbBalanceSheetBeforeAfterAppropriationResults
        Dim cmbItem As New ComboBoxItem
        cmbItem.Content = "Voor"
        Dim cmbItem2 As New ComboBoxItem
        cmbItem2.Content = "Na"
        cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(cmbItem)
        cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(cmbItem2)

        Dim cmbItem3 As New ComboBoxItem
        cmbItem3.Content = "Vennootschappelijk"
        cmbFinancialStatementType.Items.Add(cmbItem3)

        'cmbLegalForm
        Dim sLijst As String = "Besloten vennootschap;Naamloze vennootschap;Eenmanszaak;Maatschap;Commanditaire vennootschap;Vennootschap onder firma"
        Dim sItems() As String = sLijst.Split(";"c)
        For iTeller As Integer = 0 To sItems.Length - 1
            Dim cmbItem10 As New ComboBoxItem
            cmbItem10.Content = sItems(iTeller).ToString
            cmbLegalForm.Items.Add(cmbItem10)
        Next


        'cmbBankName
        sLijst = "ABNAMRO;ING;Rabobank"
        Dim sBanken() As String = sLijst.Split(";"c)
        For iTeller As Integer = 0 To sBanken.Length - 1
            Dim cmbBank As New ComboBoxItem
            cmbBank.Content = sBanken(iTeller).ToString
            cmbBankName.Items.Add(cmbBank)
        Next

        'cmbAuditorsReportType
        sLijst = "Samenstelverklaring;Controleverklaring;Beoordelingsverklaring;Overigen"
        Dim sRapporten() As String = sLijst.Split(";"c)
        For iTeller As Integer = 0 To sRapporten.Length - 1
            Dim cmbRapport As New ComboBoxItem
            cmbRapport.Content = sRapporten(iTeller).ToString
            cmbAuditorsReportType.Items.Add(cmbRapport)
        Next


    End Sub

    ''' <summary>
    ''' Opens the management report popup at the mouse position. With StaysOpen False, clicking
    ''' outside it closes the popup.
    ''' </summary>
    Private Sub cmdAlgemeenJaarverslag_Click(sender As Object, e As RoutedEventArgs)
        PopupAlgemeenJaarverslag.Placement = Controls.Primitives.PlacementMode.MousePoint
        PopupAlgemeenJaarverslag.StaysOpen = False
        PopupAlgemeenJaarverslag.IsOpen = True

    End Sub

    ''' <summary>
    ''' Passes the popup instead of a grid to the check, because this text box sits inside
    ''' PopupAlgemeenJaarverslag.
    ''' </summary>
    Private Sub txtManagementReport_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenJaarverslag, Nothing)
    End Sub

    Private Sub txtManagementReport_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupAlgemeenJaarverslag)
    End Sub


    ''' <summary>
    ''' chkBalansVorige decides whether the edited value is checked against the previous-period
    ''' balance table or the current one. The grid is grdBalans in both cases.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        If chkBalansVorige.IsChecked = True Then
            CheckDataIndividueleTextBox(virtualPMdtBalansVorigePeriode, grdBalans, Nothing, Nothing)
        Else
            CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
        End If
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)
        ZetToolTipTextBoxHuidigeOfVorigePeriode(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' A double-click opens the zoom window for this box.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomTordeLixVenster(CType(sender, TextBox))
    End Sub

    ''' <summary>
    ''' Same as the balance handler, with chkWenvVorige choosing between the current and previous
    ''' profit-and-loss tables.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)
        If chkWenvVorige.IsChecked = True Then
            CheckDataIndividueleTextBox(virtualPMdtWenvVorigePeriode, grdWenv, Nothing, Nothing)
        Else
            CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Serves four buttons. The two "to passiva" buttons scroll to offset 1815 and focus the
    ''' matching back button. The two back buttons scroll to 0 and focus the forward button. Any
    ''' other sender scrolls to the top without moving focus.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)
        Dim but As Button = CType(sender, Button)
        Dim iscrollHoogte As Double = 0
        Dim iBalansHoog As Double = 1815

        If but.Name = cmdBalansTallanoNaarPassiva.Name Or but.Name = cmdBalansTerugNaarPassiva.Name Then
            iscrollHoogte = iBalansHoog
            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf but.Name = cmdBalansPassivaTerugNaarTallano.Name Or but.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If
        Try
            scrBalans.ScrollToVerticalOffset(iscrollHoogte)
        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace
