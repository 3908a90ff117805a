' Drives the popup for choosing the current and previous year, period and basis of the financial
' data, and the general tab of the notes window. Year combos are filled first; picking a year
' fills the matching period combo, and the confirm button reads the combo texts back into the
' shared iTordeLix* and bTordeLixGrondslagFiscaal fields. chkPopupBestaand picks between two
' paths: re-reading an existing report after comparing against the *Temp snapshot fields, or
' inserting a new report row. On the general tab, changing legal form, basis or statement type
' asks for confirmation first, and each new selection updates the matching sActieve* string and
' its visibility routine.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports Microsoft.Win32
Imports BRANODEX

Namespace FenriRaKrediet
    Partial Public Class BalanceSheetNotesWindow2
        Inherits Window
        Implements INotifyPropertyChanged

        ''' <summary>
        ''' Copies values in both directions between the direct children of grd and dRow: bOpslaan
        ''' True writes controls into the row, False loads the row into the controls. Only direct
        ''' children are visited, so controls nested in another panel are skipped. The column is the
        ''' control name minus its first three characters, e.g. txtNameBusiness maps to column
        ''' NameBusiness.
        ''' </summary>
        Private Sub DataAfhandelingGrid(bOpslaan As Boolean, grd As Grid, dRow As DataRow)
            Dim sField As String = ""
            For Each ctl As Object In grd.Children
                ' The outer filter lets only text boxes, check boxes, combo boxes and the imported
                ' DatePicker through; each inner branch ends with Continue For so a control is
                ' handled once.
                If TypeOf (ctl) Is TextBox Or TypeOf (ctl) Is CheckBox Or TypeOf (ctl) Is ComboBox Or TypeOf (ctl) Is BRANODEX.DatePicker Then
                    If TypeOf (ctl) Is TextBox Then
                        Dim txt As TextBox = ctl
                        ' The Substring call sits outside the Try, so every named text box in the
                        ' grid needs a name of at least three characters.
                        sField = txt.Name.Substring(3)
                        ' A missing column or a failed conversion is swallowed per control,
                        ' leaving that control or column as it was and moving on to the next one.
                        Try
                            If bOpslaan Then
                                dRow(sField) = txt.Text.Trim
                            Else
                                ' A DBNull value turns into an empty string through ToString, so
                                ' empty database fields show as blank text.
                                txt.Text = dRow(sField).ToString
                            End If
                        Catch ex As Exception
                        End Try
                        Continue For
                    End If
                    If TypeOf (ctl) Is CheckBox Then
                        Dim chk As CheckBox = ctl
                        sField = chk.Name.Substring(3)
                        Try
                            If bOpslaan Then
                                dRow(sField) = chk.IsChecked
                            Else
                                ' CBool on a DBNull value throws and is caught, so the check box
                                ' keeps whatever state it had before.
                                chk.IsChecked = CBool(dRow(sField))
                            End If
                        Catch ex As Exception
                        End Try
                        Continue For
                    End If
                    If TypeOf (ctl) Is ComboBox Then
                        Dim cmb As ComboBox = ctl
                        sField = cmb.Name.Substring(3)
                        Try
                            If bOpslaan Then
                                dRow(sField) = cmb.Text.Trim
                            Else
                                cmb.Text = dRow(sField).ToString
                            End If
                        Catch ex As Exception
                        End Try
                        Continue For
                    End If
                    If TypeOf (ctl) Is BRANODEX.DatePicker Then
                        Dim dp As BRANODEX.DatePicker = ctl
                        sField = dp.Name.Substring(3)
                        Try
                            If bOpslaan Then
                                ' An empty picker is stored as DBNull rather than leaving the old
                                ' date in the row.
                                If dp.SelectedDate.HasValue Then
                                    dRow(sField) = dp.SelectedDate
                                Else
                                    dRow(sField) = DBNull.Value
                                End If
                            Else
                                ' A DBNull value clears the picker; any other value goes through
                                ' CDate, and a value that cannot convert leaves the picker
                                ' unchanged.
                                If dRow(sField) IsNot DBNull.Value Then
                                    dp.SelectedDate = CDate(dRow(sField))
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
            ' With StaysOpen False, the popup closes when focus moves outside it; the confirm
            ' handler switches it to True only while its message box is shown.
            PopupNieuw.StaysOpen = False
        End Sub

        Private Sub cmbPopupNieuwKlantGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        End Sub

        ''' <summary>
        ''' Validates the popup choices, stores them in the shared year, period and basis fields,
        ''' then either offers to re-read an existing report or creates a new one. Any validation
        ''' failure shows one message and leaves the popup open.
        ''' </summary>
        Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)
            Dim sPopupTordeLixJaar As String = cmbPopupNieuwKlantJaarHuidig.Text
            Dim sPopupTordeLixPeriode As String = cmbPopupNieuwKlantPeriodeHuidig.Text
            Dim sPopupTordeLixJaarVorig As String = cmbPopupNieuwKlantJaarVorig.Text
            Dim sPopupTordeLixPeriodeVorig As String = cmbPopupNieuwKlantPeriodeVorig.Text
            Dim sPopupTordeLixGrondslagType As String = cmbPopupNieuwKlantGrondslagType.Text
            Dim bGeenKeuze As Boolean = False
            ' The previous year only counts when bVorigePeriodeOpnemen is set. A year without a
            ' period marks bGeenKeuze and moves focus to that period combo; if both periods are
            ' missing, focus ends on the current one because it is checked last.
            If sPopupTordeLixJaarVorig <> "" And bVorigePeriodeOpnemen Then
                If sPopupTordeLixPeriodeVorig = "" Then
                    bGeenKeuze = True
                    cmbPopupNieuwKlantPeriodeVorig.Focus()
                End If
            End If
            If sPopupTordeLixJaar <> "" Then
                If sPopupTordeLixPeriode = "" Then
                    bGeenKeuze = True
                    cmbPopupNieuwKlantPeriodeHuidig.Focus()
                End If
            End If
            ' A basis is required whenever any year is in play. Example: current year filled,
            ' period and basis empty gives the period text, then the basis text, then "...vul een
            ' bijbehorende periode in, kies een grondslag en probeert u het daarna opnieuw."
            If bGeenKeuze Or (sPopupTordeLixGrondslagType = "" And (sPopupTordeLixJaar <> "" Or (sPopupTordeLixJaarVorig <> "" And bVorigePeriodeOpnemen))) Then
                Dim sMessage As String = ""
                Dim sMessage1 As String = ""
                If sPopupTordeLixGrondslagType = "" Then
                    sMessage1 = "U heeft bij het veld grondslag geen keuze gemaakt tussen 'Commercieel' of 'Fiscaal'." & Environment.NewLine & Environment.NewLine
                End If
                If bGeenKeuze Then
                    sMessage = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine & sMessage1 & "Maak het jaar leeg of vul een bijbehorende periode in" & IIf(sMessage1 <> "", ", kies een grondslag ", "") & " en probeert u het daarna opnieuw."
                Else
                    sMessage = sMessage1 & "Maak uw keuze en probeert u het daarna opnieuw."
                End If
                ' StaysOpen is raised around the message box so that focus moving to the dialog
                ' does not close the popup.
                PopupNieuw.StaysOpen = True
                PMmisc.msgBoxInfo(sMessage, MessageBoxButton.OK, Me)
                PopupNieuw.StaysOpen = False
                Exit Sub
            End If
            ' Any basis text other than exactly "Fiscaal" is treated as commercial.
            If sPopupTordeLixGrondslagType = "Fiscaal" Then
                bTordeLixGrondslagFiscaal = True
            Else
                bTordeLixGrondslagFiscaal = False
            End If
            ' An empty year gives 0 for both year and period. A period text that CInt cannot parse
            ' also resets both to 0, so a half-filled pair is never kept.
            Try
                If sPopupTordeLixJaar = "" Then
                    iTordeLixJaar = 0
                    iTordeLixPeriode = 0
                Else
                    iTordeLixJaar = CInt(sPopupTordeLixJaar)
                    iTordeLixPeriode = CInt(sPopupTordeLixPeriode)
                End If
            Catch ex As Exception
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            End Try
            ' When the previous period is not included, iTordeLixJaarVorig and
            ' iTordeLixPeriodeVorig keep their earlier values.
            If bVorigePeriodeOpnemen Then
                Try
                    If sPopupTordeLixJaarVorig = "" Then
                        iTordeLixJaarVorig = 0
                        iTordeLixPeriodeVorig = 0
                    Else
                        iTordeLixJaarVorig = CInt(sPopupTordeLixJaarVorig)
                        iTordeLixPeriodeVorig = CInt(sPopupTordeLixPeriodeVorig)
                    End If
                Catch ex As Exception
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                End Try
            End If
            ' Existing report: the popup is closed first, then the new choices are compared with
            ' the *Temp snapshot fields. A nullable IsChecked of Nothing counts as False here and
            ' takes the new-report path.
            If chkPopupBestaand.IsChecked Then
                PopupNieuw.IsOpen = False
                Dim s As String = ""
                Dim sMessage1 As String = ""
                Dim sMessage2 As String = ""
                If bTordeLixGrondslagFiscaal <> bGrondslagFiscaalTemp Then
                    sMessage2 = "U heeft de grondslag (commercieel of fiscaal) van de financiële gegevens gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                ' bVorigePeriode selects which period is compared. A changed period or basis only
                ' leads to a question when that period's year is not 0. Example: the basis changes
                ' but iTordeLixJaar is 0, so no question is asked and nothing is re-read.
                If bVorigePeriode Then
                    If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                        sMessage1 = "U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                    End If
                    If (sMessage2 <> "" Or sMessage1 <> "") And iTordeLixJaarVorig <> 0 Then
                        s = sMessage1 & sMessage2 & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven."
                    End If
                Else
                    If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                        sMessage1 = "U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                    End If
                    If (sMessage2 <> "" Or sMessage1 <> "") And iTordeLixJaar <> 0 Then
                        s = sMessage1 & sMessage2 & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. Daarnaast worden bijbehorende velden in de toelichtingen overschreven."
                    End If
                End If
                If s <> "" Then
                    s = s & Environment.NewLine & Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?"
                    ' On Yes, the data is re-read through ImportRecordEnOfTordeLix(True). On No,
                    ' or when nothing changed, the handler ends with the popup already closed.
                    If PMmisc.Question(s, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                        ImportRecordEnOfTordeLix(True)
                        Exit Sub
                    End If
                End If
            Else
                ' New report: a row with the relation, reporting year, message type, status flags
                ' and the assembly version is inserted into tblXbrlRapportage. Database errors are
                ' shown through GetErrorMessages and exceptions are swallowed, so WijzigenKlant
                ' still runs and the wait cursor is reset in every case.
                Mouse.OverrideCursor = Cursors.Wait
                Try
                    Dim aField As New Hashtable
                    aField.Add("RelatieID", pub_iRelatieID)
                    aField.Add("Jaar", iRapportageJaar)
                    aField.Add("BerichtSoort", sBerichtsoort)
                    aField.Add("VorigePeriodeOpnemen", True)
                    aField.Add("Gecontroleerd", False)
                    aField.Add("Verzonden", False)
                    aField.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie())
                    Dim lId As Long = _database.InsertRecord("tblXbrlRapportage", aField)
                    If _database.ErrorCount > 0 Then
                        _database.GetErrorMessages(True)
                    End If
                Catch ex As Exception
                End Try
                WijzigenKlant()
                PopupNieuw.IsOpen = False
                Mouse.OverrideCursor = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Empties all four year and period combos. The shared year handler is detached first so
        ''' that clearing items does not raise SelectionChanged and refill a period combo, then it
        ''' is attached again.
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
        ''' Shared by both year combos. The sender's name selects the matching period combo, which
        ''' is cleared first so that an empty selection leaves it empty. The item content is parsed
        ''' with CInt, relying on the items created as year strings in VulComboosTordeLixJaren.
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
            Dim RelatieID As Integer = 0
            RelatieID = CInt(pub_iRelatieID)
            Dim Jaar As Integer = 0
            Dim cmbItem As ComboBoxItem = cmbJaar.SelectedItem
            If cmbItem IsNot Nothing Then
                Jaar = CInt(cmbItem.Content.ToString())
                VulComboTordeLixPeriode(RelatieID, Jaar, cmbPeriode)
            End If
        End Sub

        ''' <summary>
        ''' Keeps only rows whose Year is the reporting year, the year after it, or the year before
        ''' it. Example with iRapportageJaar 2023 and rows 2022, 2023, 2024, 2025: the current combo
        ''' gets 2023 and 2024 and shows 2023; the previous combo gets 2023 and 2022 and shows 2022;
        ''' 2025 is dropped.
        ''' </summary>
        Private Sub VulComboosTordeLixJaren(iRelatieID As Integer)
            cmbPopupNieuwKlantJaarHuidig.Items.Clear()
            cmbPopupNieuwKlantJaarVorig.Items.Clear()
            Dim sSql As String = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)
            Dim dt As New DataTable()
            _database.GetData(sSql, dt)
            ' Select with an empty filter returns every row in table order, and that order decides
            ' the order of the combo items.
            Dim drc As DataRow() = dt.Select("")
            For Each dr As DataRow In drc
                Dim s As String = dr("Year").ToString()
                If s = iRapportageJaar.ToString Then
                    ' Two separate ComboBoxItem objects are needed because a WPF element can
                    ' belong to only one items control at a time.
                    Dim C1 As New ComboBoxItem()
                    Dim C2 As New ComboBoxItem()
                    C1.Content = s
                    C2.Content = s
                    cmbPopupNieuwKlantJaarHuidig.Items.Add(C1)
                    cmbPopupNieuwKlantJaarVorig.Items.Add(C2)
                    cmbPopupNieuwKlantJaarHuidig.Text = s
                ElseIf s = (iRapportageJaar + 1).ToString Then
                    Dim C1 As New ComboBoxItem()
                    C1.Content = s
                    cmbPopupNieuwKlantJaarHuidig.Items.Add(C1)
                ElseIf s = (iRapportageJaar - 1).ToString Then
                    Dim C1 As New ComboBoxItem()
                    C1.Content = s
                    cmbPopupNieuwKlantJaarVorig.Items.Add(C1)
                    cmbPopupNieuwKlantJaarVorig.Text = s
                End If
            Next
        End Sub

        ''' <summary>
        ''' Lists every Period for the relation and year in cmb. For a new report, it also
        ''' preselects the highest Period found in bb_balance for that year and company; if GetMax
        ''' fails, the text stays as it was.
        ''' </summary>
        Private Sub VulComboTordeLixPeriode(iRelatieID As Integer, iJaar As Integer, cmb As ComboBox)
            cmb.Items.Clear()
            Dim sSql As String = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)
            Dim dt As New DataTable()
            _database.GetData(sSql, dt)
            Dim drc As DataRow() = dt.Select("")
            For Each dr As DataRow In drc
                Dim C1 As New ComboBoxItem()
                C1.Content = dr("Period").ToString()
                cmb.Items.Add(C1)
            Next
            ' Not applied to a nullable Nothing yields Nothing, which If treats as False, so an
            ' indeterminate check box skips the preselection.
            If Not chkPopupBestaand.IsChecked Then
                Try
                    Dim iMax As Integer = _database.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)
                    cmb.Text = iMax.ToString
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Selects the first item whose content text equals sWaarde and stops there. With no match,
        ''' the current selection is left alone. Every item must be a ComboBoxItem for the loop cast
        ''' to succeed.
        ''' </summary>
        Private Sub ZetComboItem(cmb As ComboBox, sWaarde As String)
            For Each itm As ComboBoxItem In cmb.Items
                If itm.Content.ToString = sWaarde Then
                    cmb.SelectedItem = itm
                    Exit Sub
                End If
            Next
        End Sub

        Private Sub txtNameBusiness_LostFocus(sender As Object, e As RoutedEventArgs)
            ' The text box that lost focus is stored in currentTextBox before the single-field
            ' check runs against virtualPMdtAlgemeen and grdAlgemeen, with the last two arguments
            ' left Nothing.
            currentTextBox = CType(sender, TextBox)
            CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)
        End Sub

        Private Sub txtDocumentInformation_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
            ' A double-click opens the zoom window on the clicked text box, with the second
            ' argument Nothing.
            ToonZoomVenster(CType(sender, TextBox), Nothing)
        End Sub

        ''' <summary>
        ''' Asks for confirmation only when a legal form is already chosen, so the first choice is
        ''' free. Extra paragraphs are added when the statement type is not "Enkelvoudig" or the
        ''' basis is not "Fiscaal", because the selection handler below may force those back.
        ''' </summary>
        Private Sub cmbLegalEntityLegalForm_DropDownOpened(sender As Object, e As EventArgs)
            If cmbLegalEntityLegalForm.Text <> "" Then
                Dim sMessage As String = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine
                If sActieveJaarrekeningType <> "Enkelvoudig" Then
                    sMessage = sMessage & "Daarnaast is het type jaarrekening '" & sActieveJaarrekeningType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine & "Bij alle andere rechtsvormen wordt het type jaarrekening automatisch gewijzigd in 'Enkelvoudig'." & Environment.NewLine & Environment.NewLine
                End If
                If sActieveGrondslagType <> "Fiscaal" Then
                    sMessage = sMessage & "Daarnaast is het type grondslag '" & sActieveGrondslagType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine & "Bij alle andere rechtsvormen wordt het type grondslag automatisch gewijzigd in 'Fiscaal'." & Environment.NewLine & Environment.NewLine
                End If
                sMessage = sMessage & "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?"
                ' On Yes, the handler is detached while the drop-down is reopened, so reopening
                ' does not ask again. It is attached again on both the normal and the exception
                ' path, and bKeuzesGewijzigdMaarVorigePeriodeNogNiet records that a choice
                ' changed.
                If PMmisc.Question(sMessage, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    Try
                        RemoveHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                        cmbLegalEntityLegalForm.Focus()
                        cmbLegalEntityLegalForm.IsDropDownOpen = True
                        AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                        bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                    Catch ex As Exception
                        AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same confirm-and-reopen pattern as for the legal form, with a warning that imported
        ''' figures and bases may differ after switching the basis type.
        ''' </summary>
        Private Sub cmbAlgemeenGrondslagType_DropDownOpened(sender As Object, e As EventArgs)
            If cmbAlgemeenGrondslagType.Text <> "" Then
                Dim sMessage As String = "Het wijzigen van het type grondslag heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type grondslag zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine & "Daarnaast kunnen de geïmporteerde financiële gegevens afwijken als u fiscale boekingen heeft gemaakt in TordeLix. Wijzig eventueel via 'Menu' de TordeLix gegevens en importeer opnieuw met de juiste grondslag (let op: ook vorige periode opnieuw inlezen)." & Environment.NewLine & Environment.NewLine & "Ook kunnen de geïmporteerde grondslagen afwijken als u in BRANODEX-Record commerciële EN fiscale grondslagen heeft vastgelegd. Importeer eventueel opnieuw de juiste grondslagen via het tabblad 'Grondslagen'." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?"
                If PMmisc.Question(sMessage, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    Try
                        RemoveHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                        cmbAlgemeenGrondslagType.Focus()
                        cmbAlgemeenGrondslagType.IsDropDownOpen = True
                        AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                        bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                    Catch ex As Exception
                        AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same confirm-and-reopen pattern for the statement type, without extra conditional
        ''' paragraphs.
        ''' </summary>
        Private Sub cmbFinancialStatementType_DropDownOpened(sender As Object, e As EventArgs)
            If cmbFinancialStatementType.Text <> "" Then
                Dim sMessage As String = "Het wijzigen van het type jaarrekening heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type jaarrekening zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?"
                If PMmisc.Question(sMessage, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    Try
                        RemoveHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                        cmbFinancialStatementType.Focus()
                        cmbFinancialStatementType.IsDropDownOpen = True
                        AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                        bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
                    Catch ex As Exception
                        AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                    End Try
                End If
            End If
        End Sub

        Private Sub cmbLegalEntityLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            ' In Visual Basic a Nothing SelectedValue compares equal to "", so clearing the
            ' selection also takes the Else branch and empties sActieveRechtsvorm.
            If Not cmbLegalEntityLegalForm.SelectedValue = "" Then
                sActieveRechtsvorm = CStr(cmbLegalEntityLegalForm.SelectedValue)
                ' Visibility is updated for the new legal form before any forced change to
                ' statement type or basis.
                ZichtbaarheidRechtsvorm()
                ' For any legal form other than the two named ones, index 0 of the statement-type
                ' combo and index 1 of the basis combo are selected. Setting SelectedIndex to a
                ' different item raises SelectionChanged, so those combos' handlers then update
                ' sActieveJaarrekeningType and sActieveGrondslagType.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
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
            ' Same pattern as the legal form: a non-empty value is stored in sActieveGrondslagType
            ' and visibility is updated; an empty or Nothing value only clears the string.
            If Not cmbAlgemeenGrondslagType.SelectedValue = "" Then
                sActieveGrondslagType = CStr(cmbAlgemeenGrondslagType.SelectedValue)
                ZichtbaarheidGrondslagType()
            Else
                sActieveGrondslagType = ""
            End If
        End Sub

        Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            ' A non-empty value is stored in sActieveJaarrekeningType and
            ' ZichtbaarheidJaarrekeningType runs; an empty selection only clears the string.
            If Not cmbFinancialStatementType.SelectedValue = "" Then
                sActieveJaarrekeningType = CStr(cmbFinancialStatementType.SelectedValue)
                ZichtbaarheidJaarrekeningType()
            Else
                sActieveJaarrekeningType = ""
            End If
        End Sub

        Private Sub cmbDestinationBank_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            ' The selected bank value is passed as a string to PMfuncties, and the result replaces
            ' sBerichtsoortSBRManager on every selection change.
            sBerichtsoortSBRManager = PMfuncties.HaalBerichtsoortSBRManager(CStr(cmbDestinationBank.SelectedValue))
        End Sub

        Private Sub chkAlgemeenPostbusAdres_Checked(sender As Object, e As RoutedEventArgs)
            ' Checking the box reruns ZichtbaarheidAlgemeenAdres to update the visibility of the
            ' general address fields.
            ZichtbaarheidAlgemeenAdres()
        End Sub
    End Class
End Namespace
