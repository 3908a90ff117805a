' Moves the data of one report between in-memory DataTables and the controls of the notes window,
' in both directions, and the same routines do the load and the save according to a Boolean flag.
' The load and save entry points each show a wait cursor and a message window. They handle the
' credit row first and then each tab: flat tabs and popups go through
' DataAfhandelingEnkelvoudigeTabBladen, and tabs built from expanders go through
' DataAfhandelingExpanderTabBladen. Both of these hand each Grid and its DataRow to
' DataAfhandelingGrid. Each table is reached through a fixed row index, and a missing row is
' created on the spot, so a save always has a row to write into. The tordelix values live both in
' form fields and in the credit row.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window


    ''' <summary>
    ''' Fills the form from the tables with bOpslaan False. Each section sets the label text from
    ''' its section name in lower case, calls PMmisc.DoEvents, runs its handlers and calls DoEvents
    ''' again. No period flag is passed here, so every flat grid and popup reads row 0 of its table.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()
        Mouse.OverrideCursor = System.Windows.Input.Cursors.Wait
        Dim oMsg As New frmMsgBox
        oMsg.txtMsg.Text = "Ophalen van data..."
        oMsg.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        oMsg.Show()
        PMmisc.DoEvents()

        ' The credit row is handled first. Besides the form fields, it restores iTordeLix*,
        ' bTordeLixGrondslagFiscaal and bKeuzesGewijzigdMaarVorigePeriodeNogNiet before any
        ' grid is filled.
        DataAfhandelingKrediet(False)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' The general grid and the popup for a differing reporting period both read row 0 of
        ' virtualPMdtAlgemeen, so they work on one shared DataRow.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' The Grondslagen tab is built from expanders, so its grids are found by walking the
        ' StackPanel rather than being passed one by one.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        ' The expander pass runs first and creates row 0 of virtualPMdtToelichtingBalans if the
        ' table is empty. The popup grids after it then find that row already present and share
        ' it.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        ' The income statement notes follow the same order as the balance notes: first the
        ' expander panel, then each popup grid against row 0 of the same table.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)
        PMmisc.DoEvents()

        oMsg.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens)
        PMmisc.DoEvents()

        oMsg.Close()
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Writes the form back into the tables in the same order as the load, with bOpslaan True. The
    ''' message text is not updated per section, and DoEvents is called only once, just before the
    ''' window closes.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()
        Mouse.OverrideCursor = System.Windows.Input.Cursors.Wait
        Dim oMsg As New frmMsgBox
        oMsg.txtMsg.Text = "Opslaan van data..."
        oMsg.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        oMsg.Show()
        PMmisc.DoEvents()

        ' The credit row is written first, which stores the current tordelix fields and the
        ' previous-period controls.
        DataAfhandelingKrediet(True)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)
        ' When bVorigePeriode is True, the balance sheet and income statement grids are written to
        ' row 1 of their tables instead of row 0.
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, True)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv)
        End If
        ' The expander tabs take no period flag, so they always write row 0. The popup grids that
        ' follow pass bVorigePeriode, so with the flag True they write row 1 while the expanders
        ' of the same table write row 0.
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bVorigePeriode)
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bVorigePeriode)
        ' The other notes and other data tabs always write row 0, whatever bVorigePeriode is.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens)
        PMmisc.DoEvents()
        oMsg.Close()
        Mouse.OverrideCursor = Nothing
    End Sub


    ''' <summary>
    ''' The table is expected to hold a single row. If row 0 is missing, a new row is added and
    ''' seeded with empty previous-period texts and the current tordelix values, so a later read
    ''' finds no DBNull in those columns.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(ByVal bSave As Boolean)
        Dim rwKrediet As DataRow = Nothing
        ' Row 0 is tried directly. On an empty table the indexer throws, and the Catch treats that
        ' as "no row yet".
        Try
            rwKrediet = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            rwKrediet = virtualPMdtKrediet.NewRow()
            virtualPMdtKrediet.Rows.Add(rwKrediet)
            rwKrediet.Item("DividendExceptParticipatingInterestDividendVorigePeriode") = ""
            rwKrediet.Item("PrivateIntakesNaturalPersonsVorigePeriode") = ""
            rwKrediet.Item("PrivateDepositesNaturalPersonsVorigePeriode") = ""
            rwKrediet.Item("AverageNumberEmployeesVorigePeriode") = ""
            rwKrediet.Item("AverageNumberEmployeesNetherlandsVorigePeriode") = ""
            rwKrediet.Item("AverageNumberEmployeesAbroadVorigePeriode") = ""
            ' The tordelix values are stored as text and read back with CType to Integer, so these
            ' columns must hold numeric text; the ToString of an Integer always does.
            rwKrediet.Item("TordeLixJaar") = iTordeLixJaar.ToString
            rwKrediet.Item("TordeLixPeriode") = iTordeLixPeriode.ToString
            rwKrediet.Item("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            rwKrediet.Item("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            rwKrediet.Item("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
            ' The basis type text follows the Boolean, for example True gives "Fiscaal" and False
            ' gives "Commercieel"; the load branch shows this text in the combo box.
            rwKrediet.Item("AlgemeenGrondslagType") = IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel")
        End Try

        ' The whole transfer runs in one Try with an empty Catch. Any exception, such as
        ' converting a DBNull cell, ends the pass silently, and the assignments made before it
        ' stay in place.
        Try
            If bSave Then
                rwKrediet.Item("AlgemeenPostbusAdres") = chkAlgemeenPostbusAdres.IsChecked
                rwKrediet.Item("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                ' The combo box text is stored as it stands, so on load the column gives back
                ' exactly the text that was shown.
                rwKrediet.Item("AlgemeenGrondslagType") = cmbAlgemeenGrondslagType.Text
                ' The tordelix values live in form fields. They are written on every save so
                ' the row follows changes made since the load.
                rwKrediet.Item("TordeLixJaar") = iTordeLixJaar.ToString
                rwKrediet.Item("TordeLixPeriode") = iTordeLixPeriode.ToString
                rwKrediet.Item("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                rwKrediet.Item("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                rwKrediet.Item("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
                rwKrediet.Item("KeuzesGewijzigdMaarVorigePeriodeNogNiet") = bKeuzesGewijzigdMaarVorigePeriodeNogNiet

                rwKrediet.Item("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode") = chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked
                ' The date fields are DatePickers reached through a cast. An empty picker stores
                ' DBNull, which lets the load branch tell "no date" apart and clear the picker
                ' again.
                If CType(txtStartDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker). _
                        SelectedDate.HasValue Then
                    rwKrediet.Item("StartDateForFinancialPeriodVorigePeriode") = CType(txtStartDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate
                Else
                    rwKrediet.Item("StartDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If
                If CType(txtEndDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker). _
                        SelectedDate.HasValue Then
                    rwKrediet.Item("EndDateForFinancialPeriodVorigePeriode") = CType(txtEndDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate
                Else
                    rwKrediet.Item("EndDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If
                If CType(txtDocumentCreationDateVorigePeriode, System.Windows.Controls.DatePicker). _
                        SelectedDate.HasValue Then
                    rwKrediet.Item("DocumentCreationDateVorigePeriode") = CType(txtDocumentCreationDateVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate
                Else
                    rwKrediet.Item("DocumentCreationDateVorigePeriode") = DBNull.Value
                End If
                rwKrediet.Item("DocumentAdoptionStatusVorigePeriode") = chkDocumentAdoptionStatusVorigePeriode.IsChecked
                If CType(txtDocumentAdoptionDateVorigePeriode, System.Windows.Controls.DatePicker). _
                        SelectedDate.HasValue Then
                    rwKrediet.Item("DocumentAdoptionDateVorigePeriode") = CType(txtDocumentAdoptionDateVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate
                Else
                    rwKrediet.Item("DocumentAdoptionDateVorigePeriode") = DBNull.Value
                End If

                ' The previous-period amounts and counts are stored as trimmed text. An empty box
                ' stores an empty string, not DBNull.
                rwKrediet.Item("DividendExceptParticipatingInterestDividendVorigePeriode") = txtDividendExceptParticipatingInterestDividendVorigePeriode.Text.Trim
                rwKrediet.Item("PrivateIntakesNaturalPersonsVorigePeriode") = txtPrivateIntakesNaturalPersonsVorigePeriode.Text.Trim
                rwKrediet.Item("PrivateDepositesNaturalPersonsVorigePeriode") = txtPrivateDepositesNaturalPersonsVorigePeriode.Text.Trim
                rwKrediet.Item("AverageNumberEmployeesVorigePeriode") = txtAverageNumberEmployeesVorigePeriode.Text.Trim
                rwKrediet.Item("AverageNumberEmployeesNetherlandsVorigePeriode") = txtAverageNumberEmployeesNetherlandsVorigePeriode.Text.Trim
                rwKrediet.Item("AverageNumberEmployeesAbroadVorigePeriode") = txtAverageNumberEmployeesAbroadVorigePeriode.Text.Trim
            Else
                ' CBool and CType throw on a DBNull cell. That jumps to the empty Catch and leaves
                ' every later control and field in this branch at its old value.
                chkAlgemeenPostbusAdres.IsChecked = CBool(rwKrediet.Item("AlgemeenPostbusAdres"))
                chkAlgemeenBuitenlandsAdres.IsChecked = CBool(rwKrediet.Item("AlgemeenBuitenlandsAdres"))
                cmbAlgemeenGrondslagType.Text = rwKrediet.Item("AlgemeenGrondslagType").ToString
                ' The tordelix columns hold text that CType converts, for example "3" becomes 3.
                ' Text that is not numeric throws.
                iTordeLixJaar = CType(rwKrediet.Item("TordeLixJaar"), Integer)
                iTordeLixPeriode = CType(rwKrediet.Item("TordeLixPeriode"), Integer)
                iTordeLixJaarVorig = CType(rwKrediet.Item("TordeLixJaarVorig"), Integer)
                iTordeLixPeriodeVorig = CType(rwKrediet.Item("TordeLixPeriodeVorig"), Integer)
                bTordeLixGrondslagFiscaal = CType(rwKrediet.Item("TordeLixGrondslagFiscaal"), Boolean)
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = CType(rwKrediet.Item("KeuzesGewijzigdMaarVorigePeriodeNogNiet"), Boolean)

                chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked = CBool(rwKrediet.Item("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode"))
                ' DBNull marks a missing date. In that case the picker is cleared with Nothing
                ' instead of CDate being called on the cell.
                If rwKrediet.Item("StartDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value Then
                    CType(txtStartDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = CDate(rwKrediet.Item("StartDateForFinancialPeriodVorigePeriode"))
                Else
                    CType(txtStartDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = Nothing
                End If
                If rwKrediet.Item("EndDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value Then
                    CType(txtEndDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = CDate(rwKrediet.Item("EndDateForFinancialPeriodVorigePeriode"))
                Else
                    CType(txtEndDateForFinancialPeriodVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = Nothing
                End If
                If rwKrediet.Item("DocumentCreationDateVorigePeriode") IsNot DBNull.Value Then
                    CType(txtDocumentCreationDateVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = CDate(rwKrediet.Item("DocumentCreationDateVorigePeriode"))
                Else
                    CType(txtDocumentCreationDateVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = Nothing
                End If
                chkDocumentAdoptionStatusVorigePeriode.IsChecked = CBool(rwKrediet.Item("DocumentAdoptionStatusVorigePeriode"))
                If rwKrediet.Item("DocumentAdoptionDateVorigePeriode") IsNot DBNull.Value Then
                    CType(txtDocumentAdoptionDateVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = CDate(rwKrediet.Item("DocumentAdoptionDateVorigePeriode"))
                Else
                    CType(txtDocumentAdoptionDateVorigePeriode, System.Windows.Controls.DatePicker).SelectedDate = Nothing
                End If
                ' The three amount columns are checked for DBNull explicitly. The employee-count
                ' columns below rely on DBNull.ToString returning an empty string, which gives the
                ' same blank text without a check.
                If rwKrediet.Item("DividendExceptParticipatingInterestDividendVorigePeriode") Is DBNull.Value Then
                    txtDividendExceptParticipatingInterestDividendVorigePeriode.Text = ""
                Else
                    txtDividendExceptParticipatingInterestDividendVorigePeriode.Text = rwKrediet.Item("DividendExceptParticipatingInterestDividendVorigePeriode").ToString
                End If
                If rwKrediet.Item("PrivateIntakesNaturalPersonsVorigePeriode") Is DBNull.Value Then
                    txtPrivateIntakesNaturalPersonsVorigePeriode.Text = ""
                Else
                    txtPrivateIntakesNaturalPersonsVorigePeriode.Text = rwKrediet.Item("PrivateIntakesNaturalPersonsVorigePeriode").ToString
                End If
                If rwKrediet.Item("PrivateDepositesNaturalPersonsVorigePeriode") Is DBNull.Value Then
                    txtPrivateDepositesNaturalPersonsVorigePeriode.Text = ""
                Else
                    txtPrivateDepositesNaturalPersonsVorigePeriode.Text = rwKrediet.Item("PrivateDepositesNaturalPersonsVorigePeriode").ToString
                End If
                txtAverageNumberEmployeesVorigePeriode.Text = rwKrediet.Item("AverageNumberEmployeesVorigePeriode").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = rwKrediet.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = rwKrediet.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles one flat tab or popup. It finds or creates the DataRow for the requested period and
    ''' passes the grid, that row and the direction to DataAfhandelingGrid, so one call serves both
    ''' load and save.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal grd As Grid, Optional ByVal bBetreftVorigePeriode As Boolean = False, Optional ByVal bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)
        Dim rwData As DataRow = Nothing
        Dim bAddedNu As Boolean = False
        Try
            ' bBetreftVorigePeriode selects row 1; otherwise row 0 is used. If the chosen index
            ' does not exist the indexer throws, and the Catch appends a new row.
            If bBetreftVorigePeriode Then rwData = dt.Rows(1) Else rwData = dt.Rows(0)
        Catch ex As Exception
            rwData = dt.NewRow
            ' Rows.Add appends, so the new row gets index Rows.Count. With an empty table, a
            ' previous-period request creates row 0; only when row 0 already exists does the new
            ' row become row 1.
            dt.Rows.Add(rwData)
            Dim sItem As String
            ' A new row holds each column's default value. A value that prints as "0" or "0,00"
            ' becomes an empty string. Columns whose default is DBNull print as "" and are left as
            ' they are.
            For i As Integer = 0 To dt.Columns.Count - 1
                sItem = rwData.Item(i).ToString
                If sItem = "0" Or sItem = "0,00" Then
                    rwData.Item(i) = ""
                End If
            Next
            ' bAddedNu records that the row did not exist before this call, and it gates the
            ' tordelix import below.
            bAddedNu = True
        End Try

        ' The grid is processed against the chosen row in the direction given by bOpslaan. On a
        ' save, this can write into a row that was created blank a moment earlier.
        DataAfhandelingGrid(bOpslaan, grd, rwData)
        ' The tordelix import runs only for the income statement grid, only when asked for,
        ' and only when its row was created in this call. It runs after the grid pass has handled
        ' that row. Grids are matched by Name.
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix And bAddedNu Then
            ImportRecordEnOfTordeLix(True)
        End If

    End Sub

    ''' <summary>
    ''' Handles a tab whose grids sit inside expanders on a StackPanel. Every grid found is passed
    ''' the same row 0 of dt, and there is no previous-period row on this path.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal stp As StackPanel)
        Dim rwData As DataRow = Nothing
        Try
            ' This is the same find-or-create step and zero-blanking as in
            ' DataAfhandelingEnkelvoudigeTabBladen, but always for row 0.
            rwData = dt.Rows(0)
        Catch ex As Exception
            rwData = dt.NewRow
            dt.Rows.Add(rwData)
            Dim sItem As String
            For i As Integer = 0 To dt.Columns.Count - 1
                sItem = rwData.Item(i).ToString
                If sItem = "0" Or sItem = "0,00" Then
                    rwData.Item(i) = ""
                End If
            Next
        End Try

        ' Only direct Expander children of the panel are visited, and any other element on the
        ' panel is skipped.
        For Each element In stp.Children
            If TypeOf element Is Expander Then
                ' LogicalTreeHelper returns the logical children of the expander, which include
                ' its content. A Grid or StackPanel found there is handled, and anything else is
                ' ignored.
                For Each elementExp In LogicalTreeHelper.GetChildren(element)
                    If TypeOf elementExp Is Grid Then
                        DataAfhandelingGrid(bOpslaan, elementExp, rwData)
                        ' Only for the expander whose Name equals that of expToelichtingBalansNubb
                        ' are the StackPanels inside its grid walked, by recursing with the same
                        ' table. The recursive call finds row 0 already present, so it reuses that
                        ' row and adds none.
                        If CType(element, Expander).Name = expToelichtingBalansNubb.Name Then
                            For Each element2 In elementExp.Children
                                If TypeOf element2 Is StackPanel Then
                                    DataAfhandelingExpanderTabBladen(bOpslaan, dt, element2)
                                End If
                            Next
                        End If
                    ElseIf TypeOf elementExp Is StackPanel Then
                        ' A StackPanel as expander content adds one level of nesting: the grids of
                        ' its expanders are handled, but panels nested deeper inside those
                        ' expanders are not searched.
                        For Each element2 In elementExp.Children
                            If TypeOf element2 Is Expander Then
                                For Each element3 In LogicalTreeHelper.GetChildren(element2)
                                    If TypeOf element3 Is Grid Then
                                        DataAfhandelingGrid(bOpslaan, element3, rwData)
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub

End Class
End Namespace
