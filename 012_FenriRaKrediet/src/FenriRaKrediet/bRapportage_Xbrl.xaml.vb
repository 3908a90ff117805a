' Drives the popup that picks the current and previous year, period and basis for a credit report,
' copies values between grid controls and a DataRow, and asks for confirmation before the legal
' form, basis type or statement type is changed. VulComboosTordeLixJaren fills the two year lists.
' Choosing a year runs cmbPopupNieuwKlantJaarHuidig_SelectionChanged, which fills the matching
' period list through VulComboTordeLixPeriode. cmdPopupNieuwBevestigen_Click then validates the
' choices and writes them into the shared iTordeLix* and bTordeLixGrondslagFiscaal fields. After
' that it either offers a re-import for an existing report or inserts a new tblXbrlRapportage
' record and calls WijzigenKlant. The DropDownOpened handlers detach themselves while they reopen
' their own drop-down, and the SelectionChanged handlers keep the sActieve* fields in step with
' the combos.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    'Variabelen t.b.v. vaststellen juiste balance- en periodegegevens in Popup Nieuw scherm

    ''' <summary>
    ''' Gegevens uitwisselen tussen de velden in het grid en de datarij
    ''' </summary>
    ''' <param name="bOpslaan">True: velden naar datarij, False: datarij naar velden</param>
    Private Sub DataAfhandelingGrid(ByVal bOpslaan As Boolean, ByVal grd As Grid, ByVal dRow As DataRow)
        Dim sVeldnaam As String
        Dim tb As TextBox
        Dim cb As CheckBox
        Dim ddl As ComboBox
        Dim dp As BRANODEX.DatePicker

        sVeldnaam = ""
        ' Only direct children of grd are visited, so a control inside a nested panel of the grid
        ' is neither loaded nor saved.
        For Each ctrl As Object In grd.Children
            ' Any other child type, such as labels, is skipped without touching sVeldnaam.
            If TypeOf ctrl Is TextBox Or TypeOf ctrl Is CheckBox Or TypeOf ctrl Is ComboBox Or TypeOf ctrl Is BRANODEX.DatePicker Then
                If TypeOf ctrl Is TextBox Then
                    tb = ctrl
                    ' The column name is the control name minus its three-character prefix, so
                    ' "txtNameBusiness" maps to column "NameBusiness". This call sits outside the
                    ' Try, so every handled control must have a name of at least three characters.
                    sVeldnaam = tb.Name.Substring(3)
                    ' A missing column or a failed conversion skips only this control and the loop
                    ' goes on with the next one.
                    Try
                        If bOpslaan Then
                            ' The text is trimmed before it is stored, so leading or trailing
                            ' spaces typed by the user never reach the row.
                            dRow(sVeldnaam) = tb.Text.Trim()
                        Else
                            tb.Text = dRow(sVeldnaam).ToString()
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf ctrl Is CheckBox Then
                    cb = ctrl
                    sVeldnaam = cb.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            ' IsChecked is a nullable Boolean, so an indeterminate checkbox is
                            ' stored as it stands.
                            dRow(sVeldnaam) = cb.IsChecked
                        Else
                            ' CBool of a DBNull value throws, which is caught, so the checkbox
                            ' keeps its previous state.
                            cb.IsChecked = CBool(dRow(sVeldnaam))
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf ctrl Is ComboBox Then
                    ddl = ctrl
                    sVeldnaam = ddl.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            dRow(sVeldnaam) = ddl.Text.Trim()
                        Else
                            ' The combo's Text is set rather than its SelectedItem, so a value
                            ' that matches no item still shows as text.
                            ddl.Text = dRow(sVeldnaam).ToString()
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf ctrl Is BRANODEX.DatePicker Then
                    dp = ctrl
                    sVeldnaam = dp.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            ' An empty date picker writes DBNull instead of a default date, so the
                            ' column becomes null.
                            If dp.SelectedDate IsNot Nothing Then
                                dRow(sVeldnaam) = dp.SelectedDate
                            Else
                                dRow(sVeldnaam) = DBNull.Value
                            End If
                        Else
                            ' A null column clears the picker, so a date from an earlier row does
                            ' not remain visible.
                            If dRow(sVeldnaam) IsNot DBNull.Value Then
                                dp.SelectedDate = CDate(dRow(sVeldnaam))
                            Else
                                dp.SelectedDate = Nothing
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
    End Sub

    Private Sub PopupNieuw_GotFocus(sender As Object, e As RoutedEventArgs)
        ' Once focus enters the popup it closes again on an outside click; the confirm handler
        ' switches this on and off around its message box.
        PopupNieuw.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Does nothing: the basis choice only takes effect when the confirm button reads the combo's
    ''' Text.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Gekozen balance- en periodegegevens uit de popup controleren en verwerken
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)
        'Verder inlezen op basis van keuzen
        Dim sJaarHuidig As String
        Dim sPeriodeHuidig As String
        Dim sJaarVorig As String
        Dim sPeriodeVorig As String
        Dim sGrondslagType As String
        Dim bValideerVeldenNieuw As Boolean

        ' Text is read rather than SelectedItem, so typed or preset text such as the default
        ' period counts as a choice.
        sJaarHuidig = cmbPopupNieuwKlantJaarHuidig.Text
        sPeriodeHuidig = cmbPopupNieuwKlantPeriodeHuidig.Text
        sJaarVorig = cmbPopupNieuwKlantJaarVorig.Text
        sPeriodeVorig = cmbPopupNieuwKlantPeriodeVorig.Text
        sGrondslagType = cmbPopupNieuwKlantGrondslagType.Text

        ' Set when a chosen year has no period. The previous-year check runs first, so when both
        ' fail the current period combo ends up with focus.
        bValideerVeldenNieuw = False
        'Minimale controles
        If sJaarVorig <> "" And bVorigePeriodeOpnemen = True Then
            If sPeriodeVorig = "" Then
                bValideerVeldenNieuw = True
                cmbPopupNieuwKlantPeriodeVorig.Focus()
            End If
        End If
        If sJaarHuidig <> "" Then
            If sPeriodeHuidig = "" Then
                bValideerVeldenNieuw = True
                cmbPopupNieuwKlantPeriodeHuidig.Focus()
            End If
        End If
        ' Blocks on a year without a period, or on an empty basis while at least one counted year
        ' is chosen. With both years empty, or only a previous year while bVorigePeriodeOpnemen is
        ' False, no basis is needed and the code goes on with zeros.
        If bValideerVeldenNieuw = True Or (sGrondslagType = "" And (sJaarHuidig <> "" Or (sJaarVorig <> "" And bVorigePeriodeOpnemen = True))) Then
            Dim msg As String
            Dim sGrondslagRegel As String
            msg = ""

            sGrondslagRegel = ""

            If sGrondslagType = "" Then
                sGrondslagRegel = "U heeft bij het veld grondslag geen keuze gemaakt tussen 'Commercieel' of 'Fiscaal'." & Environment.NewLine & Environment.NewLine
            End If

            If bValideerVeldenNieuw = True Then
                ' IIf adds the "kies een grondslag" clause only when the basis is also missing, so
                ' one message covers both problems.
                msg = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine _
                    & sGrondslagRegel _
                        & "Maak het jaar leeg of vul een bijbehorende periode in" & IIf(sGrondslagRegel <> "", ", kies een grondslag ", "") & " en probeert u het daarna opnieuw."
            Else
                msg = sGrondslagRegel _
                        & "Maak uw keuze en probeert u het daarna opnieuw."
            End If

            ' StaysOpen is raised while the message box has focus so the popup survives it. The
            ' Return below leaves the popup open for a correction.
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(msg, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False
            Return
        End If

        'TordeLix Grondslag op True of False zetten
        If sGrondslagType = "Fiscaal" Then
            ' Any value other than exactly "Fiscaal", including "Commercieel", makes the basis
            ' non-fiscal.
            bTordeLixGrondslagFiscaal = True
        Else
            bTordeLixGrondslagFiscaal = False
        End If

        ' An empty year yields 0 for both year and period. Non-numeric text such as "abc" makes
        ' CInt throw, and the Catch also sets both to 0.
        Try
            If sJaarHuidig = "" Then
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            Else
                iTordeLixJaar = CInt(sJaarHuidig)
                iTordeLixPeriode = CInt(sPeriodeHuidig)
            End If
        Catch ex As Exception
            iTordeLixJaar = 0
            iTordeLixPeriode = 0
        End Try

        ' When bVorigePeriodeOpnemen is False the previous-period fields keep the values they
        ' already had.
        If bVorigePeriodeOpnemen = True Then
            Try
                If sJaarVorig = "" Then
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                Else
                    iTordeLixJaarVorig = CInt(sJaarVorig)
                    iTordeLixPeriodeVorig = CInt(sPeriodeVorig)
                End If
            Catch ex As Exception
                iTordeLixJaarVorig = 0
                iTordeLixPeriodeVorig = 0
            End Try
        End If

        ' For an existing report the new choices are compared with the *Temp fields. A data
        ' re-import is offered only when something that affects the figures differs.
        If chkPopupBestaand.IsChecked Then
            PopupNieuw.IsOpen = False

            Dim sMessage As String 'Tbv popup bestaande rapportage
            Dim sMessageDataWijziging As String
            Dim sMessageDataRapportage As String
            sMessage = ""

            sMessageDataWijziging = ""
            sMessageDataRapportage = ""
            ' A basis change counts as a data change in both branches below.
            If bTordeLixGrondslagFiscaal <> bGrondslagFiscaalTemp Then
                'Datawijziging
                sMessageDataWijziging = "U heeft de grondslag (commercieel of fiscaal) van de financiële gegevens gewijzigd." & Environment.NewLine & Environment.NewLine
            End If
            ' bVorigePeriode chooses which period is compared: the previous one here, the current
            ' one in the Else branch.
            If bVorigePeriode = True Then
                If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                    sMessageDataRapportage = "U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                ' A previous year of 0 suppresses the prompt even after a change, so the popup
                ' just closes and nothing is re-imported.
                If (sMessageDataWijziging <> "" Or sMessageDataRapportage <> "") And iTordeLixJaarVorig <> 0 Then
                    sMessage = sMessageDataRapportage _
                               & sMessageDataWijziging _
                               & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven."
                End If
            Else
                If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                    sMessageDataRapportage = "U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                ' The current-period message also warns that the related explanatory fields are
                ' overwritten, not only the balance sheet and profit and loss account.
                If (sMessageDataWijziging <> "" Or sMessageDataRapportage <> "") And iTordeLixJaar <> 0 Then
                    sMessage = sMessageDataRapportage _
                            & sMessageDataWijziging _
                            & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven." &
                            " Daarnaast worden bijbehorende velden in de toelichtingen overschreven."
                End If
            End If

            If sMessage <> "" Then
                sMessage = sMessage & Environment.NewLine & Environment.NewLine _
                            & "Wilt u de financiële gegevens opnieuw inlezen?"
                ' On Yes the data is re-imported. On No the popup is already closed and the new
                ' values stay in the iTordeLix* fields without a re-import.
                If PMmisc.Question(sMessage, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    'Tordelix gegevens opnieuw inlezen
                    ImportRecordEnOfTordeLix(True)

                    Exit Sub
                End If
            End If

        Else
            ' New-report path: a tblXbrlRapportage row is inserted first, then WijzigenKlant
            ' continues with the chosen values.
            Mouse.OverrideCursor = Cursors.Wait

            Try
                Dim tblValuesXbrlRapport As New Hashtable
                Dim record As Long

                ' A new report always starts with VorigePeriodeOpnemen True and with Gecontroleerd
                ' and Verzonden False, stamped with the running assembly version.
                tblValuesXbrlRapport.Add("RelatieID", pub_iRelatieID)
                tblValuesXbrlRapport.Add("Jaar", iRapportageJaar)
                tblValuesXbrlRapport.Add("BerichtSoort", sBerichtsoort)
                tblValuesXbrlRapport.Add("VorigePeriodeOpnemen", True)
                tblValuesXbrlRapport.Add("Gecontroleerd", False)
                tblValuesXbrlRapport.Add("Verzonden", False)
                tblValuesXbrlRapport.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie())

                record = PMdb.InsertRecord("tblXbrlRapportage", tblValuesXbrlRapport)
                ' Database errors are reported through PMdb rather than as exceptions. Exceptions
                ' are caught so that WijzigenKlant still runs.
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorMessages(True)
                End If

            Catch ex As Exception

            End Try

            WijzigenKlant()

            PopupNieuw.IsOpen = False

            ' The wait cursor is only reset after WijzigenKlant returns.
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Clears all four year and period combos without triggering the period reload that a selection
    ''' change would start.
    ''' </summary>
    Private Sub LeegmakenTordeLixPerioden()
        'Geen dubbele events
        RemoveHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        ' Both year combos share one handler, which tells them apart by sender.
        RemoveHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        cmbPopupNieuwKlantPeriodeHuidig.Items.Clear()
        cmbPopupNieuwKlantPeriodeVorig.Items.Clear()

        cmbPopupNieuwKlantJaarHuidig.Text = ""
        cmbPopupNieuwKlantJaarVorig.Text = ""
        cmbPopupNieuwKlantPeriodeHuidig.Text = ""
        cmbPopupNieuwKlantPeriodeVorig.Text = ""

        ' Removing the handler before adding it again keeps it attached exactly once, because
        ' RemoveHandler on a handler that is not attached does nothing.
        AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        AddHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
    End Sub

    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim cmb As ComboBox
        Dim cmbDependent As ComboBox = Nothing
        Dim iJaar As Integer
        Dim iRelatieID As Integer

        ' The sender decides which period list is refreshed: the previous-year combo feeds the
        ' previous period list, and any other combo feeds the current one.
        cmb = CType(sender, ComboBox)

        'Afhankelijke combobox bepalen
        If cmb.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbDependent = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbDependent = cmbPopupNieuwKlantPeriodeHuidig
        End If
        ' The dependent list is cleared before the lookup, so old periods vanish even when no year
        ' item is selected.
        cmbDependent.Items.Clear()

        iRelatieID = 0
        iRelatieID = pub_iRelatieID

        iJaar = 0
        ' Only a selected ComboBoxItem counts. Typed year text gives Nothing here, so the period
        ' list stays empty.
        Dim cmbItem As ComboBoxItem = CType(cmb.SelectedItem, ComboBoxItem)
        If cmbItem IsNot Nothing Then
            ' Year items are built from the database column Year, so their content is numeric and
            ' CInt succeeds.
            iJaar = CInt(cmbItem.Content.ToString)
            VulComboTordeLixPeriode(iRelatieID, iJaar, cmbDependent)
        End If
    End Sub

    ''' <summary>
    ''' Jaren uit TordeLix in de keuzelijsten voor huidige en vorige periode zetten
    ''' </summary>
    ''' <param name="iRelatieID"></param>
    Private Sub VulComboosTordeLixJaren(ByVal iRelatieID As Integer)
        'Geen dubbele items
        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        ' Both lists are cleared first so repeated calls do not add the same years twice.
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        Dim iJaar As String
        Dim sSqlTordeLixJaren As String
        Dim dtTordeLixJaren As DataTable

        sSqlTordeLixJaren = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)

        dtTordeLixJaren = New DataTable
        PMdb.GetData(sSqlTordeLixJaren, dtTordeLixJaren)
        ' An empty filter returns every row in the order the table holds them.
        Dim drRows As DataRow() = dtTordeLixJaren.Select("")

        For Each drRow As DataRow In drRows
            iJaar = drRow("Year").ToString

            ' With iRapportageJaar = 100, year 100 goes into both lists and becomes the current
            ' default, 101 goes only into the current list, 99 goes only into the previous list
            ' and becomes its default, and 98 is dropped.
            If iJaar = iRapportageJaar.ToString() Then
                Dim itemJaarHuidig As New ComboBoxItem
                Dim itemJaarVorig As New ComboBoxItem

                itemJaarHuidig.Content = iJaar
                itemJaarVorig.Content = iJaar

                cmbPopupNieuwKlantJaarHuidig.Items.Add(itemJaarHuidig)
                cmbPopupNieuwKlantJaarVorig.Items.Add(itemJaarVorig)
                cmbPopupNieuwKlantJaarHuidig.Text = iJaar
            ElseIf iJaar = (iRapportageJaar + 1).ToString() Then
                Dim itemJaarVorig As New ComboBoxItem

                itemJaarVorig.Content = iJaar

                cmbPopupNieuwKlantJaarHuidig.Items.Add(itemJaarVorig)
            ElseIf iJaar = (iRapportageJaar - 1).ToString() Then
                Dim itemJaarVorig As New ComboBoxItem

                itemJaarVorig.Content = iJaar

                cmbPopupNieuwKlantJaarVorig.Items.Add(itemJaarVorig)
                cmbPopupNieuwKlantJaarVorig.Text = iJaar
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills cmb with the Period values for one relation and year, replacing whatever it held.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(ByVal iRelatieID As Integer, ByVal iJaar As Integer, ByVal cmb As ComboBox)
        cmb.Items.Clear()
        Dim sSqlTordeLixPerioden As String
        Dim dtTordeLixPerioden As DataTable

        sSqlTordeLixPerioden = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)
        dtTordeLixPerioden = New DataTable
        PMdb.GetData(sSqlTordeLixPerioden, dtTordeLixPerioden)

        Dim drRows As DataRow() = dtTordeLixPerioden.Select("")
        Dim drRow As DataRow
        Dim itemPeriode As ComboBoxItem
        For Each drRow In drRows
            itemPeriode = New ComboBoxItem
            itemPeriode.Content = drRow("Period").ToString
            cmb.Items.Add(itemPeriode)
        Next

        ' Only for a new report is the highest Period from bb_balance for that year and relation
        ' preset. IsChecked being Nothing also skips this, and a failing lookup leaves the text
        ' empty.
        If chkPopupBestaand.IsChecked = False Then
            Try
                Dim iLaatstePeriode As Integer
                ' The filter is built from the two integers, so for year 100 and relation 7 it
                ' reads "Year=100 AND CompanyID=7".
                iLaatstePeriode = PMdb.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)
                cmb.Text = iLaatstePeriode.ToString
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Selects the first item whose content text equals sWaarde. With no match the current
    ''' selection stays unchanged. Every item must be a ComboBoxItem, because the loop casts each
    ''' one.
    ''' </summary>
    Private Sub ZetComboItem(ByVal cmb As ComboBox, ByVal sWaarde As String)
        Dim item As ComboBoxItem
        For Each item In cmb.Items
            If item.Content.ToString() = sWaarde Then
                cmb.SelectedItem = item
                Exit For
            End If
        Next
    End Sub

#Region " Events "
    Private Sub txtNameBusiness_LostFocus(sender As Object, e As RoutedEventArgs)
        ' currentTextBox is set before the check runs, so it refers to the field that just lost
        ' focus.
        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)

    End Sub

    Private Sub txtDocumentInformation_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        'Open een zoom venster voor tekst velden
        ToonZoomVenster(CType(sender, TextBox), Nothing)
    End Sub

    ''' <summary>
    ''' Waarschuwing tonen voordat de rechtsvorm gewijzigd wordt
    ''' </summary>
    Private Sub cmbLegalEntityLegalForm_DropDownOpened(sender As Object, e As EventArgs)
        ' With no legal form chosen yet the drop-down opens without a warning, so only a change of
        ' an existing choice is questioned.
        Dim msg As String
        If cmbLegalEntityLegalForm.Text <> "" Then
            msg = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine
            ' The extra paragraphs match what cmbLegalEntityLegalForm_SelectionChanged enforces
            ' for forms other than a BV or NV.
            If sActieveJaarrekeningType <> "Enkelvoudig" Then
                msg = msg & "Daarnaast is het type jaarrekening '" & sActieveJaarrekeningType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine & "Bij alle andere rechtsvormen wordt het type jaarrekening automatisch gewijzigd in 'Enkelvoudig'." & Environment.NewLine & Environment.NewLine
            End If
            If sActieveGrondslagType <> "Fiscaal" Then
                msg = msg & "Daarnaast is het type grondslag '" & sActieveGrondslagType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine & "Bij alle andere rechtsvormen wordt het type grondslag automatisch gewijzigd in 'Fiscaal'." & Environment.NewLine & Environment.NewLine
            End If

            msg = msg & "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?"

            ' On Yes the drop-down is reopened in code. The handler is detached meanwhile, because
            ' setting IsDropDownOpen raises DropDownOpened again and would show the same question
            ' a second time.
            If PMmisc.Question(msg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                Try
                    RemoveHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                    cmbLegalEntityLegalForm.Focus()
                    cmbLegalEntityLegalForm.IsDropDownOpen = True
                    AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                    ' Records that the choices changed while the previous period has not yet been
                    ' handled.
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                Catch ex As Exception
                    'Fout opgetreden bij direct openen van de combobox, controle is al uitgevoerd (dus cancel).
                    AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Waarschuwing tonen voordat het type grondslag gewijzigd wordt
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_DropDownOpened(sender As Object, e As EventArgs)
        Dim msg As String

        ' Like the legal-form warning, this only prompts when a basis is already chosen, and it
        ' adds notes about imported figures and bases.
        If cmbAlgemeenGrondslagType.Text <> "" Then
            msg = "Het wijzigen van het type grondslag heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type grondslag zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine _
                & "Daarnaast kunnen de geïmporteerde financiële gegevens afwijken als u fiscale boekingen heeft gemaakt in TordeLix. Wijzig eventueel via 'Menu' de TordeLix gegevens en importeer opnieuw met de juiste grondslag (let op: ook vorige periode opnieuw inlezen)." & Environment.NewLine & Environment.NewLine _
                & "Ook kunnen de geïmporteerde grondslagen afwijken als u in BRANODEX-Record commerciële EN fiscale grondslagen heeft vastgelegd. Importeer eventueel opnieuw de juiste grondslagen via het tabblad 'Grondslagen'." & Environment.NewLine & Environment.NewLine _
                & "Wilt u doorgaan?"

            ' Same detach, reopen and reattach sequence as for the legal form. The Catch
            ' reattaches the handler so later openings are still guarded.
            If PMmisc.Question(msg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                Try
                    RemoveHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                    cmbAlgemeenGrondslagType.Focus()
                    cmbAlgemeenGrondslagType.IsDropDownOpen = True
                    AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                Catch ex As Exception
                    'Fout opgetreden bij direct openen van de combobox, controle is al uitgevoerd (dus cancel).
                    AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Waarschuwing tonen voordat het type jaarrekening gewijzigd wordt
    ''' </summary>
    Private Sub cmbFinancialStatementType_DropDownOpened(sender As Object, e As EventArgs)
        Dim msg As String

        ' The statement-type warning follows the same pattern, with a single notice about fields
        ' being cleared.
        If cmbFinancialStatementType.Text <> "" Then
            msg = "Het wijzigen van het type jaarrekening heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type jaarrekening zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine _
                  & "Wilt u doorgaan?"

            If PMmisc.Question(msg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                Try
                    RemoveHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                    cmbFinancialStatementType.Focus()
                    cmbFinancialStatementType.IsDropDownOpen = True
                    AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                    bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                Catch ex As Exception
                    'Fout opgetreden bij direct openen van de combobox, controle is al uitgevoerd (dus cancel).
                    AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Indien waarde in "Rechtsvorm" wordt gewijzigd de "Jaarrekeningtype" en grondslag ook wijzigen indien GEEN BV of NV
    ''' </summary>
    Private Sub cmbLegalEntityLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' In Visual Basic, Nothing compared with "" is True, so having no selection also clears
        ' sActieveRechtsvorm.
        If Not cmbLegalEntityLegalForm.SelectedValue = "" Then
            sActieveRechtsvorm = cmbLegalEntityLegalForm.SelectedValue
            ZichtbaarheidRechtsvorm()

            ' Forms other than a BV or NV force index 0 of the statement type and index 1 of the
            ' basis. This relies on those combos holding "Enkelvoudig" and "Fiscaal" at these
            ' positions. Each index change raises that combo's own SelectionChanged, which updates
            ' its sActieve* field.
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                'Bij keuze BV of NV kan elke jaarrekening aangemaakt worden
                If sActieveJaarrekeningType <> "Enkelvoudig" Then
                    cmbFinancialStatementType.SelectedIndex = 0
                End If
                If sActieveGrondslagType <> "Fiscaal" Then
                    cmbAlgemeenGrondslagType.SelectedIndex = 1
                End If
            End If
        Else
            sActieveRechtsvorm = ""
        End If
    End Sub


    Private Sub cmbAlgemeenGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Same pattern as the legal form: a value updates sActieveGrondslagType and its field
        ' visibility, and no selection empties it.
        If Not cmbAlgemeenGrondslagType.SelectedValue = "" Then
            sActieveGrondslagType = cmbAlgemeenGrondslagType.SelectedValue
            ZichtbaarheidGrondslagType()
        Else
            sActieveGrondslagType = ""
        End If

    End Sub

    ''' <summary>
    ''' Keeps sActieveJaarrekeningType in step with the combo, which the legal-form rules and
    ''' warnings above read.
    ''' </summary>
    Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        'Indien waarde in "Type jaarrekening" wordt gewijzigd zichtbaarheid instellen
        If Not cmbFinancialStatementType.SelectedValue = "" Then
            sActieveJaarrekeningType = cmbFinancialStatementType.SelectedValue
            ZichtbaarheidJaarrekeningType()
        Else
            sActieveJaarrekeningType = ""
        End If
    End Sub

    Private Sub cmbDestinationBank_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Each bank change recomputes sBerichtsoortSBRManager from the selected value.
        sBerichtsoortSBRManager = PMfuncties.HaalBerichtsoortSBRManager(cmbDestinationBank.SelectedValue)
    End Sub

    Private Sub chkAlgemeenPostbusAdres_Checked(sender As Object, e As RoutedEventArgs)
        ' Only checking the box runs this visibility update.
        ZichtbaarheidAlgemeenAdres()
    End Sub

#End Region

End Class
End Namespace
