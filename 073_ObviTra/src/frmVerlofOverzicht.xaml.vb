' Builds a leave overview window: the user picks a year, ticks staff members and a month, and gets
' a report of planned and recorded leave hours per person per day. The staff list comes from the
' database, filtered by the user's role, and each tick rebuilds a year table (virtualPMdtJaar)
' with one hours column and one recorded-flag column per calendar day. Pressing search copies the
' selected month out of that year table into a flat month table (virtualPMdtMaandRapport), adding
' week number and weekday letter per day, and hands it to a local report. The year table must
' therefore be rebuilt after ticking, before the month report is built.
Imports System
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel
Imports System.Data
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class LeaveOverviewWindow

    ''' <summary>
    ''' Main database helper used for every query in this window; it is created in the constructor
    ''' before any other method runs.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMdb2 As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Dim PMdt As DataTable = Nothing
    Dim virtualPMdtJaar As New DataTable
    Dim virtualPMdtMaandRapport As New DataTable
    Dim PMdtPersoneel As DataTable = Nothing
    ''' <summary>
    ''' The leave work codes below are read once from the Systeem row with ID=1 and are later placed
    ''' into SQL filters to pick the leave type chosen with the option buttons.
    ''' </summary>
    Dim pub_sWerkcodeVV As String = ""
    Dim pub_sWerkcodeTvT As String = ""
    Dim pub_sWerkcodeBV As String = ""
    Dim pub_sWerkcodeSV As String = ""
    Dim pub_sWerkcodeZV As String = ""
    ''' <summary>
    ''' Read only when the staff list is built; the first build happens in ContentRendered, so a
    ''' caller must set it before the window renders for it to widen the list to department staff.
    ''' </summary>
    Public pub_bIsAfdelingshoofdVO As Boolean

    ''' <summary>
    ''' Loads the five leave codes and prepares both empty tables before the combo is filled. The
    ''' selection handler is detached while the combo gets its data and is reattached only after
    ''' ContentRendered selects the first year, so setting up the combo does not trigger a list
    ''' reload.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Me.InitializeComponent()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        pub_sWerkcodeVV = PMdb.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeTvT = PMdb.GetValue("ATVCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeBV = PMdb.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeSV = PMdb.GetValue("StudieCode", "Systeem", "ID=1").ToString
        pub_sWerkcodeZV = PMdb.GetValue("ZiekteCode", "Systeem", "ID=1").ToString
        CreateVirtualDTJaar()
        CreateVirtualDTMaandRapport()
        RemoveHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged
        VulJaarCombo()
    End Sub

    ''' <summary>
    ''' Runs once the window is shown: it selects the newest year, which sits at index 0 because the
    ''' years are sorted descending, and the current month. It then builds the staff list directly,
    ''' because the handler was attached after the selection changed.
    ''' </summary>
    Private Sub frmVerlofOverzicht_ContentRendered(sender As Object, e As EventArgs)
        cmbJaar.SelectedIndex = 0 'Eerste (meest recente) jaar selecteren
        AddHandler cmbJaar.SelectionChanged, AddressOf cmbJaar_SelectionChanged

        '// Selecteer huidige maand
        Select Case Date.Now.Month
            Case 1
                optJan.IsChecked = True
            Case 2
                optFeb.IsChecked = True
            Case 3
                optMrt.IsChecked = True
            Case 4
                optApr.IsChecked = True
            Case 5
                optMei.IsChecked = True
            Case 6
                optJun.IsChecked = True
            Case 7
                optJul.IsChecked = True
            Case 8
                optAug.IsChecked = True
            Case 9
                optSep.IsChecked = True
            Case 10
                optOkt.IsChecked = True
            Case 11
                optNov.IsChecked = True
            Case 12
                optDec.IsChecked = True
        End Select

        '// Vul lijst met alle personeel
        VulPersoneelLijst()
    End Sub

    ''' <summary>
    ''' Creates the year table schema. Each calendar day gets a "[dd-MM]" column for hours and a
    ''' "[dd-MM]GJN" column that marks recorded hours. These names must match the date strings
    ''' produced by the SQL in MaakJaarQuery.
    ''' </summary>
    Private Sub CreateVirtualDTJaar()
        virtualPMdtJaar.Columns.Add("PersoonID")
        virtualPMdtJaar.Columns.Add("PersoneelsID")
        ' 1996 is a leap year, so the 366 steps below (0 To 365) produce every day-month pair,
        ' including 29-02. The year itself never appears in the column names.
        Dim startDate As Date = "1-1-1996"
        Dim newDate As Date
        For icnt As Integer = 0 To 365
            newDate = startDate.AddDays(icnt)
            Dim strDag As String = String.Format("{0:dd}", newDate)
            Dim strMaand As String = String.Format("{0:MM}", newDate)
            Dim strColumnName As String = "[" & strDag & "-" & strMaand & "]"
            virtualPMdtJaar.Columns.Add(strColumnName & "")
            strColumnName = "[" & strDag & "-" & strMaand & "]GJN"
            virtualPMdtJaar.Columns.Add(strColumnName & "")
        Next
    End Sub

    ''' <summary>
    ''' Creates the month report schema: four key columns plus four columns per day slot, 31 slots
    ''' in all. For day 7 these are Dag07 (hours), Dag07GJN, Dag07Week and Dag07Dag. VulMaandRapport
    ''' fills only as many slots as the chosen month has days.
    ''' </summary>
    Private Sub CreateVirtualDTMaandRapport()
        virtualPMdtMaandRapport.Columns.Add("PersoneelsID")
        virtualPMdtMaandRapport.Columns.Add("Jaar")
        virtualPMdtMaandRapport.Columns.Add("Maand")
        virtualPMdtMaandRapport.Columns.Add("VerlofType")
        Dim strColumnName As String
        For icnt As Integer = 1 To 31
            Dim strAanvulling As String = ""
            ' Pads days below 10 with a zero, so the names sort and match as Dag01..Dag31.
            If icnt < 10 Then strAanvulling = "0"
            strColumnName = "Dag" & strAanvulling & icnt.ToString
            virtualPMdtMaandRapport.Columns.Add(strColumnName & "")
            virtualPMdtMaandRapport.Columns.Add(strColumnName & "GJN") 'Besparing, geen references meer
            virtualPMdtMaandRapport.Columns.Add(strColumnName & "Week") 'Kon ook worden berekend, maar dan wel veel pijn
            virtualPMdtMaandRapport.Columns.Add(strColumnName & "Dag") 'M, D, W enz.
        Next
    End Sub

    ''' <summary>
    ''' Fills the year combo with the distinct years that have leave arrangements, newest first.
    ''' Only years greater than the current year minus 7 are kept, so in 2024 the list runs down to
    ''' 2018.
    ''' </summary>
    Private Sub VulJaarCombo()
        Dim sSql As String = "SELECT DISTINCT tblPersoneelEigenVerlofRegelingen.Jaar FROM tblPersoneelEigenVerlofRegelingen WHERE tblPersoneelEigenVerlofRegelingen.Jaar>Year(GetDate())-7 ORDER BY tblPersoneelEigenVerlofRegelingen.Jaar DESC"
        Dim dt As New DataTable
        PMdb.GetData(sSql, dt)
        cmbJaar.DataContext = dt
        cmbJaar.DisplayMemberPath = dt.Columns("Jaar").ToString
        cmbJaar.SelectedValuePath = dt.Columns("Jaar").ToString
    End Sub

    ''' <summary>
    ''' A new year clears the month data and the report and disables search until someone is ticked
    ''' again, then reloads the staff list for that year.
    ''' </summary>
    Private Sub cmbJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        virtualPMdtMaandRapport.Clear()
        wfReportViewer.Clear()
        cmdZoeken.IsEnabled = False
        VulPersoneelLijst()
    End Sub

    ''' <summary>
    ''' Builds the staff list for the chosen year in several passes: a role-filtered query, then
    ''' people whose leave the user is responsible for, then the user themself, then a photo per
    ''' person. Every row starts unticked.
    ''' </summary>
    Private Sub VulPersoneelLijst()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        lvwPersoneel.DataContext = Nothing

        Dim sSql As String = ""
        Dim strAfdSql As String = ""
        ' The year comes from the selected combo row; the reference date below is 31 December of
        ' that year, written in the database's configured date order (2023 gives "12-31-2023" or
        ' "31-12-2023").
        Dim iJaar As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar")
        Dim sPeilDatum As String = ""
        If App.pub_sDatumSyntax = "MM-DD-YYYY" Then
            sPeilDatum = "12-31-" & iJaar.ToString
        Else
            sPeilDatum = "31-12-" & iJaar.ToString
        End If

        ' A person qualifies when a function began on or before 31 December and had not ended by 1
        ' January, and they had not left service by 1 January. Aangevinkt starts as the text
        ' 'False' and serves as the tick column for the list view.
        Dim sSqlSelect As String = " SELECT tblPersoneelEigen.PersoonID, PersoneelsID, NaamPersoneel, 'False' AS Aangevinkt " &
                                       "FROM (tblPersoneelEigen LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID) LEFT JOIN tblFuncties ON tblPersoneelEigenFuncties.FunctieID = tblFuncties.FunctieID " &
                                       "WHERE Inlognaam<>'Admin' AND " &
                                       "(tblPersoneelEigenFuncties.BeginDatum<='" & sPeilDatum & "') AND (tblPersoneelEigenFuncties.EindDatum>'1-1-" & iJaar.ToString & "' OR tblPersoneelEigenFuncties.EindDatum Is Null) AND " &
                                       "(tblPersoneelEigen.DatumUitDienst>'1-1-" & iJaar.ToString & "' OR tblPersoneelEigen.DatumUitDienst Is Null)"
        ' The joins with functions can return one row per function, so grouping reduces each
        ' person to a single row.
        Dim sSqlGroup As String = " GROUP BY tblPersoneelEigen.PersoonID, PersoneelsID, NaamPersoneel"

        '// Afdelingshoofd voor uitbreiding
        If pub_bIsAfdelingshoofdVO Then
            '// Bepaal lijst afdelingen van waar nodig: Alle personeelsleden in wie je als afdelingshoofd dezelfde afdeling(en) deelt
            Dim sSql2 As String = "SELECT Afdeling AS Naam, AfdelingID FROM tblAfdelingen WHERE Afdelingshoofd=" & App.PersoonID & ""
            Dim dt2 As New DataTable
            PMdb.GetData(sSql2, dt2)
            sSql2 = ""
            For Each dr As DataRow In dt2.Rows
                sSql2 = sSql2 & ", " & dr("AfdelingID").ToString
            Next
            sSql2 = sSql2.Substring(2)
            ' AND binds tighter than OR here, so this keeps rows in the head's departments, or the
            ' head's own rows in any other department.
            strAfdSql = " AND ((tblPersoneelEigenFuncties.AfdelingID In (" & sSql2 & ")) OR (tblPersoneelEigenFuncties.AfdelingID Not In (" & sSql2 & ")) AND (tblPersoneelEigen.PersoonID=" & App.PersoonID & "))"
        Else
            ' Users who are neither department head nor administrator see only themselves;
            ' administrators get no extra filter.
            If Not App.IsBeheerder Then
                strAfdSql = " AND (tblPersoneelEigen.PersoonID=" & App.PersoonID & ")"
            End If
        End If

        sSql = sSqlSelect & strAfdSql & sSqlGroup

        PMdtPersoneel = New DataTable
        PMdb.GetData(sSql, PMdtPersoneel)

        '// Check/vul eigen verantwoordingen in PMdtPersoneel
        sSql = sSqlSelect & " AND VerlofVerantw=" & App.PersoonID & ""
        Dim dtPA As New DataTable
        PMdb.GetData(sSql, dtPA)
        ' Rows.Count is converted to Boolean, so any nonzero count enters the block.
        If dtPA.Rows.Count Then
            '// Er zijn personeelsleden waarvan je verlof verantwoordt die niet aan de voorgaande criteria voldoen...toevoegen aan lijst
            Dim hash1 As New Hashtable
            ' Indexes the rows already in the list by PersoneelsId; a duplicate key raises an
            ' exception, which is caught and ignored.
            For Each dr As DataRow In PMdtPersoneel.Rows
                Dim skey As String = dr("PersoneelsId").ToString
                Try
                    hash1.Add(skey, dr)
                Catch ex As Exception

                End Try
            Next
            For Each dr As DataRow In dtPA.Rows
                Dim skey As String = dr("PersoneelsId").ToString
                ' Only people not yet in the list are appended, as unticked rows with the same
                ' columns as the main query.
                If hash1.ContainsKey(skey) = False Then
                    Try
                        hash1.Add(skey, dr)
                    Catch ex As Exception
                    End Try
                    Dim datr2 As DataRow = PMdtPersoneel.NewRow
                    datr2("PersoonID") = dr("PersoonID")
                    datr2("PersoneelsId") = dr("PersoneelsId")
                    datr2("NaamPersoneel") = dr("NaamPersoneel")
                    datr2("Aangevinkt") = False
                    PMdtPersoneel.Rows.Add(datr2)
                End If
            Next
        End If

        Dim blnIsAangemeld As Boolean = False
        For Each dr As DataRow In PMdtPersoneel.Rows
            ' Makes sure the logged-in user always appears, adding a row with their name looked up
            ' by PersoonID when the queries did not return them.
            If dr("PersoneelsId").ToString = App.PersoneelsID Then blnIsAangemeld = True
        Next
        If blnIsAangemeld = False Then
            Dim dta2 As DataRow = PMdtPersoneel.NewRow
            dta2("PersoonID") = App.PersoonID
            dta2("PersoneelsId") = App.PersoneelsID
            dta2("NaamPersoneel") = PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & App.PersoonID & "").ToString
            dta2("Aangevinkt") = False
            PMdtPersoneel.Rows.Add(dta2)
        End If


        '// Verzamel fotos
        If PMdtPersoneel.Rows.Count Then
            ' Adds a nullable byte-array column and fills it with one photo lookup per person by
            ' PersoneelsId, so the list view can show pictures.
            Dim dc3 As DataColumn = New DataColumn("foto")
            dc3.DataType = System.Type.GetType("System.Byte[]")
            dc3.AllowDBNull = True
            PMdtPersoneel.Columns.Add(dc3)
            For Each dr As DataRow In PMdtPersoneel.Rows
                Dim sPersNr As String = dr("PersoneelsId").ToString
                dr("foto") = PMdb.GetValue("foto", "tblPersoneelEigen", "PersoneelsId='" & sPersNr & "'")
            Next
        End If

        ' Marks all rows as unchanged after the manual additions; the view is then sorted by
        ' PersoneelsID before binding.
        PMdtPersoneel.AcceptChanges()

        PMdtPersoneel.DefaultView.Sort = "PersoneelsID"
        lvwPersoneel.DataContext = PMdtPersoneel
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Search stays enabled only while at least one person is ticked. Every tick change rebuilds
    ''' the whole year table for the ticked set.
    ''' </summary>
    Private Sub chkAangevinkt_Click(sender As Object, e As RoutedEventArgs)
        cmdZoeken.IsEnabled = False
        For Each dr As DataRow In PMdtPersoneel.Rows
            If CType(dr("Aangevinkt"), Boolean) Then cmdZoeken.IsEnabled = True
        Next
        MaakJaarQuery()
    End Sub

    ''' <summary>
    ''' Ticks everyone and rebuilds the year table right away, so search can be enabled without
    ''' another click.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim dra() As DataRow = PMdtPersoneel.Select("")
            For Each dr As DataRow In dra
                dr("Aangevinkt") = True
            Next
        Catch ex As Exception : End Try
        MaakJaarQuery()
        cmdZoeken.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Unticking everyone clears the report and disables search but leaves the year table as it is;
    ''' the next tick rebuilds it.
    ''' </summary>
    Private Sub cmdDeSelectAll_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim dra() As DataRow = PMdtPersoneel.Select("")
            For Each dr As DataRow In dra
                dr("Aangevinkt") = False
            Next
        Catch ex As Exception : End Try
        wfReportViewer.Clear()
        cmdZoeken.IsEnabled = False
    End Sub

    Private Sub lvwPersoneel_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Builds the month report from the year table that MaakJaarQuery last filled.
    ''' </summary>
    Private Sub cmdZoeken_Click(sender As Object, e As RoutedEventArgs)
        VulMaandRapport()
    End Sub

    ''' <summary>
    ''' Clears the displayed report so it does not stay on screen after the month selection changes.
    ''' </summary>
    Private Sub optJan_Click(sender As Object, e As RoutedEventArgs)
        wfReportViewer.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds the year table for ticked staff. It first writes planned leave hours per day from
    ''' the planning view, then overwrites days that have recorded hours from the day registrations
    ''' and flags them in the matching GJN column. Both passes join in memory through hashtables
    ''' keyed "PersoonID_[dd-MM]".
    ''' </summary>
    Private Sub MaakJaarQuery()

        virtualPMdtJaar.Clear()
        wfReportViewer.Clear()

        '// WerkcodeSelectie
        Dim sWhere As String = ""
        Dim sWerkcodeSelectieTekst As String = ""

        ' For all leave, the filter accepts the literal "alle verlof" plus each of the five
        ' configured codes; otherwise only the code of the checked option is used.
        If optAlles.IsChecked = True Then
            sWerkcodeSelectieTekst = "alle verlof"
            sWhere = " AND (Werkcode='" & sWerkcodeSelectieTekst & "' OR Werkcode='" & pub_sWerkcodeVV & "' OR Werkcode='" & pub_sWerkcodeBV & "' OR Werkcode='" & pub_sWerkcodeTvT & "' OR Werkcode='" & pub_sWerkcodeSV & "' OR Werkcode='" & pub_sWerkcodeZV & "')"
        ElseIf optVV.IsChecked = True Then
            sWerkcodeSelectieTekst = pub_sWerkcodeVV
            sWhere = " AND (Werkcode='" & pub_sWerkcodeVV & "')"
        ElseIf optBV.IsChecked = True Then
            sWerkcodeSelectieTekst = pub_sWerkcodeBV
            sWhere = " AND (Werkcode='" & pub_sWerkcodeBV & "')"
        ElseIf optATV.IsChecked = True Then
            sWerkcodeSelectieTekst = pub_sWerkcodeTvT
            sWhere = " AND (Werkcode='" & pub_sWerkcodeTvT & "')"
        ElseIf optSV.IsChecked = True Then
            sWerkcodeSelectieTekst = pub_sWerkcodeSV
            sWhere = " AND (Werkcode='" & pub_sWerkcodeSV & "')"
        ElseIf optZV.IsChecked = True Then
            sWerkcodeSelectieTekst = pub_sWerkcodeZV
            sWhere = " AND (Werkcode='" & pub_sWerkcodeZV & "')"
        End If

        Dim oFrmMsgBox As New frmMsgBox
        oFrmMsgBox.txtMsg.Text = "Bezig met verzamelen van alle verlofgegevens over het gekozen jaar..."
        oFrmMsgBox.txtProcedureInfo.Text = "De applicatie verzamelt en groepeert verlofdata, een ogenblik geduld svp..."
        oFrmMsgBox.Show()
        ' Lets the progress window paint before the long queries block the UI thread.
        PMmisc.DoEvents()

        '// Vul lange DT met alle personeelsleden
        For Each dr As DataRow In PMdtPersoneel.Rows
            ' Only ticked people get a row. Every hours column starts at 0.0 and every GJN column
            ' at False, so days without data show zero and count as planned.
            If CType(dr("Aangevinkt"), Boolean) Then
                cmdZoeken.IsEnabled = True
                Dim dta As DataRow = virtualPMdtJaar.NewRow
                dta("PersoonID") = CType(dr("PersoonID"), Integer)
                dta("PersoneelsID") = dr("PersoneelsID").ToString
                For Each datc As DataColumn In virtualPMdtJaar.Columns
                    If datc.ColumnName <> "PersoonID" AndAlso datc.ColumnName <> "PersoneelsID" AndAlso datc.ColumnName <> "GerealiseerdJN" Then
                        If datc.ColumnName.Contains("GJN") Then
                            dta(datc.ColumnName & "") = False
                        Else
                            dta(datc.ColumnName & "") = 0.0
                        End If
                    End If
                Next
                virtualPMdtJaar.Rows.Add(dta)
                virtualPMdtJaar.AcceptChanges()
            End If
        Next

        ' The year is compared as text against a four-character year string in the queries below.
        Dim sDT As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar").ToString
        Dim sQgeplanddagen As String = ""

        '// Geplande verlofsuren
        Dim sQgeplandDagM As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Ma))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD,Ma)) ELSE CONVERT(Char(2), DATEPART(DD,Ma)) END) + '-' + (CASE WHEN LEN(DATEPART(MM,Ma))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM,Ma)) ELSE CONVERT(Char(2), DATEPART(MM,Ma)) END) AS Datum, SUM(Plan1) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan1<>0 AND CONVERT(Char(4), DATEPART(YYYY, Ma))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Ma "
        Dim sQgeplandDagD As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD,Di))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Di)) ELSE CONVERT(Char(2), DATEPART(DD, Di)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Di))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Di)) ELSE CONVERT(Char(2), DATEPART(MM, Di)) END) AS Datum, SUM(Plan2) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan2<>0 AND CONVERT(Char(4), DATEPART(YYYY, Di))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Di "
        Dim sQgeplandDagW As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Wo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Wo)) ELSE CONVERT(Char(2), DATEPART(DD, Wo)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Wo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Wo)) ELSE CONVERT(Char(2), DATEPART(MM, Wo)) END) AS Datum, SUM(Plan3) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan3<>0 AND CONVERT(Char(4), DATEPART(YYYY, Wo))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Wo "
        Dim sQgeplandDagD2 As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Do))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Do)) ELSE CONVERT(Char(2), DATEPART(DD, Do)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Do))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Do)) ELSE CONVERT(Char(2), DATEPART(MM, Do)) END) AS Datum, SUM(Plan4) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan4<>0 AND CONVERT(Char(4), DATEPART(YYYY, Do))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Do "
        Dim sQgeplandDagV As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Vr))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Vr)) ELSE CONVERT(Char(2), DATEPART(DD, Vr)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Vr))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Vr)) ELSE CONVERT(Char(2), DATEPART(MM, Vr)) END) AS Datum, SUM(Plan5) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan5<>0 AND CONVERT(Char(4), DATEPART(YYYY, Vr))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Vr "
        Dim sQgeplandDagZ As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Za))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Za)) ELSE CONVERT(Char(2), DATEPART(DD, Za)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Za))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Za)) ELSE CONVERT(Char(2), DATEPART(MM, Za)) END) AS Datum, SUM(Plan6) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan6<>0 AND CONVERT(Char(4), DATEPART(YYYY, Za))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Za "
        Dim sQgeplandDagZo As String = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Zo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD, Zo)) ELSE CONVERT(Char(2), DATEPART(DD, Zo)) END) + '-' + (CASE WHEN LEN(DATEPART(MM, Zo))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM, Zo)) ELSE CONVERT(Char(2), DATEPART(MM, Zo)) END) AS Datum, SUM(Plan7) as Uren " &
                        "FROM vwPlanningPerDagDatum " &
                        "WHERE  Plan7<>0 AND CONVERT(Char(4), DATEPART(YYYY, Zo))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Zo "
        ' The seven per-weekday results are combined into one list of person, day and hours.
        sQgeplanddagen = sQgeplandDagM & " UNION" & sQgeplandDagD & " UNION" & sQgeplandDagW & " UNION" & sQgeplandDagD2 & " UNION" & sQgeplandDagV & " UNION" & sQgeplandDagZ & " UNION" & sQgeplandDagZo

        '// Verlofsuren
        Dim dt As New DataTable
        PMdb.GetData(sQgeplanddagen, dt)
        Dim hash1 As New Hashtable
        Dim skey As String = ""
        Dim sdatum As String = ""

        ' Keys each result as PersoonID_[dd-MM]; for person 42 on 5 March the key is "42_[05-03]",
        ' which is the person's ID plus an existing column name.
        For Each dr As DataRow In dt.Select
            skey = dr("PersoonID").ToString     'Sleutel bepalen
            sdatum = "[" & dr("Datum").ToString & "]"     'Sleutel bepalen
            Dim skey2 As String = skey & "_" & sdatum
            hash1.Add(skey2, dr)
        Next

        '// Vullen Maand columns
        For Each dr As DataRow In virtualPMdtJaar.Select("")
            ' Looks up each day column for each person. GJN columns are visited too, but their
            ' names end in "GJN" and never match a key, so they stay False in this pass.
            skey = dr("PersoonID").ToString
            For Each datc As DataColumn In virtualPMdtJaar.Columns
                If datc.ColumnName <> "PersoonID" AndAlso datc.ColumnName <> "PersoneelsID" AndAlso datc.ColumnName <> "GerealiseerdJN" Then
                    sdatum = datc.ColumnName 'Datum
                    Dim skey2 As String = skey & "_" & sdatum           'Sleutel bepalen
                    Dim dr2 As DataRow = Nothing
                    If hash1.ContainsKey(skey2) Then
                        dr2 = hash1(skey2)
                        dr(datc.ColumnName & "") = CDec(dr2("Uren"))
                    End If
                End If
            Next
        Next

        '// Overrule met gerealiseerde verlofgegevens

        sWhere = sWhere.Replace("Werkcode", "WerkcodeID")
        ' The registrations table stores the code in WerkcodeID, so the same leave filter is
        ' reused after the column name is swapped. Hours are summed per person and date, with the
        ' same "dd-MM" format.
        sQgeplanddagen = " SELECT PersoonID, (CASE WHEN LEN(DATEPART(DD, Datum))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(DD,Datum)) ELSE CONVERT(Char(2), DATEPART(DD,Datum)) END) + '-' + (CASE WHEN LEN(DATEPART(MM,Datum))=1 THEN '0' + CONVERT(CHAR(1), DATEPART(MM,Datum)) ELSE CONVERT(Char(2), DATEPART(MM,Datum)) END) AS Datum, SUM([Aantal]) as Uren " &
                            "FROM tblDagRegistraties " &
                            "WHERE  [Aantal]<>0 AND CONVERT(Char(4), DATEPART(YYYY, Datum))='" & sDT & "'" & sWhere & " GROUP BY PersoonID, Datum "
        Dim dt2 As New DataTable
        PMdb.GetData(sQgeplanddagen, dt2)
        Dim hash2 As New Hashtable
        For Each dr As DataRow In dt2.Select
            skey = dr("PersoonID").ToString     'Sleutel bepalen
            sdatum = "[" & dr("Datum").ToString & "]"     'Sleutel bepalen
            Dim skey2 As String = skey & "_" & sdatum
            hash2.Add(skey2, dr)
        Next

        '// Vullen Maand columns
        For Each dr As DataRow In virtualPMdtJaar.Select("")
            skey = dr("PersoonID").ToString
            For Each datc As DataColumn In virtualPMdtJaar.Columns
                ' GJN columns are skipped here. A recorded day replaces any planned hours and sets
                ' its flag, for example "[05-03]GJN" to True, which the report uses to tell
                ' recorded from planned.
                If datc.ColumnName <> "PersoonID" AndAlso datc.ColumnName <> "PersoneelsID" AndAlso datc.ColumnName <> "GerealiseerdJN" AndAlso Not datc.ColumnName.Contains("GJN") Then
                    sdatum = datc.ColumnName 'Datum
                    Dim skey2 As String = skey & "_" & sdatum           'Sleutel bepalen
                    Dim dr2 As DataRow = Nothing
                    If hash2.ContainsKey(skey2) Then
                        dr2 = hash2(skey2)
                        dr(datc.ColumnName & "") = CDec(dr2("Uren"))
                        dr(datc.ColumnName & "GJN" & "") = True
                    End If
                End If
            Next
        Next

        '// Sorteer op persoonsnummer
        virtualPMdtJaar.DefaultView.Sort = "PersoneelsId"

        oFrmMsgBox.Close()
    End Sub

    ''' <summary>
    ''' Converts the chosen month of the year table into one report row per ticked person with
    ''' per-day hours, recorded flag, week number and weekday letter, then renders the local report.
    ''' A cancel from the progress window stops the loop and skips the report.
    ''' </summary>
    Private Sub VulMaandRapport()
        virtualPMdtMaandRapport.Clear()
        wfReportViewer.Clear()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim sSelectieType As String = ""
        If optAlles.IsChecked = True Then
            sSelectieType = optAlles.Content.ToString
        ElseIf optVV.IsChecked = True Then
            sSelectieType = optVV.Content.ToString
        ElseIf optBV.IsChecked = True Then
            sSelectieType = optBV.Content.ToString
        ElseIf optATV.IsChecked = True Then
            sSelectieType = optATV.Content.ToString
        ElseIf optSV.IsChecked = True Then
            sSelectieType = optSV.Content.ToString
        ElseIf optZV.IsChecked = True Then
            sSelectieType = optZV.Content.ToString
        End If

        Dim sYY As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbJaar), "Jaar").ToString
        Dim sMM As String = ""
        Dim sMaand As String = ""
        ' Days in the month: 31 by default, 30 for April, June, September and November, and 28 or
        ' 29 for February depending on the chosen year (2024 gives 29).
        Dim iMaxDays As Integer = 31

        If optJan.IsChecked = True Then
            sMM = "-01"
            sMaand = "Januari"
        ElseIf optFeb.IsChecked = True Then
            sMM = "-02"
            sMaand = "Februari"
            Dim dat As Date = "1-1-" & sYY
            If Date.IsLeapYear(dat.Year) Then
                iMaxDays = 29
            Else
                iMaxDays = 28
            End If
        ElseIf optMrt.IsChecked = True Then
            sMM = "-03"
            sMaand = "Maart"
        ElseIf optApr.IsChecked = True Then
            sMM = "-04"
            sMaand = "April"
            iMaxDays = 30
        ElseIf optMei.IsChecked = True Then
            sMM = "-05"
            sMaand = "Mei"
        ElseIf optJun.IsChecked = True Then
            sMM = "-06"
            sMaand = "Juni"
            iMaxDays = 30
        ElseIf optJul.IsChecked = True Then
            sMM = "-07"
            sMaand = "Juli"
        ElseIf optAug.IsChecked = True Then
            sMM = "-08"
            sMaand = "Augustus"
        ElseIf optSep.IsChecked = True Then
            sMM = "-09"
            sMaand = "September"
            iMaxDays = 30
        ElseIf optOkt.IsChecked = True Then
            sMM = "-10"
            sMaand = "Oktober"
        ElseIf optNov.IsChecked = True Then
            sMM = "-11"
            sMaand = "November"
            iMaxDays = 30
        ElseIf optDec.IsChecked = True Then
            sMM = "-12"
            sMaand = "December"
        End If

        ' The title uses the lower-case month name and the year; the subtitle names the leave type
        ' and explains the green/blue colour legend.
        Dim sTitel As String = "Verloftijdlijnen " & sMaand.ToLower & " " & sYY
        Dim sSubTitel As String = "Type verlof: " & sSelectieType & System.Environment.NewLine & System.Environment.NewLine & "- Groen = gepland" & System.Environment.NewLine & "- Blauw = gerealiseerd/geschreven"

        '// Toon voortgangsmelding
        Dim oFrmMsgBox As New frmMsgBox
        oFrmMsgBox.txtMsg.Text = "Bezig met creëren van gebruikerstijdlijnen in de gekozen maand..."
        oFrmMsgBox.txtProcedureInfo.Text = "De applicatie verzamelt, groepeert, berekent en formatteert; een ogenblik geduld svp..."
        ' The cancel button is shown only during this long loop and hidden again at the end.
        oFrmMsgBox.cmdAnnuleren.Visibility = Visibility.Visible
        oFrmMsgBox.Show()
        PMmisc.DoEvents()


        ' ToTable copies the sorted view, so rows are processed in PersoneelsId order.
        For Each dr As DataRow In virtualPMdtJaar.DefaultView.ToTable.Rows
            Dim DTa3 As DataRow = virtualPMdtMaandRapport.NewRow
            DTa3("PersoneelsID") = dr("PersoneelsID").ToString
            DTa3("VerlofType") = sSelectieType
            DTa3("Jaar") = sYY
            DTa3("Maand") = sMaand
            Dim strColumnName As String = ""
            Dim strJaarcolumn As String = ""
            Dim strColumnNameGJN As String = ""
            Dim strWeekColumn As String = ""
            Dim sDagColumn As String = ""

            For icntDag As Integer = 1 To iMaxDays
                oFrmMsgBox.txtMsg.Text = "Bezig met creëren van gebruikerstijdlijn van " & dr("PersoneelsID").ToString & " voor " & icntDag.ToString & " " & sMaand.ToLower & "..."
                PMmisc.DoEvents()
                ' The cancel flag is checked after each day so the UI stays responsive; a
                ' cancelled person's partial row is never added because the outer loop exits
                ' first.
                If App.bProcedureCancel = True Then
                    Exit For
                End If


                ' Maps a day to both schemas: 7 March reads "[07-03]" from the year table and
                ' writes "Dag07" in the month table.
                If icntDag < 10 Then
                    strColumnName = "[" & "0" & icntDag.ToString & sMM & "]"
                    sDagColumn = "Dag0" & icntDag.ToString
                Else
                    strColumnName = "[" & icntDag.ToString & sMM & "]"
                    sDagColumn = ("Dag" & icntDag.ToString)
                End If
                ' Year table values were stored without a column type, so they are converted back
                ' to Decimal and Boolean here.
                DTa3(sDagColumn & "") = CDec(dr(strColumnName & ""))
                strColumnNameGJN = strColumnName & "GJN"
                strJaarcolumn = sDagColumn & "GJN"
                DTa3(strJaarcolumn & "") = CBool(dr(strColumnNameGJN & ""))
                '//Jaarweek
                strWeekColumn = sDagColumn & "Week"
                Dim dDatum As Date = Nothing
                Try
                    ' The date is built from its numbers, so no culture can swap day and month.
                    dDatum = New Date(CInt(sYY), CInt(sMM.Substring(1, 2)), icntDag)
                Catch ex As Exception
                    dDatum = sMM.Substring(1, 2) & "-" & icntDag.ToString & "-" & sYY
                End Try
                ' The week number is computed per date by the shared helper, which is passed the
                ' database.
                Dim sWeekNr As String = PMFuncties.GetWeekNumber(PMdb, dDatum)
                DTa3(strWeekColumn & "") = sWeekNr

                '//Dag M,W enz.
                strWeekColumn = sDagColumn & "Dag"
                ' DayOfWeek is turned into a single Dutch letter. Tuesday and Thursday both give
                ' D, and Saturday and Sunday both give Z, so the letter alone does not identify
                ' the day.
                Dim sDag As String = dDatum.DayOfWeek.ToString
                If sDag = "Monday" OrElse sDag = "Maandag" Then
                    sDag = "M"
                ElseIf sDag = "Tuesday" OrElse sDag = "Dinsdag" Then
                    sDag = "D"
                ElseIf sDag = "Wednesday" OrElse sDag = "Woensdag" Then
                    sDag = "W"
                ElseIf sDag = "Thursday" OrElse sDag = "Donderdag" Then
                    sDag = "D"
                ElseIf sDag = "Friday" OrElse sDag = "Vrijdag" Then
                    sDag = "V"
                ElseIf sDag = "Saturday" OrElse sDag = "Zaterdag" Then
                    sDag = "Z"
                ElseIf sDag = "Sunday" OrElse sDag = "Zondag" Then
                    sDag = "Z"
                End If
                DTa3(strWeekColumn & "") = sDag

            Next
            If App.bProcedureCancel = True Then
                Exit For
            End If

            ' A person's row is added only after all of their days are filled.
            virtualPMdtMaandRapport.Rows.Add(DTa3)
            virtualPMdtMaandRapport.AcceptChanges()
        Next

        ' The report is generated only when the run was not cancelled, from the filled month table
        ' and the named local report and dataset.
        If App.bProcedureCancel = False Then
            oFrmMsgBox.txtMsg.Text = "Bezig met vullen van rapport..."
            PMmisc.DoEvents()
            FunctiesLocal.GenereerLocaalRapport(PMdb, "tblVerlofUrenPerDag", "dsVerlofUrenStaat_tblVerlofUrenPerDag", "rptVerlofOverzicht", sTitel, sSubTitel, wfReportViewer, virtualPMdtMaandRapport, "", True)
        End If

        ' Resets the shared cancel flag so the next run does not stop at once.
        App.bProcedureCancel = False
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        oFrmMsgBox.cmdAnnuleren.Visibility = Visibility.Hidden
        oFrmMsgBox.Close()
    End Sub

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("http://help.vendor.example/handleiding/personeelskaart.html")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub

    Private Sub frmVerlofOverzicht_Closing(sender As Object, e As CancelEventArgs)
        ' Counts down the application's open windows; closing the last one ends the whole process.
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        End If
    End Sub

End Class
