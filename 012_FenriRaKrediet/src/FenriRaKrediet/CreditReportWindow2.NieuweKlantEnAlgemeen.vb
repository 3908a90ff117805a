' Copies values between the window's input grids and DataRows, and runs the popup for a new or
' existing report and the general-data tab. DataAfhandelingGrid moves values in either direction,
' using each control's name minus its first three characters as the column name. The popup's
' confirm handler checks the chosen years, periods and basis, stores them in the window's TordeLix
' fields, and then either offers a re-import for an existing report or inserts a new report row
' and calls WijzigenKlant. Year combos are filled by a query, and a period combo is refilled
' whenever its year changes. The legal-form, basis and statement-type combos ask for confirmation
' before their list opens, and their selection handlers record the active choice in shared string
' fields and call the matching visibility routines.
Imports BRANODEX
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window

#Region "Declaraties"

    '
    ' Deze eigenschap wordt binnen deze module gebruikt voor het vullen van de velden.
    '

    ' flag om bij NieuwClient de juiste velden leeg te maken als op de cmbNieuwClientGrondslagType op "Enkelvoudig" is gezet of Naamloze vennootschap -> Holding

    '
    ' Deze eigenschap wordt bij de velden van cmbLegalForm
    ' gebruikt bij de tweede druk op de pijl van de combo.
    ' Daarin kunnen dan aanpassingen worden gedaan.
    '

    ' Import vanuit BB

    ' Importrecord

    '
    ' Een kleine tabel met een beperkt aantal velden over de relatie. Deze
    ' wordt gebruikt voor het unidirectioneel binden.
    '

    '
    ' Hieronder tijdelijke variabelen voor het hanteren van zoomvensters.
    '

    ' Berichtsoort sturen naar Record maken en sturen naar SBR-Manager

#End Region

    ''' <summary>
    ''' With bOpslaan True, control values are written into dRow; with False, dRow values are loaded
    ''' into the controls. The column is the control name after its first three characters, so
    ''' "txtNameBusiness" maps to column "NameBusiness". Only direct children of grd are visited, so
    ''' controls inside nested panels are not reached. Each control's transfer sits in its own Try
    ''' with an empty Catch, so a missing column or a failed conversion skips that control silently
    ''' and the loop goes on.
    ''' </summary>
    Private Sub DataAfhandelingGrid(bOpslaan As Boolean, grd As Grid, dRow As DataRow)

        ' In het grid moeten Naam, Text en ToolTip een overeenkomstige vaste waarde hebben, zodat ze
        ' snel gevonden en aangepast kunnen worden.

        Dim sDatabasekolom As String = ""

        ' Items are typed as Object and later assigned to typed variables without a cast, which
        ' compiles only with Option Strict Off.
        For Each oControl As Object In grd.Children

            ' Alleen tekst, checkbox, combobox en datum.
            If Not TypeOf oControl Is TextBox And
                Not TypeOf oControl Is CheckBox And
                Not TypeOf oControl Is ComboBox And
                Not TypeOf oControl Is BRANODEX.DatePicker Then
                ' Labels, buttons and any other child types are ignored.
                Continue For
            End If

            If TypeOf oControl Is TextBox Then
                Dim ctrl As TextBox = oControl
                ' Substring runs before the Try, so every handled control needs a name of at least
                ' three characters; a shorter or empty name raises out of the whole method.
                sDatabasekolom = ctrl.Name.Substring(3)
                Try
                    If bOpslaan Then
                        ' The trimmed text is stored, so leading and trailing spaces never reach
                        ' the row.
                        dRow.Item(sDatabasekolom) = ctrl.Text.Trim
                    Else
                        ' A DBNull column gives an empty string through ToString, which blanks the
                        ' box.
                        ctrl.Text = dRow.Item(sDatabasekolom).ToString
                    End If
                Catch ex As Exception
                End Try
                Continue For
            End If

            If TypeOf oControl Is CheckBox Then
                Dim ctrl As CheckBox = oControl
                sDatabasekolom = ctrl.Name.Substring(3)
                Try
                    If bOpslaan Then
                        ' IsChecked is a nullable Boolean and is assigned to the column as it
                        ' stands.
                        dRow.Item(sDatabasekolom) = ctrl.IsChecked
                    Else
                        ' A DBNull value is shown as unchecked.
                        If dRow.Item(sDatabasekolom) IsNot DBNull.Value Then
                            ' A column value that cannot convert to Boolean throws here; the error
                            ' is swallowed and the checkbox keeps its previous state.
                            ctrl.IsChecked = CType(dRow.Item(sDatabasekolom), Boolean)
                        Else
                            ctrl.IsChecked = False
                        End If
                    End If
                Catch ex As Exception
                End Try
                Continue For
            End If

            If TypeOf oControl Is ComboBox Then
                Dim ctrl As ComboBox = oControl
                sDatabasekolom = ctrl.Name.Substring(3)
                Try
                    If bOpslaan Then
                        ' The combo is saved by its displayed text, not by SelectedValue, so the
                        ' column holds what the user sees.
                        dRow.Item(sDatabasekolom) = ctrl.Text.Trim
                    Else
                        ctrl.Text = dRow.Item(sDatabasekolom).ToString
                    End If
                Catch ex As Exception
                End Try
                Continue For
            End If

            If TypeOf oControl Is BRANODEX.DatePicker Then
                Dim ctrl As BRANODEX.DatePicker = oControl
                sDatabasekolom = ctrl.Name.Substring(3)
                Try
                    If bOpslaan Then
                        ' An empty date is stored as DBNull rather than a default date.
                        If ctrl.SelectedDate IsNot Nothing Then
                            dRow.Item(sDatabasekolom) = ctrl.SelectedDate
                        Else
                            dRow.Item(sDatabasekolom) = DBNull.Value
                        End If
                    Else
                        ' Voorwaarde is nu nog dat er in een DatePicker maar een enkele datum moet staan. In Balance kunnen meer data worden ingevoerd.
                        If dRow.Item(sDatabasekolom) IsNot DBNull.Value Then
                            ' The row value is assigned as Object and converted at run time; a
                            ' non-date value throws and is swallowed, which leaves the previous
                            ' date in place.
                            ctrl.SelectedDate = dRow.Item(sDatabasekolom)
                        Else
                            ctrl.SelectedDate = Nothing
                        End If

                    End If
                Catch ex As Exception
                End Try
                Continue For
            End If
        Next oControl
    End Sub

#Region "Popup NieuwKlant"
    ' Deze regel code is nodig om te voorkomen dat bij een nieuwe relatie de backgroundcolors van de
    ' comboboxen worden overgelopen. Ze staan dan namelijk bij het laden van de combo rood en dit
    ' zou leiden tot schokkerig beeld.
    Private Sub PopupNieuw_GotFocus(sender As Object, e As RoutedEventArgs)
        ' Lets the popup close again as soon as it loses focus.
        PopupNieuw.StaysOpen = False
    End Sub

    Private Sub cmbPopupNieuwKlantGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Validates the popup's year, period and basis choices, copies them into the window's TordeLix
    ''' fields, and then branches. When chkPopupBestaand is checked it only asks about a re-import;
    ''' otherwise it inserts a new report row and calls WijzigenKlant. A validation failure shows a
    ''' message and leaves the popup open without changing any field.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)

        ' Values are read as text, so an empty combo gives "" and that empty string is what the
        ' checks below test.
        Dim sJaarHuidig As String = cmbPopupNieuwKlantJaarHuidig.Text
        Dim sPeriodeHuidig As String = cmbPopupNieuwKlantPeriodeHuidig.Text
        Dim sJaarVorig As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim sPeriodeVorig As String = cmbPopupNieuwKlantPeriodeVorig.Text
        Dim sGrondslagType As String = cmbPopupNieuwKlantGrondslagType.Text

        Dim bControleError As Boolean = False

        ' The previous year needs a period only when bVorigePeriodeOpnemen is set; otherwise the
        ' previous-period combos are ignored entirely.
        If sJaarVorig <> "" And bVorigePeriodeOpnemen Then
            If sPeriodeVorig = "" Then
                bControleError = True
                cmbPopupNieuwKlantPeriodeVorig.Focus()
            End If
        End If

        '
        ' Controles: grondslagType, jaar en/of periode boekjaar.
        '
        ' Ingevulde jaar huidige periode moet een ingevulde huidige periode hebben.
        ' Als ingevuld: grondslagtype niet leeg.
        If sJaarHuidig <> "" Then
            ' A current year without a period is an error, and focus moves to the empty period
            ' combo.
            If sPeriodeHuidig = "" Then
                bControleError = True
                cmbPopupNieuwKlantPeriodeHuidig.Focus()
            End If
        End If

        ' The basis is required only when some year is in use. Example: current year "2023",
        ' period "12" and basis "" fails with the basis message alone, while all years empty and
        ' basis "" passes.
        If bControleError Or (sGrondslagType = "" And (sJaarHuidig <> "" Or (sJaarVorig <> "" And bVorigePeriodeOpnemen))) Then

            Dim sTxtcmbControleError As String = ""
            Dim sTxtcmbControleError1 As String = ""

            If sGrondslagType = "" Then sTxtcmbControleError1 = "U heeft bij het veld grondslag geen keuze gemaakt tussen 'Commercieel' of 'Fiscaal'." & Environment.NewLine & Environment.NewLine

            If bControleError Then
                ' IIf adds the "choose a basis" clause only when the basis message was also
                ' produced, so one dialog covers both problems.
                sTxtcmbControleError = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine & sTxtcmbControleError1 & "Maak het jaar leeg of vul een bijbehorende periode in" & IIf(sTxtcmbControleError1 <> "", ", kies een grondslag ", "") & " en probeert u het daarna opnieuw."
            Else
                sTxtcmbControleError = sTxtcmbControleError1 & "Maak uw keuze en probeert u het daarna opnieuw."
            End If

            ' StaysOpen is held True while the message box has focus, so the popup does not close
            ' behind it, and is reset afterwards.
            PopupNieuw.StaysOpen = True

            PMmisc.msgBoxInfo(sTxtcmbControleError, MessageBoxButton.OK, Me)

            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        ' Any basis text other than "Fiscaal", including the empty string, counts as commercial.
        If sGrondslagType = "Fiscaal" Then
            Me.bTordeLixGrondslagFiscaal = True
        Else
            Me.bTordeLixGrondslagFiscaal = False
        End If

        ' Non-numeric text makes CInt throw, and both values then fall back to 0, which later code
        ' treats as "no year chosen".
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

        ' When bVorigePeriodeOpnemen is off, the previous-period fields keep whatever values they
        ' already held.
        If bVorigePeriodeOpnemen Then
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

        '
        ' Annuleren dan wel verder naar gegevens verwerken.
        '
        If chkPopupBestaand.IsChecked Then

            '
            ' Weghalen popup
            '
            PopupNieuw.IsOpen = False

            ' Existing report: the new choices are compared with the ...Temp fields, and a
            ' re-import is offered only when something differs. The popup is already closed at
            ' this point, so every exit below leaves it closed.
            Dim sControleError As String = ""
            Dim sControleError1 As String = ""
            Dim sGrondslagCheck As String = ""

            ' sGrondslagCheck stays empty unless the basis flag differs from
            ' bGrondslagFiscaalTemp.
            If Me.bTordeLixGrondslagFiscaal <> bGrondslagFiscaalTemp Then
                sGrondslagCheck = "U heeft de grondslag (commercieel of fiscaal) van de financiële gegevens gewijzigd." & Environment.NewLine & Environment.NewLine
            End If

            ' bVorigePeriode decides which pair is compared: the previous-period year and period,
            ' or the current ones.
            If bVorigePeriode Then
                If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                    sControleError1 = "U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                ' A year of 0 suppresses the question even when something changed. Example: basis
                ' changed but iTordeLixJaarVorig = 0 leaves sControleError empty, so the handler
                ' exits without importing.
                If (sGrondslagCheck <> "" Or sControleError1 <> "") And iTordeLixJaarVorig <> 0 Then
                    sControleError = sControleError1 & sGrondslagCheck & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven."
                End If
            Else
                If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                    sControleError1 = "U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If
                If (sGrondslagCheck <> "" Or sControleError1 <> "") And iTordeLixJaar <> 0 Then
                    sControleError = sControleError1 & sGrondslagCheck & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. Daarnaast worden bijbehorende velden in de toelichtingen overschreven."
                End If
            End If

            If sControleError <> "" Then

                sControleError = sControleError & Environment.NewLine & Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?"

                ' Only Yes starts ImportRecordEnOfTordeLix(True); No, or no detected change,
                ' leaves the data as it is.
                If PMmisc.Question(sControleError, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    ImportRecordEnOfTordeLix(True)
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Else
            '
            ' Toevoegen van een nieuwe onderneming.
            '
            System.Windows.Input.Mouse.OverrideCursor = Cursors.Wait

            ' Opname van een nieuwe rapportage in PM-Record. Alleen bij Nieuwe Relatie!

            Try

                ' Builds the new report row: VorigePeriodeOpnemen is always True, Gecontroleerd
                ' and Verzonden start False, and the running assembly version is recorded.
                Dim PMInsertRecord As New Hashtable()
                PMInsertRecord.Add("RelatieID", pub_iRelatieID)
                PMInsertRecord.Add("Jaar", iRapportageJaar)
                PMInsertRecord.Add("BerichtSoort", sBerichtsoort)
                PMInsertRecord.Add("VorigePeriodeOpnemen", True)
                PMInsertRecord.Add("Gecontroleerd", False)
                PMInsertRecord.Add("Verzonden", False)
                PMInsertRecord.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie())

                Dim _lPMRecID As Long = _database.InsertRecord("tblXbrlRapportage", PMInsertRecord)

                ' Database errors are only reported. WijzigenKlant below runs even when the
                ' insert reported errors.
                If _database.ErrorCount > 0 Then
                    _database.GetErrorMessages(True)
                End If

            Catch ex As Exception
                ' An exception ends the handler with the cursor restored and the popup still open,
                ' and WijzigenKlant is not called.
                System.Windows.Input.Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
                Exit Sub
            End Try

            ' WijzigenKlant runs while the wait cursor is still shown; the popup is closed and the
            ' cursor reset only after it returns.
            WijzigenKlant()

            PopupNieuw.IsOpen = False
            System.Windows.Input.Mouse.OverrideCursor = Nothing

        End If


    End Sub

    ''' <summary>
    ''' Leegmaken dropdownlists tordelixperiode
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LeegmakenTordeLixPerioden()

        ' Both year combos share one SelectionChanged handler. Detaching it first stops the
        ' clearing of items and text below from reloading period lists halfway through, and it is
        ' reattached once all four combos are empty.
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
    ''' Shared by both year combos: the sender's name decides whether the previous or the current
    ''' period combo is refilled for the selected year.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        Dim cmbUser As ComboBox = sender

        Dim cmbPeriode As ComboBox = Nothing
        If cmbUser.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbPeriode = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbPeriode = cmbPopupNieuwKlantPeriodeHuidig
        End If

        ' The period list is cleared even when no year is selected, so a deselected year leaves an
        ' empty period combo.
        cmbPeriode.Items.Clear()

        Dim iRelatieID As Integer = 0
        iRelatieID = pub_iRelatieID

        Dim iJaar As Integer = 0
        Dim cmbSelectedItem As ComboBoxItem = cmbUser.SelectedItem
        If cmbSelectedItem IsNot Nothing Then
            ' The item content is the year text added by VulComboosTordeLixJaren, so CInt receives
            ' a plain year string.
            iJaar = CInt(cmbSelectedItem.Content.ToString)
            VulComboTordeLixPeriode(iRelatieID, iJaar, cmbPeriode)
        End If

    End Sub

    ''' <summary>
    ''' Het rapportagejaar is dat aangeleverd vanuit PM-Record plus één. Het huidige tordelix jaar kan dus het
    ''' rapportagejaar of het rapportagejaar plus 1 zijn; de vorige periode het rapportagejaar of het rapportagejaar min 1.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VulComboosTordeLixJaren(iRelatieID As Integer)

        ' Only three years are offered. Example with iRapportageJaar 2023: a row for 2023 goes
        ' into both combos and becomes the current combo's text, 2024 goes only into the current
        ' combo, 2022 goes only into the previous combo and becomes its text, and any other year
        ' is dropped.
        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()

        Dim sQueryBB As String = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)

        Dim PMdtJaren As New DataTable
        _database.GetData(sQueryBB, PMdtJaren)

        ' Select("") returns every row, in table order.
        For Each rij As DataRow In PMdtJaren.Select("")

            Dim sJaar As String = rij.Item("Year").ToString

            If sJaar = iRapportageJaar.ToString Then

                Dim cmbBBImportItemHuidig As New ComboBoxItem()
                Dim cmbBBImportItemVorig As New ComboBoxItem()
                cmbBBImportItemHuidig.Content = sJaar
                cmbBBImportItemVorig.Content = sJaar
                Me.cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbBBImportItemHuidig)
                Me.cmbPopupNieuwKlantJaarVorig.Items.Add(cmbBBImportItemVorig)

                cmbPopupNieuwKlantJaarHuidig.Text = sJaar

            ElseIf sJaar = (iRapportageJaar + 1).ToString Then
                ' Naar dit jaar kan niet terug worden gekeken! Een "vorige periode" in dit jaar kan namelijk niet voor komen,
                ' dan wel de keuze van de tordelix periode stuk maken.
                Dim cmbBBImportItemHuidig As New ComboBoxItem()
                cmbBBImportItemHuidig.Content = sJaar
                Me.cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbBBImportItemHuidig)

            ElseIf sJaar = (iRapportageJaar - 1).ToString Then

                Dim cmbBBImportItemVorig As New ComboBoxItem()
                cmbBBImportItemVorig.Content = sJaar
                Me.cmbPopupNieuwKlantJaarVorig.Items.Add(cmbBBImportItemVorig)
                Me.cmbPopupNieuwKlantJaarVorig.Text = sJaar

            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills cmb with one item per Period row for the given company and year. For a new report
    ''' (chkPopupBestaand not checked) it then presets the text to the highest Period in bb_balance
    ''' for that year and company.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(iRelatieID As Integer, iJaar As Integer, cmb As ComboBox)

        cmb.Items.Clear()

        Dim sQueryBB As String = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)

        Dim PMdtJaren As New DataTable
        _database.GetData(sQueryBB, PMdtJaren)

        For Each rij As DataRow In PMdtJaren.Select("")
            Dim cmbBBImportItemHuidig As New ComboBoxItem()
            cmbBBImportItemHuidig.Content = rij("Period").ToString
            cmb.Items.Add(cmbBBImportItemHuidig)
        Next

        If Not chkPopupBestaand.IsChecked Then

            Try

                ' Any failure of GetMax, such as no matching rows, is swallowed and leaves the
                ' combo text unset.
                Dim iPeriode As Integer = _database.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)

                cmb.Text = iPeriode.ToString

            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Selects the first item whose content text equals sWaarde; with no match the selection stays
    ''' unchanged. Every item must be a ComboBoxItem, or the loop's cast throws.
    ''' </summary>
    Private Sub ZetComboItem(cmb As ComboBox, sWaarde As String)
        For Each ci As ComboBoxItem In cmb.Items
            If ci.Content.ToString = sWaarde Then
                cmb.SelectedItem = ci
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Afhandeling gegevens van Algemene Gegevens bij wijzigen
    ''' </summary>
    ''' <remarks>LostFocus</remarks>
    Private Sub txtNameBusiness_LostFocus(sender As Object, e As RoutedEventArgs)
        ' The textbox that lost focus is stored in the shared currentTextBox field before the
        ' single-field check runs against virtualPMdtAlgemeen and grdAlgemeen.
        currentTextBox = sender
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, Me.grdAlgemeen, Nothing, Nothing)
    End Sub

    Private Sub txtDocumentInformation_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' A double-click opens the zoom window for the clicked textbox.
        ToonZoomVenster(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Warns before the legal form is changed. An empty text means nothing has been chosen yet, so
    ''' no warning is shown.
    ''' </summary>
    Private Sub cmbLegalForm_DropDownOpened(sender As Object, e As EventArgs)

        If cmbLegalForm.Text = "" Then
            Exit Sub
        End If

        Dim sTxtcmbControleError As String = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine

        ' The paragraphs about statement type and basis are added only when the active value is
        ' not already the one that other legal forms are forced to.
        If sActieveJaarrekeningType <> "Enkelvoudig" Then
            sTxtcmbControleError = sTxtcmbControleError & "Daarnaast is het type jaarrekening '" & sActieveJaarrekeningType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine & "Bij alle andere rechtsvormen wordt het type jaarrekening automatisch gewijzigd in 'Enkelvoudig'." & Environment.NewLine & Environment.NewLine
        End If

        If sActieveGrondslagType <> "Fiscaal" Then
            sTxtcmbControleError = sTxtcmbControleError & "Daarnaast is het type grondslag '" & sActieveGrondslagType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine & "Bij alle andere rechtsvormen wordt het type grondslag automatisch gewijzigd in 'Fiscaal'." & Environment.NewLine & Environment.NewLine
        End If

        sTxtcmbControleError = sTxtcmbControleError & "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & Environment.NewLine & Environment.NewLine & "Wilt u doorgaan?"

        If PMmisc.Question(sTxtcmbControleError, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

            Try
                ' On Yes the list is reopened in code. The handler is detached around that so the
                ' reopening does not show the warning again, and
                ' bKeuzesGewijzigdMaarVorigePeriodeNogNiet records that a choice changed.
                RemoveHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                cmbLegalForm.Focus()
                cmbLegalForm.IsDropDownOpen = True
                AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
            Catch ex As Exception
                ' If reopening throws, the handler is reattached here, so later openings still
                ' warn.
                AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Same confirm-and-reopen pattern as the legal-form combo, with a warning about the basis
    ''' type, differences in imported figures and re-import.
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_DropDownOpened(sender As Object, e As EventArgs)

        ' Nalopen van DropDownOpened veelvoudig vanuit SelectionChange voorkomen.
        If cmbAlgemeenGrondslagType.Text = "" Then Exit Sub

        Dim sTxtcmbControleError As String = "Het wijzigen van het type grondslag heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type grondslag zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine & _
                                             "Daarnaast kunnen de geïmporteerde financiële gegevens afwijken als u fiscale boekingen heeft gemaakt in TordeLix. Wijzig eventueel via 'Menu' de TordeLix gegevens en importeer opnieuw met de juiste grondslag (let op: ook vorige periode opnieuw inlezen)." & Environment.NewLine & Environment.NewLine & _
                                             "Ook kunnen de geïmporteerde grondslagen afwijken als u in PM-Record commerciële EN fiscale grondslagen heeft vastgelegd. Importeer eventueel opnieuw de juiste grondslagen via het tabblad 'Grondslagen'." & Environment.NewLine & Environment.NewLine & _
                                             "Wilt u doorgaan?"

        If PMmisc.Question(sTxtcmbControleError, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
            Try
                ' The handler is detached while the list is reopened, so the IsDropDownOpen call
                ' below does not show the warning again.
                RemoveHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                cmbAlgemeenGrondslagType.Focus()
                cmbAlgemeenGrondslagType.IsDropDownOpen = True
                AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
            Catch ex As Exception
                AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-and-reopen pattern for the statement type; only the warning text differs.
    ''' </summary>
    Private Sub cmbFinancialStatementType_DropDownOpened(sender As Object, e As EventArgs)

        ' Nalopen van DropDownOpened veelvoudig vanuit SelectionChange voorkomen.
        If cmbFinancialStatementType.Text = "" Then Exit Sub

        Dim sTxtcmbControleError As String = "Het wijzigen van het type jaarrekening heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type jaarrekening zullen automatisch worden leeggemaakt." & Environment.NewLine & Environment.NewLine & _
                                             "Wilt u doorgaan?"

        If PMmisc.Question(sTxtcmbControleError, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
            Try
                ' The handler is detached while the list is reopened, so the IsDropDownOpen call
                ' below does not show the warning again.
                RemoveHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                cmbFinancialStatementType.Focus()
                cmbFinancialStatementType.IsDropDownOpen = True
                AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True
            Catch ex As Exception
                AddHandler Me.cmbFinancialStatementType.DropDownOpened, AddressOf Me.cmbFinancialStatementType_DropDownOpened
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Records the chosen legal form and updates visibility. A cleared selection (Nothing compares
    ''' equal to "" in VB) resets sActieveRechtsvorm to "".
    ''' </summary>
    Private Sub cmbLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Onafwezigheid van de juiste waarde wordt gehanteerd om de waarde van sActieveRechtsvorm te wijzigen.
        If cmbLegalForm.SelectedValue <> "" Then

            sActieveRechtsvorm = cmbLegalForm.SelectedValue

            ' Visibility is updated for the new legal form before the statement type and basis are
            ' forced.
            ZichtbaarheidRechtsvorm()

            ' For any form other than the two listed, the statement type and basis are forced by
            ' index. This relies on index 0 being "Enkelvoudig" and index 1 being "Fiscaal", as
            ' the dropdown warning states. Changing these indexes raises their own
            ' SelectionChanged handlers, which update the active values.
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

        ' A non-empty selection updates sActieveGrondslagType and the fields that depend on it; a
        ' cleared one only empties the shared value.
        If cmbAlgemeenGrondslagType.SelectedValue <> "" Then

            sActieveGrondslagType = cmbAlgemeenGrondslagType.SelectedValue

            ZichtbaarheidGrondslagType()

        Else

            sActieveGrondslagType = ""

        End If

    End Sub

    Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Bijbehorende velden in XBRL tonen.
        If cmbFinancialStatementType.SelectedValue <> "" Then

            ' The active statement type is stored before ZichtbaarheidJaarrekeningType runs.
            sActieveJaarrekeningType = cmbFinancialStatementType.SelectedValue

            ZichtbaarheidJaarrekeningType()

        Else

            sActieveJaarrekeningType = ""

        End If

    End Sub

    Private Sub cmbBankName_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        If cmbBankName.SelectedValue <> "" Then
            ' The SBR message type is the selected bank value plus "_kred", for example "ABC"
            ' gives "ABC_kred"; with no selection it becomes empty.
            sBerichtsoortSBRManager = cmbBankName.SelectedValue & "_kred"
        Else
            sBerichtsoortSBRManager = ""
        End If

    End Sub

    Private Sub chkAlgemeenPostbusAdres_Checked(sender As Object, e As RoutedEventArgs)
        ' Checking the checkbox reruns the address visibility routine.
        ZichtbaarheidAlgemeenAdres()
    End Sub


#End Region

End Class

End Namespace
