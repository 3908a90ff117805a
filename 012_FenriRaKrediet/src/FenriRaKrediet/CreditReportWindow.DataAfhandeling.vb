' Moves a credit report between its in-memory DataTables and the window's WPF controls in both
' directions: one entry point fills the form from the tables, the other writes the form back into
' them. Both walk the same list of sections in the same order, first the single Krediet row, then
' each tab page and popup grid. Each call passes a Boolean that picks the direction. Plain tab
' pages and popups go through a single-grid routine, and pages built from nested Expanders go
' through an expander-walking routine. Both routines pick a row of the table (index 0, or index 1
' for previous-period saves), append a fresh row when that index does not exist, and hand the
' field copying to DataAfhandelingGrid.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX
Imports FenriRaKrediet.PMmisc
Imports BRANODEX.DomainServices.Dienst
Imports BRANODEX.DomainServices.DienstConfiguratie

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    '------------------------------------------------------
    ' bewerkingen op Formulier
    '------------------------------------------------------


    Private Sub InlezenDataOpFormulierUitDataTables()
        ' Reads every section with the direction flag False, so each call copies DataRow values
        ' into the controls. No call here passes the previous-period flag, so reading always uses
        ' row 0 of each table. The wait cursor set through Mouse.OverrideCursor applies to the
        ' whole application until it is cleared at the end.
        Mouse.OverrideCursor = Cursors.Wait
        ' The message box is opened with Show, not ShowDialog, so this method keeps running while
        ' it is visible. Its txtMsg text is replaced before each section and the box is closed at
        ' the end.
        Dim frm = New PM_CalnoTec.frmMsgBox
        frm.txtMsg.Text = "Ophalen van data..."
        frm.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        frm.Show()
        PMmisc.DoEvents()

        ' Krediet is read first. Besides its own controls, it restores the iTordeLix year and
        ' period fields, bTordeLixGrondslagFiscaal and bKeuzesGewijzigdMaarVorigePeriodeNogNiet
        ' from the stored row.
        DataAfhandelingKrediet(False)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' Both Algemeen targets share one table. The first call appends row 0 if the table is
        ' empty, and the popup grid then finds and reuses that same row, so both grids show one
        ' record.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' Grondslagen is built from Expanders, so the expander routine walks the StackPanel to
        ' reach each inner Grid instead of taking a single grid.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        ' The expander call for the Toelichting Balans page appends row 0 if needed. The eight
        ' popup grids that follow read from that same row.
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

        frm.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        ' As with the balance notes, the expander page is read before its popups so that all of
        ' them share row 0 of virtualPMdtToelichtingWenv.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)
        PMmisc.DoEvents()

        frm.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens)

        PMmisc.DoEvents()
        frm.Close()
        ' Setting OverrideCursor to Nothing hands cursor choice back to the individual elements.
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' This mirrors the read routine with the direction flag True, copying control values into the
    ''' DataRows. Unlike reading, the Balans, WenV and popup grids are written to row 1 when
    ''' bVorigePeriode is set, so the same form can fill either the current-period row or the
    ''' previous-period row of those tables.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()
        Mouse.OverrideCursor = Cursors.Wait
        Dim frm = New PM_CalnoTec.frmMsgBox
        frm.txtMsg.Text = "Opslaan van data..."
        frm.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        frm.Show()
        PMmisc.DoEvents()

        'wordt bij Opslaan ook Krediet opgeslagen, nodig ivm ophalen/invoeren vorigeperiode (jaarwissel):
        DataAfhandelingKrediet(True)

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)
        ' Example: with bVorigePeriode True and only row 0 present, Rows(1) fails inside the grid
        ' routine, a new row is appended, and that row becomes index 1. If the table is empty at
        ' that point, the appended row lands at index 0 instead.
        If bVorigePeriode = True Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, True)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv)
        End If
        ' The expander pages (Grondslagen and both Toelichting pages) always save to row 0. Only
        ' their popup grids follow bVorigePeriode.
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

        ' Overige toelichtingen and overige gegevens are always saved to row 0, whatever
        ' bVorigePeriode holds.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens)

        PMmisc.DoEvents()
        frm.Close()
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Copies the single Krediet row to or from the Krediet-level controls and the window's
    ''' TordeLix year, period and choice fields. bSave True writes controls into the row; False
    ''' fills the controls and fields from it.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(bSave As Boolean)

        Dim dataRow As DataRow = Nothing
        Try
            ' Rows(0) throws when the table has no rows. The Catch then appends a new row and
            ' seeds it, so a first read finds values for these columns.
            dataRow = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            dataRow = virtualPMdtKrediet.NewRow
            virtualPMdtKrediet.Rows.Add(dataRow)

            ' The six previous-period text columns start as empty strings rather than DBNull.
            dataRow("DividendExceptParticipatingInterestDividendVorigePeriode") = ""
            dataRow("PrivateIntakesNaturalPersonsVorigePeriode") = ""
            dataRow("PrivateDepositesNaturalPersonsVorigePeriode") = ""
            dataRow("AverageNumberEmployeesVorigePeriode") = ""
            dataRow("AverageNumberEmployeesNetherlandsVorigePeriode") = ""
            dataRow("AverageNumberEmployeesAbroadVorigePeriode") = ""

            ' Year and period values are stored as strings through ToString. For example,
            ' iTordeLixPeriode = 4 is stored as "4", and the read branch turns it back into the
            ' Integer field by implicit conversion.
            dataRow("TordeLixJaar") = iTordeLixJaar.ToString
            dataRow("TordeLixPeriode") = iTordeLixPeriode.ToString
            dataRow("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            dataRow("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            dataRow("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
            ' IIf picks the grondslag label from the flag: True gives "Fiscaal" and False gives
            ' "Commercieel". On save, this column is overwritten with the combo box text.
            dataRow("AlgemeenGrondslagType") = IIf(bTordeLixGrondslagFiscaal = True, "Fiscaal", "Commercieel")
        End Try

        ' The empty Catch at the end means that if any single assignment throws, the remaining
        ' assignments in that branch are skipped and the earlier ones stay applied, with nothing
        ' reported. An example is a stored value that cannot convert to the control's type.
        Try


            If bSave Then
                ' IsChecked values are stored as the check boxes return them.
                dataRow("AlgemeenPostbusAdres") = chkAlgemeenPostbusAdres.IsChecked
                dataRow("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                ' The grondslag type is taken from the combo box's visible Text rather than a
                ' selected index, so the stored value is whatever label is shown.
                dataRow("AlgemeenGrondslagType") = cmbAlgemeenGrondslagType.Text
                'wordt bij Opslaan ook Krediet opgeslagen, nodig ivm ophalen/invoeren vorigeperiode (jaarwissel)
                dataRow("TordeLixJaar") = iTordeLixJaar.ToString
                dataRow("TordeLixPeriode") = iTordeLixPeriode.ToString
                dataRow("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                dataRow("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                dataRow("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
                ' This flag is kept in the row so that the read branch can restore it into the
                ' window field.
                dataRow("KeuzesGewijzigdMaarVorigePeriodeNogNiet") = bKeuzesGewijzigdMaarVorigePeriodeNogNiet
                dataRow("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode") = chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked
                ' The txt-named date fields are DatePicker controls.
                If txtStartDateForFinancialPeriodVorigePeriode.SelectedDate.HasValue = True Then
                    dataRow("StartDateForFinancialPeriodVorigePeriode") = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    dataRow("StartDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If
                If txtEndDateForFinancialPeriodVorigePeriode.SelectedDate.HasValue = True Then
                    dataRow("EndDateForFinancialPeriodVorigePeriode") = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    dataRow("EndDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If
                If txtDocumentCreationDateVorigePeriode.SelectedDate.HasValue = True Then
                    dataRow("DocumentCreationDateVorigePeriode") = txtDocumentCreationDateVorigePeriode.SelectedDate
                Else
                    dataRow("DocumentCreationDateVorigePeriode") = DBNull.Value
                End If
                dataRow("DocumentAdoptionStatusVorigePeriode") = chkDocumentAdoptionStatusVorigePeriode.IsChecked
                If txtDocumentAdoptionDateVorigePeriode.SelectedDate.HasValue = True Then
                    dataRow("DocumentAdoptionDateVorigePeriode") = txtDocumentAdoptionDateVorigePeriode.SelectedDate
                Else
                    dataRow("DocumentAdoptionDateVorigePeriode") = DBNull.Value
                End If
                ' Text values are trimmed before storage, so "  12 " is stored as "12".
                dataRow("DividendExceptParticipatingInterestDividendVorigePeriode") = txtDividendExceptParticipatingInterestDividendVorigePeriode.Text.Trim
                dataRow("PrivateIntakesNaturalPersonsVorigePeriode") = txtPrivateIntakesNaturalPersonsVorigePeriode.Text.Trim
                dataRow("PrivateDepositesNaturalPersonsVorigePeriode") = txtPrivateDepositesNaturalPersonsVorigePeriode.Text.Trim
                dataRow("AverageNumberEmployeesVorigePeriode") = txtAverageNumberEmployeesVorigePeriode.Text.Trim
                dataRow("AverageNumberEmployeesNetherlandsVorigePeriode") = txtAverageNumberEmployeesNetherlandsVorigePeriode.Text.Trim
                dataRow("AverageNumberEmployeesAbroadVorigePeriode") = txtAverageNumberEmployeesAbroadVorigePeriode.Text.Trim

            Else
                ' Reading assigns Object column values straight to typed properties and fields,
                ' which relies on VB's implicit late conversion. A value that cannot convert
                ' throws, and the outer Catch then ends the branch.
                chkAlgemeenPostbusAdres.IsChecked = dataRow("AlgemeenPostbusAdres")
                chkAlgemeenBuitenlandsAdres.IsChecked = dataRow("AlgemeenBuitenlandsAdres")
                cmbAlgemeenGrondslagType.Text = dataRow("AlgemeenGrondslagType").ToString
                'wordt bij Opslaan ook Krediet opgeslagen, nodig ivm ophalen/invoeren vorigeperiode (jaarwissel)
                iTordeLixJaar = dataRow("TordeLixJaar")
                iTordeLixPeriode = dataRow("TordeLixPeriode")
                iTordeLixJaarVorig = dataRow("TordeLixJaarVorig")
                iTordeLixPeriodeVorig = dataRow("TordeLixPeriodeVorig")
                bTordeLixGrondslagFiscaal = dataRow("TordeLixGrondslagFiscaal")
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = dataRow("KeuzesGewijzigdMaarVorigePeriodeNogNiet")

                chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked = dataRow("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode")
                ' Date columns are compared with DBNull first. Assigning Nothing clears the
                ' DatePicker's selection.
                If dataRow("StartDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value Then
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dataRow("StartDateForFinancialPeriodVorigePeriode")
                Else
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing

                End If
                If dataRow("EndDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value Then
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dataRow("EndDateForFinancialPeriodVorigePeriode")
                Else
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing


                End If
                If dataRow("DocumentCreationDateVorigePeriode") IsNot DBNull.Value Then
                    txtDocumentCreationDateVorigePeriode.SelectedDate = dataRow("DocumentCreationDateVorigePeriode")
                Else
                    txtDocumentCreationDateVorigePeriode.SelectedDate = Nothing

                End If
                chkDocumentAdoptionStatusVorigePeriode.IsChecked = dataRow("DocumentAdoptionStatusVorigePeriode")
                If dataRow("DocumentAdoptionDateVorigePeriode") IsNot DBNull.Value Then
                    txtDocumentAdoptionDateVorigePeriode.SelectedDate = dataRow("DocumentAdoptionDateVorigePeriode")
                Else
                    txtDocumentAdoptionDateVorigePeriode.SelectedDate = Nothing

                End If

                ' These three text fields map DBNull explicitly to an empty string.
                If dataRow("DividendExceptParticipatingInterestDividendVorigePeriode") Is DBNull.Value Then
                    txtDividendExceptParticipatingInterestDividendVorigePeriode.Text = ""
                Else
                    txtDividendExceptParticipatingInterestDividendVorigePeriode.Text = dataRow("DividendExceptParticipatingInterestDividendVorigePeriode").ToString
                End If
                If dataRow("PrivateIntakesNaturalPersonsVorigePeriode") Is DBNull.Value Then
                    txtPrivateIntakesNaturalPersonsVorigePeriode.Text = ""
                Else
                    txtPrivateIntakesNaturalPersonsVorigePeriode.Text = dataRow("PrivateIntakesNaturalPersonsVorigePeriode").ToString
                End If
                If dataRow("PrivateDepositesNaturalPersonsVorigePeriode") Is DBNull.Value Then
                    txtPrivateDepositesNaturalPersonsVorigePeriode.Text = ""
                Else
                    txtPrivateDepositesNaturalPersonsVorigePeriode.Text = dataRow("PrivateDepositesNaturalPersonsVorigePeriode").ToString
                End If
                ' The employee-count fields use ToString directly. DBNull.Value.ToString also
                ' gives an empty string, so the result matches the explicit checks above.
                txtAverageNumberEmployeesVorigePeriode.Text = dataRow("AverageNumberEmployeesVorigePeriode").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = dataRow("AverageNumberEmployeesNetherlandsVorigePeriode").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = dataRow("AverageNumberEmployeesAbroadVorigePeriode").ToString
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Links one Grid to one DataRow of dt: row 1 when bBetreftVorigePeriode is True, otherwise row
    ''' 0. If that row does not exist, it is appended and marked as new. The copying itself is
    ''' delegated to DataAfhandelingGrid in the direction given by bOpslaan.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(bOpslaan As Boolean, dt As DataTable, grd As Grid, Optional bBetreftVorigePeriode As Boolean = False, Optional bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)
        Dim dataRow As DataRow = Nothing
        Dim bFromScratch As Boolean = False
        Try
            If bBetreftVorigePeriode = True Then
                ' Asking for Rows(1) when only one row is present throws, which sends control to
                ' the Catch to append a row. For an empty table, the appended row becomes index 0,
                ' not 1.
                dataRow = dt.Rows(1)
            Else
                dataRow = dt.Rows(0)
            End If
        Catch ex As Exception
            dataRow = dt.NewRow
            dt.Rows.Add(dataRow)
            ' On a new row each column holds its default value. Any default that prints as "0" or
            ' "0,00" (the comma-decimal form) is replaced by an empty string, so the grid shows a
            ' blank field instead of a zero. Example: a column defaulting to 0 reads "0" and is
            ' set to "", while a DBNull column prints as "" and is left alone.
            For i = 0 To dt.Columns.Count - 1
                Select Case dataRow(i).ToString
                    Case "0", "0,00"
                        dataRow(i) = ""
                End Select
            Next
            bFromScratch = True
        End Try
        DataAfhandelingGrid(bOpslaan, grd, dataRow)
        ' The TordeLix import runs only for the WenV grid, only when the caller asks for
        ' previous-period TordeLix data, and only when the row was just created, so an existing
        ' row never triggers it. And evaluates all three conditions, but none of them has side
        ' effects.
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix = True And bFromScratch = True Then
            ImportRecordEnOfTordeLix(True)
        End If
    End Sub

    ''' <summary>
    ''' Applies row 0 of dt to every Grid found inside the Expanders of stp, so a page made of many
    ''' collapsible sections maps onto a single DataRow. Unlike the single-grid routine, it has no
    ''' previous-period option.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(bOpslaan As Boolean, dt As DataTable, stp As StackPanel)
        Dim dataRow As DataRow = Nothing
        Try
            dataRow = dt.Rows(0)
        Catch ex As Exception
            ' Row creation and zero-clearing work as in the single-grid routine, but no new-row
            ' flag is kept here.
            dataRow = dt.NewRow
            dt.Rows.Add(dataRow)
            For i = 0 To dt.Columns.Count - 1
                Select Case dataRow(i).ToString
                    Case "0", "0,00"
                        dataRow(i) = ""
                End Select
            Next
        End Try
        ' Only direct Expander children of stp are visited. Any other child of the panel is passed
        ' over.
        For Each ovj In stp.Children
            If TypeOf ovj Is Expander Then
                ' LogicalTreeHelper.GetChildren returns the Expander's logical children, which
                ' include its Content element. Anything that is neither a Grid nor a StackPanel is
                ' skipped.
                For Each ovj1 In LogicalTreeHelper.GetChildren(ovj)
                    If (TypeOf ovj1 Is Grid) = False And (TypeOf ovj1 Is StackPanel) = False Then
                        Continue For
                    End If
                    If TypeOf ovj1 Is Grid Then
                        ' ovj1 is typed Object here. It is passed to the Grid parameter and its
                        ' Children are read through late binding, and the TypeOf checks keep both
                        ' valid.
                        DataAfhandelingGrid(bOpslaan, ovj1, dataRow)
                        ' Nested StackPanels inside a grid are followed only for the
                        ' expToelichtingBalansNubb expander. Each one is processed recursively
                        ' with the same dt, and because row 0 now exists, the recursion works on
                        ' the same DataRow.
                        If DirectCast(ovj, Expander).Name = expToelichtingBalansNubb.Name Then
                            For Each ovj2 As Object In ovj1.Children
                                If TypeOf ovj2 Is StackPanel Then
                                    DataAfhandelingExpanderTabBladen(bOpslaan, dt, ovj2)
                                End If
                            Next
                        End If
                    ElseIf TypeOf ovj1 Is StackPanel Then
                        ' A StackPanel directly inside an Expander is searched one level deep:
                        ' each Expander in it contributes its Grid children, and nothing deeper is
                        ' walked.
                        For Each ovj2 As Object In ovj1.Children
                            If TypeOf ovj2 Is Expander Then
                                For Each ovj3 In LogicalTreeHelper.GetChildren(ovj2)
                                    If TypeOf ovj3 Is Grid Then
                                        DataAfhandelingGrid(bOpslaan, ovj3, dataRow)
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
