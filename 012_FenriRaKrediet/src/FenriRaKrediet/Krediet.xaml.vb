' Code-behind for a WPF window where the user edits financial statement data across general,
' balance sheet and profit-and-loss sections. Year and period combo boxes are filled from database
' queries, while the other combo boxes are filled from fixed semicolon-separated lists. The
' SelectionChanged handlers copy the chosen text into form-level strings (sActieveRechtsvorm,
' sActieveGrondslagType, sActieveJaarrekeningType, sBerichtsoortSBRManager) and then call the
' matching Zichtbaarheid method. Text box LostFocus handlers first store the sender in
' currentTextBox and then pass the owning data table and container to CheckDataIndividueleTextBox.
' Changes to legal form, basis type and statement type must be confirmed in DropDownOpened before
' the list is reopened for the user.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports BRANODEX.Services
Imports PMObjects = BRANODEX.Domain.Services.DTOs
Imports BRANODEX.Configuration.Settings
Imports PMObjectsService = BRANODEX.Services.ClientProxies.PMObjectsService

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits Window

#Region " TordeLix Related Code "
    ''' <summary>
    ''' Fills the current-year and previous-year combo boxes from the query rows, relative to
    ''' iRapportageJaar. With reporting year Y and rows Y-1, Y, Y+1, Y+2, the current combo gets Y
    ''' and Y+1 and shows Y. The previous combo gets Y and Y-1 and shows Y-1. The row Y+2 is
    ''' dropped.
    ''' </summary>
    Private Sub VulComboosTordeLixJaren(iRelatieID As Integer)
        'Vult het Jaar-combobox voor tordeLix
        'Dit combobox kan alleen vanuit BRANODEX ingevuld worden gezien het om 3 jaren achter elkaar gaat.
        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()

        Dim sSql As String = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)

        Dim dt As New DataTable
        _dataBase.GetData(sSql, dt)
        ' An empty filter returns every row in table order, so the items appear in the order the
        ' query returns them; no rows leaves both combos empty.
        Dim arrData As DataRow() = dt.Select("")

        If arrData.Length <> 0 Then
            For Each dr As DataRow In arrData
                Dim sJaar As String = dr.Item("Year").ToString

                ' The match is a string comparison, so the Year column text must equal the
                ' integer's ToString exactly, for example with no padding or decimals.
                If sJaar = iRapportageJaar.ToString Then
                    Dim cmiNieuw As New ComboBoxItem
                    Dim cmiNieuwVorig As New ComboBoxItem
                    cmiNieuw.Content = sJaar
                    cmiNieuwVorig.Content = sJaar
                    cmbPopupNieuwKlantJaarHuidig.Items.Add(cmiNieuw)
                    cmbPopupNieuwKlantJaarVorig.Items.Add(cmiNieuwVorig)
                    ' Only this branch and the Y-1 branch set the displayed text, so a year Y+1
                    ' row never becomes the default choice.
                    cmbPopupNieuwKlantJaarHuidig.Text = sJaar
                ElseIf sJaar = (iRapportageJaar + 1).ToString Then
                    Dim cmiNieuw As New ComboBoxItem
                    cmiNieuw.Content = sJaar
                    cmbPopupNieuwKlantJaarHuidig.Items.Add(cmiNieuw)
                ElseIf sJaar = (iRapportageJaar - 1).ToString Then
                    Dim cmiNieuwVorig As New ComboBoxItem
                    cmiNieuwVorig.Content = sJaar
                    cmbPopupNieuwKlantJaarVorig.Items.Add(cmiNieuwVorig)
                    cmbPopupNieuwKlantJaarVorig.Text = sJaar
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the items of the given combo with every Period value stored for the relation and
    ''' year. For a new entry it then presets the combo to the highest period found in bb_balance.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(iRelatieID As Integer, iJaar As Integer, cmb As ComboBox)
        'Vult het Periode-combobox voor tordeLix
        cmb.Items.Clear()

        Dim sSql As String = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)

        Dim dt As New DataTable
        _dataBase.GetData(sSql, dt)

        Dim arrData As DataRow() = dt.Select("")

        For Each dr As DataRow In arrData
            Dim cmi As New ComboBoxItem
            cmi.Content = dr.Item("Period").ToString

            cmb.Items.Add(cmi)
        Next

        ' IsChecked is a nullable Boolean; when it is Nothing the comparison yields Nothing, which
        ' If treats as false, so no period is preset.
        If chkPopupBestaand.IsChecked = False Then
            Try
                ' Any failure in the maximum lookup or in the CInt conversion is swallowed, and
                ' the combo then keeps its items without a preset value.
                Dim iMaxPeriod As Integer = CInt(_dataBase.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID))

                cmb.Text = iMaxPeriod.ToString
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Selects the first item whose content text equals sWaarde and stops there; when nothing
    ''' matches, the current selection is left as it is. Each item must be a ComboBoxItem, otherwise
    ''' the loop cast throws.
    ''' </summary>
    Private Sub ZetComboItem(cmb As ComboBox, sWaarde As String)
        For Each item As ComboBoxItem In cmb.Items
            If item.Content.ToString = sWaarde Then
                cmb.SelectedItem = item
                Exit Sub
            End If
        Next
    End Sub

#End Region

#Region " Algemeen "
    ''' <summary>
    ''' currentTextBox is assigned before the check because the sender is not passed on in any other
    ''' way; the general table and grid are given as the data source and container.
    ''' </summary>
    Private Sub txtNamebusiness_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)
    End Sub

    Private Sub txtDocumentInformation_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), Nothing)
    End Sub

    ''' <summary>
    ''' An empty Text means nothing has been chosen yet, so the list opens without a question.
    ''' Otherwise the warning is built up, with extra paragraphs when the current statement type or
    ''' basis type would be reset by a legal form other than the two company forms (see
    ''' cmbLegalForm_SelectionChanged).
    ''' </summary>
    Private Sub cmbLegalForm_DropDownOpened(sender As Object, e As EventArgs)
        If cmbLegalForm.Text = "" Then Return

        Dim str As String = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine

        If sActieveJaarrekeningType <> "Vennootschappelijk" Then
            str = str & "Daarnaast is het type jaarrekening '" & sActieveJaarrekeningType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine &
"Bij alle andere rechtsvormen wordt het type jaarrekening automatisch gewijzigd in 'Vennootschappelijk'." & Environment.NewLine & Environment.NewLine
        End If

        If sActieveGrondslagType <> "Fiscaal" Then
            str = str & "Daarnaast is het type grondslag '" & sActieveGrondslagType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine &
"Bij alle andere rechtsvormen wordt het type grondslag automatisch gewijzigd in 'Fiscaal'." & Environment.NewLine & Environment.NewLine
        End If

        str = str & "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." + Environment.NewLine + Environment.NewLine + "Wilt u doorgaan?"
        If PMmisc.Question(str, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
            Try
                'verwijder tijdelijk de event die onderdrukt dat de keuze bevestigd moet worden
                RemoveHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                cmbLegalForm.Focus()
                cmbLegalForm.IsDropDownOpen = True

                'voeg nu terug de eventhandler toe
                AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened

                'nodig om na wijziging vorige keuze opgeslagen te krijgen
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
            Catch ex As Exception
                'Onverwachte fout
                AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-then-reopen pattern as cmbLegalForm_DropDownOpened, with a fixed warning text.
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_DropDownOpened(sender As Object, e As EventArgs)
        If cmbAlgemeenGrondslagType.Text = "" Then Return

        Dim str As String = "Het wijzigen van het type grondslag heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type grondslag zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine &
        "Daarnaast kunnen de geïmporteerde financiële gegevens afwijken als u fiscale boekingen heeft gemaakt in TordeLix. Wijzig eventueel via 'Menu' de TordeLix gegevens en importeer opnieuw met de juiste grondslag (let op: ook vorige periode opnieuw inlezen)." & Environment.NewLine & Environment.NewLine &
        "Ook kunnen de geïmporteerde grondslagen afwijken als u in BRANODEX-Record commerciële EN fiscale grondslagen heeft vastgelegd. Importeer eventueel opnieuw de juiste grondslagen via het tabblad 'Grondslagen'." & Environment.NewLine & Environment.NewLine &
        "Wilt u doorgaan?"

        If PMmisc.Question(str, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
            Try
                'verwijder tijdelijk de event die onderdrukt dat de keuze bevestigd moet worden
                RemoveHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                cmbAlgemeenGrondslagType.Focus()
                cmbAlgemeenGrondslagType.IsDropDownOpen = True

                'voeg nu terug de eventhandler toe
                AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened

                'nodig om na wijziging vorige keuze opgeslagen te krijgen
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
            Catch ex As Exception
                'Onverwachte fout
                AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-then-reopen pattern, with a shorter warning because a change of statement type
    ''' triggers no further resets here.
    ''' </summary>
    Private Sub cmbFinancialStatementType_DropDownOpened(sender As Object, e As EventArgs)
        If cmbFinancialStatementType.Text = "" Then Return

        Dim str As String = "Het wijzigen van het type jaarrekening heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type jaarrekening zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine &
        "Wilt u doorgaan?"
        If PMmisc.Question(str, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
            Try
                'verwijder tijdelijk de event die onderdrukt dat de keuze bevestigd moet worden
                RemoveHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                cmbFinancialStatementType.Focus()
                cmbFinancialStatementType.IsDropDownOpen = True

                'voeg nu terug de eventhandler toe
                AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened

                'nodig om na wijziging vorige keuze opgeslagen te krijgen
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True

            Catch ex As Exception
                'Onverwachte fout
                AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Stores the chosen legal form and updates visibility. For any form other than the two company
    ''' forms, it forces the statement type to index 0 and the basis type to index 1. These indexes
    ''' depend on the item order in VulComboosAlgemeen, where "Vennootschappelijk" is first and
    ''' "Fiscaal" is second. Setting SelectedIndex in code raises those combos' own SelectionChanged
    ''' handlers, which update their strings.
    ''' </summary>
    Private Sub cmbLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim cmi As ComboBoxItem
            cmi = CType(cmbLegalForm.SelectedItem, ComboBoxItem)

            If cmi Is Nothing = False Then
                sActieveRechtsvorm = cmi.Content.ToString

                ZichtbaarheidRechtsvorm()

                ' Example: choosing "Eenmanszaak" while the statement type is "Geconsolideerd"
                ' resets it to index 0, and a basis type of "Commercieel" moves to index 1.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                    If sActieveJaarrekeningType <> "Vennootschappelijk" Then
                        cmbFinancialStatementType.SelectedIndex = 0 'Vennootschappelijk
                    End If

                    If sActieveGrondslagType <> "Fiscaal" Then
                        cmbAlgemeenGrondslagType.SelectedIndex = 1
                    End If
                End If
            Else
                ' A cleared selection leaves an empty string; any exception in this handler is
                ' swallowed, so the string keeps its previous value.
                sActieveRechtsvorm = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the chosen basis type into sActieveGrondslagType and refreshes the dependent fields;
    ''' without a selection the string becomes empty.
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim cmi As ComboBoxItem
            cmi = CType(cmbAlgemeenGrondslagType.SelectedItem, ComboBoxItem)

            If cmi Is Nothing = False Then
                sActieveGrondslagType = cmi.Content.ToString
                ZichtbaarheidGrondslagType()
            Else
                sActieveGrondslagType = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the chosen statement type into sActieveJaarrekeningType and refreshes the dependent
    ''' fields; without a selection the string becomes empty.
    ''' </summary>
    Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            Dim cmi As ComboBoxItem
            cmi = CType(cmbFinancialStatementType.SelectedItem, ComboBoxItem)

            If cmi Is Nothing = False Then
                sActieveJaarrekeningType = cmi.Content.ToString
                ZichtbaarheidJaarrekeningType()
            Else
                sActieveJaarrekeningType = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbBankName_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        'Bepaalt welke bank actief is
        Try
            Dim cmi As ComboBoxItem
            cmi = CType(cmbBankName.SelectedItem, ComboBoxItem)

            If Not cmi Is Nothing Then
                ' The message type is the bank name from the list with "_kred" appended, so a bank
                ' named N gives "N_kred".
                sBerichtsoortSBRManager = cmi.Content.ToString & "_kred"
            Else
                sBerichtsoortSBRManager = ""
            End If
        Catch ex As Exception
            ' On any error the message type is cleared rather than left at an older bank's value.
            sBerichtsoortSBRManager = ""
        End Try
    End Sub

    Private Sub chkAlgemeenStatutairAdres_Checked(sender As Object, e As RoutedEventArgs)
        ZichtbaarheidAlgemeenAdres()
    End Sub

    ''' <summary>
    ''' Works out three visibility groups. When the statutory box is checked, only the _Stat fields
    ''' show, and the foreign and PO-box checkboxes are hidden. Otherwise the foreign box decides
    ''' between the Abroad fields and the NL fields. Inside each group, a PO-box checkbox swaps the
    ''' PO box number for the street, house number and location fields. Hidden keeps the space in
    ''' the layout, unlike Collapsed.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()
        'Deze procedure laat velden zichtbaar en onzichtbaar worden
        'in functie van de waarde bij respectievelijk chkAlgemeenStatutairAdres, chkAlgemeenBuitenlandsAdres, chkAlgemeenVestigingsAdres en chkAlgemeenPostbusAdres

        'Initialisatie
        Dim visHuidigAdrestype As Visibility = Visibility.Hidden
        Dim visVorigAdrestype As Visibility = Visibility.Hidden
        Dim visVeldTonenNL As Visibility = Visibility.Hidden
        Dim visVeldTonenAbroad As Visibility = Visibility.Hidden

        'Bepaal visibility van de besturingselementen bij respectievelijk Algemeen, vorige periode en aanvraag
        If chkAlgemeenStatutairAdres.IsChecked.GetValueOrDefault Then
            visHuidigAdrestype = Visibility.Hidden
            visVorigAdrestype = Visibility.Hidden
            visVeldTonenNL = Visibility.Hidden
            visVeldTonenAbroad = Visibility.Visible
        Else
            visVeldTonenAbroad = Visibility.Hidden
            visVeldTonenNL = Visibility.Visible
            If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault Then
                visHuidigAdrestype = Visibility.Visible
                visVorigAdrestype = Visibility.Hidden
            Else
                visHuidigAdrestype = Visibility.Hidden
                visVorigAdrestype = Visibility.Visible
            End If
        End If
        chkAlgemeenBuitenlandsAdres.Visibility = visVeldTonenNL
        chkAlgemeenPostbusAdres.Visibility = visVeldTonenNL

        ' The statutory group uses its own PO-box checkbox, while the NL and Abroad groups below
        ' share chkAlgemeenPostbusAdres.
        chkAlgemeenPostbusAdres_Stat.Visibility = visVeldTonenAbroad
        If chkAlgemeenPostbusAdres_Stat.IsChecked.GetValueOrDefault Then
            txtPOBoxNumberNL_Stat.Visibility = visVeldTonenAbroad
            txtDescriptionLocationNL_Stat.Visibility = Visibility.Hidden
            txtStreetNameNL_Stat.Visibility = Visibility.Hidden
            txtHouseNumberNL_Stat.Visibility = Visibility.Hidden
            txtHouseNumberAdditionNL_Stat.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberNL_Stat.Visibility = Visibility.Hidden
            txtDescriptionLocationNL_Stat.Visibility = visVeldTonenAbroad
            txtStreetNameNL_Stat.Visibility = visVeldTonenAbroad
            txtHouseNumberNL_Stat.Visibility = visVeldTonenAbroad
            txtHouseNumberAdditionNL_Stat.Visibility = visVeldTonenAbroad
        End If
        txtPostalCodeNL_Stat.Visibility = visVeldTonenAbroad
        txtPlaceOfResidenceNL_Stat.Visibility = visVeldTonenAbroad
        txtNameRegionNL_Stat.Visibility = visVeldTonenAbroad
        txtCountryNameISO_NL_Stat.Visibility = visVeldTonenAbroad

        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault Then
            txtPOBoxNumberNL.Visibility = visVorigAdrestype
            txtDescriptionLocationNL.Visibility = Visibility.Hidden
            txtStreetNameNL.Visibility = Visibility.Hidden
            txtHouseNumberNL.Visibility = Visibility.Hidden
            txtHouseNumberAdditionNL.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberNL.Visibility = Visibility.Hidden
            txtDescriptionLocationNL.Visibility = visVorigAdrestype
            txtStreetNameNL.Visibility = visVorigAdrestype
            txtHouseNumberNL.Visibility = visVorigAdrestype
            txtHouseNumberAdditionNL.Visibility = visVorigAdrestype
        End If
        txtPostalCodeNL.Visibility = visVorigAdrestype
        txtPlaceOfResidenceNL.Visibility = visVorigAdrestype
        txtNameRegionNL.Visibility = visVorigAdrestype
        txtCountryNameISO_NL.Visibility = visVorigAdrestype

        If chkAlgemeenPostbusAdres.IsChecked.GetValueOrDefault Then
            txtPOBoxNumberAbroad.Visibility = visHuidigAdrestype
            txtDescriptionLocationAbroad.Visibility = Visibility.Hidden
            txtStreetNameAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAdditionAbroad.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberAbroad.Visibility = Visibility.Hidden
            txtDescriptionLocationAbroad.Visibility = visHuidigAdrestype
            txtStreetNameAbroad.Visibility = visHuidigAdrestype
            txtHouseNumberAbroad.Visibility = visHuidigAdrestype
            txtHouseNumberAdditionAbroad.Visibility = visHuidigAdrestype
        End If
        txtPostalCodeAbroad.Visibility = visHuidigAdrestype
        txtPlaceOfResidenceAbroad.Visibility = visHuidigAdrestype
        txtNameRegionAbroad.Visibility = visHuidigAdrestype
        txtCountryNameISO_Abroad.Visibility = visHuidigAdrestype

        'Infoteksten in functie van postbusadres bij statutair adres of vestigingsadres
        If chkAlgemeenStatutairAdres.IsChecked And chkAlgemeenPostbusAdres_Stat.IsChecked Or chkAlgemeenVestigingsAdres.IsChecked And chkAlgemeenPostbusAdres.IsChecked Then
            txtInfoAlgemeenPostbusAdres.Visibility = Visibility.Visible
            txtInfoAlgemeenGewoonAdres.Visibility = Visibility.Hidden
            txtInfoAlgemeenLocatieomschrijving.Visibility = Visibility.Hidden
        Else
            txtInfoAlgemeenPostbusAdres.Visibility = Visibility.Hidden
            txtInfoAlgemeenGewoonAdres.Visibility = Visibility.Visible
            txtInfoAlgemeenLocatieomschrijving.Visibility = Visibility.Visible
        End If

    End Sub

    ''' <summary>
    ''' Chooses the country text box with the same statutory and foreign rules as
    ''' ZichtbaarheidAlgemeenAdres. It looks up the current name's Alpha3 code to preselect it in
    ''' the picker and writes the picked country's name back.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)
        Dim landcodeChoice As TextBox = Nothing

        If chkAlgemeenStatutairAdres.IsChecked.GetValueOrDefault Then
            landcodeChoice = txtCountryNameISO_NL_Stat
        Else
            If chkAlgemeenBuitenlandsAdres.IsChecked.GetValueOrDefault Then
                landcodeChoice = txtCountryNameISO_Abroad
            Else
                landcodeChoice = txtCountryNameISO_NL
            End If
        End If

        Dim sHuidigeLandcodeNaam As String = landcodeChoice.Text
        Dim sHuidigeLandcodeAlpha3 As String = ""

        If sHuidigeLandcodeNaam <> "" Then
            ' Single quotes are doubled so that a name containing an apostrophe stays a valid
            ' DataTable filter literal.
            Dim drs As DataRow() = PMfuncties.PMdtLandCodes.Select("Naam='" & sHuidigeLandcodeNaam.Replace("'", "''") & "'")

            For Each dr As DataRow In drs
                ' The exact comparison is repeated because DataTable filtering is case-insensitive
                ' by default and could return a name that differs only in case.
                If dr.Item("Naam").ToString = sHuidigeLandcodeNaam Then
                    sHuidigeLandcodeAlpha3 = dr.Item("Alpha3").ToString

                    Exit For
                End If
            Next
        End If

        ' The picker is placed relative to the mouse, 20 pixels to the right and 180 pixels up,
        ' converted to screen coordinates.
        Dim point As Point = Me.PointToScreen(Mouse.GetPosition(CType(Me, IInputElement)))

        Dim frmLandcodes As New LandcodePicker(sHuidigeLandcodeAlpha3) With {
                .Left = point.X + 20,
                .Top = point.Y - 180
                }

        ' The row filter is set on the shared table's default view and stays in place after the
        ' dialog closes.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"

        frmLandcodes.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes

        Me.Opacity = 0.8

        frmLandcodes.ShowDialog()

        Me.Opacity = 1

        Dim sNieuweLandcodeAlpha3 As String = frmLandcodes.sLandcode
        Dim sNieuweLandcodeNaam As String = ""

        ' "Annuleren" means the dialog was cancelled and the text box is left unchanged. An empty
        ' code, or a code not found among the Type=1 rows, clears the text box.
        If sNieuweLandcodeAlpha3 <> "Annuleren" Then
            If sNieuweLandcodeAlpha3 <> "" Then
                Dim drs As DataRow() = PMfuncties.PMdtLandCodes.Select("Type=1") 'nieuwelandcode alpha3
                For Each dr As DataRow In drs
                    If dr.Item("Alpha3").ToString = sNieuweLandcodeAlpha3 Then
                        sNieuweLandcodeNaam = dr.Item("Naam").ToString

                        Exit For
                    End If
                Next
            End If

            landcodeChoice.Text = sNieuweLandcodeNaam
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while iActieveRapportage is 0; otherwise it copies the checkbox state into
    ''' bVorigePeriodeOpnemen.
    ''' </summary>
    Private Sub chkVorigePeriodeOpnemen_Click(sender As Object, e As RoutedEventArgs)
        'Deze procedure bepaalt of de vorige periode opgenomen moet worden.
        If iActieveRapportage = 0 Then Exit Sub

        bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked.Value

    End Sub

    ''' <summary>
    ''' Adds the fixed choices to the general combo boxes without clearing them first, so a second
    ''' call would duplicate every item. The item order is relied on by the SelectedIndex values in
    ''' cmbLegalForm_SelectionChanged.
    ''' </summary>
    Private Sub VulComboosAlgemeen()
        'vult algemene combobox elementen

        'combobox cmbBalanceSheetBeforeAfterAppropriationResults
        Dim asBeforeAfter As String() = "Voor;Na".Split(";"c)
        ' The counter runs in step with the For Each, so each item takes the list entry at the
        ' same position.
        Dim iBA As Integer = 0
        For Each sVoorwaarde In asBeforeAfter
            Dim cmi As New ComboBoxItem
            cmi.Content = asBeforeAfter(iBA).ToString
            cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(cmi)
            iBA += 1
        Next

        'combobox cmbFinancialStatementType
        Dim asFinancialStatementTypes As String() = "Vennootschappelijk;Geconsolideerd;Partieel geconsolideerd".Split(";"c)
        Dim iFST As Integer = 0
        For Each sVoorwaarde In asFinancialStatementTypes
            Dim cmi As New ComboBoxItem
            cmi.Content = asFinancialStatementTypes(iFST).ToString
            cmbFinancialStatementType.Items.Add(cmi)
            iFST += 1
        Next

        'combobox cmbGrondslagType
        Dim asGrondslagTypes As String() = "Commercieel;Fiscaal".Split(";"c)
        Dim iGT As Integer = 0
        For Each sVoorwaarde In asGrondslagTypes
            ' Two separate items are created per basis type because a WPF ComboBoxItem can belong
            ' to only one combo box at a time.
            Dim cmiAlgemeenBL_Nieuw As New ComboBoxItem
            Dim cmiPopupNieuwKlant_Nieuw As New ComboBoxItem
            cmiAlgemeenBL_Nieuw.Content = asGrondslagTypes(iGT).ToString
            cmiPopupNieuwKlant_Nieuw.Content = asGrondslagTypes(iGT).ToString
            cmbAlgemeenGrondslagType.Items.Add(cmiAlgemeenBL_Nieuw)
            cmbPopupNieuwKlantGrondslagType.Items.Add(cmiPopupNieuwKlant_Nieuw)
            iGT += 1
        Next

        'combobox cmbLegalForm
        Dim asLegalForms As String() = "Besloten vennootschap;Naamloze vennootschap;Eenmanszaak;Maatschap;Commanditaire vennootschap;Vennootschap onder firma".Split(";"c)
        Dim iLF As Integer = 0
        For Each sVoorwaarde In asLegalForms
            Dim cmi As New ComboBoxItem
            cmi.Content = asLegalForms(iLF).ToString
            cmbLegalForm.Items.Add(cmi)
            iLF += 1
        Next

        'combobox cmbBankName
        Dim asBankName As String() = "ABNAMRO;ING;Rabobank".Split(";"c)
        Dim iBN As Integer = 0
        For Each sVoorwaarde In asBankName
            Dim cmi As New ComboBoxItem
            cmi.Content = asBankName(iBN).ToString
            cmbBankName.Items.Add(cmi)
            iBN += 1
        Next
    End Sub

    'Vorige periode - veldvoorzijde
    Private Sub cmdAlgemeenVorigePeriode_Click(sender As Object, e As RoutedEventArgs)
        'Deze procedure toont de popup PopupVorigePeriode
        PopupVorigePeriode.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        ' With StaysOpen False the popup closes on a click outside it, and MousePoint opens it at
        ' the cursor.
        PopupVorigePeriode.StaysOpen = False
        PopupVorigePeriode.IsOpen = True
    End Sub

    ''' <summary>
    ''' Fields in the previous-period popup are checked against the credit table, with the popup as
    ''' container instead of a grid.
    ''' </summary>
    Private Sub txtAverageNumberEmployeesVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtKrediet, Nothing, PopupVorigePeriode, Nothing)
    End Sub

    'Vorige periode - popupvenster
    Private Sub cmdAlgemeenRapportageperiodeAfwijkend_Click(sender As Object, e As RoutedEventArgs)
        'Deze procedure toont de popup PopupAlgemeenRapportageperiodeAfwijkend

        PopupAlgemeenRapportageperiodeAfwijkend.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True

    End Sub

    ''' <summary>
    ''' The reason for a deviating period is checked against the general table, with its popup as
    ''' container.
    ''' </summary>
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)
    End Sub

    ''' <summary>
    ''' The zoom window receives the popup so that the text box can be edited there as well.
    ''' </summary>
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomVenster(CType(sender, TextBox), PopupAlgemeenRapportageperiodeAfwijkend)
    End Sub
#End Region

#Region " Balans "
    ''' <summary>
    ''' Balance sheet fields are checked against the balance table, with grdBalans as container.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Sets the tooltip depending on whether the box holds a current-period or a previous-period
    ''' value.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)
        ZetToolTipTextBoxHuidigeOfVorigePeriode(CType(sender, TextBox))
    End Sub

    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ToonZoomTordeLixVenster(CType(sender, TextBox))
    End Sub
#End Region

#Region " Winst en Verlies "
    ''' <summary>
    ''' Profit-and-loss fields are checked against their own table, with grdWenv as container.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = CType(sender, TextBox)

        CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)
    End Sub
#End Region

    ''' <summary>
    ''' Jumps within the balance sheet scroll viewer. The two buttons that lead to the liabilities
    ''' section scroll to offset 1815, and every other sender scrolls to 0. Focus moves to the
    ''' button for the way back, so the return jump is one key press away.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(sender As Object, e As RoutedEventArgs)
        'Deze procedure verbindt de 3 boutons om van tallano naar passiva te gaan en vice versa.
        Dim btn As Button = CType(sender, Button)
        Dim dScrollNaar As Double = 0
        Dim dScrollNaarPassiva As Double = 1815

        ' The passiva buttons scroll to the passiva offset, the tallano buttons scroll to the top.
        ' Any other sender also scrolls to the top. Focus moves to the button for the way back.
        If btn.Name = cmdBalansTallanoNaarPassiva.Name Or btn.Name = cmdBalansTerugNaarPassiva.Name Then
            dScrollNaar = dScrollNaarPassiva

            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf btn.Name = cmdBalansPassivaTerugNaarTallano.Name Or btn.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If

        Try
            ' A failing scroll is swallowed; the focus change above has already taken place by
            ' then.
            scrBalans.ScrollToVerticalOffset(dScrollNaar)
        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace
