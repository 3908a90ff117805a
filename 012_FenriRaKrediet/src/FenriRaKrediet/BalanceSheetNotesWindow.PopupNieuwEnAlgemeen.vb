' Loads and saves the general-tab fields, runs the popup that starts a new or changed report, and
' guards the choices of legal form, basis and statement type. DataAfhandelingGrid moves values
' both ways between a grid's input controls and a DataRow, matching each control to a column by
' its name. In the popup, VulComboosTordeLixJaren fills the year combos, and a year selection
' refills the matching period combo through VulComboTordeLixPeriode. cmdPopupNieuwBevestigen_Click
' then checks the input and stores it in the shared iTordeLix* and bTordeLixGrondslagFiscaal
' fields. It then either offers a re-import of an existing report or inserts a tblXbrlRapportage
' record and calls WijzigenKlant. The general-tab handlers ask for confirmation before a dropdown
' opens, then keep the chosen values in the shared sActieve* strings and call the visibility
' routines.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window
    ' Tab: Algemeen

    ' Variabel voor correcte paar datagrid-bron én TextBlock

    '' Alles voor SBR-Manager

    Friend WithEvents cmbLegalEntityLegalForm As ComboBox
    ''' <summary>
    ''' These WithEvents combos are used by the DropDownOpened and SelectionChanged handlers below;
    ''' each DropDownOpened handler reads its own combo's Text to decide whether a warning is
    ''' needed.
    ''' </summary>
    Friend WithEvents cmbDestinationBank As ComboBox
    Friend WithEvents cmbAlgemeenGrondslagType As ComboBox
    Friend WithEvents cmbFinancialStatementType As ComboBox

    ''' <summary>
    ''' Copies values between the input controls of grd and dRow: bOpslaan True writes controls into
    ''' the row, False loads the row into the controls. The column name is the control name minus
    ''' its first three characters, so txtNameBusiness maps to column "NameBusiness". Each control
    ''' has its own empty Catch. A missing column or a value that will not convert leaves that
    ''' control or cell unchanged, and the loop goes on to the next control.
    ''' </summary>
    Private Sub DataAfhandelingGrid(bOpslaan As Boolean, grd As Grid, dRow As DataRow)

        ' *****************************************************************************************
        ' Controleren van rechtsvormafhankelijke labels
        '******************************************************************************************
        Dim strVeldnaam As String = ""

        ' grd.Children holds only the direct children of the grid, so controls inside nested
        ' panels are not visited.
        For Each itm As Object In grd.Children

            '/// Alle labels testen op vereist
            If Not TypeOf itm Is TextBox And
               Not TypeOf itm Is CheckBox And
               Not TypeOf itm Is ComboBox And
               Not TypeOf itm Is BRANODEX.DatePicker Then
                ' Labels and every other element type are skipped here; only the four input types
                ' below take part in the copy.
                Continue For
            End If

            If TypeOf itm Is TextBox Then
                Dim txt As TextBox = DirectCast(itm, TextBox)

                ' Veldnaam is table + veldnaam, standaard conventie (tbl, txt c.s.)
                strVeldnaam = txt.Name.Substring(3)

                Try
                    If bOpslaan Then
                        ' Saved text is trimmed. On load, ToString on DBNull gives an empty
                        ' string, so a null column shows as an empty box.
                        dRow(strVeldnaam) = txt.Text.Trim

                    Else
                        ' *** Ophalen gegeven. 
                        txt.Text = dRow(strVeldnaam).ToString
                    End If

                Catch ex As Exception
                End Try

            ElseIf TypeOf itm Is CheckBox Then
                Dim chk As CheckBox = DirectCast(itm, CheckBox)

                ' Veldnaam is table + veldnaam, standaard conventie (tbl, txt c.s.)
                strVeldnaam = chk.Name.Substring(3)

                Try
                    ' Opslaan gegeven. 
                    If (bOpslaan) Then
                        ' IsChecked is a Nullable(Of Boolean), and its value is written to the
                        ' column as it stands.
                        dRow(strVeldnaam) = chk.IsChecked

                        ' *** Ophalen gegeven. 
                    Else
                        ' CBool on a DBNull column throws; the Catch then leaves the checkbox in
                        ' its previous state.
                        chk.IsChecked = CBool(dRow(strVeldnaam))
                    End If

                Catch ex As Exception
                End Try

            ElseIf TypeOf itm Is ComboBox Then
                Dim cmb As ComboBox = DirectCast(itm, ComboBox)

                ' Veldnaam is table + veldnaam, standaard conventie (tbl, txt c.s.)
                strVeldnaam = cmb.Name.Substring(3)

                Try
                    ' Opslaan gegeven. 
                    If (bOpslaan) Then
                        ' The displayed text is stored, not the index or SelectedValue, so loading
                        ' it back depends on setting Text to a matching entry.
                        dRow(strVeldnaam) = cmb.Text.Trim

                        ' *** Ophalen gegeven. 
                    Else
                        cmb.Text = dRow(strVeldnaam).ToString
                    End If

                Catch ex As Exception
                End Try

            ElseIf TypeOf itm Is BRANODEX.DatePicker Then
                Dim dtp As BRANODEX.DatePicker = DirectCast(itm, BRANODEX.DatePicker)

                ' Veldnaam is table + veldnaam, standaard conventie (tbl, txt c.s.)
                strVeldnaam = dtp.Name.Substring(3)

                Try
                    ' *** Opslaan datepicker. 
                    If (bOpslaan) Then
                        ' Alleen waarde opslaan als deze is ingevuld.
                        ' Dit voorkomt dat een lege control een default (vandaag)waarde krijgt
                        If dtp.SelectedDate IsNot Nothing Then
                            ' Only a date the user actually picked is written, so an empty picker
                            ' never stores a default date.
                            dRow(strVeldnaam) = dtp.SelectedDate

                        Else
                            ' An empty picker clears the column to DBNull instead of storing a
                            ' placeholder date.
                            dRow(strVeldnaam) = DBNull.Value   ' Leegmaken velden, 1-1-1900 gaf nogal wat problemen
                        End If

                        ' *** Ophalen datepicker 
                    Else
                        ' On load, a DBNull column clears the picker; any other value must convert
                        ' with CDate, or the Catch leaves the picker unchanged.
                        If dRow(strVeldnaam) IsNot DBNull.Value Then
                            dtp.SelectedDate = CDate(dRow(strVeldnaam))

                        Else
                            dtp.SelectedDate = Nothing
                        End If
                    End If

                Catch ex As Exception
                End Try
            End If

        Next

    End Sub

    ''' <summary>
    ''' Once the popup has focus, StaysOpen False lets a click outside it close it;
    ''' cmdPopupNieuwBevestigen_Click briefly sets it True around its message box.
    ''' </summary>
    Private Sub PopupNieuw_GotFocus(sender As Object, e As RoutedEventArgs)

        PopupNieuw.StaysOpen = False

    End Sub

    Private Sub cmbPopupNieuwKlantGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Confirms the popup. A year without a period blocks the action, and so does a missing basis
    ''' when any year will be used. Otherwise the choices go into the shared fields and the existing
    ''' or new path runs. Example: current year "2023", current period "" gives bGegevensControle
    ''' True, focus on the current period combo and a message, and nothing is saved.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)

        ' Inlezen controls
        Dim sJaarHuidig As String = cmbPopupNieuwKlantJaarHuidig.Text
        ' All five values are read as text; they are converted to integers only after validation
        ' passes.
        Dim sPeriodeHuidig As String = cmbPopupNieuwKlantPeriodeHuidig.Text
        Dim sJaarVorig As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim sPeriodeVorig As String = cmbPopupNieuwKlantPeriodeVorig.Text
        Dim sGrondslagType As String = cmbPopupNieuwKlantGrondslagType.Text

        ' Bepaal of er gegevens moeten worden ingevuld
        Dim bGegevensControle As Boolean = False
        ' Controle op aanwezigheid periode wanneer jaar is ingevuld
        If sJaarVorig <> "" And bVorigePeriodeOpnemen AndAlso sPeriodeVorig = "" Then
            ' hier kom je echt alleen als het vorige jaar ook niet leeg is. Dwz als vorige periode mee wordt geimporteerd is het vorige periodenummer verplicht
            bGegevensControle = True
            ' The previous period is required only when bVorigePeriodeOpnemen is set and a
            ' previous year is filled in.
            cmbPopupNieuwKlantPeriodeVorig.Focus()
        End If
        ' Controle op aanwezigheid periode bij vullen jaar
        If sJaarHuidig <> "" Then
            If sPeriodeHuidig = "" Then
                ' hiermee wordt aangegeven dat de combobox met perioden leeg is, maar dat er wel een jaar is ingevuld, en dat er sowieso iets moet worden ingevuld.
                bGegevensControle = True
                ' Both checks can fire. This one runs second, so focus ends on the current period
                ' combo.
                cmbPopupNieuwKlantPeriodeHuidig.Focus()
            End If
        End If
        ' Combinatie maken
        If bGegevensControle Or (sGrondslagType = "" And (sJaarHuidig <> "" Or (sJaarVorig <> "" And bVorigePeriodeOpnemen))) Then

            Dim sTekstGrondslag As String = ""
            Dim sTekstJaar As String = ""
            ' The basis sentence is added only when no basis was chosen, and it is built first so
            ' both message variants below can include it.
            If sGrondslagType = "" Then sTekstGrondslag = "U heeft bij het veld grondslag geen keuze gemaakt tussen 'Commercieel' of 'Fiscaal'." _
                      & Environment.NewLine _
                      & Environment.NewLine

            If bGegevensControle Then
                ' Example: a year without a period and no basis gives the year sentence, then the
                ' basis sentence, then the "empty the year or fill a period" instruction with the
                ' extra "choose a basis" clause.
                sTekstJaar = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." _
                         & Environment.NewLine _
                         & Environment.NewLine _
                         & sTekstGrondslag _
                         & "Maak het jaar leeg of vul een bijbehorende periode in" & IIf(sTekstGrondslag <> "", ", kies een grondslag ", "") & " en probeert u het daarna opnieuw."
            Else
                sTekstJaar = sTekstGrondslag & "Maak uw keuze en probeert u het daarna opnieuw."
            End If

            ' StaysOpen is True while the modal box is shown, so the focus moving to the box does
            ' not dismiss the popup, and the user can correct the input afterwards.
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(sTekstJaar, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False

        Else

            ' Grondslag omzetten naar boolean
            If sGrondslagType = "Fiscaal" Then
                ' Only the exact text "Fiscaal" sets the fiscal flag; any other text, including an
                ' empty one, counts as commercial.
                bTordeLixGrondslagFiscaal = True
            Else
                bTordeLixGrondslagFiscaal = False
            End If

            ' Gegevens doorgeven aan formulier (als integer).
            Try
                ' Zero for both year and period means "no current period". The checks further down
                ' use iTordeLixJaar <> 0 to decide whether imported data could be overwritten.
                If sJaarHuidig = "" Then
                    iTordeLixJaar = 0
                    iTordeLixPeriode = 0
                Else
                    ' Example: "2023" and "12" give 2023 and 12. A value that does not convert
                    ' makes the Catch set both to 0, never just one of them.
                    iTordeLixJaar = CType(sJaarHuidig, Integer)
                    iTordeLixPeriode = CType(sPeriodeHuidig, Integer)
                End If
            Catch ex As Exception
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            End Try

            ' When the previous period is not taken along, iTordeLixJaarVorig and
            ' iTordeLixPeriodeVorig keep whatever values they had before.
            If bVorigePeriodeOpnemen Then
                Try
                    If sJaarVorig = "" Then
                        iTordeLixJaarVorig = 0
                        iTordeLixPeriodeVorig = 0
                    Else
                        iTordeLixJaarVorig = CType(sJaarVorig, Integer)
                        iTordeLixPeriodeVorig = CType(sPeriodeVorig, Integer)
                    End If
                Catch ex As Exception
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                End Try
            End If

            ' Nieuwe inlezen of bestaande updaten?
            If chkPopupBestaand.IsChecked Then

                ' Existing-report path: the popup closes first, and the choices are compared with
                ' the *Temp values to decide whether a re-import is offered.
                PopupNieuw.IsOpen = False

                ' Gewijzigd, controleren of er geimporteerde data wordt overschreven
                ' Variabelen declareren en leegmaken
                Dim sMeldingErnstig = ""
                Dim sMeldingMatig = ""
                Dim sMeldingLicht = ""
                ' Als de grondslagtype is veranderd
                If bTordeLixGrondslagFiscaal <> bGrondslagFiscaalTemp Then
                    sMeldingLicht = "U heeft de grondslag (commercieel of fiscaal) van de financiële gegevens gewijzigd." _
                                    & Environment.NewLine _
                                    & Environment.NewLine
                End If
                ' Als de jaartal van de vorige periode is veranderd
                If bVorigePeriode Then
                    ' bVorigePeriode selects which period's changes are compared: the previous
                    ' period when True, the current period otherwise.
                    If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                        sMeldingMatig = "U heeft de periodegegevens van de vorige periode gewijzigd." _
                                        & Environment.NewLine _
                                        & Environment.NewLine
                    End If
                    ' Controleren of er geimporteerde data wordt overschreven
                    If (sMeldingLicht <> "" Or sMeldingMatig <> "") And iTordeLixJaarVorig <> 0 Then
                        ' A re-import is offered only when something changed and the compared year
                        ' is not 0. Example: basis changed, previous year 2022 gives the light
                        ' text plus the overwrite warning; with previous year 0, nothing is shown.
                        sMeldingErnstig = sMeldingMatig & sMeldingLicht & _
                                          "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven."
                    End If
                Else
                    If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                        sMeldingMatig = "U heeft de periodegegevens van de huidige periode gewijzigd." _
                                        & Environment.NewLine _
                                        & Environment.NewLine
                    End If
                    ' Controleren of er geimporteerde data wordt overschreven
                    If (sMeldingLicht <> "" Or sMeldingMatig <> "") And iTordeLixJaar <> 0 Then
                        ' In the current-period case the warning also says that the related note
                        ' fields will be overwritten.
                        sMeldingErnstig = sMeldingMatig & sMeldingLicht & _
                                          "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. " & _
                                          "Daarnaast worden bijbehorende velden in de toelichtingen overschreven."

                    End If
                End If

                ' Mededeling (voor mogelijkheid tot inlezen plaatsen)
                If (sMeldingErnstig <> "") Then
                    ' The question is appended only once a serious message exists. Without one,
                    ' the popup just closes and the new iTordeLix values stay in the fields.
                    sMeldingErnstig = sMeldingErnstig _
                            & Environment.NewLine & Environment.NewLine _
                            & "Wilt u de financiële gegevens opnieuw inlezen?"

                    ' Only a Yes answer starts ImportRecordEnOfTordeLix(True); No keeps the
                    ' current data while the changed iTordeLix fields remain set.
                    If PMmisc.Question(sMeldingErnstig, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                        ImportRecordEnOfTordeLix(True)
                    End If
                End If

            Else

                ' Mouse-cursor
                Mouse.OverrideCursor = Cursors.Wait

                ' Klant nieuw toevoegen aan tblXbrlRapportage.
                Try
                    ' New-report path: the Hashtable keys are the column names for
                    ' tblXbrlRapportage. The new record always takes VorigePeriodeOpnemen True and
                    ' Gecontroleerd and Verzonden False.
                    Dim htTemp As New Hashtable
                    htTemp.Add("RelatieID", pub_iRelatieID)
                    htTemp.Add("Jaar", iRapportageJaar)
                    htTemp.Add("BerichtSoort", sBerichtsoort)
                    htTemp.Add("VorigePeriodeOpnemen", True)
                    htTemp.Add("Gecontroleerd", False)
                    htTemp.Add("Verzonden", False)
                    htTemp.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie())
                    Dim lngReturnId As Long = PMdb.InsertRecord("tblXbrlRapportage", htTemp)
                    ' Database errors are shown through GetErrorMessages, and exceptions are
                    ' swallowed. Either way the code goes on to WijzigenKlant, closes the popup
                    ' and resets the cursor.
                    If PMdb.ErrorCount > 0 Then
                        PMdb.GetErrorMessages(True)
                    End If
                Catch ex As Exception
                End Try

                ' Klant toevoegen aan tabel.
                WijzigenKlant()

                ' Sluit Popup
                PopupNieuw.IsOpen = False

                ' Cursor terugzetten
                Mouse.OverrideCursor = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Empties all four year and period combos. The year combos' SelectionChanged handler is
    ''' detached first, because clearing their items or text would otherwise fire it and refill a
    ''' period combo.
    ''' </summary>
    Private Sub LeegmakenTordeLixPerioden()
        ' haal de events uit de boxen
        RemoveHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        ' Both year combos share the handler cmbPopupNieuwKlantJaarHuidig_SelectionChanged, so the
        ' same handler is removed from each.
        RemoveHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

        ' Wis alle perioden
        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        cmbPopupNieuwKlantPeriodeHuidig.Items.Clear()
        cmbPopupNieuwKlantPeriodeVorig.Items.Clear()
        cmbPopupNieuwKlantJaarHuidig.Text = ""
        cmbPopupNieuwKlantJaarVorig.Text = ""
        cmbPopupNieuwKlantPeriodeHuidig.Text = ""
        cmbPopupNieuwKlantPeriodeVorig.Text = ""

        ' en her pak ze weer
        AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        ' The handler is reattached only after both the items and the text are cleared, so the
        ' period combos stay empty.
        AddHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
    End Sub

    ''' <summary>
    ''' is als het jaar veranderd
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Handles both year combos. It compares the sender's name to decide which period combo to
        ' refill, then loads the periods of the selected year into it.
        Dim cmbJaar As ComboBox = DirectCast(sender, ComboBox)
        Dim cmbPeriode As ComboBox = Nothing

        ' Kijken waar cmbJaar heen wijst. 
        ' For now is er alleen een onderscheid tussen vorige periode en actuele periode.
        If cmbJaar.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            ' A selection in the previous-year combo refills the previous-period combo; any other
            ' sender refills the current-period combo.
            cmbPeriode = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbPeriode = cmbPopupNieuwKlantPeriodeHuidig
        End If

        ' Lege velden
        cmbPeriode.Items.Clear()
        Dim iPM_Relatie As Integer = 0
        ' Wijzigingen doorvoeren naar relatieID
        iPM_Relatie = CInt(pub_iRelatieID)
        Dim iPM_Jaar As Integer = 0
        ' The year combos are filled with ComboBoxItem entries, so SelectedItem casts to
        ' ComboBoxItem. The Content holds the year as text.
        Dim SelectedYear As ComboBoxItem = DirectCast(cmbJaar.SelectedItem, ComboBoxItem)

        ' When the selection is cleared, SelectedItem is Nothing and the period combo stays empty.
        ' Example: picking "2022" in the previous-year combo loads the 2022 periods into the
        ' previous-period combo.
        If SelectedYear IsNot Nothing Then
            iPM_Jaar = CInt(SelectedYear.Content.ToString)
            '-> Inlezen perioden
            VulComboTordeLixPeriode(iPM_Relatie, iPM_Jaar, cmbPeriode)
        End If
    End Sub

    ''' <summary>
    ''' initialiseerd alle combos
    ''' </summary>
    ''' <param name="iRelatieID"></param>
    ''' <remarks></remarks>
    Private Sub VulComboosTordeLixJaren(ByVal iRelatieID As Integer)
        ' Fills both year combos from the query result, and only three years are used. With
        ' iRapportageJaar 2023, year 2023 goes into both combos, 2024 only into the current combo
        ' and 2022 only into the previous one. Rows for any other year, such as 2021, are skipped.
        Dim s As String 'sql

        ' The name of the year column in the query result.
        Const BALANCE_YEAR As String = "Year"

        ' Wis combobox
        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()

        s = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)

        Dim dt As New DataTable
        PMdb.GetData(s, dt)

        ' The rows are visited in query order, which becomes the item order in the combos.
        Dim aDRows() As DataRow = dt.Select("")
        For Each aDRow As DataRow In aDRows

            Dim sYear As String = aDRow(BALANCE_YEAR).ToString

            ' vullen, maar alleen als dit het huidige is
            If sYear = iRapportageJaar.ToString Then

                ' vul alle combo's, want ze zijn leeg
                ' -> Bufferbakken
                Dim cmbBufferBakHuidig As New ComboBoxItem
                ' Each combo needs its own ComboBoxItem, because one WPF element cannot be the
                ' child of two ItemsControls.
                Dim cmbBufferBakVorig As New ComboBoxItem

                ' -> inlezen
                ' c) Vullen
                cmbBufferBakHuidig.Content = sYear
                cmbBufferBakVorig.Content = sYear

                ' -> combobox vullen
                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbBufferBakHuidig)
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbBufferBakVorig)

                ' The current combo's text is set only for the reporting year itself, even when
                ' year +1 is also present.
                cmbPopupNieuwKlantJaarHuidig.Text = sYear

            ElseIf sYear = (iRapportageJaar + 1).ToString Then
                ' Vullen, maar alleen het huidige jaar.
                ' -> Bufferbakken
                Dim cmbBufferBakHuidig As New ComboBoxItem

                ' -> inlezen
                ' c) Vullen
                cmbBufferBakHuidig.Content = sYear

                ' -> combobox vullen
                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbBufferBakHuidig)

            ElseIf sYear = (iRapportageJaar - 1).ToString Then
                ' Bufferbak
                Dim cmbBufferBakVorig As New ComboBoxItem
                cmbBufferBakVorig.Content = sYear
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbBufferBakVorig)
                ' The previous combo's text is set to reporting year −1 only when that year exists
                ' in the data; otherwise it stays empty.
                cmbPopupNieuwKlantJaarVorig.Text = sYear

            End If

        Next

    End Sub

    ''' <summary>
    ''' htvult een combo vanuit de min tot en met max
    ''' </summary>
    ''' <param name="iRelatieID"></param>
    ''' <param name="iJaar"></param>
    ''' <param name="cmb"></param>
    ''' <remarks>heeft geen sql injectie!</remarks>
    Private Sub VulComboTordeLixPeriode(ByVal iRelatieID As Integer, ByVal iJaar As Integer, ByVal cmb As ComboBox)
        ' Fills cmb with the periods of one relation and year. For a new report it preselects the
        ' highest Period of that year from bb_balance.
        Dim s As String 'sql

        ' The constant is named BALANCE_YEAR but holds the name of the period column.
        Const BALANCE_YEAR As String = "Period"

        ' Wis combobox
        cmb.Items.Clear()
        ' Haal alle perioden voor de relatie voor het jaar
        s = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)

        Dim dt As New DataTable
        PMdb.GetData(s, dt)


        ' Each row becomes its own ComboBoxItem, so ZetComboItem and the year handler can read it
        ' back through Content.
        Dim aDRows() As DataRow = dt.Select("")
        For Each aDRow As DataRow In aDRows
            ' -> Bufferbak
            Dim cmbBuffer As New ComboBoxItem
            ' -> inlezen
            ' c) Vullen
            cmbBuffer.Content = aDRow(BALANCE_YEAR).ToString
            ' -> combobox vullen
            cmb.Items.Add(cmbBuffer)
        Next

        ' In existing-report mode nothing is preselected, so the user's own choice is not
        ' replaced.
        If Not chkPopupBestaand.IsChecked Then
            Try
                ' Example: periods 1 to 12 stored for that year give the text "12". If GetMax
                ' fails or its result does not convert to Integer, the Catch leaves the text
                ' empty.
                Dim maxJaar As Integer = CType(PMdb.GetMax("Period", "bb_balance",
                                                         "Year=" & iJaar &
                                                         " AND CompanyID=" & iRelatieID),
                                              Integer)
                cmb.Text = maxJaar.ToString
            Catch ex As Exception
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Selects the first item whose Content text equals sWaarde; when nothing matches, the
    ''' selection is left as it was. Every item in cmb must be a ComboBoxItem, or the For Each cast
    ''' fails.
    ''' </summary>
    Private Sub ZetComboItem(ByVal cmb As ComboBox, ByVal sWaarde As String)
        ' loop alle items af
        For Each item As ComboBoxItem In cmb.Items
            ' The comparison is exact text, with no trimming or number conversion, so "07" does
            ' not match "7".
            If item.Content.ToString = sWaarde Then

                'gooi de gevonden item in de combobox
                cmb.SelectedItem = item

                Return
            End If
        Next
    End Sub


#Region "grdAlgemeen"

    Private Sub txtNameBusiness_LostFocus(sender As Object, e As RoutedEventArgs)

        ' currentTextBox is set before the check, so that shared field refers to the box that just
        ' lost focus.
        currentTextBox = DirectCast(sender, TextBox)

        ' Controleren data aangepast
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)

    End Sub

    Private Sub txtDocumentInformation_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        ' A double-click opens the zoom window for the clicked text box.
        ToonZoomVenster(DirectCast(sender, TextBox), Nothing)

    End Sub

    ''' <summary>
    ''' Asks for confirmation before the legal form can change. An empty combo means a first choice,
    ''' so no warning is shown.
    ''' </summary>
    Private Sub cmbLegalEntityLegalForm_DropDownOpened(sender As Object, e As EventArgs)
        Dim sBoodschap As String
        If cmbLegalEntityLegalForm.Text = "" Then
            Exit Sub
        End If

        sBoodschap = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." _
                & Environment.NewLine _
                & Environment.NewLine

        ' The warning mentions the statement type and the basis only when they are not already
        ' "Enkelvoudig" or "Fiscaal". Those are the values that
        ' cmbLegalEntityLegalForm_SelectionChanged may reset for other legal forms.
        If sActieveJaarrekeningType <> "Enkelvoudig" Then
            sBoodschap = sBoodschap _
                    & "Daarnaast is het type jaarrekening '" & sActieveJaarrekeningType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine _
                    & "Bij alle andere rechtsvormen wordt het type jaarrekening automatisch gewijzigd in 'Enkelvoudig'." _
                    & Environment.NewLine _
                    & Environment.NewLine

        End If

        If sActieveGrondslagType <> "Fiscaal" Then
            sBoodschap = sBoodschap _
                    & "Daarnaast is het type grondslag '" & sActieveGrondslagType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & Environment.NewLine _
                    & "Bij alle andere rechtsvormen wordt het type grondslag automatisch gewijzigd in 'Fiscaal'." _
                    & Environment.NewLine _
                    & Environment.NewLine

        End If

        sBoodschap = sBoodschap _
            & "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." _
            & Environment.NewLine _
            & Environment.NewLine _
            & "Wilt u doorgaan?"

        ' Bevestiging gevraagd
        If PMmisc.Question(sBoodschap, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

            Try
                ' After the modal question the dropdown is reopened from code. The handler is
                ' detached meanwhile so that reopening does not ask the question again.
                RemoveHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened
                cmbLegalEntityLegalForm.Focus()
                cmbLegalEntityLegalForm.IsDropDownOpen = True
                AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened

                ' er is 1 of meerdere keuzes gewijzigd, de vorige periode is nog niet gewijzigd
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True

            Catch ex As Exception
                ' If focusing or reopening throws, the handler is reattached here so the warning
                ' is not lost for later openings.
                AddHandler cmbLegalEntityLegalForm.DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same confirmation pattern as for the legal form: no warning for an empty combo, and the
    ''' handler is detached while the dropdown is reopened after Yes.
    ''' </summary>
    Private Sub cmbAlgemeenGrondslagType_DropDownOpened(sender As Object, e As EventArgs)
        Dim sBoodschap As String
        If cmbAlgemeenGrondslagType.Text = "" Then
            Exit Sub
        End If

        sBoodschap = "Het wijzigen van het type grondslag heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type grondslag zullen automatisch worden leeggemaakt." _
                & Environment.NewLine _
                & Environment.NewLine _
                & "Daarnaast kunnen de geïmporteerde financiële gegevens afwijken als u fiscale boekingen heeft gemaakt in TordeLix. Wijzig eventueel via 'Menu' de TordeLix gegevens en importeer opnieuw met de juiste grondslag (let op: ook vorige periode opnieuw inlezen)." _
                & Environment.NewLine _
                & Environment.NewLine _
                & "Ook kunnen de geïmporteerde grondslagen afwijken als u in PM-Record commerciële EN fiscale grondslagen heeft vastgelegd. Importeer eventueel opnieuw de juiste grondslagen via het tabblad 'Grondslagen'." _
                & Environment.NewLine _
                & Environment.NewLine _
                & "Wilt u doorgaan?"

        ' Bevestiging gevraagd
        If PMmisc.Question(sBoodschap, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

            Try
                RemoveHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
                cmbAlgemeenGrondslagType.Focus()
                cmbAlgemeenGrondslagType.IsDropDownOpen = True
                AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened

                ' er is 1 of meerdere keuzes gewijzigd, de vorige periode is nog niet gewijzigd
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True

            Catch ex As Exception
                ' Reattaches the handler if reopening the dropdown fails.
                AddHandler cmbAlgemeenGrondslagType.DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same confirmation pattern for the statement type; its message has no extra paragraphs.
    ''' </summary>
    Private Sub cmbFinancialStatementType_DropDownOpened(sender As Object, e As EventArgs)
        Dim sBoodschap As String
        If cmbFinancialStatementType.Text = "" Then
            Exit Sub
        End If

        sBoodschap = "Het wijzigen van het type jaarrekening heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor het te kiezen type jaarrekening zullen automatisch worden leeggemaakt." _
            & Environment.NewLine _
            & Environment.NewLine _
            & "Wilt u doorgaan?"

        ' Bevestiging gevraagd
        If PMmisc.Question(sBoodschap, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

            Try
                RemoveHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
                cmbFinancialStatementType.Focus()
                cmbFinancialStatementType.IsDropDownOpen = True
                AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened

                ' er is 1 of meerdere keuzes gewijzigd, de vorige periode is nog niet gewijzigd
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True

            Catch ex As Exception
                ' Reattaches the handler if reopening the dropdown fails.
                AddHandler cmbFinancialStatementType.DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened
            End Try

        End If


    End Sub

    Private Sub cmbLegalEntityLegalForm_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If (Not (cmbLegalEntityLegalForm.SelectedValue = "")) Then
            ' Stores the chosen legal form for the visibility routines and the checks below.
            sActieveRechtsvorm = CType(cmbLegalEntityLegalForm.SelectedValue, String)
            ' reset de rechtsvormspecifieke afhankelijkheden
            ZichtbaarheidRechtsvorm()
            ' Reset de jaarrekeningafhankelijkheden
            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                ' niets op scherm zetten!
            Else
                ' alle andere rechtsvormen
                If sActieveJaarrekeningType <> "Enkelvoudig" Then
                    ' mag wijzigen, doe het veld dan leeg
                    cmbFinancialStatementType.SelectedIndex = 0
                End If
                ' Both resets happen only for legal forms other than "Besloten vennootschap" and
                ' "Naamloze vennootschap". Setting SelectedIndex raises that combo's own
                ' SelectionChanged, which updates sActieveGrondslagType or
                ' sActieveJaarrekeningType and its visibility.
                If sActieveGrondslagType <> "Fiscaal" Then
                    cmbAlgemeenGrondslagType.SelectedIndex = 1
                End If
            End If
        Else
            ' An empty selected value clears the stored legal form without running the visibility
            ' routine.
            sActieveRechtsvorm = ""
        End If
    End Sub

    Private Sub cmbAlgemeenGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If (Not (cmbAlgemeenGrondslagType.SelectedValue = "")) Then
            ' The stored basis type is also read by the legal-form handlers above.
            sActieveGrondslagType = CType(cmbAlgemeenGrondslagType.SelectedValue, String)
            ' reset de grondslagafhankelijkheden
            ZichtbaarheidGrondslagType()
        Else
            sActieveGrondslagType = ""
        End If
    End Sub

    Private Sub cmbFinancialStatementType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If (Not (cmbFinancialStatementType.SelectedValue = "")) Then
            ' The stored statement type is also read by the legal-form handlers above.
            sActieveJaarrekeningType = CType(cmbFinancialStatementType.SelectedValue, String)
            'mark the visibility
            ZichtbaarheidJaarrekeningType()
        Else
            sActieveJaarrekeningType = ""
        End If
    End Sub

    ''' <summary>
    ''' SBR Manager
    ''' </summary>
    ''' <param name="sender">Afzender</param>
    ''' <param name="e">bericht</param>
    Private Sub cmbDestinationBank_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The selected destination bank is turned into the message type kept in
        ' sBerichtsoortSBRManager.
        sBerichtsoortSBRManager = PMfuncties.HaalBerichtsoortSBRManager(CType(cmbDestinationBank.SelectedValue, String))
    End Sub

    Private Sub chkAlgemeenPostbusAdres_Checked(sender As Object, e As RoutedEventArgs)
        ' Recomputes which address fields are shown; only the Checked event is wired to this
        ' method.
        ZichtbaarheidAlgemeenAdres()
    End Sub

#End Region

End Class
End Namespace
