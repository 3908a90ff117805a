' Lets a user view and edit, per employee, the yearly hour entitlements stored in
' tblPersoneelEigenVerlofRegelingen for the three categories VakV, ADV and StudieV, for a selected
' year and the year before it. The constructor reads three work codes from Systeem and fills the
' year and entity lists; choosing an entity fills the employee list, and choosing an employee or a
' year runs lvwPersoneel_SelectionChanged, which loads contract hours, then GetVerlofGegevens,
' then GetSaldo. GetVerlofGegevens writes stored, planned and taken hours into text boxes and
' labels, and GetSaldo reads those same controls back with CDbl, so the controls are the state the
' two share and GetSaldo must run after GetVerlofGegevens. The confirm buttons write edited hours
' through SchrijfVerlofRecht, and cmdNieuwVerlofJaar_Click copies each listed employee's
' previous-year hours into a new year. Readers are opened on PMdb2, while every other database
' call in this class uses PMdb.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Public Class VerlofRechtWindow
    ''' <summary>
    ''' Both connections use the same ODBC connection string; GetReader is only called on PMdb2, and
    ''' each reader is closed before PMdb is used again in the same method.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMdb2 As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies

    Private ReadOnly FunctiesLocal As New clsFuncties

    Dim PMOnderhoud As New clsOnderhoud

    Dim PMfoto As New clsFotoos

    Dim PMverlof As New clsVerlofKaartExcel

    Dim PMdt As DataTable = Nothing
    ''' <summary>
    ''' Employees shown in lvwPersoneel, rebuilt by VulPersoneelLijst; cmdNieuwVerlofJaar_Click
    ''' creates new year rows only for the rows in this table.
    ''' </summary>
    Dim PMdtPersoneel As DataTable = Nothing
    Dim pub_iVerlofVerantwoordelijke As Integer = 0
    ''' <summary>
    ''' PersoonID of the selected employee; 0 means none, and GetSaldo, TimeUp and TimeDown then do
    ''' nothing.
    ''' </summary>
    Dim pub_iGekozenMedewerker As Integer = 0
    Dim bBeheerder As Boolean
    Dim pub_iJaar As Integer = 0
    ''' <summary>
    ''' Work codes read once in the constructor; an empty code makes GetVerlofGegevens show 0,00 for
    ''' that category instead of calling the clsVerlofKaartExcel calculations.
    ''' </summary>
    Dim pub_sWerkcodeVV As String = ""
    Dim pub_sWerkcodeTvT As String = ""
    Dim pub_sWerkcodeBV As String = ""
    Dim pub_sWerkcodeSV As String = ""
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Each code comes from the Systeem row with ID 1; any change to that row is picked up only
        ' when a new window is opened.
        pub_sWerkcodeVV = PMdb.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = PMdb.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = PMdb.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = PMdb.GetValue("StudieCode", "Systeem", "ID=1").ToString
        ' The year handler is detached while the year list is filled, so binding the combo does
        ' not run lvwPersoneel_SelectionChanged before any employee list exists.
        RemoveHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        VulJaarLijst()
        ' Filling the entity list sets its DataContext; the employee list is loaded from
        ' cmbEntiteit_SelectionChanged rather than here.
        VulEntiteitsLijst()
        AddHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
    End Sub
    Private Sub frmVerlofRecht_ContentRendered(sender As Object, e As EventArgs)

    End Sub
    Private Sub VulEntiteitsLijst()
        Dim sSQL As String = ""

        ' The constant row gives ID 0 and the text ' Alle'; its leading space sorts it before
        ' every real entity name, and UNION keeps one copy of it even though the first SELECT
        ' yields one such row per entity. When tblEntiteiten is empty, that constant row does not
        ' appear either.
        sSQL = " SELECT 0 AS ID, ' Alle' AS Entiteit, '' AS Plaats FROM tblEntiteiten " &
               "UNION SELECT tblEntiteiten.ID, tblEntiteiten.Entiteit, tblEntiteiten.Plaats " &
                                           " FROM tblEntiteiten ORDER BY [Entiteit]"
        Try
            Dim dtEntiteiten As New DataTable

            PMdb.GetData(sSQL, dtEntiteiten)
            ' GetData does not throw; its error is in ErrorCount.
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
                Exit Sub
            End If
            cmbEntiteit.DataContext = dtEntiteiten
            ' Columns(...).ToString returns the column name, so the combo shows Entiteit and its
            ' selected value is ID.
            cmbEntiteit.DisplayMemberPath = dtEntiteiten.Columns("Entiteit").ToString
            cmbEntiteit.SelectedValuePath = dtEntiteiten.Columns("ID").ToString

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any entity change rebuilds the employee list, which in turn selects the first employee or
    ''' clears the window.
    ''' </summary>
    Private Sub cmbEntiteit_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulPersoneelLijst()
    End Sub
    Private Sub VulPersoneelLijst()

        ' Ophalen medewerkers
        Dim today As Date = Date.Today
        ' The date is formatted by sGetQueryDatumString and compared as a quoted string, so an
        ' employee leaving today or earlier is excluded while one leaving tomorrow still appears.
        Dim todayString As String = PMFuncties.sGetQueryDatumString(today)
        Dim sSQL As String

        Try
            ' Only employees with a PersoneelsID, not yet out of service, and whose Inlognaam is
            ' not Admin are listed, sorted by PersoneelsID.
            sSQL = " SELECT PersoonID, PersoneelsID, NaamPersoneel" &
                    " FROM tblPersoneelEigen" &
                    " WHERE (DatumUitDienst Is Null OR DatumUitDienst>'" & todayString & "') AND PersoneelsID Is Not Null AND Inlognaam<>'Admin'"

            Dim EntiteitID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")
            ' ID 0 comes from the ' Alle' row and adds no entity filter; for example entity 3
            ' appends AND EntiteitID=3 before the ORDER BY.
            If EntiteitID <> 0 Then
                sSQL &= " AND EntiteitID=" & EntiteitID
            End If

            sSQL &= " ORDER BY PersoneelsID"
            PMdtPersoneel = New DataTable
            PMdb.GetData(sSQL, PMdtPersoneel)
            ' GetData does not throw: a failed query leaves the table empty, so the list and the
            ' selected employee are cleared below, and its error is in ErrorCount.
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de medewerkers!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
            End If

            ' Detaching the handler while the DataContext is replaced keeps the rebinding from
            ' firing a selection change; the handler is attached again before SelectedIndex is
            ' set, so selecting row 0 loads that employee exactly once.
            RemoveHandler lvwPersoneel.SelectionChanged, AddressOf lvwPersoneel_SelectionChanged
            lvwPersoneel.DataContext = PMdtPersoneel
            AddHandler lvwPersoneel.SelectionChanged, AddressOf lvwPersoneel_SelectionChanged

            If PMdtPersoneel.Rows.Count <> 0 Then
                lvwPersoneel.SelectedIndex = 0
            Else
                ' An empty list clears every field and resets pub_iGekozenMedewerker to 0, so the
                ' up/down buttons and balance calculation stay inactive until an employee is
                ' chosen.
                CleanVenster()
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Repeats until the table holds either more than one distinct year or exactly one that equals
    ''' the current calendar year. An empty table gets a zero-hour row for PersoonID 1 in the
    ''' current year, and a single stale year is moved to the current year for PersoonID 1 before
    ''' the query runs again; without a row for PersoonID 1 nothing moves and the stale year stays.
    ''' </summary>
    Private Sub VulJaarLijst()
        Dim sSQL As String
        Dim dtJaar As DataTable
        ' Example: the table holds only 2023 rows (for PersoonID 1 and others) while the current
        ' year is 2025; the UPDATE moves PersoonID 1 to 2025, the next pass finds two distinct
        ' years, and the loop ends showing 2025 and 2023.
        Do
            sSQL = "SELECT DISTINCT tblPersoneelEigenVerlofRegelingen.Jaar " &
                   "FROM tblPersoneelEigenVerlofRegelingen " &
                   "ORDER BY tblPersoneelEigenVerlofRegelingen.Jaar DESC"

            dtJaar = New DataTable
            PMdb.GetData(sSQL, dtJaar)

            If dtJaar.Rows.Count = 0 Then
                sSQL = "INSERT tblPersoneelEigenVerlofRegelingen(PersoonID, Jaar, AantalDagenVakV, AantalUrenVakV, AantalDagenADV, AantalUrenADV, AantalDagenStudieV, AantalUrenStudieV) " &
            "Values (1, " & Date.Now.Year & ", 0, 0, 0, 0, 0, 0)"
                ' A zero result from ExecSQL ends the loop, so a write that changes nothing cannot
                ' make the query repeat forever; otherwise the query runs again to see the written
                ' row.
                If PMdb.ExecSQL(sSQL) = 0 Then Exit Do
            ElseIf dtJaar.Rows.Count = 1 Then
                ' With a single distinct year, the maximum Jaar is that year.
                Dim iJaartal As Integer = PMdb.GetMax("Jaar", "tblPersoneelEigenVerlofRegelingen")
                If iJaartal <> Date.Now.Year Then
                    sSQL = "UPDATE tblPersoneelEigenVerlofRegelingen SET Jaar=" & Date.Now.Year & " WHERE PersoonID=1"
                    If PMdb.ExecSQL(sSQL) = 0 Then Exit Do
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop
        ' Years are bound newest first, and Jaar serves as both the shown text and the selected
        ' value read by GetVerlofGegevens and GetSaldo.
        cmbJaar.DataContext = dtJaar
        cmbJaar.DisplayMemberPath = dtJaar.Columns("Jaar").ToString
        cmbJaar.SelectedValuePath = dtJaar.Columns("Jaar").ToString
    End Sub

    ''' <summary>
    ''' Changing the year re-runs the employee selection handler with no arguments, which reloads
    ''' the current employee's data for the newly chosen year.
    ''' </summary>
    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            lvwPersoneel_SelectionChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reset discards unsaved edits for the previous year only, reloading from the database and
    ''' recomputing its balances.
    ''' </summary>
    Private Sub cmdResetVorig_Click(sender As Object, e As RoutedEventArgs)
        GetVerlofGegevens(True, False)
        GetSaldo(True, False)
    End Sub

    ''' <summary>
    ''' Reset reloads and recomputes the selected year only, leaving previous-year edits in place.
    ''' </summary>
    Private Sub cmdResetHuidig_Click(sender As Object, e As RoutedEventArgs)
        GetVerlofGegevens(False, True)
        GetSaldo(False, True)
    End Sub

    Private Sub lvwPersoneel_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The same selected row supplies both the PersoonID and the name shown in txtInfo.
        pub_iGekozenMedewerker = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "PersoonID")
        Dim sNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "NaamPersoneel").ToString
        txtInfo.Text = "Jaarlijks verlofrecht van " & sNaam

        Try
            ' The responsible person is looked up through VerlofVerantw and then their
            ' PersoneelsID is shown; any exception in either lookup shows the not-assigned text
            ' instead.
            Dim iVerlofVerantwoordelijke As Integer = PMdb.GetValue("VerlofVerantw", "tblPersoneelEigen", "PersoonID=" & pub_iGekozenMedewerker & "")
            lblVerlofverantwoordelijke.Text = "Verlofverantwoordelijke: " & PMdb.GetValue("PersoneelsID", "tblPersoneelEigen", "PersoonID=" & iVerlofVerantwoordelijke & "").ToString
        Catch ex As Exception
            lblVerlofverantwoordelijke.Text = "Verlofverantwoordelijke: (nog) niet aangewezen!"
        End Try
        ' DoEvents lets pending UI work, such as showing the new name and label, run before the
        ' slower queries that follow.
        PMmisc.DoEvents()
        ' Contract hours first, then stored and computed hours for both years, then balances,
        ' because GetSaldo reads the values GetVerlofGegevens has just written.
        VulContractInfo()
        GetVerlofGegevens(True, True)
        GetSaldo(True, True)
    End Sub
    ''' <summary>
    ''' Returns the window to its empty state when no employee is listed.
    ''' </summary>
    Private Sub CleanVenster()
        pub_iGekozenMedewerker = 0
        txtInfo.Text = ""
        lblVerlofverantwoordelijke.Text = ""
        txtTotaalWerkweek.Text = ""
        ' These 0,00 literals match what ToString("0.00") produces under a culture with a comma
        ' decimal separator, which is also what CDbl in GetSaldo and TimeUp parses back as zero.
        txtRVVhuidig.Text = "0,00"
        txtRATVhuidig.Text = "0,00"
        txtRSVhuidig.Text = "0,00"
        lblDVVhuidig.Text = "0,00"
        lblDATVhuidig.Text = "0,00"
        lblDSVhuidig.Text = "0,00"
        txtOpmerkingenHuidig.Text = ""
        lblIngeplandHuidig.Text = ""
        lblPVVhuidig.Text = "0,00"
        lblPATVhuidig.Text = "0,00"
        lblPSVhuidig.Text = "0,00"
        lblOpgenomenHuidig.Text = ""
        lblOVVhuidig.Text = "0,00"
        lblOATVhuidig.Text = "0,00"
        lblOSVhuidig.Text = "0,00"
        txtRVVVorig.Text = "0,00"
        txtRATVvorig.Text = "0,00"
        txtRSVVorig.Text = "0,00"
        txtOpmerkingenVorig.Text = ""
        lblOpgenomenVorig.Text = ""
        lblOVVvorig.Text = "0,00"
        lblOATVvorig.Text = "0,00"
        lblOSVvorig.Text = "0,00"
        ' The day labels set to 0,00 above are overwritten here with ###, so balance and day
        ' labels all show ### until GetSaldo runs for a selected employee.
        lblSVVhuidig.Text = "###"
        lblDVVhuidig.Text = "###"
        lblSATVhuidig.Text = "###"
        lblDATVhuidig.Text = "###"
        lblSSVhuidig.Text = "###"
        lblDSVhuidig.Text = "###"
        lblSVVvorig.Text = "###"
        lblSATVvorig.Text = "###"
        lblSSVvorig.Text = "###"
        ' Both confirm buttons stay disabled until GetSaldo succeeds for an employee.
        cmdBevestigenVorig.IsEnabled = False
        cmdBevestigenHuidig.IsEnabled = False
    End Sub
    ''' <summary>
    ''' Shows the average weekly hours from the employee's contract row, combining an even-week and
    ''' an odd-week schedule.
    ''' </summary>
    Private Sub VulContractInfo()
        ' Ophalen contractgegevens - bepaling rooster
        Dim sSQL As String = " SELECT ID, PersoonID, '-' AS TempID, AfdelingID, FunctieID," &
        " MaEven, DiEven, WoEven, DoEven, VrEven, ZaEven, ZoEven, (MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven," &
        " MaOneven, DiOneven, WoOneven, DoOneven, VrOneven, ZaOneven, ZoOneven, (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven) AS TotaalOneven," &
        " ((MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) + (MaOneven + DiOneven + WoOneven + DoOneven + VrOneven + ZaOneven + ZoOneven))/2 AS Weekgemiddelde," &
        " BeginDatum, EindDatum, 0.0 AS FTEfactor" &
        " FROM tblPersoneelEigenFuncties" &
        " WHERE persoonID=" & pub_iGekozenMedewerker _
           & " ORDER BY BeginDatum DESC"
        Try
            Dim drContract As DataRow = PMdb.GetRecord(sSQL)
            If drContract IsNot Nothing Then
                txtTotaalWerkweek.Text = String.Format("{0:#0.00}", Convert.ToDouble((drContract.Item("Weekgemiddelde"))))
            Else
                txtTotaalWerkweek.Text = String.Format("{0:#0.00}", Convert.ToDouble(0))
            End If
        Catch ex As Exception
            txtTotaalWerkweek.Text = String.Format("{0:#0.00}", Convert.ToDouble(0))
        End Try
    End Sub
    ''' <summary>
    ''' Fills the selected-year section and/or the previous-year section; the two flags choose
    ''' which, so reset and confirm buttons refresh only their own year.
    ''' </summary>
    Private Sub GetVerlofGegevens(bVorigJaar As Boolean, bHuidigJaar As Boolean)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' The year comes from cmbJaar, and the previous-year section subtracts one from it further
        ' down.
        Dim iJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar")
        Dim sSQL As String
        Dim oRec As OdbcDataReader

        '------------------------------------------------ HUIDIG JR
        If bHuidigJaar Then
            lblJaarHuidig.Text = iJaar.ToString
            ' CONVERT to NUMERIC(10,2) gives every hour and day value two decimals before it is
            ' shown.
            sSQL = " SELECT CONVERT(NUMERIC(10,2), AantalUrenVakV) AS AantalUrenVakV, CONVERT(NUMERIC(10,2), AantalUrenADV) AS AantalUrenADV, " _
                 & " CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS AantalUrenStudieV, " _
                 & " CONVERT(NUMERIC(10,2), AantalDagenVakV) AS AantalDagenVakV, CONVERT(NUMERIC(10,2), AantalDagenADV) AS AantalDagenADV, " _
                 & " CONVERT(NUMERIC(10,2), AantalDagenStudieV) AS AantalDagenStudieV, " _
                 & " Opmerkingen" _
                 & " FROM tblPersoneelEigenVerlofRegelingen" _
                 & " WHERE PersoonID=" _
                 & pub_iGekozenMedewerker _
                 & " AND Jaar='" _
                 & iJaar.ToString _
                 & "'"

            oRec = PMdb2.GetReader(sSQL)
            lblRechtHuidig.Text = "Recht " & iJaar.ToString
            If oRec.HasRows Then
                Do While oRec.Read
                    ' DBNull.ToString returns an empty string, so a null column falls back to
                    ' 0,00; if several rows match, the last row read wins.
                    If oRec.Item("AantalUrenVakV").ToString <> "" Then
                        txtRVVhuidig.Text = oRec.Item("AantalUrenVakV").ToString
                    Else
                        txtRVVhuidig.Text = "0,00"
                    End If
                    If oRec.Item("AantalUrenADV").ToString <> "" Then
                        txtRATVhuidig.Text = oRec.Item("AantalUrenADV").ToString
                    Else
                        txtRATVhuidig.Text = "0,00"
                    End If
                    If oRec.Item("AantalUrenStudieV").ToString <> "" Then
                        txtRSVhuidig.Text = oRec.Item("AantalUrenStudieV").ToString
                    Else
                        txtRSVhuidig.Text = "0,00"
                    End If
                    If oRec.Item("AantalDagenVakV").ToString <> "" Then
                        lblDVVhuidig.Text = oRec.Item("AantalDagenVakV").ToString
                    Else
                        lblDVVhuidig.Text = "0,00"
                    End If
                    If oRec.Item("AantalDagenADV").ToString <> "" Then
                        lblDATVhuidig.Text = oRec.Item("AantalDagenADV").ToString
                    Else
                        lblDATVhuidig.Text = "0,00"
                    End If
                    If oRec.Item("AantalDagenStudieV").ToString <> "" Then
                        lblDSVhuidig.Text = oRec.Item("AantalDagenStudieV").ToString
                    Else
                        lblDSVhuidig.Text = "0,00"
                    End If

                    txtOpmerkingenHuidig.Text = oRec.Item("Opmerkingen").ToString
                Loop
            Else
                txtRVVhuidig.Text = "0,00"
                txtRATVhuidig.Text = "0,00"
                txtRSVhuidig.Text = "0,00"
                lblDVVhuidig.Text = "0,00"
                lblDATVhuidig.Text = "0,00"
                lblDSVhuidig.Text = "0,00"
                txtOpmerkingenHuidig.Text = ""

            End If
            oRec.Close()
            ' Planned hours are shown only for the selected year; the previous-year section has no
            ' planned hours or day counts.
            lblIngeplandHuidig.Text = "Ingepland " & iJaar.ToString
            If pub_sWerkcodeVV <> "" Then
                ' Planned hours are computed with False as the last argument and formatted by
                ' ToString("0.00") in the current culture.
                lblPVVhuidig.Text = PMverlof.BerekenGeplandeUren(PMdb, iJaar, pub_sWerkcodeVV, pub_iGekozenMedewerker, False).ToString("0.00")
            Else
                lblPVVhuidig.Text = "0,00"
            End If
            If pub_sWerkcodeTvT <> "" Then
                lblPATVhuidig.Text = PMverlof.BerekenGeplandeUren(PMdb, iJaar, pub_sWerkcodeTvT, pub_iGekozenMedewerker, False).ToString("0.00")
            Else
                lblPATVhuidig.Text = "0,00"
            End If
            If pub_sWerkcodeSV <> "" Then
                lblPSVhuidig.Text = PMverlof.BerekenGeplandeUren(PMdb, iJaar, pub_sWerkcodeSV, pub_iGekozenMedewerker, False).ToString("0.00")
            Else
                lblPSVhuidig.Text = "0,00"
            End If


            lblOpgenomenHuidig.Text = "Opgenomen " & iJaar.ToString
            If pub_sWerkcodeVV <> "" Then
                ' Taken hours per category come from BerekenOpgenomenUren using the matching work
                ' code; GetSaldo subtracts them from the entitlement.
                lblOVVhuidig.Text = PMverlof.BerekenOpgenomenUren(PMdb, iJaar.ToString, pub_sWerkcodeVV, pub_iGekozenMedewerker).ToString("0.00")
            Else
                lblOVVhuidig.Text = "0,00"
            End If
            If pub_sWerkcodeTvT <> "" Then
                lblOATVhuidig.Text = PMverlof.BerekenOpgenomenUren(PMdb, iJaar.ToString, pub_sWerkcodeTvT, pub_iGekozenMedewerker).ToString("0.00")
            Else
                lblOATVhuidig.Text = "0,00"
            End If
            If pub_sWerkcodeSV <> "" Then
                lblOSVhuidig.Text = PMverlof.BerekenOpgenomenUren(PMdb, iJaar.ToString, pub_sWerkcodeSV, pub_iGekozenMedewerker).ToString("0.00")
            Else
                lblOSVhuidig.Text = "0,00"
            End If

        End If

        '------------------------------------------------ VORIG JR
        If bVorigJaar Then
            ' From here iJaar holds the previous year, and all previous-year labels and queries
            ' use it.
            iJaar = iJaar - 1
            lblJaarVorig.Text = iJaar.ToString
            sSQL = " SELECT CONVERT(NUMERIC(10,2), AantalUrenVakV) AS AantalUrenVakV, CONVERT(NUMERIC(10,2), AantalUrenADV) AS AantalUrenADV, " _
                 & " CONVERT(NUMERIC(10,2), AantalUrenStudieV) AS AantalUrenStudieV, " _
                 & " CONVERT(NUMERIC(10,2), AantalDagenVakV) AS AantalDagenVakV, CONVERT(NUMERIC(10,2), AantalDagenADV) AS AantalDagenADV, " _
                 & " CONVERT(NUMERIC(10,2), AantalDagenStudieV) AS AantalDagenStudieV, " _
                 & " Opmerkingen" _
                 & " FROM tblPersoneelEigenVerlofRegelingen" _
                 & " WHERE PersoonID=" _
                 & pub_iGekozenMedewerker _
                 & " AND Jaar='" _
                 & iJaar.ToString _
                 & "'"

            oRec = PMdb2.GetReader(sSQL)
            ' With no stored row, the previous-year text boxes are set to 0,00 and the comment is
            ' cleared, so GetSaldo computes a balance of minus the hours taken.
            If Not oRec.HasRows Then
                txtRVVVorig.Text = "0,00"
                txtRATVvorig.Text = "0,00"
                txtRSVVorig.Text = "0,00"
                txtOpmerkingenVorig.Text = ""
            Else
                lblRechtVorig.Text = "Recht " & iJaar.ToString
                Do While oRec.Read
                    If oRec.Item("AantalUrenVakV").ToString <> "" Then
                        txtRVVVorig.Text = oRec.Item("AantalUrenVakV").ToString
                    Else
                        txtRVVVorig.Text = "0,00"
                    End If
                    If oRec.Item("AantalUrenADV").ToString <> "" Then
                        txtRATVvorig.Text = oRec.Item("AantalUrenADV").ToString
                    Else
                        txtRATVvorig.Text = "0,00"
                    End If
                    If oRec.Item("AantalUrenStudieV").ToString <> "" Then
                        txtRSVVorig.Text = oRec.Item("AantalUrenStudieV").ToString
                    Else
                        txtRSVVorig.Text = "0,00"
                    End If
                    txtOpmerkingenVorig.Text = oRec.Item("Opmerkingen").ToString
                Loop
            End If
            oRec.Close()


            lblOpgenomenVorig.Text = "Opgenomen " & iJaar.ToString
            If pub_sWerkcodeVV <> "" Then
                lblOVVvorig.Text = PMverlof.BerekenOpgenomenUren(PMdb, iJaar.ToString, pub_sWerkcodeVV, pub_iGekozenMedewerker).ToString("0.00")
            Else
                lblOVVvorig.Text = "0,00"
            End If
            If pub_sWerkcodeTvT <> "" Then
                lblOATVvorig.Text = PMverlof.BerekenOpgenomenUren(PMdb, iJaar.ToString, pub_sWerkcodeTvT, pub_iGekozenMedewerker).ToString("0.00")
            Else
                lblOATVvorig.Text = "0,00"
            End If
            If pub_sWerkcodeSV <> "" Then
                lblOSVvorig.Text = PMverlof.BerekenOpgenomenUren(PMdb, iJaar.ToString, pub_sWerkcodeSV, pub_iGekozenMedewerker).ToString("0.00")
            Else
                lblOSVvorig.Text = "0,00"
            End If

        End If


        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Computes balances from control text, not from the database, so edits made in the text boxes
    ''' count before they are saved.
    ''' </summary>
    Private Sub GetSaldo(bVorigJaar As Boolean, bHuidigJaar As Boolean)
        If pub_iGekozenMedewerker <> 0 Then
            Dim iJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar")
            ' Both flags start True, so a year not recalculated in this call keeps its confirm
            ' button enabled by the code below.
            Dim bGoodHuidigJaar As Boolean = True
            Dim bGoodVorigJaar As Boolean = True

            If bHuidigJaar Then
                lblSaldoHuidig.Text = "Saldo " & iJaar.ToString

                Try
                    ' Balance is entitlement minus taken hours and days are entitlement divided by
                    ' 8; for example 160 hours with 40 taken gives a balance of 120.00 and 20.00
                    ' days.
                    lblSVVhuidig.Text = (CDbl(txtRVVhuidig.Text) - CDbl(lblOVVhuidig.Text)).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblSVVhuidig, CDbl(lblSVVhuidig.Text))
                    ' This replaces the day count loaded from the database with the value derived
                    ' from the hours currently in the text box.
                    lblDVVhuidig.Text = (CDbl(txtRVVhuidig.Text) / 8).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblDVVhuidig, CDbl(lblDVVhuidig.Text))
                Catch ex As Exception
                    ' Any text CDbl cannot parse, such as ### or a blank box, shows ### in both
                    ' labels, passes -1 to SetColorOfText and disables saving for that year.
                    lblSVVhuidig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblSVVhuidig, -1)
                    lblDVVhuidig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblDVVhuidig, -1)
                    bGoodHuidigJaar = False
                End Try

                Try
                    lblSATVhuidig.Text = (CDbl(txtRATVhuidig.Text) - CDbl(lblOATVhuidig.Text)).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblSATVhuidig, CDbl(lblSATVhuidig.Text))
                    lblDATVhuidig.Text = (CDbl(txtRATVhuidig.Text) / 8).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblDATVhuidig, CDbl(lblDATVhuidig.Text))
                Catch ex As Exception
                    lblSATVhuidig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblSATVhuidig, -1)
                    lblDATVhuidig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblDATVhuidig, -1)
                    bGoodHuidigJaar = False
                End Try

                Try
                    lblSSVhuidig.Text = (CDbl(txtRSVhuidig.Text) - CDbl(lblOSVhuidig.Text)).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblSSVhuidig, CDbl(lblSSVhuidig.Text))
                    lblDSVhuidig.Text = (CDbl(txtRSVhuidig.Text) / 8).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblDSVhuidig, CDbl(lblDSVhuidig.Text))
                Catch ex As Exception
                    lblSSVhuidig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblSSVhuidig, -1)
                    lblDSVhuidig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblDSVhuidig, -1)
                    bGoodHuidigJaar = False
                End Try
            End If

            ' The previous year gets balances only, no day counts.
            If bVorigJaar Then
                iJaar = iJaar - 1
                lblSaldoVorig.Text = "Saldo " & iJaar.ToString
                Try
                    lblSVVvorig.Text = (CDbl(txtRVVVorig.Text) - CDbl(lblOVVvorig.Text)).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblSVVvorig, CDbl(lblSVVvorig.Text))
                Catch ex As Exception
                    lblSVVvorig.Text = "###"

                    FunctiesLocal.SetColorOfText(lblSVVvorig, -1)
                    bGoodVorigJaar = False
                End Try

                Try
                    lblSATVvorig.Text = (CDbl(txtRATVvorig.Text) - CDbl(lblOATVvorig.Text)).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblSATVvorig, CDbl(lblSATVvorig.Text))
                Catch ex As Exception
                    lblSATVvorig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblSATVvorig, -1)
                    bGoodVorigJaar = False
                End Try

                Try
                    lblSSVvorig.Text = (CDbl(txtRSVVorig.Text) - CDbl(lblOSVvorig.Text)).ToString("0.00")
                    FunctiesLocal.SetColorOfText(lblSSVvorig, CDbl(lblSSVvorig.Text))
                Catch ex As Exception
                    lblSSVvorig.Text = "###"
                    FunctiesLocal.SetColorOfText(lblSSVvorig, -1)
                    bGoodVorigJaar = False
                End Try
            End If

            ' A confirm button is enabled only when all three categories of its year parsed
            ' without error in this call.
            If Not bGoodVorigJaar Then
                cmdBevestigenVorig.IsEnabled = False
            Else
                cmdBevestigenVorig.IsEnabled = True
            End If

            If Not bGoodHuidigJaar Then
                cmdBevestigenHuidig.IsEnabled = False
            Else
                cmdBevestigenHuidig.IsEnabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each up or down button changes one text box by one hour and then recomputes the balances of
    ''' that box's year only.
    ''' </summary>
    Private Sub cmdRVVVorigUp_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtRVVVorig)
        GetSaldo(True, False)

    End Sub
    Private Sub cmdRATVvorigUp_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtRATVvorig)
        GetSaldo(True, False)
    End Sub

    Private Sub cmdRSVVorigUp_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtRSVVorig)
        GetSaldo(True, False)
    End Sub

    Private Sub cmdRVVhuidigUp_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtRVVhuidig)
        GetSaldo(False, True)
    End Sub

    Private Sub cmdRATVhuidigUp_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtRATVhuidig)
        GetSaldo(False, True)
    End Sub

    Private Sub cmdRSVhuidigUp_Click(sender As Object, e As RoutedEventArgs)
        TimeUp(txtRSVhuidig)
        GetSaldo(False, True)
    End Sub


    Private Sub cmdRVVVorigDown_Click(sender As Object, e As RoutedEventArgs)
        TimeDown(txtRVVVorig)
        GetSaldo(True, False)
    End Sub

    Private Sub cmdRATVvorigDown_Click(sender As Object, e As RoutedEventArgs)
        TimeDown(txtRATVvorig)
        GetSaldo(True, False)
    End Sub

    Private Sub cmdRSVVorigDown_Click(sender As Object, e As RoutedEventArgs)
        TimeDown(txtRSVVorig)
        GetSaldo(True, False)
    End Sub

    Private Sub cmdRVVhuidigDown_Click(sender As Object, e As RoutedEventArgs)
        TimeDown(txtRVVhuidig)
        GetSaldo(False, True)
    End Sub

    Private Sub cmdRATVhuidigDown_Click(sender As Object, e As RoutedEventArgs)
        TimeDown(txtRATVhuidig)
        GetSaldo(False, True)
    End Sub

    Private Sub cmdRSVhuidigDown_Click(sender As Object, e As RoutedEventArgs)
        TimeDown(txtRSVhuidig)
        GetSaldo(False, True)
    End Sub
    ''' <summary>
    ''' Leaving an edited box recomputes its year's balances, so typed values are checked before the
    ''' confirm button can be used.
    ''' </summary>
    Private Sub txtRVVVorig_LostFocus(sender As Object, e As RoutedEventArgs)
        GetSaldo(True, False)
    End Sub

    Private Sub txtRATVvorig_LostFocus(sender As Object, e As RoutedEventArgs)
        GetSaldo(True, False)
    End Sub

    Private Sub txtRSVVorig_LostFocus(sender As Object, e As RoutedEventArgs)
        GetSaldo(True, False)
    End Sub

    Private Sub txtRVVhuidig_LostFocus(sender As Object, e As RoutedEventArgs)
        GetSaldo(False, True)
    End Sub

    Private Sub txtRATVhuidig_LostFocus(sender As Object, e As RoutedEventArgs)
        GetSaldo(False, True)
    End Sub

    Private Sub txtRSVhuidig_LostFocus(sender As Object, e As RoutedEventArgs)
        GetSaldo(False, True)
    End Sub
    ''' <summary>
    ''' Adds one hour to the box; for example 8,00 becomes 9,00 under a comma-decimal culture, while
    ''' text that cannot be parsed becomes ### and is selected so the user can retype it.
    ''' </summary>
    Private Sub TimeUp(UrenDagBox As TextBox)
        If pub_iGekozenMedewerker <> 0 Then
            Try
                Dim UrenDagValue As Double = CDbl(UrenDagBox.Text)
                UrenDagValue = UrenDagValue + 1
                UrenDagBox.Text = String.Format("{0:#0.00}", Convert.ToDouble(UrenDagValue))
            Catch ex As Exception
                UrenDagBox.Text = "###"
                UrenDagBox.Focus()
                UrenDagBox.SelectAll()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Mirror of TimeUp, subtracting one hour; nothing stops the value from going below zero.
    ''' </summary>
    Private Sub TimeDown(UrenDagBox As TextBox)
        If pub_iGekozenMedewerker <> 0 Then
            Try
                Dim UrenDagValue As Double = CDbl(UrenDagBox.Text)
                UrenDagValue = UrenDagValue - 1
                UrenDagBox.Text = String.Format("{0:#0.00}", Convert.ToDouble(UrenDagValue))
            Catch ex As Exception
                UrenDagBox.Text = "###"
                UrenDagBox.Focus()
                UrenDagBox.SelectAll()

            End Try
        End If
    End Sub
    Private Sub cmdBevestigenVorig_Click(sender As Object, e As RoutedEventArgs)
        ' The year comes from the label GetVerlofGegevens filled, so it matches the values shown
        ' in that section.
        Dim iJaar As Integer = CInt(lblJaarVorig.Text)
        SchrijfVerlofRecht(iJaar, CDbl(txtRVVVorig.Text), CDbl(txtRATVvorig.Text), CDbl(txtRSVVorig.Text), txtOpmerkingenVorig.Text)
        ' After writing, the section is reloaded from the database and recomputed, so the controls
        ' show what was stored.
        GetVerlofGegevens(True, False)
        GetSaldo(True, False)
    End Sub
    Private Sub cmdBevestigenHuidig_Click(sender As Object, e As RoutedEventArgs)
        Dim iJaar As Integer = CInt(lblJaarHuidig.Text)
        SchrijfVerlofRecht(iJaar, CDbl(txtRVVhuidig.Text), CDbl(txtRATVhuidig.Text), CDbl(txtRSVhuidig.Text), txtOpmerkingenHuidig.Text)
        GetVerlofGegevens(False, True)
        GetSaldo(False, True)
    End Sub
    ''' <summary>
    ''' Saves one year's hours for the selected employee, updating the existing row found by
    ''' VerlofID or inserting a new one when VerlofID is 0.
    ''' </summary>
    Private Sub SchrijfVerlofRecht(iJaar As Integer, iVV As Double, iATV As Double, iSV As Double, sOpmerkingen As String)
        Dim iVerlofID As Integer = PMdb.GetValue("VerlofID", "tblPersoneelEigenVerlofRegelingen", "PersoonID=" & pub_iGekozenMedewerker & " AND Jaar='" & iJaar.ToString & "'")
        If iVerlofID <> 0 Then
            Dim htBoekingArg As New Hashtable
            htBoekingArg.Add("VerlofID", iVerlofID)
            ' Add data record to hashtable
            Dim htBoeking As New Hashtable
            htBoeking.Add("AantalUrenVakV", iVV)
            ' Day counts are hours divided by 8 and rounded to two decimals; for example 30 hours
            ' gives 3.75 days and 100 hours gives 12.5.
            htBoeking.Add("AantalDagenVakV", Math.Round(iVV / 8, 2))
            htBoeking.Add("AantalUrenADV", iATV)
            htBoeking.Add("AantalDagenADV", Math.Round(iATV / 8, 2))
            htBoeking.Add("AantalUrenStudieV", iSV)
            htBoeking.Add("AantalDagenStudieV", Math.Round(iSV / 8, 2))
            htBoeking.Add("Opmerkingen", sOpmerkingen)

            ' Add hashtables to table in database
            PMdb.UpdateRecords("tblPersoneelEigenVerlofRegelingen", htBoeking, htBoekingArg)

            ' Only the first error text is shown, in an information box.
            If PMdb.ErrorCount > 0 Then
                Dim ErrorMessage As String
                ErrorMessage = PMdb.GetErrorText(1)
                PMmisc.msgBoxInfo(ErrorMessage, MessageBoxButton.OK, Me)
            End If
        Else
            ' insert record
            Dim htBoeking As New Hashtable
            htBoeking.Add("PersoonID", pub_iGekozenMedewerker)
            htBoeking.Add("Jaar", iJaar)
            htBoeking.Add("AantalUrenVakV", iVV)
            htBoeking.Add("AantalDagenVakV", Math.Round(iVV / 8, 2))
            htBoeking.Add("AantalUrenADV", iATV)
            htBoeking.Add("AantalDagenADV", Math.Round(iATV / 8, 2))
            htBoeking.Add("AantalUrenStudieV", iSV)
            htBoeking.Add("AantalDagenStudieV", Math.Round(iSV / 8, 2))
            htBoeking.Add("Opmerkingen", sOpmerkingen)

            ' Add hashtable to table in database
            PMdb.InsertRecord("tblPersoneelEigenVerlofRegelingen", htBoeking)

            If PMdb.ErrorCount > 0 Then
                Dim ErrorMessage As String
                ErrorMessage = PMdb.GetErrorText(1)
                PMmisc.msgBoxInfo(ErrorMessage, MessageBoxButton.OK, Me)
            End If
        End If
    End Sub

    Private Sub cmdNieuwVerlofJaar_Click(sender As Object, e As RoutedEventArgs)

        ' The new year is one past the highest stored year, or the current year when none is
        ' stored (GetMax returning 0).
        Dim iJaar As Integer = PMdb.GetMax("Jaar", "tblPersoneelEigenVerlofRegelingen")
        Dim iNieuwJaar As Integer = 0
        If iJaar = 0 Then
            iNieuwJaar = Date.Now.Year
        Else
            iNieuwJaar = iJaar + 1
        End If
        If iJaar <> 0 Then
            ' A new year may lie at most one year past the current one; for example in 2025 a
            ' stored maximum of 2025 allows 2026, while a maximum of 2026 would give 2027 and is
            ' refused.
            If iNieuwJaar - Date.Now.Year > 1 Then
                PMmisc.msgBoxInfo("De nieuwe verlofperiode die u wilt aanmaken zou gelden voor het jaar " & iNieuwJaar.ToString & ". Dit is 2 periodes verder dan de huidige verlofjaarperiode. De nieuwe verlofperiode wordt niet aangemaakt!", MessageBoxButton.OK, Me)
                Exit Sub
            End If
            ' Confirmation is asked only when a year already exists; creating the very first year
            ' skips both checks.
            If PMmisc.msgBoxInfo("Een nieuwe verlofjaarperiode maakt verlofjaarrechten aan voor elk van uw medewerkers. Hierbij worden standaard de toewijzingen van het voorgaande jaar overgenomen. Uiteraard kunt u deze regels achteraf zelf nog wijzigen." & Environment.NewLine & Environment.NewLine & "De nieuwe verlofjaarperiode wordt: " & iNieuwJaar.ToString & "." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u wilt doorgaan?", System.Windows.MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Rows are created only for the employees in the current list, which is filtered by the
        ' chosen entity, excludes Admin and excludes those out of service.
        For Each drMedewerker As DataRow In PMdtPersoneel.Rows
            Dim iPersoonID = drMedewerker.Item("PersoonID")
            MaakNieuwePeriodePersoneelslid(iPersoonID, iNieuwJaar)
        Next
        ' The year list is rebuilt with its handler detached, and both year sections are then
        ' refreshed explicitly for the current employee.
        RemoveHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        VulJaarLijst()
        AddHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        GetVerlofGegevens(True, True)
        GetSaldo(True, True)

        PMmisc.msgBoxInfo("Nieuwe jaarperiode aangemaakt voor alle medewerkers!", System.Windows.MessageBoxButton.OK, Me)

    End Sub

    ''' <summary>
    ''' Creates one employee's row for iJaar, copying the three hour values from that employee's
    ''' iJaar - 1 row; a missing row or a null value copies 0, and Opmerkingen is not carried over.
    ''' </summary>
    Public Sub MaakNieuwePeriodePersoneelslid(iPersoonID As Integer, iJaar As Integer)
        Dim sSQL As String
        Dim dAantalUrenVakV As Double = 0
        Dim dAantalUrenADV As Double = 0
        Dim dAantalUrenStudieV As Double = 0

        sSQL = " SELECT * FROM tblPersoneelEigenVerlofRegelingen WHERE PersoonID=" & iPersoonID _
             & " AND Jaar='" _
             & CStr(iJaar - 1) _
             & "'"

        Dim oRec As OdbcDataReader = PMdb2.GetReader(sSQL)
        If oRec.HasRows Then
            Do While oRec.Read
                ' If several previous-year rows match, the values of the last one read are used.
                dAantalUrenVakV = If(IsDBNull(oRec.Item("AantalUrenVakV")), 0, CDbl(oRec.Item("AantalUrenVakV")))
                dAantalUrenADV = If(IsDBNull(oRec.Item("AantalUrenADV")), 0, CDbl(oRec.Item("AantalUrenADV")))
                dAantalUrenStudieV = If(IsDBNull(oRec.Item("AantalUrenStudieV")), 0, CDbl(oRec.Item("AantalUrenStudieV")))

            Loop
        End If
        ' The reader on PMdb2 is closed before the insert runs on PMdb.
        oRec.Close()

        Dim htBoeking As New Hashtable
        htBoeking.Add("PersoonID", iPersoonID)
        htBoeking.Add("Jaar", iJaar)
        htBoeking.Add("AantalUrenVakV", dAantalUrenVakV)
        htBoeking.Add("AantalDagenVakV", Math.Round(dAantalUrenVakV / 8, 2))
        htBoeking.Add("AantalUrenADV", dAantalUrenADV)
        htBoeking.Add("AantalDagenADV", Math.Round(dAantalUrenADV / 8, 2))
        htBoeking.Add("AantalUrenStudieV", dAantalUrenStudieV)
        htBoeking.Add("AantalDagenStudieV", Math.Round(dAantalUrenStudieV / 8, 2))

        ' Add hashtable to table in database
        PMdb.InsertRecord("tblPersoneelEigenVerlofRegelingen", htBoeking)

        If PMdb.ErrorCount > 0 Then
            Dim ErrorMessage As String
            ErrorMessage = PMdb.GetErrorText(1)
        End If

    End Sub
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/hrm/handleiding-hrm/verlof-en-ziekte/verlofrecht")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the window was opened from a personnel card, that window is shown in the taskbar again
    ''' and made fully opaque; with no parent set, the NullReferenceException is caught and closing
    ''' goes ahead.
    ''' </summary>
    Private Sub frmVerlofRecht_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Herstellen PersoneelsKaart indien van toepassing!
        Try
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
