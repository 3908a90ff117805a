' Moves the credit report's data in both directions between its in-memory DataTables and the
' window's controls. InlezenDataOpFormulierUitDataTables fills the form and
' OpslaanDataVanFormulierInDataTables writes it back. Both handle the single Krediet row first and
' then walk the tabs in a fixed order. Each plain tab or popup grid is bound to one row of its
' table through DataAfhandelingEnkelvoudigeTabBladen, while tabs built from expanders go through
' DataAfhandelingExpanderTabBladen, which finds the nested grids; both hand row and grid to
' DataAfhandelingGrid. On save, the shared flag bVorigePeriode picks row 1 instead of row 0 for
' the period-dependent grids.
Imports System.Linq
Imports System.Windows.Automation.Peers
Imports System.Windows.Automation.Provider
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

    ''' <summary>
    ''' Fills every control from the tables, passing bOpslaan False throughout. The Krediet row is
    ''' read first, so the TordeLix and period fields hold the stored values before any tab is read.
    ''' A wait cursor and a progress window stay up for the whole run. Before each tab the window's
    ''' text is changed to name that tab, with PMmisc.DoEvents called around each change.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()

        ' OverrideCursor applies to the whole application until it is set back to Nothing at the
        ' end of this method.
        System.Windows.Input.Mouse.OverrideCursor = Cursors.Wait

        ' A fresh progress window is made for each run and closed before the method returns.
        Dim frmMsgBox = New frmMsgBox
        frmMsgBox.txtMsg.Text = "Ophalen van data..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        frmMsgBox.Show()
        PMmisc.DoEvents()

        DataAfhandelingKrediet(False)

        PMmisc.DoEvents()

        'tab Algemeen + popups
        frmMsgBox.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen)
        ' The popup grid uses the same table as grdAlgemeen, so both grids show fields of the one
        ' row 0 record.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)

        PMmisc.DoEvents()

        'tab Balans
        frmMsgBox.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        ' Loading always reads row 0: the caller opens a report on the current period, and the
        ' period switch (chkBalansHuidige_Click) reads the prior-period row that save can write.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans)

        PMmisc.DoEvents()

        'tab WenV
        frmMsgBox.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv)

        PMmisc.DoEvents()

        'tab Grondslagen + popups
        frmMsgBox.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' Grondslagen is built from expanders, so the walker has to find its nested grids; the
        ' popup after it is bound to the same row 0.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal)

        PMmisc.DoEvents()

        'tab Toelichtingen Balans + popups
        frmMsgBox.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        ' The expander tab and all eight popups below read row 0 of the Toelichting Balans table;
        ' on save the popups can switch to row 1 while the expander part stays on row 0.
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

        'tab Toelichtingen WenV + popups
        frmMsgBox.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        ' As for Toelichting Balans: the expander part and the six popups all read row 0 here.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten)

        PMmisc.DoEvents()

        'tab Overige Toelichtingen
        frmMsgBox.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        ' Tabs without popups or expanders need only one single-grid call each.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)

        PMmisc.DoEvents()

        'tab Overige Gegevens
        frmMsgBox.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens)

        PMmisc.DoEvents()

        frmMsgBox.Close()

        ' Clearing the override returns the mouse to each control's own cursor.
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Writes every control back into the tables, passing bOpslaan True, in the same tab order as
    ''' loading. Unlike loading, the progress text keeps its first message, and PMmisc.DoEvents runs
    ''' only at the start and at the end. When bVorigePeriode is True, Balans, WenV and the popups
    ''' of both Toelichting tabs are written to row 1. Algemeen, Grondslagen, the expander parts of
    ''' the Toelichting tabs, Overige Toelichtingen and Overige Gegevens always go to row 0.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()

        System.Windows.Input.Mouse.OverrideCursor = Cursors.Wait

        Dim frmMsgBox = New frmMsgBox
        frmMsgBox.txtMsg.Text = "Opslaan van data..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        frmMsgBox.Show()
        PMmisc.DoEvents()

        ' The Krediet row is written first; it also stores the TordeLix year, period and basis
        ' flag as text.
        DataAfhandelingKrediet(True)

        'tab Algemeen + popups
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenRapportageperiodeAfwijkend)

        'tab Balans
        If (bVorigePeriode = True) Then
            'bij "Rapportageperiode vorig boekjaar" verwerken van alle data uit de tab Balans van de vorige periode
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, True)
        Else
            ' Without the prior-period flag the current-period row 0 is written. For example, with
            ' bVorigePeriode False and an empty table, the call adds a row, and that row becomes
            ' row 0.
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans)
        End If

        'tab WenV
        If (bVorigePeriode = True) Then
            'bij "Rapportageperiode vorig boekjaar" verwerken van alle data uit de tab WenV van de vorige periode
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, True)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv)
        End If

        'tab Grondslagen + popups
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtGrondslagen, grdPopupGrondslagenStelselwijzigingCommercieelFiscaal)

        'tab Toelichtingen Balans + popups
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        ' The expander part above has already gone to row 0; only the popups follow the period
        ' flag.
        If (bVorigePeriode = True) Then
            'bij "Rapportageperiode vorig boekjaar" verwerken van alle data uit de popups van tab Toelichtingen Balans van de vorige periode
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden, True)

        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansVasteBedrijfsmiddelen)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansInvesteringenMva)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeVoorzieningen)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansKortlopendeSchulden)

        End If

        'tab Toelichtingen WenV + popups
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        ' The WenV popups follow the same row choice as the Balans popups above.
        If (bVorigePeriode = True) Then
            'bij "Rapportageperiode vorig boekjaar" verwerken van alle data uit de popups van tab Toelichtingen WenV van de vorige periode
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, True)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, True)

        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVPersoneelskosten)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten)

        End If

        'tab Overige Toelichtingen 
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen)

        'tab Overige Gegevens
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens)

        PMmisc.DoEvents()

        frmMsgBox.Close()

        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Copies the one Krediet row to or from the form: bSave True writes the controls and window
    ''' fields into the row, and False does the reverse. Row 0 is always used. If reading it throws
    ''' because the table is empty, a new row is added and seeded from the current TordeLix fields,
    ''' so the load branch then hands those same values back.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(ByVal bSave As Boolean)

        Dim R As DataRow = Nothing
        Try
            ' Rows(0) on an empty table throws, and that exception is what signals that no record
            ' exists yet.
            R = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            R = virtualPMdtKrediet.NewRow
            virtualPMdtKrediet.Rows.Add(R)
            ' The employee counts are stored as text; a new record starts them as empty strings,
            ' so the text boxes load blank.
            R.Item("AverageNumberEmployeesVorigePeriode") = ""
            R.Item("AverageNumberEmployeesNetherlandsVorigePeriode") = ""
            R.Item("AverageNumberEmployeesAbroadVorigePeriode") = ""
            ' The TordeLix values are stored as their ToString text and assigned back to the same
            ' fields on load through implicit conversion.
            R.Item("TordeLixJaar") = iTordeLixJaar.ToString
            R.Item("TordeLixPeriode") = iTordeLixPeriode.ToString
            R.Item("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            R.Item("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
            R.Item("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
            ' The derived text follows the flag. For example, bTordeLixGrondslagFiscaal = True
            ' gives "Fiscaal" and False gives "Commercieel". On save, the combo box text
            ' overwrites this value.
            R.Item("AlgemeenGrondslagType") = IIf(bTordeLixGrondslagFiscaal = True, "Fiscaal", "Commercieel")
        End Try

        Try
            ' Any exception thrown below ends the copy at that field and is reported in a
            ' message. Fields after it keep their previous values.
            If (bSave = True) Then
                'vanuit formulier in datatables plaatsen
                R.Item("AlgemeenPostbusAdres") = chkAlgemeenPostbusAdres.IsChecked
                R.Item("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                R.Item("AlgemeenGrondslagType") = cmbAlgemeenGrondslagType.Text
                R.Item("TordeLixJaar") = iTordeLixJaar.ToString
                R.Item("TordeLixPeriode") = iTordeLixPeriode.ToString
                R.Item("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                R.Item("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString
                R.Item("TordeLixGrondslagFiscaal") = bTordeLixGrondslagFiscaal
                ' Saved next to the TordeLix fields and read back by the load branch, so the flag
                ' survives a save and reload unchanged.
                R.Item("KeuzesGewijzigdMaarVorigePeriodeNogNiet") = bKeuzesGewijzigdMaarVorigePeriodeNogNiet

                ' An empty date picker is stored as DBNull rather than as a default date. For
                ' example, no start date chosen gives DBNull.Value, which the load branch turns
                ' back into SelectedDate Nothing.
                If txtStartDateForFinancialPeriodVorigePeriode.SelectedDate IsNot Nothing Then R.Item("StartDateForFinancialPeriodVorigePeriode") = txtStartDateForFinancialPeriodVorigePeriode.SelectedDate Else R.Item("StartDateForFinancialPeriodVorigePeriode") = DBNull.Value
                If txtEndDateForFinancialPeriodVorigePeriode.SelectedDate IsNot Nothing Then R.Item("EndDateForFinancialPeriodVorigePeriode") = txtEndDateForFinancialPeriodVorigePeriode.SelectedDate Else R.Item("EndDateForFinancialPeriodVorigePeriode") = DBNull.Value
                If txtDocumentCreationDateVorigePeriode.SelectedDate IsNot Nothing Then R.Item("DocumentCreationDateVorigePeriode") = txtDocumentCreationDateVorigePeriode.SelectedDate Else R.Item("DocumentCreationDateVorigePeriode") = DBNull.Value
                R.Item("DocumentAdoptionStatusVorigePeriode") = chkDocumentAdoptionStatusVorigePeriode.IsChecked
                If txtDocumentAdoptionDateVorigePeriode.SelectedDate IsNot Nothing Then R.Item("DocumentAdoptionDateVorigePeriode") = txtDocumentAdoptionDateVorigePeriode.SelectedDate Else R.Item("DocumentAdoptionDateVorigePeriode") = DBNull.Value
                ' Counts are kept as trimmed text, so spaces typed around the number are dropped
                ' and an empty box stores an empty string.
                R.Item("AverageNumberEmployeesVorigePeriode") = txtAverageNumberEmployeesVorigePeriode.Text.Trim
                R.Item("AverageNumberEmployeesNetherlandsVorigePeriode") = txtAverageNumberEmployeesNetherlandsVorigePeriode.Text.Trim
                R.Item("AverageNumberEmployeesAbroadVorigePeriode") = txtAverageNumberEmployeesAbroadVorigePeriode.Text.Trim

            Else
                'van datatables naar formulier plaatsen
                chkAlgemeenPostbusAdres.IsChecked = R.Item("AlgemeenPostbusAdres")
                chkAlgemeenBuitenlandsAdres.IsChecked = R.Item("AlgemeenBuitenlandsAdres")
                cmbAlgemeenGrondslagType.Text = R.Item("AlgemeenGrondslagType").ToString
                ' Implicit conversion turns the stored text back into the TordeLix fields; text
                ' that cannot be converted throws and lands in the catch below.
                iTordeLixJaar = R.Item("TordeLixJaar")
                iTordeLixPeriode = R.Item("TordeLixPeriode")
                iTordeLixJaarVorig = R.Item("TordeLixJaarVorig")
                iTordeLixPeriodeVorig = R.Item("TordeLixPeriodeVorig")
                bTordeLixGrondslagFiscaal = R.Item("TordeLixGrondslagFiscaal")
                bKeuzesGewijzigdMaarVorigePeriodeNogNiet = R.Item("KeuzesGewijzigdMaarVorigePeriodeNogNiet")

                ' A DBNull date clears the picker, which mirrors the save branch above.
                If (R.Item("StartDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value) Then txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = R.Item("StartDateForFinancialPeriodVorigePeriode") Else txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                If (R.Item("EndDateForFinancialPeriodVorigePeriode") IsNot DBNull.Value) Then txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = R.Item("EndDateForFinancialPeriodVorigePeriode") Else txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = Nothing
                If (R.Item("DocumentCreationDateVorigePeriode") IsNot DBNull.Value) Then txtDocumentCreationDateVorigePeriode.SelectedDate = R.Item("DocumentCreationDateVorigePeriode") Else txtDocumentCreationDateVorigePeriode.SelectedDate = Nothing
                chkDocumentAdoptionStatusVorigePeriode.IsChecked = R.Item("DocumentAdoptionStatusVorigePeriode")
                If (R.Item("DocumentAdoptionDateVorigePeriode") IsNot DBNull.Value) Then txtDocumentAdoptionDateVorigePeriode.SelectedDate = R.Item("DocumentAdoptionDateVorigePeriode") Else txtDocumentAdoptionDateVorigePeriode.SelectedDate = Nothing
                ' ToString turns DBNull into an empty string, so a missing count shows as an empty
                ' box.
                txtAverageNumberEmployeesVorigePeriode.Text = R.Item("AverageNumberEmployeesVorigePeriode").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = R.Item("AverageNumberEmployeesNetherlandsVorigePeriode").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = R.Item("AverageNumberEmployeesAbroadVorigePeriode").ToString
            End If

        Catch ex As Exception
            ' The error is shown with this window as owner, and the method then returns normally,
            ' so the caller carries on with the next tab.
            PMmisc.msgBoxError(ex.Message, "", Me)
        End Try

    End Sub

    ''' <summary>
    ''' Binds one grid to a single row of dt. The row is created with blanked defaults when missing.
    ''' The optional flags select the prior-period row and the tordelix step for WenV.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal grd As Grid, Optional bBetreftVorigePeriode As Boolean = False, Optional bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)

        Dim R As DataRow = Nothing
        Dim bNewRecord As Boolean = False

        ' Row 1 holds the prior period and row 0 the current one. Reading a row index that does
        ' not exist throws, and the catch creates a record instead.
        Try
            If bBetreftVorigePeriode = True Then
                R = dt.Rows(1)
            Else
                R = dt.Rows(0)
            End If
        Catch ex As Exception
            ' The new row is appended and gets the next free index. With one existing row it
            ' becomes row 1, the prior-period slot.
            R = dt.NewRow
            dt.Rows.Add(R)

            'initial values for new record
            For i = 0 To dt.Columns.Count - 1
                ' Blanks the column defaults: any value whose text is "0" or "0,00" is replaced
                ' with an empty string, so a new record shows empty fields instead of zeros.
                ' DBNull prints as an empty string and is left alone. For example, a column
                ' defaulting to "0,00" becomes "".
                Select Case R(i).ToString
                    Case "0"
                        R(i) = ""
                    Case "0,00"
                        R(i) = ""
                End Select
            Next

            ' Records that this call created the row; the TordeLix step below depends on it.
            bNewRecord = True

        End Try

        ' The row passed on is the one held in dt, so writes made through the grid land in the
        ' table. No call in this file passes bVorigePeriodeTordeLix, so the step after this line
        ' does not run for these callers.
        DataAfhandelingGrid(bOpslaan, grd, R)

        ' The tordelix step runs only for the WenV grid, only when the caller asks for it, and
        ' only when this call has just created the row.
        If grd.Name = grdWenv.Name And bVorigePeriodeTordeLix = True And bNewRecord Then
            'indien een nieuw record is aangemaakt voor vorig jaar, de TordeLix vaststellen op basis van EEN van beide gegevens Te verwerken Baten of Te verwerken Lasten
            ImportRecordEnOfTordeLix(True)
        End If

    End Sub

    ''' <summary>
    ''' Binds every grid inside a tab built from expanders to row 0 of dt, creating and blanking
    ''' that row in the same way as the single-grid handler. It walks the panel's expanders and
    ''' binds each grid found as their content. It also descends one level into stack panels that
    ''' hold further expanders. This method has no prior-period variant.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(ByVal bOpslaan As Boolean, ByVal dt As DataTable, ByVal stp As StackPanel)
        Dim R As DataRow = Nothing
        Try
            ' Rows(0) throws on an empty table; the catch then adds the single record.
            R = dt.Rows(0)
        Catch ex As Exception
            R = dt.NewRow
            dt.Rows.Add(R)

            'initial values for new record
            For i = 0 To dt.Columns.Count - 1
                ' The same blanking of zero defaults as for single-grid tabs, so both paths start
                ' new records alike.
                Select Case R(i).ToString
                    Case "0"
                        R(i) = ""
                    Case "0,00"
                        R(i) = ""
                End Select
            Next

        End Try

        ' Only direct children of the panel that are expanders are examined; any other element is
        ' passed over.
        For Each UI In stp.Children
            If TypeOf UI Is Expander Then
                ' LogicalTreeHelper returns the expander's logical children, which include its
                ' content, so a grid set as content is found here.
                For Each GC In LogicalTreeHelper.GetChildren(UI)
                    If TypeOf GC Is Grid Or TypeOf GC Is StackPanel Then
                        If TypeOf GC Is Grid Then
                            'grid blad te verwerken gegevens enkelvoudig tabblad
                            DataAfhandelingGrid(bOpslaan, GC, R)
                            ' The match is by Name, so only that one expander gets the deeper
                            ' walk. The recursion fetches dt.Rows(0) again, which is the row just
                            ' used, so it creates nothing new and the nested grids share the same
                            ' record.
                            If CType(UI, Expander).Name = expToelichtingBalansNubb.Name Then
                                'enkel voor balans toelichtingen deze code uitvoeren (omdat bij hen de check op 0 gegevens veel gecompliceerder ligt en niet automatisch gebeurt!)
                                For Each GrC In GC.Children
                                    ' Only stack panels placed directly in that grid are walked,
                                    ' and each is treated as a new host of expanders.
                                    If TypeOf GrC Is StackPanel Then
                                        'grid expander tabblad
                                        DataAfhandelingExpanderTabBladen(bOpslaan, dt, GrC)
                                    End If
                                Next
                            End If
                        ElseIf TypeOf GC Is StackPanel Then
                            ' A stack panel used as expander content is searched one level further
                            ' for expanders; grids nested deeper are reached only through the
                            ' recursion above.
                            For Each UI2 In GC.Children
                                If TypeOf UI2 Is Expander Then
                                    For Each GC2 In LogicalTreeHelper.GetChildren(UI2)
                                        ' Only grids are bound at this depth; stack panels inside
                                        ' these inner expanders are not descended into.
                                        If TypeOf GC2 Is Grid Then
                                            'grid expander tabblad
                                            DataAfhandelingGrid(bOpslaan, GC2, R)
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

End Class
End Namespace
