' Moves data between this window's input controls and DataTable rows, and runs the popup that sets
' the years, periods and basis for a new or existing report. Each DataAfhandeling method takes a
' Boolean that picks the direction: true copies control values into a row, false copies the row
' back into the controls. A missing row is created on the spot. The tab and expander walkers all
' end in DataAfhandelingGrid, which finds each control's column by dropping the first three
' characters of the control's name. The popup confirm handler checks the combos, stores the
' choices in the window's TordeLix fields, then re-imports data for an existing file or inserts a
' new report record.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits Window

    ''' <summary>
    ''' Syncs the single row of virtualPMdtKrediet with the general-settings controls and the
    ''' TordeLix year, period and basis fields. bSave True writes the controls and fields into the
    ''' row; False reads them back.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(ByVal bSave As Boolean)
        Dim dRow As DataRow = Nothing
        Try
            ' Rows(0) throws when the table is empty, and the Catch treats that as "no row yet".
            dRow = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            ' The new row is seeded with the current TordeLix fields and blank employee counts. A
            ' later load then finds values in these columns instead of DBNull.
            dRow = virtualPMdtKrediet.NewRow
            virtualPMdtKrediet.Rows.Add(dRow)
            dRow("AverageNumberEmployeesVorigePeriode") = ""
            dRow("AverageNumberEmployeesNetherlandsVorigePeriode") = ""
            dRow("AverageNumberEmployeesAbroadVorigePeriode") = ""
            dRow("TordeLixJaar") = iTordeLixJaar.ToString
            dRow("TordeLixPeriode") = iTordeLixPeriode.ToString
            dRow("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            dRow("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            dRow("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
            ' The basis text is derived from the Boolean flag, so a fiscal basis gives "Fiscaal"
            ' and anything else gives "Commercieel".
            dRow("AlgemeenGrondslagType") = IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel")
        End Try
        ' One Try covers every assignment below. A failing cast or an unknown column stops the
        ' remaining copies without any message.
        Try
            If bSave Then
                dRow("AlgemeenPostbusAdres") = chkAlgemeenPostbusAdres.IsChecked
                dRow("AlgemeenPostbusAdres_Stat") = chkAlgemeenPostbusAdres_Stat.IsChecked
                dRow("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked

                ' The basis is saved as the combo's display text, not as its selected index.
                dRow("AlgemeenGrondslagType") = cmbAlgemeenGrondslagType.Text
                dRow("TordeLixJaar") = iTordeLixJaar.ToString
                dRow("TordeLixPeriode") = iTordeLixPeriode.ToString
                dRow("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                dRow("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                dRow("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
                dRow("KeuzesGewijzigdMaarVorigePeriodeNogNiet") = bKeuzesGewijzigdMaarVorigePeriodeNogNiet

                ' A cleared date picker is stored as DBNull rather than Nothing, so the load
                ' branch can test for DBNull.Value.
                If txtStartDateForFinancialPeriodVorigePeriode.SelectedDate IsNot Nothing Then
                    dRow("StartDateForFinancialPeriodVorigePeriode") = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    dRow("StartDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If
                If txtEndDateForFinancialPeriodVorigePeriode.SelectedDate IsNot Nothing Then
                    dRow("EndDateForFinancialPeriodVorigePeriode") = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    dRow("EndDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If
                ' Employee counts are stored as trimmed text, not as numbers.
                dRow("AverageNumberEmployeesVorigePeriode") = txtAverageNumberEmployeesVorigePeriode.Text.Trim
                dRow("AverageNumberEmployeesNetherlandsVorigePeriode") = txtAverageNumberEmployeesNetherlandsVorigePeriode.Text.Trim
                dRow("AverageNumberEmployeesAbroadVorigePeriode") = txtAverageNumberEmployeesAbroadVorigePeriode.Text.Trim
            Else

                ' CType to Boolean throws on DBNull, so a row whose checkbox columns were never
                ' set ends the load at this point.
                If CType(dRow("AlgemeenPostbusAdres"), Boolean) Then
                    chkAlgemeenPostbusAdres.IsChecked = True
                Else
                    chkAlgemeenPostbusAdres.IsChecked = False
                End If
                If CType(dRow("AlgemeenPostbusAdres_Stat"), Boolean) Then
                    chkAlgemeenPostbusAdres_Stat.IsChecked = True
                Else
                    chkAlgemeenPostbusAdres_Stat.IsChecked = False
                End If
                If CType(dRow("AlgemeenBuitenlandsAdres"), Boolean) Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                Else
                    chkAlgemeenBuitenlandsAdres.IsChecked = False
                End If

                cmbAlgemeenGrondslagType.Text = dRow("AlgemeenGrondslagType").ToString

                ' The year and period columns hold strings such as "2021" (written with ToString
                ' on save), and CType turns them back into Integer.
                iTordeLixJaar = CType(dRow("TordeLixJaar"), Integer)
                iTordeLixPeriode = CType(dRow("TordeLixPeriode"), Integer)
                iTordeLixJaarVorig = CType(dRow("TordeLixJaarVorig"), Integer)
                iTordeLixPeriodeVorig = CType(dRow("TordeLixPeriodeVorig"), Integer)
                bTordeLixGrondslagFiscaal = CType(dRow("TordeLixGrondslagFiscaal"), Boolean)
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = CType(dRow("KeuzesGewijzigdMaarVorigePeriodeNogNiet"), Boolean)

                ' A stored DBNull leaves the date picker empty instead of failing the Date cast.
                If dRow("StartDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value Then
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = CType(dRow("StartDateForFinancialPeriodVorigePeriode"), Date)
                Else
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                End If
                If dRow("EndDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value Then
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = CType(dRow("EndDateForFinancialPeriodVorigePeriode"), Date)
                Else
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                End If
                txtAverageNumberEmployeesVorigePeriode.Text = dRow("AverageNumberEmployeesVorigePeriode").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = dRow("AverageNumberEmployeesNetherlandsVorigePeriode").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = dRow("AverageNumberEmployeesAbroadVorigePeriode").ToString

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Syncs one row of dt with the controls placed directly in grd. Row 0 holds the current period
    ''' and row 1 the previous period when bBetreftVorigePeriode is set.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(bOpslaan As Boolean, dt As DataTable, grd As Grid, Optional bBetreftVorigePeriode As Boolean = False, Optional bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)
        Dim dRow As DataRow = Nothing
        Dim bNewRow As Boolean = False
        Try
            ' For the previous period, a table with fewer than two rows throws here and falls into
            ' the Catch, which creates the missing rows.
            If bBetreftVorigePeriode Then dRow = dt.Rows(1) Else dRow = dt.Rows(0)
        Catch ex As Exception
            ' The loop runs once for the current period. For the previous period it keeps adding
            ' rows until there are two. Example: an empty table gets rows 0 and 1, and dRow ends
            ' on row 1; a table with one row gets just row 1.
            Do
                dRow = dt.NewRow
                dt.Rows.Add(dRow)
                For i = 0 To dt.Columns.Count - 1
                    ' Columns whose default value prints as "0" or "0,00" are blanked, so a fresh
                    ' row shows empty fields instead of zeros.
                    Select Case dRow(i).ToString
                        Case "0", "0,00"
                            dRow(i) = ""
                    End Select
                Next
            Loop While bBetreftVorigePeriode AndAlso dt.Rows.Count < 2
            ' Records that the row was created here. The re-import below depends on this flag.
            bNewRow = True
        End Try

        ' The actual field-by-field copy happens in DataAfhandelingGrid, in the direction given by
        ' bOpslaan.
        DataAfhandelingGrid(bOpslaan, grd, dRow)

        'Als er bij het laden van een vorig jaar nog geen tordelix was aangemaakt, dan wordt deze aangemaakt
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix And bNewRow Then
            ImportRecordEnOfTordeLix(True)
        End If

    End Sub
    ''' <summary>
    ''' Syncs row 0 of dt with every grid reached through the Expanders in stp. Grids sitting
    ''' directly in an Expander are handled, and so are grids in Expanders nested inside a
    ''' StackPanel in an Expander.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(bOpslaan As Boolean, dt As DataTable, stp As StackPanel)
        Dim dRow As DataRow = Nothing
        Try
            ' As in the other walkers, an empty table throws here, and the Catch adds one row with
            ' its zero-looking defaults blanked.
            dRow = dt.Rows(0)
        Catch ex As Exception
            dRow = dt.NewRow
            dt.Rows.Add(dRow)
            For i = 0 To dt.Columns.Count - 1
                Select Case dRow(i).ToString
                    Case "0", "0,00"
                        dRow(i) = ""
                End Select
            Next
        End Try
        ' Only direct Expander children of stp are visited. Other controls in the panel are
        ' ignored.
        For Each obj In stp.Children
            If TypeOf (obj) Is Expander Then
                ' LogicalTreeHelper returns the Expander's content, which here is either a Grid or
                ' a StackPanel.
                For Each obj2 In LogicalTreeHelper.GetChildren(obj)
                    If TypeOf (obj2) Is Grid Or TypeOf (obj2) Is StackPanel Then
                        If TypeOf (obj2) Is Grid Then
                            DataAfhandelingGrid(bOpslaan, obj2, dRow)

                            '23-4-2021 Maakt 2 stackpanels in diverse toelichtingen
                            If CType(obj, Expander).Name = expToelichtingBalansNubb.Name Then
                                For Each obj3 In obj2.Children
                                    If TypeOf (obj3) Is StackPanel Then
                                        DataAfhandelingExpanderTabBladen(bOpslaan, dt, obj3)
                                    End If
                                Next

                            End If
                        ElseIf TypeOf (obj2) Is StackPanel Then
                            ' A StackPanel inside an Expander holds further Expanders, and only
                            ' their Grid contents are mapped. Deeper StackPanels are not walked.
                            For Each obj3 In obj2.Children
                                If TypeOf (obj3) Is Expander Then
                                    For Each obj4 In LogicalTreeHelper.GetChildren(obj3)
                                        If TypeOf (obj4) Is Grid Then
                                            DataAfhandelingGrid(bOpslaan, obj4, dRow)
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                Next

            End If
        Next

    End Sub
    ''' <summary>
    ''' Copies between dRow and the TextBox, CheckBox, ComboBox and BRANODEX.DatePicker controls
    ''' that are direct children of grd. Each control maps to the column named by its control name
    ''' minus the first three characters. Example: txtAverageNumberEmployeesVorigePeriode maps to
    ''' column AverageNumberEmployeesVorigePeriode.
    ''' </summary>
    Private Sub DataAfhandelingGrid(bOpslaan As Boolean, grd As Grid, dRow As DataRow)
        Dim sFieldname As String = ""
        ' Controls nested in inner panels of the grid are not reached by this loop. The expander
        ' walker passes those inner grids in separately.
        For Each obj In grd.Children
            If TypeOf (obj) Is TextBox Or TypeOf (obj) Is CheckBox Or TypeOf (obj) Is ComboBox Or TypeOf (obj) Is BRANODEX.DatePicker Then
                If TypeOf (obj) Is TextBox Then
                    Dim txt As TextBox = obj
                    ' Each control has its own Try. A control whose name has no matching column,
                    ' or whose value cannot be cast, is skipped and the other controls are still
                    ' copied.
                    sFieldname = txt.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            dRow(sFieldname) = txt.Text.Trim
                        Else
                            txt.Text = dRow(sFieldname).ToString
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf TypeOf (obj) Is CheckBox Then
                    Dim chk As CheckBox = obj
                    sFieldname = chk.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            dRow(sFieldname) = chk.IsChecked
                        Else
                            ' CType to Boolean throws on DBNull, so the checkbox keeps its current
                            ' state when the column is empty.
                            chk.IsChecked = CType(dRow(sFieldname), Boolean)
                        End If
                    Catch ex As Exception

                    End Try

                ElseIf TypeOf (obj) Is ComboBox Then
                    Dim cmb As ComboBox = obj
                    sFieldname = cmb.Name.Substring(3)
                    Try

                        If bOpslaan Then
                            dRow(sFieldname) = cmb.Text.Trim
                        Else
                            cmb.Text = dRow(sFieldname).ToString
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf TypeOf (obj) Is BRANODEX.DatePicker Then
                    Dim dtp As BRANODEX.DatePicker = obj
                    sFieldname = dtp.Name.Substring(3)

                    Try
                        If bOpslaan Then
                            ' An empty date picker is saved as DBNull, and DBNull is loaded back
                            ' as an empty picker, so no value is ever written as a default date.
                            If dtp.SelectedDate IsNot Nothing Then
                                dRow(sFieldname) = dtp.SelectedDate
                            Else
                                dRow(sFieldname) = DBNull.Value
                            End If
                        Else
                            If dRow(sFieldname) IsNot DBNull.Value Then
                                dtp.SelectedDate = CType(dRow(sFieldname), Date)
                            Else
                                dtp.SelectedDate = Nothing
                            End If

                        End If
                    Catch ex As Exception

                    End Try

                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Lets the popup close again when focus moves outside it. The confirm handler also sets this
    ''' flag after showing its message.
    ''' </summary>
    Private Sub PopupNieuw_GotFocus(sender As Object, e As RoutedEventArgs)
        PopupNieuw.StaysOpen = False
    End Sub
    Private Sub cmbPopupNieuwKlantGrondslagType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub
    ''' <summary>
    ''' Confirms the new/existing popup. It checks that every chosen year has a period and that a
    ''' basis is chosen, then stores the choices in the TordeLix fields. It then either offers a
    ''' re-import for an existing file or inserts a report record for a new one.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(sender As Object, e As RoutedEventArgs)

        Dim sJaarHuidig As String = cmbPopupNieuwKlantJaarHuidig.Text
        Dim sPeriodeHuidig As String = cmbPopupNieuwKlantPeriodeHuidig.Text
        Dim sJaarVorig As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim sPeriodeVorig As String = cmbPopupNieuwKlantPeriodeVorig.Text
        Dim sGrondslagType As String = cmbPopupNieuwKlantGrondslagType.Text
        Dim bPeriodeNogInTehullen As Boolean = False

        ' The previous-period year counts only when bVorigePeriodeOpnemen is set. The
        ' current-period check runs second, so when both periods are missing, focus ends on the
        ' current-period combo.
        If sJaarVorig <> "" And bVorigePeriodeOpnemen AndAlso sPeriodeVorig = "" Then
            bPeriodeNogInTehullen = True
            cmbPopupNieuwKlantPeriodeVorig.Focus()
        End If
        If sJaarHuidig <> "" AndAlso sPeriodeHuidig = "" Then
            bPeriodeNogInTehullen = True
            cmbPopupNieuwKlantPeriodeHuidig.Focus()
        End If

        ' VB's And binds tighter than Or. The basis is therefore required only when a current
        ' year, or a previous year with bVorigePeriodeOpnemen, is chosen, while a missing period
        ' always blocks.
        If bPeriodeNogInTehullen Or sGrondslagType = "" And (sJaarHuidig <> "" Or sJaarVorig <> "" And bVorigePeriodeOpnemen) Then


            Dim sMsg As String = ""
            Dim sGrondslagMsg As String = ""
            If sGrondslagType = "" Then
                sGrondslagMsg = "U heeft bij het veld grondslag geen keuze gemaakt tussen 'Commercieel' of 'Fiscaal'." & Environment.NewLine & Environment.NewLine
            End If


            If bPeriodeNogInTehullen Then

                sMsg = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & Environment.NewLine & Environment.NewLine & sGrondslagMsg & "Maak het jaar leeg of vul een bijbehorende periode in" & IIf(sGrondslagMsg <> "", ", kies een grondslag ", "") & " en probeert u het daarna opnieuw."

            Else
                sMsg = sGrondslagMsg & "Maak uw keuze en probeert u het daarna opnieuw."
            End If

            ' StaysOpen is raised while the message box holds focus, so the popup is not closed
            ' behind it and the user can correct the entry.
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(sMsg, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        ' Any basis text other than "Fiscaal" counts as commercial.
        If sGrondslagType = "Fiscaal" Then
            bTordeLixGrondslagFiscaal = True
        Else
            bTordeLixGrondslagFiscaal = False
        End If
        Try
            If sJaarHuidig = "" Then
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            Else
                ' A year or period that is not a valid Integer lands in the Catch and resets both
                ' values to 0, which the checks below treat as "no year".
                iTordeLixJaar = CType(sJaarHuidig, Integer)
                iTordeLixPeriode = CType(sPeriodeHuidig, Integer)
            End If
        Catch ex As Exception
            iTordeLixJaar = 0
            iTordeLixPeriode = 0
        End Try

        ' Without bVorigePeriodeOpnemen, the previous-period fields keep whatever values they
        ' already had.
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
        'Bestaand dossier, dus data uitlezen vanuit tordelix 
        If chkPopupBestaand.IsChecked Then

            ' The popup closes before any question is asked. If the user answers No, or nothing
            ' changed, the handler ends without re-reading data.
            PopupNieuw.IsOpen = False
            Dim sMsg As String = ""
            Dim sAddMsg As String = ""
            Dim sGrondslagMsg As String = ""
            ' The Temp fields hold the values from before the popup was opened. A difference means
            ' the user changed the basis or the periods.
            If bTordeLixGrondslagFiscaal <> bGrondslagFiscaalTemp Then
                sGrondslagMsg = "U heeft de grondslag (commercieel of fiscaal) van de financiële gegevens gewijzigd." & Environment.NewLine & Environment.NewLine
            End If

            If bVorigePeriode Then
                If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                    sAddMsg = "U heeft de periodegegevens van de vorige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If

                ' No warning is built when the chosen year is 0, because there is then nothing to
                ' overwrite. The previous-period branch checks the previous year and the current
                ' branch checks the current year.
                If (sGrondslagMsg <> "" Or sAddMsg <> "") And iTordeLixJaarVorig <> 0 Then

                    sMsg = sAddMsg & sGrondslagMsg & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven."

                End If

            Else

                If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                    sAddMsg = "U heeft de periodegegevens van de huidige periode gewijzigd." & Environment.NewLine & Environment.NewLine
                End If

                If (sGrondslagMsg <> "" Or sAddMsg <> "") And iTordeLixJaar <> 0 Then
                    sMsg = sAddMsg & sGrondslagMsg & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. Daarnaast worden bijbehorende velden in de toelichtingen overschreven."

                End If


            End If

            If sMsg <> "" Then
                sMsg = sMsg & Environment.NewLine & Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?"

                ' Only a Yes answer triggers the re-import, and the handler returns right after
                ' it.
                If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    ImportRecordEnOfTordeLix(True)
                    Exit Sub
                End If
            End If

        Else

            ' The wait cursor stays until the insert and WijzigenKlant are done, and is reset at
            ' the end of this branch.
            Mouse.OverrideCursor = Cursors.Wait

            'Nieuw dossier
            Try
                ' Column names and values for the new tblXbrlRapportage record. The record starts
                ' with the previous period included, not checked and not sent.
                Dim htbl As New Hashtable

                htbl.Add("RelatieID", pub_iRelatieID)

                htbl.Add("Jaar", iRapportageJaar)
                htbl.Add("BerichtSoort", sBerichtsoort)

                htbl.Add("VorigePeriodeOpnemen", True)
                htbl.Add("Gecontroleerd", False)
                htbl.Add("Verzonden", False)

                htbl.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie)
                Dim lngID As Long = _dataBase.InsertRecord("tblXbrlRapportage", htbl)

                ' InsertRecord reports failures through the database object's error list rather
                ' than by throwing, so the list is checked and shown here.
                If _dataBase.ErrorCount > 0 Then
                    _dataBase.GetErrorMessages(True)
                End If
            Catch ex As Exception

            End Try

            WijzigenKlant()

            PopupNieuw.IsOpen = False

            Mouse.OverrideCursor = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Empties all four year and period combos in the popup. The shared SelectionChanged handler is
    ''' detached while clearing, so clearing the year lists does not fire it and refill the period
    ''' lists.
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
    ''' Shared handler for both year combos. It refills the matching period combo, previous or
    ''' current, for the selected year of the current relation.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim cmbJaar As ComboBox = CType(sender, ComboBox)
        Dim cmbPeriode As ComboBox = Nothing

        ' The sender's name decides which period combo to refill. Any combo other than the
        ' previous-year one is treated as the current-year combo.
        If cmbJaar.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbPeriode = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbPeriode = cmbPopupNieuwKlantPeriodeHuidig
        End If
        ' The period list is always cleared first, so a deselected year leaves an empty period
        ' combo.
        cmbPeriode.Items.Clear()
        Dim iRelID As Integer = 0
        iRelID = CType(pub_iRelatieID, Integer)

        Dim iJaar As Integer = 0

        Dim li As ComboBoxItem = CType(cmbJaar.SelectedItem, ComboBoxItem)
        If li IsNot Nothing Then
            ' The year is taken from the selected item's content text. Example: an item showing
            ' "2022" asks VulComboTordeLixPeriode for the periods of 2022.
            iJaar = CType(li.Content.ToString, Integer)

            VulComboTordeLixPeriode(iRelID, iJaar, cmbPeriode)

        End If

    End Sub


End Class
End Namespace
