' Provides a window for maintaining rubric schemas, which are read from tblRubrieken and shown as
' a tree. The constructor opens the shared PMdb and PMdb2 database objects and fills the combo
' boxes. ContentRendered then hooks up the schema combo and loads the tree for the schema selected
' at that moment. VulRubriekenLijst runs five queries for one schema, bundles their tables into a
' DataSet and hands it to PMtvRubrieken, which builds the tree levels under a root node. When the
' context menu opens, the selected node's Tag is read to find its level, and each menu item is
' enabled or disabled for that level, partly from the BBLeadSheetJN value in the database.
Imports System.Data
Imports PM.DataBase
Imports PM.Miscelaneous
Imports PM.ClsAuditplan
Imports PM.FunctiesConstanten
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Text.RegularExpressions
Imports System.Threading.Thread
Imports BRANODEX.Controls

Partial Public Class RubriekenBeheerWindow
    Inherits System.Windows.Window

    Private bBeheerder As Boolean
    ''' <summary>
    ''' Builds the rubric tree from the DataSet and performs the lead sheet licence check used when
    ''' the window is first rendered.
    ''' </summary>
    Public PMtvRubrieken As New ClsTreeviewRubrieken
    Private PMOnderhoud As clsOnderhoud = New clsOnderhoud
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New ClsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    Private pub_bNieuw As Boolean = False
    Public pub_sVoorgaandItem As String = ""
    Private pub_sExportType As String = ""
    Private pub_sImportNiveau As String = ""
    Public parentFormAuditPlan As AuditPlanWindow = Nothing
    Public parentFormSelecties As SelectiesWindow = Nothing
    Private objRegex As Regex


    Public Sub New()
        InitializeComponent()
        ' Both database objects are built from the same ODBC connection string in the current
        ' configuration.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Add any initialization after the InitializeComponent() call.
        Me.Cursor = Cursors.Wait
        ' OverrideCursor applies the wait cursor across the whole application while the combos are
        ' filled, and it is reset at the end of the constructor.
        Mouse.OverrideCursor = Me.Cursor

        ' The combos are filled here, before ContentRendered, because that handler reads the
        ' selection of cmbRubriekenschema and the item count of cmbWerkprogramma.
        Call VulComboExportSjablonen()
        Call VulComboWerkProgrammaas()
        Call VulComboRubriekenschemaas()

        tvRubrieken.ToolTip = "Lijst met vastgelegde rubriekenschema's." & Environment.NewLine & "Gebruik uw rechtermuisknop voor een contextmenu."
        tvRubriekenImportPreview.ToolTip = "Importeer een rubriekenschema en gebruik daarna uw rechtermuisknop voor een contextmenu."

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub frmRubriekenBeheer_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The handler is attached only after the constructor has filled the combos. The direct
        ' call that follows loads the tree for the current selection, passing Nothing for both
        ' arguments, which the handler does not use.
        AddHandler cmbRubriekenschema.SelectionChanged, AddressOf cmbRubriekenschema_SelectionChanged
        Call cmbRubriekenschema_SelectionChanged(Nothing, Nothing)
        ' An empty tree means there is nothing to search or export, so those buttons are switched
        ' off.
        If tvRubrieken.Items.Count = 0 Then
            cmdZoeken.IsEnabled = False
            cmdExcel.IsEnabled = False
            cmdXML.IsEnabled = False
        End If
        If cmbWerkprogramma.Items.Count = 0 Then
            cmdVerwijderenWerkprogramma.IsEnabled = False
            cmdWerkprogrammaOmschrijving.IsEnabled = False
        End If
        ' This only switches the lead sheet button on when the licence check passes; nothing here
        ' switches it off.
        If PMtvRubrieken.Check_BBlicentie() = True Then
            cmdBBleadsheets.IsEnabled = True
        End If
    End Sub


    Private Sub cmbRubriekenschema_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        ' The RubriekSjabloon column of the selected combo row is used as the schema name that
        ' filters every query in VulRubriekenLijst.
        Dim objRow As DataRow = PMmisc.GetSelectedDataRowFromCombo(cmbRubriekenschema)
        Call VulRubriekenLijst(PMmisc.GetValueFromSelectedRow(objRow, "RubriekSjabloon").ToString)
    End Sub

    Private Sub VulRubriekenLijst(ByVal sRubriekenschema As String)
        ' Shows a wait cursor and a progress window, clears the tree and rebuilds it from five
        ' queries that are all filtered on one schema.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmMsg As New frmMsgBox
        frmMsg.txtProcedureInfo.Text = "Een ogenblik geduld a.u.b..."
        frmMsg.txtMsg.Text = "Bezig met vullen van rubriekenschema..."
        frmMsg.Show()
        ' DoEvents lets the progress window draw before the queries block the UI thread.
        PMmisc.DoEvents()

        tvRubrieken.Items.Clear()
        PMmisc.DoEvents()

        ' Single quotes are doubled so the name can sit inside an SQL string literal; for example,
        ' A'B becomes A''B.
        Dim sSchemaSQL As String = Replace(sRubriekenschema, "'", "''")

        ' The query filters and groups on the same column, so it returns at most one row, and that
        ' row becomes the root node.
        Dim sSQL As String = " SELECT RubriekSjabloon AS SjabloonID FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaSQL & "' GROUP BY RubriekSjabloon ORDER BY RubriekSjabloon"
        Dim dtSjablonen As New DataTable("Sjablonen")
        PMdb.GetData(sSQL, dtSjablonen)
        sSQL = " SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaSQL & "' GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving ORDER BY RubriekID"
        Dim dtRubrieken As New DataTable("Rubrieken")
        PMdb.GetData(sSQL, dtRubrieken)
        ' The CASE expressions turn a null SubRubriekID into an empty string. The description is
        ' wrapped as " (desc)" when an ID is present and left bare when the ID is null or empty;
        ' for example, ID 01 with Kas gives " (Kas)", and no ID with Kas gives "Kas".
        sSQL = " SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving, BBLeadSheetJN, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaSQL & "' GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, BBLeadSheetJN ORDER BY SubRubriekID"
        Dim dtSubRubrieken As New DataTable("SubRubrieken")
        PMdb.GetData(sSQL, dtSubRubrieken)
        ' The same CASE expressions are repeated here so that SubRubriekID and
        ' SubRubriekOmschrijving values match the ones in the SubRubrieken table.
        sSQL = " SELECT CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, RubriekSjabloon, SubSubRubriekID FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaSQL & "' GROUP BY RubriekSjabloon, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID ORDER BY SubSubRubriekID"
        Dim dtSubSubRubrieken As New DataTable("SubSubRubrieken")
        PMdb.GetData(sSQL, dtSubSubRubrieken)
        ' This query is not grouped, so it returns one row for each tblRubrieken row in the
        ' schema.
        sSQL = " SELECT RubriekSjabloon, SubSubOmschrijving, CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID, CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekID FROM tblRubrieken WHERE RubriekSjabloon='" & sSchemaSQL & "'"
        Dim dtSubSubOmschrijving As New DataTable("SubSubOmschrijving")
        PMdb.GetData(sSQL, dtSubSubOmschrijving)

        ' The table names set above are the names used to look the tables up in the DataSet, as is
        ' done with Tables("Sjablonen") below.
        Dim dsRubrieken As New DataSet
        dsRubrieken.Tables.Add(dtSjablonen)
        dsRubrieken.Tables.Add(dtRubrieken)
        dsRubrieken.Tables.Add(dtSubRubrieken)
        dsRubrieken.Tables.Add(dtSubSubRubrieken)
        dsRubrieken.Tables.Add(dtSubSubOmschrijving)

        Try
            For Each objRow As DataRow In dsRubrieken.Tables("Sjablonen").Rows
                ' Schema rows with a null ID are skipped and get no root node.
                If objRow("SjabloonId") IsNot DBNull.Value Then
                    Dim tviSjabloon As New TreeViewItem
                    tviSjabloon.Header = objRow("SjabloonID").ToString
                    ' Tag "1" marks the schema root level, and the context menu handler reads it
                    ' from the first character of the tag.
                    tviSjabloon.Tag = "1"
                    tviSjabloon.IsExpanded = True
                    Dim styleSjabloon As Style = CType(Me.FindResource("PMTreeViewItemRubrieken_SjabloonStyle"), Style)
                    tviSjabloon.Style = styleSjabloon
                    tvRubrieken.Items.Add(tviSjabloon)
                    Call PMtvRubrieken.PopulateTreeRubrieken(tvRubrieken, dsRubrieken, objRow, tviSjabloon, objRow("SjabloonID").ToString, False, 0L, "")
                End If
            Next
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine & "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        frmMsg.Close()

    End Sub


    ''' <summary>
    ''' Menu items are taken by fixed positions (0, 2, 3, 5, 6 and 7) in the TreeViewContextMenuTab1
    ''' resource, so reordering that menu changes which item each variable controls.
    ''' </summary>
    Private Sub tvRubrieken_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)

        Dim TreeSelectedItem As TreeViewItem = CType(tvRubrieken.SelectedItem, TreeViewItem)
        Dim ContextMenuUser As ContextMenu = CType(Me.FindResource("TreeViewContextMenuTab1"), ContextMenu)
        Dim itemWijzigRubriekNaam As MenuItem = CType((ContextMenuUser.Items.Item(0)), MenuItem) 'verander naam
        Dim itemWijzigRubriek As MenuItem = CType((ContextMenuUser.Items.Item(2)), MenuItem) 'Verander de betreffende rubriek
        Dim itemVoegToe As MenuItem = CType((ContextMenuUser.Items.Item(3)), MenuItem) ' rubriek toevoegen 
        Dim itemWijzigSubRubriek As MenuItem = CType((ContextMenuUser.Items.Item(5)), MenuItem) ' subrubriek wijzigen
        Dim itemWijzigSubSubRubriek As MenuItem = CType((ContextMenuUser.Items.Item(6)), MenuItem) ' subsubrubriek wijzigen
        Dim itemVerwijder As MenuItem = CType((ContextMenuUser.Items.Item(7)), MenuItem) ' alles verwijderen
        Dim sType As String = ""
        Dim sType2 As String = ""
        Try
            ' With no selection, TreeSelectedItem is Nothing and this line throws while sType is
            ' still empty, so the catch disables every item and exits.
            Dim sTag As String = TreeSelectedItem.Tag.ToString 'zie tvRubrieken.tag
            sType = sTag.Substring(0, 1)
            ' For a one-character tag such as "1", taking the last two characters throws after
            ' sType is already set. The catch then falls through with sType2 still empty.
            sType2 = sTag.Substring(sTag.Length - 2) ' ontdek laatste 2 karakters van jouw SubSubrubriekID
        Catch ex As Exception
            If sType = "" Then
                itemWijzigRubriekNaam.IsEnabled = False
                itemWijzigRubriek.IsEnabled = False
                itemVoegToe.IsEnabled = False
                itemWijzigSubRubriek.IsEnabled = False
                itemWijzigSubSubRubriek.IsEnabled = False
                itemVerwijder.IsEnabled = False
                Exit Sub
            End If
        End Try
        ' On a schema root, everything except the sub-rubric and sub-sub-rubric edit items is
        ' available.
        If sType = "1" Then ' Of in : rubriekenSTAM
            itemWijzigRubriekNaam.IsEnabled = True
            itemWijzigRubriek.IsEnabled = True
            itemVoegToe.IsEnabled = True
            itemWijzigSubRubriek.IsEnabled = False
            itemWijzigSubSubRubriek.IsEnabled = False
            itemVerwijder.IsEnabled = True

        ElseIf sType = "3" Then 'subrubriekenstam
            itemWijzigRubriekNaam.IsEnabled = True
            ' Tag characters from index 4 onward are taken as the node's sub-rubric ID. The parent
            ' tag gives the rubric ID in the same way, and the grandparent's header gives the
            ' schema name.
            Dim sSubRubriekID As String = TreeSelectedItem.Tag.ToString.Substring(4)

            Dim tviParent As TreeViewItem = TryCast(TreeSelectedItem.Parent, TreeViewItem)
            Dim sRubriekID As String = tviParent.Tag.ToString.Substring(4)
            Dim sRubriekenschema As String = TryCast(tviParent.Parent, TreeViewItem).Header.ToString
            ' CBool converts the BBLeadSheetJN value found for this schema, rubric and sub-rubric.
            ' When it is true, the rubric change item is disabled.
            Dim bBLS As Boolean = CBool(PMdb.GetValue("BBLeadSheetJN", "tblRubrieken", "RubriekSjabloon='" & Replace(sRubriekenschema, "'", "''") & "'" & " AND RubriekID='" & Replace(sRubriekID, "'", "''") & "'" & " AND SubRubriekID='" & Replace(sSubRubriekID, "'", "''") & "'"))
            If bBLS = True Then
                itemWijzigRubriek.IsEnabled = False
            Else
                itemWijzigRubriek.IsEnabled = True
            End If
            itemVoegToe.IsEnabled = True
            itemWijzigSubRubriek.IsEnabled = False
            itemWijzigSubSubRubriek.IsEnabled = True
            itemVerwijder.IsEnabled = False
        ElseIf sType = "4" Then ' subsubrubriekenstam
            ' A tag ending in "-2" disables every menu item for that node.
            If sType2 = "-2" Then
                itemWijzigRubriekNaam.IsEnabled = False
                itemWijzigRubriek.IsEnabled = False
                itemVoegToe.IsEnabled = False
                itemWijzigSubRubriek.IsEnabled = False
                itemWijzigSubSubRubriek.IsEnabled = False
                itemVerwijder.IsEnabled = False
            Else
                itemWijzigRubriekNaam.IsEnabled = False
                ' The sub-sub-rubric ID is read from the node header, not from its tag as on the
                ' other levels.
                Dim sSubSubRubriekID As String = TreeSelectedItem.Header.ToString
                Dim tviParent As TreeViewItem = TryCast(TreeSelectedItem.Parent, TreeViewItem)
                Dim sSubRubriekID As String = tviParent.Tag.ToString.Substring(4)
                Dim tviGrootParent As TreeViewItem = TryCast(tviParent.Parent, TreeViewItem)
                Dim sRubriekID As String = tviGrootParent.Tag.ToString.Substring(4)
                Dim sRubriekenschema As String = TryCast(tviGrootParent.Parent, TreeViewItem).Header.ToString
                ' The lead sheet lookup now also filters on SubSubRubriekID, so it checks one row
                ' of the fourth level.
                Dim bBLS As Boolean = CBool(PMdb.GetValue("BBLeadSheetJN", "tblRubrieken", "RubriekSjabloon='" & Replace(sRubriekenschema, "'", "''") & "'" & " AND RubriekID='" & Replace(sRubriekID, "'", "''") & "'" & " AND SubRubriekID='" & Replace(sSubRubriekID, "'", "''") & "'" & " AND SubSubRubriekID='" & Replace(sSubSubRubriekID, "'", "''") & "'"))
                If bBLS = True Then
                    itemWijzigRubriek.IsEnabled = False
                Else
                    itemWijzigRubriek.IsEnabled = True
                End If
                itemVoegToe.IsEnabled = True
                itemWijzigSubRubriek.IsEnabled = True
                itemWijzigSubSubRubriek.IsEnabled = False
                itemVerwijder.IsEnabled = False
            End If
        Else
            ' Any tag whose first character is not 1, 3 or 4 gets this set of items.
            itemWijzigRubriekNaam.IsEnabled = True
            itemWijzigRubriek.IsEnabled = True
            itemVoegToe.IsEnabled = True
            itemWijzigSubRubriek.IsEnabled = False
            itemWijzigSubSubRubriek.IsEnabled = True
            itemVerwijder.IsEnabled = False
        End If
    End Sub
End Class
