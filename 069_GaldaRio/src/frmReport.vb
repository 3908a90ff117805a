' Builds a depreciation statement for a chosen book year and period and shows it in a
' ReportViewer, filtered by group, subgroup and selection code. On load the form fills the year
' list and the three filter combo boxes from Tallano. It then starts a BackgroundWorker that
' builds a depreciation table for each Tallano row from that row's Mutatie records, and the show
' buttons stay disabled until bgwCompleted stores the result in the shared DepreciationTables.
' DoReport turns the current form choices into arguments for CalcValues4, optionally scales the
' amounts, picks an embedded RDLC layout and passes header texts and number formats as report
' parameters. Choosing a group narrows the subgroup and selection code lists, and choosing a
' subgroup narrows the selection codes further. initDone keeps the combo handlers and DoReport
' idle until Load has finished.
Option Strict Off

Imports System.Data.OleDb
Imports System.Data
Imports Microsoft.Reporting.WinForms
Imports ReportSort = GaldaRio.frmReport.ReportSortBy
Imports ReportGroup = GaldaRio.frmReport.ReportGroupBy

Public Class frmReport

    ''' <summary>Order of the assets in the statement (also reached as ReportSort).</summary>
    Public Enum ReportSortBy
        DatumAanschaf
        TallanoCode
        Omschrijving
    End Enum

    ''' <summary>Grouping of the standard statement (also reached as ReportGroup).</summary>
    Public Enum ReportGroupBy
        Groepen
        Subgroepen
        Selectiecodes
    End Enum

#Region "Variables"
    ''' <summary>
    ''' Result set of the last CalcValues4 call; DoReport replaces it on every run and binds its
    ''' CalcValue and AStaat tables to the report.
    ''' </summary>
    Dim DS_Calc As New dsAfschrijfStaat
    ''' <summary>
    ''' Data sources of the three filter combo boxes; they are cleared and refilled in place
    ''' whenever a filter list is narrowed, so the bindings keep the same table objects.
    ''' </summary>
    Dim DT_Groepen As New DataTable("Groepen")
    Dim DT_SubGroepen As New DataTable("SubGroepen")
    Dim DT_SelectieCodes As New DataTable("SelectieCodes")
    Dim valuesSelected As Boolean = False
    ''' <summary>
    ''' Set at the end of Load; until then the combo SelectedIndexChanged handlers and DoReport
    ''' return without doing anything, because binding the combo boxes during Load raises those
    ''' events.
    ''' </summary>
    Dim initDone As Boolean = False      'Initialisatie gedaan?
    ''' <summary>
    ''' Re-entry guard for cboSubGroepen_SelectedIndexChanged while it rebuilds the selection code
    ''' list.
    ''' </summary>
    Dim ignoreEvent As Boolean = False

    '''''''----------------------------------------------------------------------------'''''''
    ' De volgende variabelen MOETEN bredrijfsafhankelijk zijn!!!!!
    Dim m_Boekjaar As Integer           'Het gekozen boekjaar (bijv. 2004)
    Dim m_PeriodeTot As Integer        'Van periode 1 t/m geselecteerde periode
    Dim m_Mat As Boolean           'Overzicht Materieel (=True)
    ''' <summary>
    ''' Computed by DoReport from the two check boxes just before CalcValues4 is called, so any
    ''' value set earlier is overwritten.
    ''' </summary>
    Dim c_Mat As String            'Overzicht materieel of immaterieel (N=Niet, M=Materieel, I=Immaterieel, B=Beiden
    Dim m_Fisc As Boolean         'True is fiscale afschrijving
    Dim m_ReportSort As ReportSort
    Dim m_ReportGroup As ReportGroup
    '------------------------------------------------------------------------
    Private paramList As New List(Of ReportParameter)
    ''' <summary>
    ''' Builds the depreciation tables off the UI thread; it is created and started once in Load.
    ''' </summary>
    Private WithEvents bgw As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Original fore colour of btnShow, saved before the buttons turn red so bgwCompleted can
    ''' restore it.
    ''' </summary>
    Private kleur As Color
    ''' <summary>
    ''' First AStaat row of the last calculation; it supplies the title, subtitle, book year, column
    ''' headers and footer parameters.
    ''' </summary>
    Private AStaat As DataRow

#End Region

    Private Sub frmReport_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub frmReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQL_Groepen As String
        Dim SQL_SelectieCodes As String

        ' Maximum is set before Value because a Value above the current Maximum throws; setting
        ' Value may also raise nudPer_ValueChanged.
        nudPer.Maximum = pPeriode
        nudPer.Value = pPeriode
        m_PeriodeTot = pPeriode

        SetMenu()
        ' FillJaren selects an item, which raises cboPeriode_SelectedIndexChanged and rewrites
        ' m_Boekjaar, so a Boekjaar set before Load ends up one lower.
        FillJaren()
        valuesSelected = False

        '----------- Vullen cboGroepen
        SQL_Groepen = "SELECT DISTINCT a.GroepCode, g.Groep " & _
                      "FROM (Tallano a INNER JOIN Groep g ON a.GroepCode = g.Groepcode) " & _
                      "ORDER BY g.Groep"
        ' Only distinct groups that actually occur on a Tallano row are listed, sorted by name. A
        ' failing query is swallowed and leaves the list empty.
        Dim DA_Groepen As New OleDbDataAdapter(SQL_Groepen, Conn1)
        DT_Groepen.Clear()
        Try
            DA_Groepen.Fill(DT_Groepen)
        Catch ex As OleDb.OleDbException
        End Try

        With cboGroepen
            .DataSource = DT_Groepen
            .DisplayMember = "Groep"
            .ValueMember = "GroepCode"
            ' No preselection; SelectedIndex -1 means no group filter in DoReport.
            .SelectedIndex = -1
        End With

        '----------- Vullen cboSubgroepen
        SQL_Groepen = "SELECT DISTINCT a.SubgroepCode, g.Subgroep " & _
                      "FROM (Tallano a INNER JOIN Subgroep g ON a.GroepCode = g.Groepcode AND a.SubgroepCode = g.Subgroepcode) " & _
                      "ORDER BY g.Subgroep"
        DA_Groepen = New OleDbDataAdapter(SQL_Groepen, Conn1)
        DT_SubGroepen.Clear()
        Try
            DA_Groepen.Fill(DT_SubGroepen)
        Catch ex As OleDb.OleDbException
        End Try

        With cboSubGroepen
            .DataSource = DT_SubGroepen
            .DisplayMember = "SubGroep"
            .ValueMember = "SubGroepCode"
            .SelectedIndex = -1
        End With

        '----------- Vullen cboSelectieCodes
        SQL_SelectieCodes = "select distinct Selectie " & _
                            "from Tallano a order by Selectie"
        Dim DA_SelectieCodes As New OleDbDataAdapter(SQL_SelectieCodes, Conn1)
        DT_SelectieCodes.Clear()
        Try
            DA_SelectieCodes.Fill(DT_SelectieCodes)
        Catch ex As OleDb.OleDbException
        End Try

        With cboSelectieCodes
            .DataSource = DT_SelectieCodes
            .DisplayMember = "Selectie"
            .ValueMember = "Selectie"
            .SelectedIndex = -1
        End With

        ' Loading always resets the grouping to Groepen, which overwrites any value set through
        ' the ReportGroup property beforehand.
        m_ReportGroup = ReportGroup.Groepen 'Standaard sorteren op Groep

        btnShow.Enabled = False
        btnShow2.Enabled = False
        btnShow.Text = "Voorbereiden..."
        btnShow2.Text = "Voorbereiden..."
        kleur = btnShow.ForeColor
        btnShow.ForeColor = Color.Red
        btnShow2.ForeColor = Color.Red

        bgw = New System.ComponentModel.BackgroundWorker
        ' Emptying the shared tables first makes the worker's ContainsKey test false for every
        ' asset, so all of them are recalculated.
        DepreciationTables.Clear()
        bgw.RunWorkerAsync()

        ' Set only after all combo boxes are bound, so the SelectedIndexChanged events raised by
        ' binding do not requery the database.
        initDone = True

        Try
            ReportViewer1.RefreshReport()
        Catch ex As Exception

        End Try
        ' The wait cursor stays until bgwCompleted puts the default cursor back.
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Runs off the UI thread and returns a Hashtable of TallanoID to afschrijfRegel array through
    ''' e.Result. If reading Tallano fails, the error is passed on through e.Error.
    ''' </summary>
    Public Sub bgwDowork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgw.DoWork
        Dim DT_Temp As New DataTable
        Dim activeRow As DataRow
        Dim ht As Hashtable

        Try
            ' A failed read is rethrown; the BackgroundWorker then reports it to bgwCompleted
            ' through e.Error and e.Result is never set.
            Dim da As New OleDbDataAdapter("SELECT * From Tallano", Conn1)
            da.Fill(DT_Temp)
        Catch ex As Exception
            Throw
        End Try

        Dim depTable() As afschrijfRegel
        depTable = Nothing
        ht = New Hashtable

        For Each activeRow In DT_Temp.Rows
            Dim aID As String
            Dim DT_Mut As DataTable

            ' Keys are the string form of TallanoID, so lookups in DepreciationTables must use
            ' strings as well.
            aID = activeRow("TallanoID")
            DT_Mut = Nothing
            Dim code As String = activeRow("Code")
            DT_Mut = New DataTable

            ' When GetData returns 0, Nothing is passed to DepreciationTable instead of an empty
            ' table. Mutations are read oldest first.
            If GetData("SELECT * FROM Mutatie WHERE TallanoID = " & activeRow("TallanoID").ToString & " ORDER BY MutDat ASC", DT_Mut) = 0 Then
                DT_Mut = Nothing
            End If

            If Not DepreciationTables.ContainsKey(aID) Then
                depTable = DepreciationTable(activeRow, DT_Mut, True)
                ' TallanoID must be unique in Tallano. A second row with the same ID makes
                ' Hashtable.Add throw.
                ht.Add(aID, depTable)
            End If
        Next activeRow

        ' The worker returns a new Hashtable rather than filling DepreciationTables directly; that
        ' table is only replaced on the UI thread in bgwCompleted.
        e.Result = ht

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. On success it swaps in the worker's Hashtable; on failure it shows
    ''' the error message. In both cases it restores the button texts, colours and cursor.
    ''' </summary>
    Private Sub bgwCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw.RunWorkerCompleted
        If e.Error Is Nothing Then
            ' This clears the old table object, which is then replaced by the worker's Hashtable.
            DepreciationTables.Clear()
            DepreciationTables = e.Result
            ' Without the tables a report can't be shown, so the buttons stay disabled after an error.
            btnShow.Enabled = True
            btnShow2.Enabled = True
        Else
            Boodschap.Show(e.Error.Message)
        End If

        btnShow.Text = "Tonen"
        btnShow2.Text = "Tonen"
        btnShow.ForeColor = kleur
        btnShow2.ForeColor = kleur

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SetMenu()
    End Sub

    ''' <summary>
    ''' Fills the year list with 301 years centred on m_Boekjaar. If m_Boekjaar is Y, index 0 holds
    ''' Y-150, index 150 holds Y and the selected index 149 holds Y-1.
    ''' </summary>
    Private Sub FillJaren()
        'Vult combobox cboPeriode
        Dim J As Integer

        cboPeriode.Items.Clear()
        For J = -150 To 150 Step 1
            cboPeriode.Items.Add(m_Boekjaar + J)
        Next
        cboPeriode.SelectedIndex = 149
    End Sub

    ''' <summary>
    ''' Produces the report from the current form state: it reads the filters and options,
    ''' calculates through CalcValues4, scales the amounts and sets the layout, data sources and
    ''' parameters on ReportViewer1.
    ''' </summary>
    Private Sub DoReport()
        ' Guards against a call before Load has finished binding the filter lists.
        If Not initDone Then Return

        Cursor.Current = Cursors.WaitCursor

        If ReportViewer1 Is Nothing Then
            ReportViewer1 = New ReportViewer
        Else
            ReportViewer1.Reset()
        End If

        Me.Refresh()
        Panel2.Refresh()
        Me.SuspendLayout()
        Dim ReportDataSource As New ReportDataSource
        Dim uitgesplitst As Boolean = False

        'Bepaal welke selecties
        If Not rbStandaard.Checked Then uitgesplitst = True

        Dim groepCode As Integer = -1
        ' -1 for the group and "" for the subgroup and selection code tell CalcValues4 that no
        ' filter applies.
        If cboGroepen.SelectedIndex > -1 Then groepCode = cboGroepen.SelectedValue

        Dim subGroepCode As String = ""
        If cboSubGroepen.SelectedIndex > -1 Then subGroepCode = cboSubGroepen.SelectedValue

        Dim selectieCode As String = ""
        If cboSelectieCodes.SelectedIndex > -1 Then selectieCode = cboSelectieCodes.SelectedValue

        ' Whatever was set above is discarded; from here only rbVerkort decides whether
        ' uitgesplitst is True.
        uitgesplitst = False                    '<---- Standard niet uitgesplitst, omdat in de Report zelf de uitsplitsing gerealiseerd wordt!!

        c_Mat = "M"
        m_Fisc = False

        If rbVerkort.Checked Then uitgesplitst = True
        ' c_Mat is N, M, I of B  Niet, Materieel, Immaterieel, Beide
        If Not chkMaterieel.Checked And Not chkImmaterieel.Checked Then chkMaterieel.Checked = True
        If chkMaterieel.Checked And chkImmaterieel.Checked Then
            c_Mat = "B"
        ElseIf chkMaterieel.Checked Then
            c_Mat = "M"
        Else
            c_Mat = "I"
        End If

        ' m_Mat is set to True on every run, so a value given through the Mat property does not
        ' survive a report.
        m_Mat = True          'Materieel
        '"" = Sorteren op DatumAanschaf
        If rbFiscaal.Checked Then m_Fisc = True     'Fiscale afschrijvingen

        DS_Calc.Clear()
        ' The period comes straight from the spinner. The sort argument is the literal
        ' DatumAanschaf, so m_ReportSort is not read here.
        DS_Calc = CalcValues4(m_Boekjaar, nudPer.Value, "DatumAanschaf", c_Mat, m_Fisc, uitgesplitst, groepCode, subGroepCode, selectieCode)
        ' With no AStaat rows there is nothing to print; the viewer has already been reset and
        ' stays empty.
        If DS_Calc.Tables("AStaat").Rows.Count = 0 Then
            Me.ResumeLayout()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim CaV As dsAfschrijfStaat.CalcValueDataTable = DS_Calc.Tables("CalcValue")

        Dim GetalFormat As String = "###,###,###,##0.00"
        Dim afrondingNoemer As Integer = 1
        Dim LabelFormat As String = "Bedragen in euro(€)"
        ' pAfrond 1 keeps cents. Any other value drops the decimals and divides by
        ' afrondingNoemer. For example, with pAfrond 2 an Aanschafwaarde of 123456.78 becomes
        ' Math.Round(123.45678, 0) = 123 and the label reads x 1.000. Math.Round rounds a .5
        ' result to the even neighbour. A pAfrond outside 0 to 4 keeps divisor 1 and the plain
        ' label but still drops decimals.
        If pAfrond <> 1 Then
            GetalFormat = "###,###,###,###"
            Select Case pAfrond
                Case 0
                    afrondingNoemer = 1
                    LabelFormat = "Bedragen in hele euro(€)"
                Case 2
                    afrondingNoemer = 1000
                    LabelFormat = "Bedragen x 1.000 euro(€)"
                Case 3
                    afrondingNoemer = 100000
                    LabelFormat = "Bedragen x 100.000 euro(€)"
                Case 4
                    afrondingNoemer = 1000000
                    LabelFormat = "Bedragen x 1.000.000 euro(€)"
            End Select
            ' Rows are changed in place in DS_Calc, so the report is bound to the scaled values.
            For Each crow As dsAfschrijfStaat.CalcValueRow In CaV.Rows
                ' A field that cannot be read or written, such as a DBNull in a typed row, is
                ' skipped and the other fields of the row are still scaled.
                On Error Resume Next
                crow.Aanschafwaarde = Math.Round(crow.Aanschafwaarde / afrondingNoemer, 0)
                crow.Herinvestering = Math.Round(crow.Herinvestering / afrondingNoemer, 0)
                crow.BoekWaardeBegin = Math.Round(crow.BoekWaardeBegin / afrondingNoemer, 0)
                crow.AanschafBoekJaar = Math.Round(crow.AanschafBoekJaar / afrondingNoemer, 0)
                crow.AfschrijfBoekJaar = Math.Round(crow.AfschrijfBoekJaar / afrondingNoemer, 0)
                crow.VerkoopWaarde = Math.Round(crow.VerkoopWaarde / afrondingNoemer, 0)
                crow.BoekWinst = Math.Round(crow.BoekWinst / afrondingNoemer, 0)
                crow.BoekWaardeEind = Math.Round(crow.BoekWaardeEind / afrondingNoemer, 0)
                crow.RestWaarde = Math.Round(crow.RestWaarde / afrondingNoemer, 0)
                On Error GoTo 0
            Next
        End If

        Dim hideHerInvest As Boolean = True
        Dim HerInvestKop As String = ""
        ' The reinvestment column is shown only for the fiscal statement and only when chkReport
        ' is unticked.
        If m_Fisc And Not chkReport.Checked Then
            hideHerInvest = False
            HerInvestKop = "Herinv."
        End If
        AStaat = DS_Calc.Tables("AStaat").Rows(0)

        paramList.Clear()
        paramList.Add(New ReportParameter("Titel", AStaat.Item("Titel").ToString, False))
        paramList.Add(New ReportParameter("SubTitel", AStaat.Item("SubTitel").ToString, False))
        paramList.Add(New ReportParameter("Boekjaar", AStaat.Item("Boekjaar").ToString, False))
        paramList.Add(New ReportParameter("KopBW1", AStaat.Item("KopBW1").ToString, False))
        paramList.Add(New ReportParameter("KopBW2", AStaat.Item("KopBW2").ToString, False))
        paramList.Add(New ReportParameter("Voet", AStaat.Item("Voet").ToString, False))
        ' With Option Strict Off the Boolean is converted to the string True or False for the
        ' ReportParameter value.
        paramList.Add(New ReportParameter("hideHerInvest", hideHerInvest, False))
        paramList.Add(New ReportParameter("HerInvestKop", HerInvestKop, False))
        paramList.Add(New ReportParameter("LabelFormat", LabelFormat, False))
        paramList.Add(New ReportParameter("GetalFormat", GetalFormat, False))

        ReportViewer1.BorderStyle = BorderStyle.None
        ReportViewer1.BackColor = Color.FromArgb(235, 240, 249)
        ReportViewer1.ForeColor = Color.FromArgb(1, 107, 203)
        ReportViewer1.Dock = DockStyle.Fill

        ReportViewer1.DocumentMapWidth = 100    'Standaard
        ReportViewer1.DocumentMapWidth = 100
        ReportViewer1.DocumentMapCollapsed = False

        ReportDataSource.Name = "dsAfschrijfStaat_CalcValue"
        ReportDataSource.Value = CalcValueBindingSource     'zie bindings
        ReportViewer1.LocalReport.DataSources.Add(ReportDataSource)

        ReportViewer1.LocalReport.ReportEmbeddedResource = ""

        ' NIET "1, 10" gebruiken, verknalt de visuele layout. Dus "1, 0, 10, 0" is OK
        ' Via de margins kun je gemakkelijker uitlijnen.

        ReportViewer1.Location = New System.Drawing.Point(0, 34)
        ReportViewer1.Name = "ReportViewer1"
        ReportViewer1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        ReportViewer1.TabIndex = 12
        ReportViewer1.Dock = DockStyle.Fill
        ReportViewer1.Visible = True

        valuesSelected = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DisplayName = "Afschrijfstaat"
        ' These names must match the dataset names in the RDLC files, or the report cannot find
        ' its data.
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsAfschrijfStaat_CalcValue", DS_Calc.Tables.Item("CalcValue")))
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("dsAfschrijfStaat_AStaat", DS_Calc.Tables.Item("AStaat")))

        ' If chkReport is ticked, the short layout is used whenever the standard option is not
        ' chosen. Without chkReport, the grouping choice only applies to the standard layout. If
        ' neither standard nor short is chosen, the resource name stays empty.
        If Not chkReport.Checked Then
            If rbStandaard.Checked Then
                Select Case m_ReportGroup
                    Case ReportGroup.Groepen : ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfsGrp.rdlc"
                    Case ReportGroup.Subgroepen : ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfsSubGrp.rdlc"
                    Case ReportGroup.Selectiecodes : ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfsSel.rdlc"
                End Select
            ElseIf rbVerkort.Checked Then
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfsKort.rdlc"
            End If
        Else
            If rbStandaard.Checked Then
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfsPMReport.rdlc"
            Else
                ReportViewer1.LocalReport.ReportEmbeddedResource = "GaldaRio.rvAfsPMReportKort.rdlc"
            End If
        End If

        ReportViewer1.LocalReport.GetDefaultPageSettings()
        ReportViewer1.ProcessingMode = ProcessingMode.Local

        ReportViewer1.LocalReport.GetDefaultPageSettings()
        ' Parameters are set only after ReportEmbeddedResource, because LocalReport checks them
        ' against the loaded report definition.
        ReportViewer1.LocalReport.SetParameters(paramList)
        ReportViewer1.SetDisplayMode(DisplayMode.Normal)

        Panel2.Controls.Add(ReportViewer1)

        ' Now refresh the report
        ReportViewer1.LocalReport.Refresh()
        ' Renders the report with the new definition, data sources and parameters.
        ReportViewer1.RefreshReport()

        Me.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each of these menu handlers only stores a grouping or sort choice and then calls SetMenu.
    ''' DoReport reads the grouping but not the sort.
    ''' </summary>
    Private Sub mnuGroep1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ReportGroup = ReportGroup.Groepen
        SetMenu()
    End Sub

    Private Sub mnuGroep2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ReportGroup = ReportGroup.Subgroepen
        SetMenu()
    End Sub

    Private Sub mnuGroep3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ReportGroup = ReportGroup.Selectiecodes
        SetMenu()
    End Sub

    Private Sub mnuSort1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ReportSort = ReportSort.DatumAanschaf
        SetMenu()
    End Sub

    Private Sub mnuSort2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ReportSort = ReportSort.TallanoCode
        SetMenu()
    End Sub

    Private Sub mnuSort3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_ReportSort = ReportSort.Omschrijving
        SetMenu()
    End Sub

    Private Sub cboPeriode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPeriode.SelectedIndexChanged
        ' Under Option Strict Off the selected Object is converted to Integer implicitly; this
        ' becomes the book year passed to CalcValues4 and the btnShow2 query.
        m_Boekjaar = cboPeriode.SelectedItem
        valuesSelected = False
    End Sub

    Private Sub nudPer_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPer.ValueChanged
        ' DoReport reads nudPer.Value directly, so this copy matters only to code that uses the
        ' PeriodeTot property.
        m_PeriodeTot = nudPer.Value
        valuesSelected = False
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        DoReport()
    End Sub

    ''' <summary>
    ''' The Mat, Fisc, PeriodeTot and ReportGroup values set through these properties are
    ''' overwritten by Load or DoReport, as noted there.
    ''' </summary>
    Public Property Mat() As Boolean
        Get
            Return m_Mat
        End Get
        Set(ByVal Value As Boolean)
            m_Mat = Value
        End Set
    End Property

    Public Property Fisc() As Boolean
        Get
            Return m_Fisc
        End Get
        Set(ByVal Value As Boolean)
            m_Fisc = Value
        End Set
    End Property

    Public Property Boekjaar() As Integer
        Get
            Return m_Boekjaar
        End Get
        Set(ByVal Value As Integer)
            m_Boekjaar = Value
        End Set
    End Property

    Public Property PeriodeTot() As Integer
        Get
            Return m_PeriodeTot
        End Get
        Set(ByVal Value As Integer)
            m_PeriodeTot = Value
        End Set
    End Property

    Public Property ReportSort() As ReportSort
        Get
            Return m_ReportSort
        End Get
        Set(ByVal Value As ReportSort)
            m_ReportSort = Value
        End Set
    End Property

    Public Property ReportGroup() As ReportGroup
        Get
            Return m_ReportGroup
        End Get
        Set(ByVal Value As ReportGroup)
            m_ReportGroup = Value
        End Set
    End Property

    Private Sub rbGroepen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGroepen.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked, so only the newly checked
        ' button writes the grouping.
        If rbGroepen.Checked Then
            m_ReportGroup = ReportGroup.Groepen
        End If
    End Sub

    Private Sub rbSubGroep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSubGroep.CheckedChanged
        If rbSubGroep.Checked Then
            m_ReportGroup = ReportGroup.Subgroepen
        End If
    End Sub

    Private Sub rbSelectieCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSelectieCode.CheckedChanged
        If rbSelectieCode.Checked Then
            m_ReportGroup = ReportGroup.Selectiecodes
        End If
    End Sub

    Private Sub cbo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboGroepen.KeyDown, cboSelectieCodes.KeyDown
        ' Delete, Space and Backspace clear the selection and so remove that filter. Clearing
        ' cboGroepen also raises its SelectedIndexChanged, which reloads the other lists without a
        ' group filter.
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Space Or e.KeyCode = Keys.Back Then
            CType(sender, ComboBox).SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Narrows the subgroup and selection code lists to the chosen group, or lists all of them
    ''' again when the group is cleared. Both lists lose their selection.
    ''' </summary>
    Private Sub cboGroepen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroepen.SelectedIndexChanged
        If initDone Then
            Dim SQL_SubGroepen As String = ""
            Dim SQL_Where As String = ""
            Dim SQL_SelectieCodes As String = ""

            If cboGroepen.SelectedIndex <> -1 Then SQL_Where = " WHERE a.GroepCode = ? "

            '----------- Vullen cboSubgroepen
            SQL_SubGroepen = "SELECT DISTINCT a.SubgroepCode, g.Subgroep " & _
                          "FROM (Tallano a INNER JOIN Subgroep g ON a.GroepCode = g.Groepcode AND a.SubgroepCode = g.Subgroepcode) " & SQL_Where & _
                          " ORDER BY g.Subgroep"
            Dim DA_Groepen As New OleDbDataAdapter(SQL_SubGroepen, Conn1)
            ' OleDb parameters are positional, so the single ? is filled by this one value; it is
            ' added only when the WHERE clause was built.
            If cboGroepen.SelectedIndex <> -1 Then DA_Groepen.SelectCommand.Parameters.AddWithValue("?", cboGroepen.SelectedValue)
            DT_SubGroepen.Clear()
            Try
                DA_Groepen.Fill(DT_SubGroepen)
            Catch ex As OleDb.OleDbException
            End Try

            With cboSubGroepen
                .DataSource = DT_SubGroepen
                .DisplayMember = "SubGroep"
                .ValueMember = "SubGroepCode"
                ' Rebinding and clearing the subgroup selection raises
                ' cboSubGroepen_SelectedIndexChanged, which fills the selection codes once; the
                ' block below fills them again with the group filter only.
                .SelectedIndex = -1
            End With

            '----------- Vullen cboSelectieCodes
            SQL_SelectieCodes = "select distinct Selectie " & _
                                "from Tallano a " & SQL_Where & _
                                " order by Selectie"
            Dim DA_SelectieCodes As New OleDbDataAdapter(SQL_SelectieCodes, Conn1)
            If cboGroepen.SelectedIndex <> -1 Then DA_SelectieCodes.SelectCommand.Parameters.AddWithValue("?", cboGroepen.SelectedValue)
            DT_SelectieCodes.Clear()
            Try
                DA_SelectieCodes.Fill(DT_SelectieCodes)
            Catch ex As OleDb.OleDbException
            End Try

            With cboSelectieCodes
                .DataSource = DT_SelectieCodes
                .DisplayMember = "Selectie"
                .ValueMember = "Selectie"
                .SelectedIndex = -1
            End With
        End If
    End Sub

    Private Sub cboSubGroepen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubGroepen.SelectedIndexChanged
        ' Rebuilds the selection code list for the chosen group and subgroup, each filter being
        ' optional; the clause starts with WHERE or AND depending on whether a group filter
        ' precedes it.
        If initDone AndAlso ignoreEvent = False Then
            ignoreEvent = True
            Dim SQL_Where1 As String = ""
            Dim SQL_Where2 As String = ""
            Dim SQL_SelectieCodes As String = ""

            If cboGroepen.SelectedIndex <> -1 Then SQL_Where1 = " WHERE a.GroepCode = ? "

            If cboSubGroepen.SelectedIndex <> -1 Then
                If cboGroepen.SelectedIndex = -1 Then
                    SQL_Where2 = " WHERE "
                Else
                    SQL_Where2 = " AND "
                End If
                SQL_Where2 = SQL_Where2 & " a.SubGroepCode = ? "
            End If

            SQL_SelectieCodes = "select distinct Selectie " & _
                                "from Tallano a " & SQL_Where1 & SQL_Where2 & _
                                " order by Selectie"
            Dim DA_SelectieCodes As New OleDbDataAdapter(SQL_SelectieCodes, Conn1)
            ' The parameters must be added in the same order as the ? markers: group first, then
            ' subgroup.
            If cboGroepen.SelectedIndex <> -1 Then DA_SelectieCodes.SelectCommand.Parameters.AddWithValue("?", cboGroepen.SelectedValue)
            If cboSubGroepen.SelectedIndex <> -1 Then DA_SelectieCodes.SelectCommand.Parameters.AddWithValue("?", cboSubGroepen.SelectedValue.ToString)
            DT_SelectieCodes.Clear()
            Try
                DA_SelectieCodes.Fill(DT_SelectieCodes)
            Catch ex As OleDb.OleDbException
            End Try

            With cboSelectieCodes
                .DataSource = DT_SelectieCodes
                .DisplayMember = "Selectie"
                .ValueMember = "Selectie"
                .SelectedIndex = -1
            End With

            ignoreEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Before showing the report, lists the assets that are not disposed of, were bought before a
    ''' fixed cutoff year, carry a positive reinvestment and end in or after both that cutoff and
    ''' the chosen book year. The message is only a warning, and DoReport runs whether or not
    ''' anything is found.
    ''' </summary>
    Private Sub btnShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow2.Click
        'Controleren of er actica afgevoerd kunnne zijn in vorige periode
        Dim DT_Temp As New DataTable

        GetData("SELECT Code, Omschrijving " & _
            "FROM Tallano " & _
            "WHERE Afgevoerd = 0 " & _
            "AND YEAR(DatumAanschaf) < 2007 " & _
            "AND ( HerInvestering is not null AND Herinvestering > 0 ) " & _
            "AND YEAR( EindDatum ) >= 2007 " & _
            "AND YEAR( EindDatum ) >= " & m_Boekjaar.ToString, DT_Temp)

        If DT_Temp.Rows.Count > 0 Then
            Dim ActTXT As String = "Er zijn herinvesteringen geweest in de periode vóór 1-1-2007 die doorlopen in de periode erna. " & _
                "Kijk de boekwaarde op 31-12-2006 na in de jaarrekening. Door aanpassingen staat er een andere boekwaarde op 31-12-2006, dit kunt u corrigeren door op 1-1-2007 een mutatie aan te brengen ter hoogte van dat bedrag. " & _
                "Het gaat om de volgende tallano: " & System.Environment.NewLine
            Dim actRow As DataRow
            For Each actRow In DT_Temp.Rows
                ActTXT += System.Environment.NewLine + " --> " + actRow.Item("Code") + " - " + actRow.Item("Omschrijving")
            Next
            Boodschap.Show(ActTXT)
        End If
        DoReport()

    End Sub

    Private Sub chkReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReport.CheckedChanged
    End Sub

    Private Sub rbBedrijfsEconomisch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBedrijfsEconomisch.CheckedChanged
    End Sub

    Private Sub rbVerkort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVerkort.CheckedChanged
        ' The short layout ignores the grouping choice, so the grouping options are disabled while
        ' it is selected.
        If rbVerkort.Checked Then
            grpGroepen.Enabled = False
        Else
            grpGroepen.Enabled = True
        End If
    End Sub
End Class
