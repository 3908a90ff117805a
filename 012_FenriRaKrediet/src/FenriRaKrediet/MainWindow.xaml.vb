' Moves data in both directions between this window's controls and a set of in-memory DataTables,
' one table per report section. Both the load and the save routine set a wait cursor, show a
' frmMsgBox progress dialog, call the credit handler first and then one handler per section. Each
' handler fetches or creates the row it needs and passes it, with a Grid and the direction flag,
' to DataAfhandelingGrid. The expander handler walks nested Expanders to reach their grids. The
' tordelix year, period and basis members are shared state that the credit handler writes into row
' 0 or reads back from it, and bVorigePeriode picks the row used on save.
Option Explicit On

Imports System.Data
Imports System.Globalization.CultureInfo
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window

    ''' <summary>
    ''' Fills every section of the form from the DataTables, always from row 0, because no call here
    ''' passes the previous-period flag. The progress text is updated before each section so the
    ''' user sees which one is loading.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()
        ' OverrideCursor applies to the whole application until it is reset to Nothing at the end
        ' of this routine.
        Mouse.OverrideCursor = Cursors.Wait
        Dim msgbox As New frmMsgBox
        msgbox.txtMsg.Text = "Ophalen van data..."
        msgbox.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        msgbox.Show()
        PMmisc.DoEvents()

        ' This runs first and reads the tordelix year, period and basis into the members. When
        ' row 0 is missing, it is first created from the current member values, so for a new row
        ' those values come back unchanged.
        DataAfhandelingKrediet(False)
        PMmisc.DoEvents()

        ' ALGEMEEN
        msgbox.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' Row 0 of the same Algemeen table feeds two grids, so the popup grid and the main grid
        ' both draw their values from the same row.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)
        PMmisc.DoEvents()

        ' BALANS
        msgbox.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans)
        PMmisc.DoEvents()

        ' WENV
        msgbox.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv)
        PMmisc.DoEvents()

        ' GRONDSLAGEN
        msgbox.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' Grondslagen is laid out as Expanders in a StackPanel rather than a single grid, so it
        ' goes through the expander handler, which searches out the grids itself.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        PMmisc.DoEvents()

        ' TOELICHTING BALANS
        msgbox.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        ' After the expander pass has ensured row 0 exists, each popup grid of the toelichting
        ' balans section reads from that same row.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden)
        PMmisc.DoEvents()

        ' TOELICHTING WENV
        msgbox.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten)
        PMmisc.DoEvents()

        ' OVERIGE TOELICHTINGEN
        msgbox.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)
        PMmisc.DoEvents()

        ' OVERIGE GEGEVENS
        msgbox.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens)
        PMmisc.DoEvents()

        ' This is reached only if none of the calls above throws. Otherwise the dialog stays open
        ' and the wait cursor stays set, because nothing here uses Try/Finally.
        msgbox.Close()
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors the load routine in reverse, writing control values into the tables. The dialog text
    ''' is set once and not updated per section.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()
        Mouse.OverrideCursor = Cursors.Wait
        Dim msgbox As New frmMsgBox
        msgbox.txtMsg.Text = "Opslaan van data..."
        msgbox.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        msgbox.Show()
        PMmisc.DoEvents()

        ' KREDIET
        DataAfhandelingKrediet(True)

        ' ALGEMEEN
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen)
        ' The popup grid writes into the same row 0 as grdAlgemeen, so when both grids bind the
        ' same column, whichever is written last wins.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)

        ' BALANS + WENV
        If bVorigePeriode Then
            ' With bVorigePeriode True the balans and wenv grids write into row 1, the
            ' previous-period row, instead of row 0. The two branches differ only in that fourth
            ' argument.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, True)
        Else
            ' With no fourth argument the optional parameter defaults to False, so the
            ' current-period row 0 is used.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv)
        End If

        ' GRONDSLAGEN
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)

        ' TOELICHTING BALANS
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        ' Here bVorigePeriode is passed straight through, so the popups follow the same row choice
        ' as balans and wenv. The expander pass above always uses row 0.
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, bVorigePeriode)

        ' TOELICHTING WENV
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, bVorigePeriode)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, bVorigePeriode)

        ' OVERIGE TOELICHTINGEN
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)

        ' OVERIGE GEGEVENS
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens)

        PMmisc.DoEvents()

        msgbox.Close()
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Synchronises the single credit row with the general and previous-period controls and the
    ''' tordelix members. bSave True copies controls and members into the row; False copies the row
    ''' back into them. Both directions go through row 0 of virtualPMdtKrediet.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(bSave As Boolean)
        Dim virtualDr As DataRow = Nothing
        Try
            ' Rows(0) throws when the table is empty, and the Catch uses that to create the row.
            virtualDr = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            ' New DataRow
            virtualDr = virtualPMdtKrediet.NewRow
            ' The row is added before any values are filled in, so it is already part of the table
            ' when the fields are set.
            virtualPMdtKrediet.Rows.Add(virtualDr)

            ' NIEUWE INITIELE RECORDS MOGEN NIET NULL ZIJN
            virtualDr("DividendExceptParticipatingInterestDividendVorigePeriode") = ""
            virtualDr("PrivateIntakesNaturalPersonsVorigePeriode") = ""
            virtualDr("PrivateDepositesNaturalPersonsVorigePeriode") = ""
            virtualDr("AverageNumberEmployeesVorigePeriode") = ""
            virtualDr("AverageNumberEmployeesNetherlandsVorigePeriode") = ""
            virtualDr("AverageNumberEmployeesAbroadVorigePeriode") = ""

            ' The tordelix members are stored as strings, and the load branch converts them back
            ' with CInt. For example, iTordeLixJaar 2023 is stored as "2023" and read back as
            ' 2023.
            virtualDr("TordeLixJaar") = iTordeLixJaar.ToString
            virtualDr("TordeLixPeriode") = iTordeLixPeriode.ToString
            virtualDr("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            virtualDr("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            virtualDr("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal

            ' The basis type text is derived from the boolean: True gives "Fiscaal" and False
            ' gives "Commercieel". The load branch later shows it in cmbAlgemeenGrondslagType.
            virtualDr("AlgemeenGrondslagType") = IIf(bTordeLixGrondslagFiscaal, "Fiscaal", "Commercieel")
        End Try

        Try
            ' Save branch. Every assignment rewrites the row, including the tordelix members that
            ' the creation step may already have written.
            If bSave Then
                virtualDr("AlgemeenPostbusAdres") = chkAlgemeenPostbusAdres.IsChecked
                virtualDr("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                virtualDr("AlgemeenGrondslagType") = cmbAlgemeenGrondslagType.Text
                virtualDr("TordeLixJaar") = iTordeLixJaar.ToString
                virtualDr("TordeLixPeriode") = iTordeLixPeriode.ToString
                virtualDr("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                virtualDr("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                virtualDr("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
                virtualDr("KeuzesGewijzigdMaarVorigePeriodeNogNiet") = bKeuzesGewijzigdMaarVorigePeriodeNogNiet
                virtualDr("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode") = chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked

                ' An empty date picker has SelectedDate Nothing, which is stored as DBNull.Value
                ' so the column is explicitly null and not left stale.
                If txtStartDateForFinancialPeriodVorigePeriode.SelectedDate IsNot Nothing Then
                    virtualDr("StartDateForFinancialPeriodVorigePeriode") = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    virtualDr("StartDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If

                If txtEndDateForFinancialPeriodVorigePeriode.SelectedDate IsNot Nothing Then
                    virtualDr("EndDateForFinancialPeriodVorigePeriode") = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate
                Else
                    virtualDr("EndDateForFinancialPeriodVorigePeriode") = DBNull.Value
                End If

                If txtDocumentCreationDateVorigePeriode.SelectedDate IsNot Nothing Then
                    virtualDr("DocumentCreationDateVorigePeriode") = txtDocumentCreationDateVorigePeriode.SelectedDate
                Else
                    virtualDr("DocumentCreationDateVorigePeriode") = DBNull.Value
                End If

                virtualDr("DocumentAdoptionStatusVorigePeriode") = chkDocumentAdoptionStatusVorigePeriode.IsChecked

                If txtDocumentAdoptionDateVorigePeriode.SelectedDate IsNot Nothing Then
                    virtualDr("DocumentAdoptionDateVorigePeriode") = txtDocumentAdoptionDateVorigePeriode.SelectedDate
                Else
                    virtualDr("DocumentAdoptionDateVorigePeriode") = DBNull.Value
                End If

                ' Text boxes are trimmed before storing, so "  12 " is saved as "12".
                virtualDr("DividendExceptParticipatingInterestDividendVorigePeriode") = txtDividendExceptParticipatingInterestDividendVorigePeriode.Text.Trim
                virtualDr("PrivateIntakesNaturalPersonsVorigePeriode") = txtPrivateIntakesNaturalPersonsVorigePeriode.Text.Trim
                virtualDr("PrivateDepositesNaturalPersonsVorigePeriode") = txtPrivateDepositesNaturalPersonsVorigePeriode.Text.Trim
                virtualDr("AverageNumberEmployeesVorigePeriode") = txtAverageNumberEmployeesVorigePeriode.Text.Trim
                virtualDr("AverageNumberEmployeesNetherlandsVorigePeriode") = txtAverageNumberEmployeesNetherlandsVorigePeriode.Text.Trim
                virtualDr("AverageNumberEmployeesAbroadVorigePeriode") = txtAverageNumberEmployeesAbroadVorigePeriode.Text.Trim
            Else
                ' Load branch. A conversion that throws, such as CBool or CInt on a DBNull value,
                ' jumps to the empty Catch. Every control and member after that point then keeps
                ' its previous value.
                chkAlgemeenPostbusAdres.IsChecked = CBool(virtualDr("AlgemeenPostbusAdres"))
                chkAlgemeenBuitenlandsAdres.IsChecked = CBool(virtualDr("AlgemeenBuitenlandsAdres"))
                cmbAlgemeenGrondslagType.Text = virtualDr("AlgemeenGrondslagType").ToString()
                ' These assignments overwrite the shared tordelix members that the rest of the
                ' window works with. This is why the load routine runs this handler before any
                ' section.
                iTordeLixJaar = CInt(virtualDr("TordeLixJaar"))
                iTordeLixPeriode = CInt(virtualDr("TordeLixPeriode"))
                iTordeLixJaarVorig = CInt(virtualDr("TordeLixJaarVorig"))
                iTordeLixPeriodeVorig = CInt(virtualDr("TordeLixPeriodeVorig"))
                bTordeLixGrondslagFiscaal = CBool(virtualDr("TordeLixGrondslagFiscaal"))

                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = CBool(virtualDr("KeuzesGewijzigdMaarVorigePeriodeNogNiet"))

                chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked = CBool(virtualDr("FinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode"))
                ' DBNull.Value is a single shared instance, so the IsNot reference test detects
                ' null reliably. A null column clears the picker by setting SelectedDate to
                ' Nothing.
                If virtualDr("StartDateForFinancialPeriodVorigePeriode") IsNot System.DBNull.Value Then
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(virtualDr("StartDateForFinancialPeriodVorigePeriode"))

                Else
                    txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                End If

                If virtualDr("EndDateForFinancialPeriodVorigePeriode") IsNot System.DBNull.Value Then
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(virtualDr("EndDateForFinancialPeriodVorigePeriode"))

                Else
                    txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                End If

                If virtualDr("DocumentCreationDateVorigePeriode") IsNot System.DBNull.Value Then
                    txtDocumentCreationDateVorigePeriode.SelectedDate = CDate(virtualDr("DocumentCreationDateVorigePeriode"))

                Else
                    txtDocumentCreationDateVorigePeriode.SelectedDate = Nothing
                End If
                chkDocumentAdoptionStatusVorigePeriode.IsChecked = CBool(virtualDr("DocumentAdoptionStatusVorigePeriode"))
                If virtualDr("DocumentAdoptionDateVorigePeriode") IsNot System.DBNull.Value Then
                    txtDocumentAdoptionDateVorigePeriode.SelectedDate = CDate(virtualDr("DocumentAdoptionDateVorigePeriode"))

                Else
                    txtDocumentAdoptionDateVorigePeriode.SelectedDate = Nothing
                End If


                ' DBNull maps to an empty text box, and any other value is shown through ToString.
                If virtualDr("DividendExceptParticipatingInterestDividendVorigePeriode") Is System.DBNull.Value Then
                    txtDividendExceptParticipatingInterestDividendVorigePeriode.Text = ""
                Else
                    txtDividendExceptParticipatingInterestDividendVorigePeriode.Text = virtualDr("DividendExceptParticipatingInterestDividendVorigePeriode").ToString
                End If
                If virtualDr("PrivateIntakesNaturalPersonsVorigePeriode") Is System.DBNull.Value Then
                    txtPrivateIntakesNaturalPersonsVorigePeriode.Text = ""
                Else
                    txtPrivateIntakesNaturalPersonsVorigePeriode.Text = virtualDr("PrivateIntakesNaturalPersonsVorigePeriode").ToString
                End If
                If virtualDr("PrivateDepositesNaturalPersonsVorigePeriode") Is System.DBNull.Value Then
                    txtPrivateDepositesNaturalPersonsVorigePeriode.Text = ""
                Else
                    txtPrivateDepositesNaturalPersonsVorigePeriode.Text = virtualDr("PrivateDepositesNaturalPersonsVorigePeriode").ToString
                End If
                ' These three fields skip the DBNull test. DBNull.ToString also returns an empty
                ' string, so the result matches the explicit checks above.
                txtAverageNumberEmployeesVorigePeriode.Text = virtualDr("AverageNumberEmployeesVorigePeriode").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = virtualDr("AverageNumberEmployeesNetherlandsVorigePeriode").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = virtualDr("AverageNumberEmployeesAbroadVorigePeriode").ToString
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles one section grid against one row of dt. Row 1 is used when bBetreftVorigePeriode is
    ''' set and row 0 otherwise. A missing row is created first, then the grid and row go to
    ''' DataAfhandelingGrid in the direction given by bOpslaan.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(bOpslaan As Boolean, dt As DataTable, grd As Grid, Optional bBetreftVorigePeriode As Boolean = False, Optional bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)
        Dim virtualDr As DataRow = Nothing
        Dim bForceImportRecord As Boolean = False

        Try
            If bBetreftVorigePeriode Then
                ' Rows(1) throws when the table has fewer than two rows. For example, with zero
                ' rows the new row is added at index 0, so a later current-period call reads that
                ' same row.
                virtualDr = dt.Rows(1)
            Else
                virtualDr = dt.Rows(0)
            End If
        Catch ex As Exception
            ' New DataRow
            virtualDr = dt.NewRow
            ' A new row holds DBNull or each column's DefaultValue, and the loop below scrubs
            ' those defaults.
            dt.Rows.Add(virtualDr)

            ' NIEUWE INITIELE RECORDS MOGEN GEEN "0" IN SHEPHERD TABEL PLAATSEN
            For i As Integer = 0 To dt.Columns.Count - 1
                Dim sValue As String = virtualDr(i).ToString
                ' Zero defaults are blanked so a new record shows no zeros. A column defaulting to
                ' 0 gives "0", and a decimal zero formatted with a comma gives "0,00"; both become
                ' "". Any other value, including DBNull, is left as is.
                If sValue = "0" Or sValue = "0,00" Then
                    virtualDr(i) = ""
                End If
            Next
            ' Marks that the row did not exist before this call. The tordelix import below
            ' depends on it, so it runs once for a new row and not on later passes.
            bForceImportRecord = True
        End Try


        ' Only the row, not the table, reaches the grid handler, so the row choice above fully
        ' decides where data goes.
        DataAfhandelingGrid(bOpslaan, grd, virtualDr)

        ' All three conditions must hold: the grid is matched by its Name, the caller passed the
        ' tordelix previous-period flag, and the row was created in this call. None of the calls
        ' in the load and save routines pass that flag.
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix And bForceImportRecord Then
            ' Neim balans RecordOfSynchronisatie toevoegen (aansluiting maken) voor deze tabel
            ImportRecordEnOfTordeLix(True)
        End If
    End Sub

    ''' <summary>
    ''' Same row fetch and zero scrub as the single-grid handler but always on row 0, with no import
    ''' step. It then walks the Expanders in stp and hands every grid it finds, together with that
    ''' one row, to DataAfhandelingGrid.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(bOpslaan As Boolean, dt As DataTable, stp As StackPanel)
        Dim virtualDr As DataRow = Nothing

        Try
            virtualDr = dt.Rows(0)
        Catch ex As Exception
            ' New DataRow
            virtualDr = dt.NewRow
            dt.Rows.Add(virtualDr)

            ' NIEUWE INITIELE RECORDS MOGEN GEEN "0" IN SHEPHERD TABEL PLAATSEN
            For i As Integer = 0 To dt.Columns.Count - 1
                Dim sValue As String = virtualDr(i).ToString
                If sValue = "0" Or sValue = "0,00" Then
                    virtualDr(i) = ""
                End If
            Next
        End Try

        ' Only direct children that are Expanders are handled, and any other element in the
        ' StackPanel is skipped.
        For Each item As Object In stp.Children
            If TypeOf item Is Expander Then ' toplevel
                With CType(item, Expander)
                    ' GET Level 1
                    For Each child1 As Object In LogicalTreeHelper.GetChildren(item)
                        ' LogicalTreeHelper returns the Expander's logical children, which can
                        ' include its header as well as its content. Only Grid or StackPanel
                        ' content is handled.
                        If TypeOf child1 Is Grid Or TypeOf child1 Is StackPanel Then

                            If TypeOf child1 Is Grid Then

                                With CType(child1, Grid)
                                    ' child1 is typed Object, so passing it as a Grid and reading
                                    ' its Children relies on implicit conversion and late binding
                                    ' being allowed.
                                    DataAfhandelingGrid(bOpslaan, child1, virtualDr)

                                    ' Only the expander named like expToelichtingBalansNubb has
                                    ' StackPanels nested inside its grid. Those are handled by
                                    ' re-entering this method with the same table.
                                    If CType(item, Expander).Name = expToelichtingBalansNubb.Name Then
                                        For Each child0 As Object In child1.Children
                                            If TypeOf child0 Is StackPanel Then ' toplevel
                                                ' The recursive call finds row 0 already present, so
                                                ' it adds no new row and the nested grids share the
                                                ' outer row.
                                                DataAfhandelingExpanderTabBladen(bOpslaan, dt, child0)
                                            End If
                                        Next
                                    End If
                                End With
                            ElseIf TypeOf child1 Is StackPanel Then
                                With CType(child1, StackPanel)

                                    For Each child0 As Object In child1.Children
                                        ' Second level: a StackPanel inside an Expander holds
                                        ' further Expanders, and each of their grids is bound to
                                        ' the same row. Deeper nesting at this level is not
                                        ' searched.
                                        If TypeOf child0 Is Expander Then
                                            With CType(child0, Expander)
                                                ' GET Level 1
                                                For Each child00 As Object In LogicalTreeHelper.GetChildren(child0)

                                                    If TypeOf child00 Is Grid Then
                                                        DataAfhandelingGrid(bOpslaan, child00, virtualDr)
                                                    End If
                                                Next
                                            End With
                                        End If
                                    Next
                                End With
                            End If
                        End If
                    Next
                End With
            End If
        Next item
    End Sub
End Class
End Namespace
