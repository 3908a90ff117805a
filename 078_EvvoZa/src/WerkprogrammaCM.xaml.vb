' Loads and manages the audit plan of the selected client and year in this window.
' VulWerkprogramma is the entry point: it loads the deadline table into grdWP, fills the
' instruction tree, the search list and the list of other years, then selects a starting tree item
' and enables or disables the tab control. Row_Changed watches edits to the deadline table and
' sets the confirm and reset buttons, whose click handlers either undo the edits or pass them to
' OpslaanDeadlines. Picking another year, or the "all" checkbox, changes the shared
' pub_iSelectieJaar or pub_iInstructieID and then reloads everything through VulWerkprogramma.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Media.Animation
Imports System.Windows.Threading
Imports Microsoft.Reporting.WinForms
Imports PM.AppTypes
Imports PM.DomainModel
Imports PM.ViewModel
Imports PM.ViewModelFlamingo
Imports PM_NieuwAF_DLL

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window

#Region "GLOBAL_doesnt_go_in_Undo_stack"

#Region "COMMON DECLARATATIONS"

#End Region

#Region "Werkprogramma"

    ''' <summary>
    ''' Reloads every part of the audit plan for pub_iSelectieJaar and pub_iRelatieID. A wait cursor
    ''' and a message window stay up while the loads run.
    ''' </summary>
    Public Sub VulWerkprogramma()
        txtSelectieInfo.Text = ""
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmMSG As New frmMsgBox
        frmMSG.txtProcedureInfo.Text = "Audit Plan"
        frmMSG.txtMsg.Text = "bezig met ophalen van alle Audit Plan gegevens van klant. Een ogenblik geduld svp..."
        frmMSG.Show()
        ' Lets the message window draw before the data loads that follow.
        PMmisc.DoEvents()

        ' Freshly loaded data has no pending deadline edits, so confirm and reset both start
        ' disabled.
        Me.cmdBevestigWPDeadline.IsEnabled = False
        Me.cmdOverallDeadlineReset.IsEnabled = False
        ' The handler is taken off the old table and added to the new one only after GetData has
        ' filled it, so loading rows never runs Row_Changed.
        RemoveHandler priv_PMdtDeadline.RowChanged, AddressOf Row_Changed
        Dim iStr As String = String.Format(" SELECT ID, Gepland FROM tblGeleideAccControle
                                 WHERE Jaar={0} AND RelatieID={1}", pub_iSelectieJaar, pub_iRelatieID)
        priv_PMdtDeadline = New DataTable
        _database.GetData(iStr, priv_PMdtDeadline)
        grdWP.DataContext = priv_PMdtDeadline
        AddHandler priv_PMdtDeadline.RowChanged, AddressOf Row_Changed

        ' WORDT IN DIT SUB-PROCEDURE GEZET : iFormulierID en iInstructieID 
        VulTreeViewInstructies()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        VulZoekLijstje()

        ' Without detaching, resetting the combo's selection inside VulJaarLijstOverigeJaren would
        ' fire cmbAnderJaar_SelectionChanged, which calls VulWerkprogramma again.
        RemoveHandler cmbAnderJaar.SelectionChanged, AddressOf cmbAnderJaar_SelectionChanged
        VulJaarLijstOverigeJaren()
        AddHandler cmbAnderJaar.SelectionChanged, AddressOf cmbAnderJaar_SelectionChanged

        ' Kies eerste werkprogramma ?
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Counters that keep each tree level to its first child.
        Dim iNiveau1 As Integer = 0
        Dim iNiveau2 As Integer = 0
        Dim iNiveau3 As Integer = 0


        Try
            ' With an instruction set and no form set, the node whose key is "4 - " plus that ID
            ' is found, selected, expanded upward and scrolled into view. Otherwise the first
            ' instruction under the first KAF of the first work program, below the second root
            ' item, is selected. Any exception, such as a tree with fewer than two root items, is
            ' swallowed and leaves the selection as it was.
            If pub_iInstructieID <> 0 AndAlso pub_iFormulierID = 0 Then
                'Kies eerste werkprogramma+'4 - instructie'  
                Dim itm As TreeViewItem = PMtvRubrieken.FindTreeViewItem(tvWerkinstructiesKlant, "4 - " + pub_iInstructieID.ToString, True)
                If itm IsNot Nothing Then
                    itm.IsSelected = True
                    ExpandToTop(itm)
                    TryCast(itm.Parent, TreeViewItem).BringIntoView()
                    itm.BringIntoView()
                End If
            Else
                Dim tviRootMain As TreeViewItem = TryCast(Me.tvWerkinstructiesKlant.Items(1), TreeViewItem) 'AUDIT WERKZAAMHEDEN
                For Each tviRootWP As TreeViewItem In tviRootMain.Items
                    iNiveau1 += 1
                    If iNiveau1 > 1 Then Exit For ' we kiezen eerste werkprogramma
                    Dim sHeader As String = tviRootWP.Header.ToString
                    For Each tviRootKAF As TreeViewItem In tviRootWP.Items
                        iNiveau2 += 1
                        If iNiveau2 > 1 Then Exit For 'alleen het eerste KAF
                        For Each tvi As TreeViewItem In tviRootKAF.Items
                            iNiveau3 += 1
                            If iNiveau3 > 1 Then Exit For
                            tvi.IsSelected = True 'Select eerste tviInstructie (subline)
                        Next
                    Next
                Next
            End If
        Catch ex As Exception

        End Try


        ' Neem eerste WPdocument om te tonen
        Me.tvDocs.Items.Clear()
        Me.chkLocatieDoc.IsChecked = False
        Me.chkLocatieDocTotaal.IsChecked = False
        ' Counts every tree node on three levels, one each. Two empty root items give 2 and
        ' disable the tabs. One root with one child and one grandchild gives 3 and enables them.
        iNiveau1 = 0
        For Each tvi1 As TreeViewItem In Me.tvWerkinstructiesKlant.Items
            iNiveau1 += 1
            For Each tvi2 As TreeViewItem In tvi1.Items
                iNiveau1 += 1
                For Each tvi3 As TreeViewItem In tvi2.Items
                    iNiveau1 += 1

                Next

            Next
        Next

        If iNiveau1 > 2 Then
            Me.tbCtrl.IsEnabled = True
        Else
            Me.tbCtrl.IsEnabled = False
            Me.tbCtrl.SelectedIndex = -1
            Me.txtGeselecteerdeInstructie.Text = "Geen gegevens"
        End If
        BlokkeerDeblokkeerWP()

        PMmisc.DoEvents()

        ' Clearing OverrideCursor gives control of the cursor back to the individual elements.
        frmMSG.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Compares the original and current value of every cell in the table. A changed, non-null
    ''' Gepland that fails CheckDeadlineOverall disables confirm and stops the scan. Any other
    ''' changed cell enables both buttons. If row 1 has a valid change and row 2 has a failing date,
    ''' the buttons end with confirm disabled and reset enabled.
    ''' </summary>
    Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)
        If Me.priv_PMdtDeadline IsNot Nothing Then
            For Each dr As DataRow In priv_PMdtDeadline.Rows
                For Each mycol As DataColumn In priv_PMdtDeadline.Columns
                    If Not dr(mycol, DataRowVersion.Original).Equals(dr(mycol, DataRowVersion.Current)) Then
                        If mycol.ColumnName = "Gepland" AndAlso dr("Gepland") IsNot DBNull.Value AndAlso CheckDeadlineOverall(CDate(dr("Gepland"))) = False Then
                            Me.cmdBevestigWPDeadline.IsEnabled = False
                            Me.cmdOverallDeadlineReset.IsEnabled = True
                            Exit Sub
                        Else
                            Me.cmdBevestigWPDeadline.IsEnabled = True
                            Me.cmdOverallDeadlineReset.IsEnabled = True
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    Private Sub cmdOverallDeadlineReset_Click(sender As Object, e As RoutedEventArgs)
        ' Restores the values as loaded. After that nothing is pending, so both buttons are turned
        ' off.
        priv_PMdtDeadline.RejectChanges()
        Me.cmdBevestigWPDeadline.IsEnabled = False
        Me.cmdOverallDeadlineReset.IsEnabled = False
    End Sub

    Private Sub cmdBevestigWPDeadline_Click(sender As Object, e As RoutedEventArgs)
        ' The shared save routine gets the table, target table, key column, date column and both
        ' buttons, so it can write the rows and set the buttons itself.
        OpslaanDeadlines(priv_PMdtDeadline, "tblGeleideAccControle", "ID",
                 "Gepland", cmdBevestigWPDeadline, cmdOverallDeadlineReset)
    End Sub

#End Region


    'CLIENT
    Private Sub VulJaarLijstOverigeJaren()
        ' Lists the years other than the selected one in which this client has an audit plan with
        ' rubrieken, grouped and newest first. Users with status UV, CT or AW see only the years
        ' where they are registered as the responsible person of the matching type. The combo is
        ' disabled when no year is found. Any error is swallowed.
        Try
            Dim iStr As String = ""
            If pub_GebruikerStatus = "UV" OrElse pub_GebruikerStatus = "CT" OrElse pub_GebruikerStatus = "AW" Then
                Dim sType As String = ""
                If pub_GebruikerStatus = "UV" Then sType = "Uitvoerder"
                If pub_GebruikerStatus = "CT" Then sType = "Controleur"
                If pub_GebruikerStatus = "AW" Then sType = "Afwikkelaar"

                iStr = " SELECT tblGeleideAccControle.Jaar FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID) INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID WHERE tblGeleideAccControle.Jaar<>" & pub_iSelectieJaar & " AND tblGeleideAccControle.RelatieID=" & pub_iRelatieID & " AND tblGeleideAccControleVerantwoordelijken.PersoonID=" & pub_GebruikerPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='" & sType & "' GROUP BY Jaar ORDER BY Jaar DESC"
            Else 'status BB	
                iStr = " SELECT tblGeleideAccControle.Jaar FROM ((tblGeleideAccControle INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID) INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID) LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID WHERE tblGeleideAccControle.Jaar<>" & pub_iSelectieJaar & " AND tblGeleideAccControle.RelatieID=" & pub_iRelatieID & " GROUP BY Jaar ORDER BY Jaar DESC"
            End If
            Dim dt As New DataTable
            _database.GetData(iStr, dt)

            Me.cmbAnderJaar.DataContext = dt
            Me.cmbAnderJaar.DisplayMemberPath = dt.Columns("Jaar").ToString
            Me.cmbAnderJaar.SelectedValuePath = dt.Columns("Jaar").ToString
            ' Starts with no year selected, so no year switch happens until the user picks one.
            Me.cmbAnderJaar.SelectedIndex = -1
            If dt.Rows.Count = 0 Then
                Me.cmbAnderJaar.IsEnabled = False
            Else
                Me.cmbAnderJaar.IsEnabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the instruction ID sends VulWerkprogramma down the branch that selects the first
    ''' instruction by default.
    ''' </summary>
    Private Sub chkWPalles_Click(sender As Object, e As RoutedEventArgs)
        pub_iInstructieID = 0
        VulWerkprogramma()
    End Sub

    ''' <summary>
    ''' Only shows a warning. e.Handled is not set, so the dropdown still opens.
    ''' </summary>
    Private Sub cmbAnderJaar_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' uit voorzorg want dupliceert data in form
        If usrCtrlJaarekeningForms.pub_bWijzigingenNogOpslaan Then
            PMmisc.msgBoxInfo("Er zijn wijzigingen in de formulieren jaarafwikkeling aangebracht!" & Environment.NewLine & Environment.NewLine &
                              "Sla deze eerst op voordat u een ander jaar kiest of maak ze ongedaan ('Herstellen').", MessageBoxButton.OK, Nothing)
        End If
    End Sub

    Private Sub cmbAnderJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            ' A nonzero year becomes the selected year and clears the chosen instruction.
            ' Otherwise the year stays the same, but the reset and reload below still run.
            Dim iSelJaar As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbAnderJaar), "Jaar"))
            If iSelJaar <> 0 Then
                pub_iSelectieJaar = iSelJaar
                pub_iInstructieID = 0
            End If

            ' Clears the approval and edit state of the previous year. CDate(Nothing) gives the
            ' default Date value.
            Me.chkAlleAantekeningenWP.IsChecked = False
            Me.priv_bWPgeaccordeerdJN = False
            Me.priv_bWPeditableJN = False
            Me.priv_dAccordeerDatumWP = CDate(Nothing)

            ' Refreshes the user control first, then reloads the audit plan for the new year.
            FeedUserControl(Me, New RoutedEventArgs)
            VulWerkprogramma()

        Catch ex As Exception

        End Try
    End Sub


#End Region


End Class
