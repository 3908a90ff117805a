' Handles the General tab of the credit report window, plus a few field events of the Balance and
' Profit & Loss tabs. Fixed choice lists are filled in code. The year and period combos of the
' new-client popup are filled from database queries, and choosing a year loads its periods.
' Changes to legal form, basis type and statement type are confirmed by a prompt and stored in
' shared fields (sActieveRechtsvorm, sActieveGrondslagType, sActieveJaarrekeningType), which the
' legal form handler then keeps consistent with each other. Text boxes hand their edits to the
' shared CheckDataIndividueleTextBox routine together with the data table and grid or popup they
' belong to.
Imports BRANODEX
Imports FenriRaKrediet.PMEnums
Imports FenriRaKrediet.Domain
Imports System.Windows
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window


#Region "   Subs/Functies specifiek voor een tabblad"

#Region "       Algemeen"
    ''' <summary>
    ''' One handler serves both year combos and tells them apart by control name. The Vorig year
    ''' combo feeds the Vorig period combo, and any other sender feeds the Huidig one.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        'Algemeen: funcie die gekoppeld is aan een afhankelijke combobox, ong hetzelfde als listbox
        Dim std As System.Windows.Controls.ComboBox = sender
        ' Stays Nothing only until the name test below; both branches assign a period combo.
        Dim cmbZetFuncOnderAanroep As System.Windows.Controls.ComboBox = Nothing
        ' The relation id comes from the shared window field, not from the sender, so the periods
        ' always belong to the client currently loaded in the window.
        Dim piRelatieID As Integer = pub_iRelatieID

        If std.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbZetFuncOnderAanroep = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbZetFuncOnderAanroep = cmbPopupNieuwKlantPeriodeHuidig
        End If

        ' Cleared before the selection is checked, so a deselected year leaves an empty period
        ' list rather than the periods of the year chosen earlier.
        cmbZetFuncOnderAanroep.Items.Clear()

        Dim piJaar As Integer = 0
        Dim itm As System.Windows.Controls.ComboBoxItem = std.SelectedItem

        ' SelectedItem is Nothing when the year combo has just been cleared, and then no period
        ' query runs.
        If Not itm Is Nothing Then
            ' The item text is a year string such as "2020" and is converted implicitly to an
            ' Integer for the period query.
            piJaar = (itm.Content.ToString)
            VulComboTordeLixPeriode(piRelatieID, piJaar, cmbZetFuncOnderAanroep)
        End If

    End Sub
    ''' <summary>
    ''' Fills the current and previous year combos from the years the database returns for the
    ''' relation. Taking the report year as Y, Y goes into both combos and is preselected as
    ''' current, Y+1 goes only into the current combo, and Y-1 goes only into the previous combo and
    ''' is preselected there. Any other year is left out.
    ''' </summary>
    Private Sub VulComboosTordeLixJaren(ByVal iRelatieID As Integer)

        'Algemeen: de combobox of listbox definieren en vervolgens de form en de functie(s) aanroepen

            cmbPopupNieuwKlantJaarHuidig.Items.Clear()
            ' Both lists are emptied first because this method only adds items; without the clear,
            ' a second call would duplicate every year.
            cmbPopupNieuwKlantJaarVorig.Items.Clear()

        ' The SQL text is built by PMfuncties; the only column read below is "Year".
        Dim sSql As String = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)
        Dim pmData As New DataTable

        _pmDatabase.GetData(sSql, pmData)

        ' An empty filter string returns every row of the table, in table order.
        Dim dr() As DataRow = pmData.Select("")

        For Each r As DataRow In dr
            ' Years are compared as strings against the report year converted to text, so a value
            ' stored with padding or decimals would match none of the three cases.
            Dim str As String = r.Item("Year").ToString

            'Als het jaartal van de actieve rapportage, maar niet als vergelijkend jaartal , dan standaard selecteren
            If str = iRapportageJaar.ToString Then
                    'De huidige Bb periode
                    Dim itm As New System.Windows.Controls.ComboBoxItem
                    ' A WPF element can have only one parent, so the same year needs a separate
                    ' ComboBoxItem for each combo.
                    Dim itm2 As New System.Windows.Controls.ComboBoxItem
                    itm.Content = str
                    itm2.Content = str
                    cmbPopupNieuwKlantJaarHuidig.Items.Add(itm)
                    cmbPopupNieuwKlantJaarVorig.Items.Add(itm2)
                    ' Setting Text selects the item with that content, which can raise
                    ' SelectionChanged and fill the matching period combo.
                    cmbPopupNieuwKlantJaarHuidig.Text = str
            ElseIf str = (iRapportageJaar + 1).ToString Then
                    'Het volgende jaar is een aanvaardbare combinatie voor de huidige jaarrekening
                    Dim itm As New System.Windows.Controls.ComboBoxItem
                    ' The following year is offered only as a current year and is not preselected.
                    itm.Content = str
                    cmbPopupNieuwKlantJaarHuidig.Items.Add(itm)
            ElseIf str = (iRapportageJaar - 1).ToString Then
                    'Het vorige jaar is een aanvaardbare combinatie voor de vorige jaarrekeningen

                    Dim itm As New System.Windows.Controls.ComboBoxItem
                    itm.Content = str
                    cmbPopupNieuwKlantJaarVorig.Items.Add(itm)
                    ' The previous year is preselected only in the previous-year combo.
                    cmbPopupNieuwKlantJaarVorig.Text = str
            End If
        Next

    End Sub
    ''' <summary>
    ''' Fills the given combo with the periods found for one relation and year. For a new client, it
    ''' then preselects the highest period stored in bb_balance for that year.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(ByVal iRelatieID As Integer, ByVal iJaar As Integer, ByVal cmb As System.Windows.Controls.ComboBox)

        'Algemeen: de combobox of listbox definieren en vervolgens de form en de functie(s) aanroepen

        cmb.Items.Clear()

        ' The resulting rows are read through their "Period" column only.
        Dim sSql As String = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)
        Dim pmData As New DataTable

        _pmDatabase.GetData(sSql, pmData)

        ' Each row becomes one item, in the order the query returns them.
        Dim dr() As DataRow = pmData.Select("")

        For Each r As DataRow In dr
            Dim itm As New System.Windows.Controls.ComboBoxItem
            itm.Content = r.Item("Period").ToString
            cmb.Items.Add(itm)
        Next
        ' Only an explicit False counts here; when the existing-client box is checked or
        ' undetermined, the combo is left without a preselection.
        If chkPopupBestaand.IsChecked = False Then
            Try
                ' The filter text is built by concatenation; both values are integers, so no
                ' quoting is needed.
                Dim iMax As Integer = _pmDatabase.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)
                ' If GetMax throws, for example because there are no balance rows for that year,
                ' the catch below leaves Text unchanged.
                cmb.Text = iMax.ToString()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Selects the first item whose content text equals sWaarde exactly. When nothing matches, the
    ''' current selection stays as it is. Every item in the combo must be a ComboBoxItem, because
    ''' the loop variable is typed that way.
    ''' </summary>
    Private Sub ZetComboItem(ByVal cmb As System.Windows.Controls.ComboBox, ByVal sWaarde As String)

        'Algemeen: de waarde in de object laten zien.

        Dim foundItem As System.Windows.Controls.ComboBoxItem
        For Each foundItem In cmb.Items
            ' The comparison is ordinal and case-sensitive, so "voor" would not select "Voor".
            If foundItem.Content.ToString() = sWaarde Then
                cmb.SelectedItem = foundItem
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Validates the business name and writes it into the General data table and grid.
    ''' </summary>
    Private Sub txtNameBusiness_LostFocus(sender As Object, e As RoutedEventArgs)

        ' The check call receives no reference to the box itself, so the box is recorded in the
        ' shared currentTextBox first.
        currentTextBox = sender

        'Controleeren op juistheid en verwerken in grid
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)


    End Sub
    ''' <summary>
    ''' Opens the shared zoom window for long text. Nothing is passed as the popup argument because
    ''' the box sits directly on the tab.
    ''' </summary>
    Private Sub txtDocumentInformation_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        'grote tekst
        ToonZoomVenster(sender, Nothing)

    End Sub
    ''' <summary>
    ''' The prompt runs when the list opens, before a new value can be picked. An empty combo,
    ''' meaning a first choice, skips the prompt.
    ''' </summary>
    Private Sub cmbLegalForm_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Rechtsvorm.
        'Bij wijzing rechtsvorm moet sommige velden leegmaken.

        If cmbLegalForm.Text <> "" Then
            Dim sMsg As String = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. " & _
                                 "Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & _
                                 System.Environment.NewLine & System.Environment.NewLine

            ' This paragraph is added only when the statement type is not "Vennootschappelijk",
            ' matching the forced reset in cmbLegalForm_SelectionChanged.
            If sActieveJaarrekeningType <> "Vennootschappelijk" Then
                sMsg &= "Daarnaast is het type jaarrekening '" & sActieveJaarrekeningType & "' alleen beschikbaar voor " & _
                        "de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & System.Environment.NewLine & _
                        "Bij alle andere rechtsvormen wordt het type jaarrekening automatisch gewijzigd in 'Vennootschappelijk'." & _
                        System.Environment.NewLine & System.Environment.NewLine
            End If

            ' This paragraph is added only when the basis type is not "Fiscaal", matching the
            ' second forced reset in cmbLegalForm_SelectionChanged.
            If sActieveGrondslagType <> "Fiscaal" Then
                sMsg &= "Daarnaast is het type grondslag '" & sActieveGrondslagType & "' alleen beschikbaar voor " & _
                        "de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & System.Environment.NewLine & _
                        "Bij alle andere rechtsvormen wordt het type grondslag automatisch gewijzigd in 'Fiscaal'." & _
                        System.Environment.NewLine & System.Environment.NewLine
            End If

            sMsg &= "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & _
                    System.Environment.NewLine & System.Environment.NewLine & "Wilt u doorgaan?"

            ' If the answer is No, the dropdown is not reopened here and no flag is set.
            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                Try
                    ' Setting IsDropDownOpen below raises DropDownOpened again, so the handler is
                    ' detached first to avoid a second prompt and an endless loop.
                    RemoveHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                    cmbLegalForm.Focus()
                    ' The dialog has taken focus away, so the list is opened again from code after
                    ' focus is returned to the combo.
                    cmbLegalForm.IsDropDownOpen = True
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                    ' Marks that the general choices changed while the previous period has not yet
                    ' been adjusted; the flag is set only after a confirmed change.
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                Catch ex As Exception
                    ' Reattaches the handler if reopening failed, so the combo keeps its prompt
                    ' for the next time the list opens.
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the same confirm, detach, reopen and reattach sequence as the legal form prompt, with a
    ''' text about re-importing data under the right basis.
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Type grondslag.
        'Bij wijzing type grondslag moet sommige velden leegmaken.

        If cmbAlgemeenGrondslagType.Text <> "" Then
            ' The message is fixed and does not depend on the current values.
            Dim sMsg As String = "Het wijzigen van het type grondslag heeft gevolgen voor de inhoud van sommige velden. " & _
                                 "Velden die niet relevant zijn voor het te kiezen type grondslag " & _
                                 "zullen automatisch worden leeggemaakt." & System.Environment.NewLine & System.Environment.NewLine & _
                                 "Daarnaast kunnen de geïmporteerde financiële gegevens afwijken als u fiscale boekingen heeft " & _
                                 "gemaakt in TordeLix. Wijzig eventueel via 'Menu' de TordeLix gegevens en importeer opnieuw met " & _
                                 "de juiste grondslag (let op: ook vorige periode opnieuw inlezen)." & System.Environment.NewLine & System.Environment.NewLine & _
                                 "Ook kunnen de geïmporteerde grondslagen afwijken als u in BRANODEX-Record commerciële EN fiscale grondslagen " & _
                                 "heeft vastgelegd. Importeer eventueel opnieuw de juiste grondslagen via het tabblad 'Grondslagen'." & _
                                 System.Environment.NewLine & System.Environment.NewLine & "Wilt u doorgaan?"

            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                Try
                    ' Detached so that opening the list from code does not show this prompt again.
                    RemoveHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                    cmbAlgemeenGrondslagType.Focus()
                    cmbAlgemeenGrondslagType.IsDropDownOpen = True
                    AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                    ' Set only after a Yes answer and a successful reopen.
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                Catch ex As Exception
                    ' Reattaches the handler if reopening failed.
                    AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the same prompt sequence for the financial statement type.
    ''' </summary>
    Private Sub cmbFinancialStatementType_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Type jaarrekening.
        'Bij wijzing type jaarrekening moet sommige velden leegmaken.

        If cmbFinancialStatementType.Text <> "" Then
            ' No extra paragraphs are added; this prompt does not depend on the legal form or
            ' basis type.
            Dim sMsg As String = "Het wijzigen van het type jaarrekening heeft gevolgen voor de inhoud van sommige velden. " & _
                                 "Velden die niet relevant zijn voor het te kiezen type jaarrekening " & _
                                 "zullen automatisch worden leeggemaakt." & System.Environment.NewLine & System.Environment.NewLine & _
                                 "Wilt u doorgaan?"

            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                Try
                    ' Detached so that opening the list from code does not show this prompt again.
                    RemoveHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                    cmbFinancialStatementType.Focus()
                    cmbFinancialStatementType.IsDropDownOpen = True
                    AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                    ' Set only after a Yes answer and a successful reopen.
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                Catch ex As Exception
                    AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Stores the chosen legal form and updates the Balance tab visibility. For any form other than
    ''' BV or NV, it forces the statement type to index 0 and the basis type to index 1.
    ''' </summary>
    Private Sub cmbLegalForm_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            Dim cbi As System.Windows.Controls.ComboBoxItem = cmbLegalForm.SelectedItem

            ' SelectedItem is Nothing when the selection is cleared; the shared field is then
            ' emptied instead.
            If Not cbi Is Nothing Then
                ' ZichtbaarheidRechtsvorm is called after this assignment, so the new form is
                ' already in place when visibility is updated.
                sActieveRechtsvorm = cbi.Content.ToString

                'Tabblad Balans: Zichtbaarheid bepalen van reserves in Balans
                ZichtbaarheidRechtsvorm()

                ' Example: for "Maatschap" with statement type "Geconsolideerd", the statement
                ' type is reset to "Vennootschappelijk".
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then

                    ' Index 0 is "Vennootschappelijk" only because of the order used in
                    ' VulComboosAlgemeen; reordering that array changes what is forced here.
                    If sActieveJaarrekeningType <> "Vennootschappelijk" Then
                        'Type jaarrekening mag enkel vennootschappelijk zijn bij andere rechtsvormen dan BV/NV.
                        cmbFinancialStatementType.SelectedIndex = 0
                    End If

                    ' Index 1 is "Fiscaal" under the same ordering rule. Changing SelectedIndex
                    ' raises the type handlers, which update their own shared fields.
                    If sActieveGrondslagType <> "Fiscaal" Then
                        'Grondslagtype mag enkel fiscaal zijn bij andere rechtsvormen dan BV/NV.
                        cmbAlgemeenGrondslagType.SelectedIndex = 1
                    End If
                End If
            Else
                ' An empty string marks that no legal form is chosen, and no forced resets take
                ' place.
                sActieveRechtsvorm = ""
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Stores the basis type and updates which Balance items are shown. Errors are swallowed, so
    ''' the shared field can keep its old value if reading fails.
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            Dim cbi As System.Windows.Controls.ComboBoxItem = cmbAlgemeenGrondslagType.SelectedItem

            If Not cbi Is Nothing Then
                ' Stored before ZichtbaarheidGrondslagType so that routine sees the new type.
                sActieveGrondslagType = cbi.Content.ToString

                'Tabblad Balans: Zichtbaarheid bepalen van rubrieken in Balans bij gebruik van Fiscale grondslag
                ZichtbaarheidGrondslagType()
            Else
                ' An empty string marks that no basis type is chosen.
                sActieveGrondslagType = ""
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Stores the statement type and updates General tab visibility; errors are swallowed the same
    ''' way.
    ''' </summary>
    Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            Dim cbi As System.Windows.Controls.ComboBoxItem = cmbFinancialStatementType.SelectedItem

            If Not cbi Is Nothing Then
                ' Stored before ZichtbaarheidJaarrekeningType so that routine sees the new type.
                sActieveJaarrekeningType = cbi.Content.ToString

                'Tabblad Algemeen: enkel bij geconsolideerde jaarrekeningen is het mogelijk de aantal FTE's op te geven
                ZichtbaarheidJaarrekeningType()

            Else
                sActieveJaarrekeningType = ""
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Derives the SBR message type from the bank name; for example, "ING" gives "ING_kred".
    ''' </summary>
    Private Sub cmbBankName_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        'SBR-BerichtSoort opmaken
        Try
            Dim cbi As System.Windows.Controls.ComboBoxItem = cmbBankName.SelectedItem
            If Not cbi Is Nothing Then
                ' The bank name is used exactly as shown in the list, so renaming a list entry
                ' changes the message type.
                sBerichtsoortSBRManager = cbi.Content.ToString & "_kred"
            Else
                sBerichtsoortSBRManager = ""
            End If
        Catch ex As Exception
            ' Any failure leaves an empty message type rather than the value of the previous bank.
            sBerichtsoortSBRManager = ""
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Only recomputes the address visibility; the same routine covers both the checked and the
    ''' unchecked state.
    ''' </summary>
    Private Sub chkAlgemeenPostbusAdres_Checked(sender As Object, e As RoutedEventArgs)

        ZichtbaarheidAlgemeenAdres()

    End Sub
    ''' <summary>
    ''' Shows one address block, Dutch or foreign, and within it either the PO box field or the
    ''' street fields. Example: with a foreign address and a PO box checked, only the foreign PO
    ''' box, postal code, place, region and country are visible, and the PO box hint is shown.
    ''' </summary>
    Private Sub ZichtbaarheidAlgemeenAdres()

        ' zBuitenland and zPostbus are always opposite: exactly one of the two blocks is visible.
        Dim zBuitenland As Visibility = Visibility.Hidden
        Dim zPostbus As Visibility = Visibility.Hidden

        ' Here zPostbus means the visibility of the Dutch block, not of the PO box field.
        If chkAlgemeenBuitenlandsAdres.IsChecked = True Then
            zBuitenland = Visibility.Visible
            zPostbus = Visibility.Hidden
        Else
            zBuitenland = Visibility.Hidden
            zPostbus = Visibility.Visible
        End If

        ' In PO box mode the street fields are hidden whatever block is active; otherwise the PO
        ' box field is hidden.
        If chkAlgemeenPostbusAdres.IsChecked = True Then
            txtPOBoxNumberNL.Visibility = zPostbus
            txtDescriptionLocationNL.Visibility = Visibility.Hidden
            txtStreetNameNL.Visibility = Visibility.Hidden
            txtHouseNumberNL.Visibility = Visibility.Hidden
            txtHouseNumberAdditionNL.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberNL.Visibility = Visibility.Hidden
            txtDescriptionLocationNL.Visibility = zPostbus
            txtStreetNameNL.Visibility = zPostbus
            txtHouseNumberNL.Visibility = zPostbus
            txtHouseNumberAdditionNL.Visibility = zPostbus
        End If
        ' Postal code, place, region and country follow the block alone, because they apply to
        ' both PO box and street addresses.
        txtPostalCodeNL.Visibility = zPostbus
        txtPlaceOfResidenceNL.Visibility = zPostbus
        txtNameRegionNL.Visibility = zPostbus
        txtCountryName_NL.Visibility = zPostbus

        ' The same rule is applied to the foreign block.
        If chkAlgemeenPostbusAdres.IsChecked = True Then
            txtPOBoxNumberAbroad.Visibility = zBuitenland
            txtDescriptionLocationAbroad.Visibility = Visibility.Hidden
            txtStreetNameAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAbroad.Visibility = Visibility.Hidden
            txtHouseNumberAdditionAbroad.Visibility = Visibility.Hidden
        Else
            txtPOBoxNumberAbroad.Visibility = Visibility.Hidden
            txtDescriptionLocationAbroad.Visibility = zBuitenland
            txtStreetNameAbroad.Visibility = zBuitenland
            txtHouseNumberAbroad.Visibility = zBuitenland
            txtHouseNumberAdditionAbroad.Visibility = zBuitenland
        End If
        txtPostalCodeAbroad.Visibility = zBuitenland
        txtPlaceOfResidenceAbroad.Visibility = zBuitenland
        txtNameRegionAbroad.Visibility = zBuitenland
        txtCountryName_Abroad.Visibility = zBuitenland

        ' The hint texts depend only on PO box mode, not on whether the address is foreign.
        If chkAlgemeenPostbusAdres.IsChecked = True Then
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
    ''' Looks up the Alpha3 code for the current country name and opens LandcodePicker with it
    ''' preselected. It then writes the name of the chosen code back into the active country box.
    ''' </summary>
    Private Sub cmdAlgemeenLandcode_Click(sender As Object, e As RoutedEventArgs)

        'Uitzoeken naam land
        Dim txt As System.Windows.Controls.TextBox = Nothing

        ' The country box is taken from the active address block.
        If chkAlgemeenBuitenlandsAdres.IsChecked = True Then
            txt = txtCountryName_Abroad
        Else
            txt = txtCountryName_NL
        End If
        Dim sWaarde As String = txt.Text
        Dim sNewLandcode As String = ""

        ' With an empty name, no lookup runs and the picker opens with an empty code.
        If sWaarde <> "" Then
            'Opzoeken Landcodes
            Dim drNew() As DataRow = PMfuncties.PMdtLandCodes.Select("Naam='" & sWaarde.Replace("'", "''") & "'")
            For Each r As DataRow In drNew
                ' Select on a DataTable compares case-insensitively by default, so the exact match
                ' is checked again here; quotes in the name were doubled above for the filter
                ' syntax.
                If r.Item("Naam").ToString() = sWaarde Then
                    'Landcode gevonden
                    sNewLandcode = r.Item("Alpha3").ToString
                    Exit For
                End If
            Next
        End If

        'Popup tonen met landcodes
        Dim pPosition As System.Windows.Point = Me.PointToScreen(Mouse.GetPosition(Me))

        ' The picker is positioned 20 pixels right of and 180 pixels above the mouse point in
        ' screen coordinates.
        Dim dlg As New LandcodePicker(sNewLandcode)
        dlg.Left = pPosition.X + 20
        dlg.Top = pPosition.Y - 180

        ' The row filter is set on the shared table's DefaultView and stays in place after this
        ' dialog closes.
        PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
        dlg.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
        ' The window is dimmed while the modal picker is open and restored afterwards.
        Me.Opacity = 0.8
        dlg.ShowDialog()
        Me.Opacity = 1

        ' The picker returns either an Alpha3 code, an empty string, or "Annuleren" for cancel.
        sNewLandcode = dlg.sLandcode

        sWaarde = ""
        ' On cancel the text box is left untouched.
        If sNewLandcode <> "Annuleren" Then
            ' An empty code clears the country box, and so does a code not found among the Type=1
            ' rows.
            If sNewLandcode <> "" Then
                'Opzoeken naam land
                Dim drNew() As DataRow = PMfuncties.PMdtLandCodes.Select("Type=1")
                ' The lookup back to a name uses only Type=1 rows, the same set the picker shows.
                For Each r As DataRow In drNew
                    If r.Item("Alpha3").ToString() = sNewLandcode Then
                        sWaarde = r.Item("Naam").ToString
                        Exit For
                    End If
                Next
            End If
            'Zetten waarde
            txt.Text = sWaarde
        End If

    End Sub
    ''' <summary>
    ''' Copies the checkbox into bVorigePeriodeOpnemen only while a report is active
    ''' (iActieveRapportage not 0).
    ''' </summary>
    Private Sub chkVorigePeriodeOpnemen_Click(sender As Object, e As RoutedEventArgs)

        'Vorige periode opnemen in jaarrekenfing
        If iActieveRapportage <> 0 Then
            ' .Value needs IsChecked to hold True or False.
            bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked.Value
        End If

    End Sub
    ''' <summary>
    ''' Fills the fixed choice lists before the combos are bound to data. The order of each array is
    ''' relied on by cmbLegalForm_SelectionChanged, which picks values by index.
    ''' </summary>
    Private Sub VulComboosAlgemeen()

        'Algemeen: voor te formateren velden de ComboBoxItems vullen vooraleer via bind business aan grid te koppelen

        'Vul 'Vastgestelde winstbestemming na-voor'
        Dim ar() As String = {"Voor", "Na"}
        ' Items are only added, so calling this twice would duplicate every choice.
        For Each obj As String In ar
            Dim itm As New System.Windows.Controls.ComboBoxItem
            itm.Content = obj.ToString
            cmbBalanceSheetBeforeAfterAppropriationResults.Items.Add(itm)
        Next

        'Vul 'JaarrekeningType'
        Dim ar2() As String = {"Vennootschappelijk", "Geconsolideerd", "Partieel geconsolideerd"}
        For Each obj As String In ar2
            Dim itm As New System.Windows.Controls.ComboBoxItem
            itm.Content = obj.ToString
            cmbFinancialStatementType.Items.Add(itm)
        Next

        'Vul 'Grondslagtype'
        Dim ar3() As String = {"Commercieel", "Fiscaal"}
        ' The basis types also feed the new-client popup combo, with a separate item per combo
        ' because an element can have only one parent.
        For Each obj As String In ar3
            Dim itm As New System.Windows.Controls.ComboBoxItem
            Dim itm2 As New System.Windows.Controls.ComboBoxItem
            itm.Content = obj.ToString
            itm2.Content = obj.ToString
            cmbAlgemeenGrondslagType.Items.Add(itm)
            cmbPopupNieuwKlantGrondslagType.Items.Add(itm2)
        Next

        'Vul 'Rechtsvorm'
        Dim ar4() As String = {"Besloten vennootschap", "Naamloze vennootschap", "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"}
        ' The first two entries are the only forms for which the other statement and basis types
        ' stay allowed.
        For Each obj As String In ar4
            Dim itm As New System.Windows.Controls.ComboBoxItem
            itm.Content = obj.ToString
            cmbLegalForm.Items.Add(itm)
        Next

        'Vul 'Bank'
        'Vullen banknamen
        Dim ar5() As String = {"ABNAMRO", "ING", "Rabobank"}
        ' The bank texts become the first part of the SBR message type in
        ' cmbBankName_SelectionChanged.
        For Each obj As String In ar5
            Dim itm As New System.Windows.Controls.ComboBoxItem
            itm.Content = obj.ToString
            cmbBankName.Items.Add(itm)
        Next

    End Sub
    ''' <summary>
    ''' Opens the previous-period popup at the mouse point.
    ''' </summary>
    Private Sub cmdAlgemeenVorigePeriode_Click(sender As Object, e As RoutedEventArgs)

        'Algemeen
        PopupVorigePeriode.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        ' With StaysOpen False, a click outside the popup closes it.
        PopupVorigePeriode.StaysOpen = False
        PopupVorigePeriode.IsOpen = True

    End Sub
    ''' <summary>
    ''' Checks a previous-period field against the credit data table. The popup is passed instead of
    ''' a grid because the box sits in PopupVorigePeriode.
    ''' </summary>
    Private Sub txtAverageNumberEmployeesVorigePeriode_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = sender

        ' The box is recorded in currentTextBox on the line above, because this call receives no
        ' reference to it.
        CheckDataIndividueleTextBox(virtualPMdtKrediet, Nothing, PopupVorigePeriode, Nothing)

    End Sub
    ''' <summary>
    ''' Opens the popup for a deviating reporting period at the mouse point; it closes when the user
    ''' clicks outside it.
    ''' </summary>
    Private Sub cmdAlgemeenRapportageperiodeAfwijkend_Click(sender As Object, e As RoutedEventArgs)

        'Algemeen
        PopupAlgemeenRapportageperiodeAfwijkend.Placement = System.Windows.Controls.Primitives.PlacementMode.MousePoint
        PopupAlgemeenRapportageperiodeAfwijkend.StaysOpen = False
        PopupAlgemeenRapportageperiodeAfwijkend.IsOpen = True

    End Sub
    ''' <summary>
    ''' Stores the reason for a deviating period in the General table; the popup is passed because
    ''' the box lives there.
    ''' </summary>
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_LostFocus(sender As Object, e As RoutedEventArgs)

        'Algemeen
        currentTextBox = sender

        'Controleeren op juistheid en verwerken in grid
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Nothing, PopupAlgemeenRapportageperiodeAfwijkend, Nothing)

    End Sub
    ''' <summary>
    ''' Opens the zoom window for the reason text, passing the popup that contains the box.
    ''' </summary>
    Private Sub txtFinancialPeriodDifferentThanAnnualReason_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        'grote tekst
        ToonZoomVenster(sender, PopupAlgemeenRapportageperiodeAfwijkend)

    End Sub
#End Region

#Region "       Balans"
    ''' <summary>
    ''' Checks a Balance field against the Balance table and grid.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = sender

        'Controleeren op juistheid en verwerken in grid
        CheckDataIndividueleTextBox(virtualPMdtBalans, grdBalans, Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Sets the tooltip of the hovered box through ZetToolTipTextBoxHuidigeOfVorigePeriode.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseEnter(sender As Object, e As MouseEventArgs)

        ZetToolTipTextBoxHuidigeOfVorigePeriode(sender)

    End Sub
    ''' <summary>
    ''' A double click opens the TordeLix detail window for this field.
    ''' </summary>
    Private Sub txtActivatedCostsResearchAndDevelopment_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        'TordeLix venster tonen
        ToonZoomTordeLixVenster(sender)

    End Sub


    ''' <summary>
    ''' One handler serves four buttons. The two to-passiva buttons scroll to offset 1815 and focus
    ''' the back button, while the two back buttons scroll to the top and focus the to-passiva
    ''' button.
    ''' </summary>
    Private Sub cmdBalansTallanoNaarPassiva_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        'Balans: naar passivezijde van balans scrollen

        Dim bt As System.Windows.Controls.Button = sender
        Dim iOffset As Double = 0
        ' A fixed pixel offset tuned to the layout; moving Balance items changes where it lands.
        Dim iOffsetAfstelling As Double = 1815

        ' Any other sender also scrolls to offset 0, but no focus is moved.
        If bt.Name = cmdBalansTallanoNaarPassiva.Name Or bt.Name = cmdBalansTerugNaarPassiva.Name Then
            iOffset = iOffsetAfstelling
            cmdBalansPassivaTerugNaarTallano.Focus()
        ElseIf bt.Name = cmdBalansPassivaTerugNaarTallano.Name Or bt.Name = cmdBalansTerugNaarTallano.Name Then
            cmdBalansTallanoNaarPassiva.Focus()
        End If

        ' Scroll errors are swallowed and the scroll position is left unchanged.
        Try
            scrBalans.ScrollToVerticalOffset(iOffset)
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub
#End Region

#Region "       Winst & verlies"
    ''' <summary>
    ''' Checks a Profit &amp; Loss field against its table and grid, after the box is recorded in
    ''' currentTextBox.
    ''' </summary>
    Private Sub txtNetRevenue_LostFocus(sender As Object, e As RoutedEventArgs)

        currentTextBox = sender

        'Controleeren op juistheid en verwerken in grid
        CheckDataIndividueleTextBox(virtualPMdtWenv, grdWenv, Nothing, Nothing)

    End Sub
#End Region

#End Region




End Class
End Namespace
