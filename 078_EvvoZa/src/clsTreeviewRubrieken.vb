' Builds WPF TreeView hierarchies of rubrieken, sub-rubrieken, sub-sub-rubrieken, their
' descriptions and responsibility notes from named tables in a DataSet, and offers helpers to find
' a node by text or tag and to scroll it into the centre. PopulateTreeRubrieken descends through
' PopulateTreeSubRubrieken, PopulateTreeSubSubRubrieken and PopulateTreeSubSubOmschrijving, each
' filtering the next table with a DataTable.Select expression built from the parent row's key
' columns. PopulateTreeJaren and PopulateTreeSubSubRubriekenAPSelecties are separate entry points
' into the same lower levels. Each node gets a Tag with a level prefix ("2 - ", "3 - ", "4 - ", "5
' - " or "0") and a Style looked up on the TreeView, and many branches change behaviour by the
' TreeView's Name. Some steps query the database through PMdb to pick styles or tags or to hide
' nodes from a given responsible person. FindTreeViewItem later matches against those Header and
' Tag strings.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

''' <summary>
''' Keeps no tree state of its own apart from the cached ScrollViewer; the TreeView, DataSet and
''' parent node are passed into every call.
''' </summary>
Public Class ClsTreeviewRubrieken
    Private ReadOnly PMmisc As BRANODEX.Miscelaneous = New BRANODEX.Miscelaneous
    Private ReadOnly PMfuncties As BRANODEX.Functies = New BRANODEX.Functies
    ''' <summary>
    ''' Assigned in the constructor, which replaces this Nothing initializer; every database lookup
    ''' in the class goes through this one instance.
    ''' </summary>
    Private ReadOnly PMdb As BRANODEX.DataBase = Nothing
    Private m_scrollViewer As ScrollViewer = Nothing

    ''' <summary>
    ''' Reads the ODBC connection string from ConfigService.Current at construction time, so
    ''' configuration has to be available before this class is created.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
    End Sub

    ''' <summary>
    ''' Creates the authorization instance for App.PersoonID and then asks it whether the
    ''' BBLeadsheets object is accessible; the If/Else only copies that Boolean into bResult, so the
    ''' result equals HeeftToegang's answer.
    ''' </summary>
    Public Function Check_BBlicentie() As Boolean
        BRANODEX.Services.AuthorizationService.CreateInstance(App.PersoonID)
        Dim bResult As Boolean = False

        If BRANODEX.Services.AuthorizationService.Current.HeeftToegang(BRANODEX.Domain.AutorisatieObjectID.BBLeadsheets) Then
            bResult = True
        Else
            bResult = False
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Adds one node per "Rubrieken" row under pNode, with Header "ID - Omschrijving" and Tag "2 -
    ''' ID". Each node's children come from PopulateTreeSubRubrieken, or from
    ''' PopulateTreeInstructieZonderRubriek for the special row. The three optional arguments are
    ''' passed down unchanged so that lower levels can expand parents and filter by responsible
    ''' person.
    ''' </summary>
    Public Sub PopulateTreeRubrieken(ByVal tv As TreeView,
                                   ByVal ds As DataSet,
                                   ByVal dr As DataRow,
                                   ByVal pNode As TreeViewItem,
                                   ByVal sSjabloon As String,
                                   Optional ByVal bExpanded As Boolean = False,
                                   Optional ByVal iVerantwoordelijkeID As Long = 0,
                                   Optional ByVal sVerantwoordelijkheid As String = "")
        Dim dataRows() As DataRow
        Dim expression As String

        ' Select rows to add as children.
        expression = ""
        ' Single quotes are doubled to keep the Select expression valid: template A'B gives
        ' RubriekSjabloon='A''B'. With an empty template the expression stays empty, and
        ' Select("") returns every row of the table.
        If sSjabloon <> "" Then expression = "RubriekSjabloon='" + sSjabloon.Replace("'", "''") + "'"

        dataRows = ds.Tables("Rubrieken").Select(expression)

        For Each drRubriek As DataRow In dataRows
            ' Create a new TreeNode.
            Dim newTvItem As TreeViewItem = New TreeViewItem
            newTvItem.Header = drRubriek("RubriekID").ToString & " - " & drRubriek("RubriekOmschrijving").ToString
            newTvItem.Tag = "2 - " + drRubriek("RubriekID").ToString
            Dim sID = drRubriek("RubriekID").ToString
            Dim sSjablRub = drRubriek("RubriekSjabloon").ToString
            Dim sOmschr = drRubriek("RubriekOmschrijving").ToString

            ' Assign the content, style, and tag.
            Dim tvStyle1 As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_RubriekStyle"), Style)
            newTvItem.Style = tvStyle1
            pNode.Items.Add(newTvItem)
            ' Expands the parent rather than the new node; the new node's own expansion is left to
            ' the lower levels.
            If bExpanded Then pNode.IsExpanded = True

            ' A row whose RubriekID holds this literal text gets the instructions without a
            ' rubriek as its children, and Exit For then stops the loop, so rows after it in the
            ' selection are not added. Other rows descend only when ID or description is
            ' non-empty; the Or there evaluates both string tests.
            If sID = "Instructies zonder rubriekskoppeling" Then
                PopulateTreeInstructieZonderRubriek(tv, ds, dr, newTvItem, sID)
                Exit For
            Else
                ' Add sub-rubrieken recursively.
                If sID <> "" Or sOmschr <> "" Then PopulateTreeSubRubrieken(tv, ds, drRubriek, newTvItem, sID, sOmschr, sSjablRub, bExpanded, iVerantwoordelijkeID, sVerantwoordelijkheid)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the SubRubrieken rows that belong to one rubriek as nodes with Header "SubID
    ''' Omschrijving" (a single space, unlike the " - " of the rubriek level) and Tag "3 - SubID".
    ''' It then recurses into PopulateTreeSubSubRubrieken. Because dr is already a parameter, For
    ''' Each dr In dataRows reuses it as the loop variable and overwrites the passed value; the
    ''' caller is not affected because dr is ByVal.
    ''' </summary>
    Public Sub PopulateTreeSubRubrieken(ByVal tv As TreeView,
                                        ByVal ds As DataSet,
                                        ByVal dr As DataRow,
                                        ByVal pNode As TreeViewItem,
                                        ByVal ID As String,
                                        ByVal sOmschrijving As String,
                                        ByVal sSjabloon As String,
                                        Optional ByVal bExpanded As Boolean = False,
                                        Optional ByVal iVerantwoordelijkeID As Long = 0,
                                        Optional ByVal sVerantwoordelijkheid As String = "")
        Dim dataRows() As DataRow
        Dim expression As String

        'Select rows to add as children.
        expression = ""
        If sSjabloon <> "" Then
            ' Matches on both RubriekID and RubriekOmschrijving, plus the template when one is
            ' given: ID 10, description Kas and template S1 give RubriekID='10' AND
            ' RubriekOmschrijving='Kas' AND RubriekSjabloon='S1'.
            expression = "RubriekID='" + ID.Replace("'", "''") + "' AND RubriekOmschrijving='" + sOmschrijving.Replace("'", "''") + "' AND RubriekSjabloon='" + sSjabloon.Replace("'", "''") + "'"
        Else
            expression = "RubriekID='" + ID.Replace("'", "''") + "' AND RubriekOmschrijving='" + sOmschrijving.Replace("'", "''") + "'"
        End If
        dataRows = ds.Tables("SubRubrieken").Select(expression)

        For Each dr In dataRows
            ' Create a new TreeNode.
            Dim newTvItem As TreeViewItem = New TreeViewItem
            newTvItem.Header = dr("SubRubriekID").ToString & " " & dr("SubRubriekOmschrijving").ToString
            newTvItem.Tag = "3 - " + dr("SubRubriekID").ToString
            Dim sID = dr("SubRubriekID").ToString
            Dim sOmschr = dr("SubRubriekOmschrijving").ToString

            ' Assign the content, style, and tag.
            Dim tvStyle1 As Style = Nothing
            ' The style depends on which tree is being filled. For these three trees the row's
            ' BBLeadSheetJN value decides, and it has to be convertible to Boolean; a DBNull in
            ' that column cannot be converted.
            If tv.Name = "tvRubrieken" OrElse tv.Name = "tvInstructies" OrElse tv.Name = "tvWerkprogramma" Then
                If dr("BBLeadSheetJN") Then
                    tvStyle1 = tv.FindResource("PMTreeViewItemRubrieken_LeadSheetStyleBB")
                Else
                    tvStyle1 = tv.FindResource("PMTreeViewItemRubrieken_SubIDStyle")
                End If
            ElseIf tv.Name = "tvWerkinstructiesKlant" Then
                ' For the client instructions tree, the leadsheet style is decided by a database
                ' query run once per sub-rubriek row. The query looks for the trimmed sub-rubriek
                ' code among the leadsheet codes of the same template for the row's RelatieID and
                ' Jaar, so SubRubrieken must carry RelatieID and Jaar columns convertible to Long.
                ' Any returned row selects the leadsheet style.
                Dim sSQL As String = " SELECT r.subRubriekID as LeadsheetCode " &
                                       "FROM   tblGeleideAccContrRubrieken r, " &
                                               "tblGeleideAccControle c, " &
                                               "bb_leadsheetsubcodes bb " &
                                       "WHERE (c.RelatieID =" & CLng(dr("RelatieID")) & ") AND " &
                                              " (c.Jaar=" & CLng(dr("Jaar")) & ") AND " &
                                              "   c.ID               = r.ID AND " &
                                              "   bb.RubriekSjabloon = r.RubriekSjabloon  AND " &
                                              "   LTRIM(bb.LeadsheetCode)   = r.subRubriekID AND " &
                                              "   LTRIM(bb.LeadsheetCode)   ='" + dr("SubRubriekID").ToString.Trim.Replace("'", "''") + "'"
                Dim dtSubCodes As DataTable = New DataTable
                PMdb.GetData(sSQL, dtSubCodes)
                If dtSubCodes.Rows.Count = 0 Then
                    tvStyle1 = tv.FindResource("PMTreeViewItemRubrieken_SubIDStyle")
                Else
                    tvStyle1 = tv.FindResource("PMTreeViewItemRubrieken_LeadSheetStyleBB")
                End If
            Else
                tvStyle1 = tv.FindResource("PMTreeViewItemRubrieken_SubIDStyle")
            End If
            newTvItem.Style = tvStyle1
            pNode.Items.Add(newTvItem)
            PMmisc.DoEvents()
            If bExpanded Then pNode.IsExpanded = True

            ' Add sub-sub-rubrieken recursively.
            If sID <> "" Or sOmschr <> "" Then PopulateTreeSubSubRubrieken(tv, ds, dr, newTvItem, sID, sOmschr, sSjabloon, bExpanded, iVerantwoordelijkeID, sVerantwoordelijkheid)
        Next
    End Sub

    ''' <summary>
    ''' Fills the children of the special "Instructies zonder rubriekskoppeling" node. It takes the
    ''' description rows that have no sub-rubriek at all and adds them flat, with no recursion and
    ''' no change to the parent's expansion. Tag "4 - IDRubr" gives them the same level prefix as
    ''' ordinary instruction nodes.
    ''' </summary>
    Private Sub PopulateTreeInstructieZonderRubriek(ByVal tv As TreeView,
                                                    ByVal ds As DataSet,
                                                    ByVal dr As DataRow,
                                                    ByVal pNode As TreeViewItem,
                                                    ByVal sID As String)
        Dim dataRows() As DataRow
        Dim expression As String

        'Select rows to add as children.
        expression = ""
        ' The '' literals match empty strings only; rows whose SubRubriekID or
        ' SubRubriekOmschrijving is DBNull do not satisfy an equality test in a DataColumn
        ' expression.
        expression = "SubRubriekID='' AND SubRubriekOmschrijving=''"

        dataRows = ds.Tables("SubSubOmschrijving").Select(expression)

        For Each dr In dataRows
            ' Create a new TreeNode.
            Dim newTvItem As TreeViewItem = New TreeViewItem
            Dim sID2 = dr("SubSubRubriekID").ToString
            ' A code A1 with text Tekst gives Header "A1 - Tekst"; without a code the Header is
            ' just "Tekst". The full text also goes into the tooltip through SplitToolTip.
            If sID2 <> "" Then
                newTvItem.Header = sID2 & " - " & dr("SubSubOmschrijving").ToString
            Else
                newTvItem.Header = dr("SubSubOmschrijving").ToString
            End If
            newTvItem.ToolTip = PMfuncties.SplitToolTip(dr("SubSubOmschrijving").ToString)
            newTvItem.Tag = "4 - " + dr("IDRubr").ToString

            ' Assign the content, style, and tag.
            Dim tvStyle1 As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_SubSubIDStyle"), Style)
            newTvItem.Style = tvStyle1
            pNode.Items.Add(newTvItem)
        Next
    End Sub

    ''' <summary>
    ''' Adds the instruction nodes under one sub-rubriek. When sVerantwoordelijkheid is UV, CT or
    ''' AW, it keeps only rows where the given person holds that role, either on the whole work
    ''' programme or on the instruction itself. Rows with an empty SubSubRubriekID produce no node.
    ''' Each added node then gets its description child and, in the client instructions tree, a
    ''' responsibility child.
    ''' </summary>
    Private Sub PopulateTreeSubSubRubrieken(ByVal tv As TreeView,
                                            ByVal ds As DataSet,
                                            ByVal dr As DataRow,
                                            ByVal pNode As TreeViewItem,
                                            ByVal sID As String,
                                            ByVal sOmschrijving As String,
                                            ByVal sSjabloon As String,
                                            Optional ByVal bExpanded As Boolean = False,
                                            Optional ByVal iVerantwoordelijkeID As Long = 0,
                                            Optional ByVal sVerantwoordelijkheid As String = "")
        Dim dataRows() As DataRow
        Dim expression As String

        'Select rows to add as children.
        expression = ""
        If sSjabloon <> "" Then
            expression = "SubRubriekID='" + sID.Replace("'", "''") + "' AND SubRubriekOmschrijving='" + sOmschrijving.Replace("'", "''") + "' AND RubriekSjabloon='" + sSjabloon.Replace("'", "''") + "'"
        Else
            expression = "SubRubriekID='" + sID.Replace("'", "''") + "' AND SubRubriekOmschrijving='" + sOmschrijving.Replace("'", "''") + "'"
        End If

        Dim s As String = ""
        ' Maps the short code to the Type value stored in the responsibility table, e.g. CT
        ' becomes Controleur. Any other code, including the empty default, leaves s empty and
        ' switches the filter off.
        If sVerantwoordelijkheid = "UV" Then
            s = "Uitvoerder"
        ElseIf sVerantwoordelijkheid = "CT" Then
            s = "Controleur"
        ElseIf sVerantwoordelijkheid = "AW" Then
            s = "Afwikkelaar"
        End If

        Dim iRet As Integer = 0
        dataRows = ds.Tables("SubSubRubrieken").Select(expression)
        For Each dr In dataRows
            ' Two lookups per row. The first uses InstructieID=0 for the row's WPID, meaning the
            ' person holds the role for the whole work programme, and that admits the row. If
            ' nothing is found, the second checks for an assignment on this instruction's IDRubr.
            ' Only when both are empty is the row skipped.
            If s <> "" Then
                Dim dt As DataTable = Nothing
                Dim sSQL As String = ""

                sSQL = " SELECT * " +
                        "FROM tblGeleideAccControleVerantwoordelijken " +
                        "WHERE PersoonID=" + CStr(iVerantwoordelijkeID) + " " +
                        "AND WPID=" + CStr(CLng(dr("WPID"))) + " " +
                        "AND InstructieID=0 " +
                        "AND Type='" + s + "'"
                dt = New DataTable
                PMdb.GetData(sSQL, dt)

                If dt.Rows.Count = 0 Then
                    sSQL = " SELECT * " +
                            "FROM tblGeleideAccControleVerantwoordelijken " +
                            "WHERE PersoonID=" + CStr(iVerantwoordelijkeID) + "  " +
                            "AND WPID=" + CStr(CLng(dr("WPID"))) + " " +
                            "AND InstructieID=" + CStr(CLng(dr("IDRubr"))) + " " +
                            "AND Type='" + s + "'"
                    dt = New DataTable
                    PMdb.GetData(sSQL, dt)

                    If dt.Rows.Count = 0 Then
                        ' Skipping here leaves out the node and everything below it, including its
                        ' descriptions and responsibility note.
                        Continue For
                    End If
                End If
            End If

            ' The item is created before the empty-code test, so for rows without a
            ' SubSubRubriekID it is never added to the tree.
            Dim newTvItem As TreeViewItem = New TreeViewItem
            newTvItem.Header = dr("SubSubRubriekID").ToString

            Dim sSubSubID As String = dr("SubSubRubriekID").ToString
            If sSubSubID <> "" Then
                Dim sWPCode As String = ""
                ' Outside these two trees the Tag carries the tblRubrieken ID found by code and
                ' template. If GetValue or the ToString on its result throws, the Tag falls back
                ' to the sub-sub code itself, so the text after "4 - " may be either an ID or a
                ' code. The two named trees use the row's IDRubr instead.
                If tv.Name <> "tvWerkinstructiesKlant" And tv.Name <> "tvBoomAantekeningen" Then
                    Try
                        sWPCode = PMdb.GetValue("ID", "tblRubrieken", "SubSubRubriekID='" + sSubSubID.Replace("'", "''") + "' AND RubriekSjabloon='" + sSjabloon.Replace("'", "''") + "'").ToString
                        newTvItem.Tag = "4 - " + sWPCode
                    Catch ex As Exception
                        newTvItem.Tag = "4 - " + sSubSubID
                    End Try
                Else
                    newTvItem.Tag = "4 - " + dr("IDRubr").ToString
                End If

                ' Assign the content, style, and tag.
                Dim tvStyle1 As Style = Nothing
                If tv.Name <> "tvWerkinstructiesKlant" Then
                    tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_SubSubIDStyle"), Style)
                    newTvItem.Style = tvStyle1
                Else
                    ' The three completion flags act as bits named in the order Uitvoer, Controle,
                    ' Afgerond, where any non-zero value counts as 1. For example
                    ' UitvoerAfgerond=1, ControleAfgerond=0 and Afgerond=0 select
                    ' InstructieStyle_100. The eight branches cover every combination, so a style
                    ' is always chosen once all three CInt conversions succeed; DBNull in any flag
                    ' makes CInt throw.
                    If CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_000"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_010"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_011"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_001"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_100"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_110"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_111"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_101"), Style)
                    End If
                    newTvItem.Style = tvStyle1
                End If
                pNode.Items.Add(newTvItem)
                If bExpanded Then pNode.IsExpanded = True

                iRet = iRet + 1
                If sSubSubID <> "" Then
                    ' Descriptions are added first and matched on both sub-sub and sub code, so
                    ' the responsibility note added for the client instructions tree comes after
                    ' them in the item list.
                    PopulateTreeSubSubOmschrijving(tv, ds, dr, newTvItem, sSubSubID, dr("SubRubriekID").ToString, sSjabloon)
                    If tv.Name = "tvWerkinstructiesKlant" Then
                        PopulateTreeSubSubInstructieVerantwoordelijken(tv, ds, dr, newTvItem, CLng(dr("IDRubr")))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds description nodes under one instruction node. In every tree except tvBoomAantekeningen,
    ''' only the first matching row is shown as a single description. In tvBoomAantekeningen every
    ''' row is shown as a numbered, dated note. The "-2" suffix on the Tag separates a description
    ''' from its parent instruction, whose Tag has the same "4 - " identifier without the suffix.
    ''' </summary>
    Private Sub PopulateTreeSubSubOmschrijving(ByVal tv As TreeView,
                                               ByVal ds As DataSet,
                                               ByVal dr As DataRow,
                                               ByVal pNode As TreeViewItem,
                                               ByVal sSubSubRubriekID As String,
                                               ByVal sSubRubriekID As String,
                                               ByVal sSjabloon As String)
        Dim dataRows() As DataRow
        Dim expression As String

        'Select rows to add as children.
        expression = ""
        If sSjabloon <> "" Then
            expression = "SubSubRubriekID='" + sSubSubRubriekID.Replace("'", "''") + "' AND SubRubriekID='" + sSubRubriekID.Replace("'", "''") + "' AND RubriekSjabloon='" + sSjabloon.Replace("'", "''") + "'"
        Else
            ' Without a template only the sub-sub code is matched, so identical codes under
            ' different sub-rubrieken or templates all match here.
            expression = "SubSubRubriekID='" + sSubSubRubriekID.Replace("'", "''") + "'"
        End If
        Dim iRet As Integer = 0
        dataRows = ds.Tables("SubSubOmschrijving").Select(expression)

        For Each dr In dataRows
            iRet = iRet + 1
            Dim newTvItem As TreeViewItem = New TreeViewItem
            Dim sSubSubID As String = dr("SubSubRubriekID").ToString
            Dim sWPCode As String = ""
            If tv.Name <> "tvBoomAantekeningen" Then
                newTvItem.Header = dr("SubSubOmschrijving").ToString
            Else
                ' The third matching row with text X becomes "- Aantekening 3 dd <date>: X"
                ' followed by a newline. The date part is whatever ToString gives for the
                ' DatumAantekening value.
                newTvItem.Header = "- Aantekening " + iRet.ToString + " dd " + dr("DatumAantekening").ToString + ": " + dr("SubSubOmschrijving").ToString + System.Environment.NewLine
            End If
            newTvItem.ToolTip = PMfuncties.SplitToolTip(dr("SubSubOmschrijving").ToString)
            ' The ID lookup runs for every matching row, including the rows after the first that
            ' are never added outside tvBoomAantekeningen; on any exception the code itself is
            ' used after "4 - ".
            If tv.Name <> "tvWerkinstructiesKlant" Then
                Try
                    sWPCode = PMdb.GetValue("ID", "tblRubrieken", "SubSubRubriekID='" + sSubSubID.Replace("'", "''") + "' AND RubriekSjabloon='" + sSjabloon.Replace("'", "''") + "'").ToString
                    newTvItem.Tag = "4 - " + sWPCode + "-2"
                Catch ex As Exception
                    newTvItem.Tag = "4 - " + sSubSubID + "-2"
                End Try
            Else
                newTvItem.Tag = "4 - " + dr("IDRubr").ToString + "-2"
            End If

            ' Assign the content, style, and tag.
            Dim tvStyle1 As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_SubSubOmschrijvingStyle"), Style)
            newTvItem.Style = tvStyle1
            If tv.Name <> "tvBoomAantekeningen" Then
                ' iRet counts every selected row, so only the row with count 1 gets a node here;
                ' later rows are built and then discarded.
                If iRet = 1 Then
                    pNode.Items.Add(newTvItem)
                    pNode.IsExpanded = True
                End If
            Else
                pNode.Items.Add(newTvItem)
                pNode.IsExpanded = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a single summary node under pNode that lists the work-programme-level responsible
    ''' persons for iWPID, one line per person. Only the values Uitvoerder, Controleur and
    ''' Afwikkelaar contribute lines; other values are ignored. When no line results, a placeholder
    ''' text is added instead. Both nodes carry Tag "0" and leave the parent collapsed, and a WPID
    ''' of 0 adds nothing.
    ''' </summary>
    Public Sub PopulateTreeWPVerantwoordelijken(ByVal tv As TreeView,
                                               ByVal ds As DataSet,
                                               ByVal pNode As TreeViewItem,
                                               ByVal iWPID As Long)
        Dim expression As String = ""
        Dim dataRows() As DataRow
        If iWPID <> 0 Then
            'Select rows to add as children.
            expression = "WPID=" + CStr(iWPID) + ""

            Dim iRet As Integer = 0
            Dim sVerantwoorderlijken As String = ""
            Dim sTag As String = ""
            ' Sorting descending on the role name lists Uitvoerder first, then Controleur, then
            ' Afwikkelaar, because U > C > A; persons with the same role keep the table's order
            ' among themselves.
            dataRows = ds.Tables("WPVerantwoordelijken").Select(expression, "Verantwoordelijkheid DESC")
            For Each dr In dataRows
                iRet = iRet + 1

                If dr("Verantwoordelijkheid").ToString = "Uitvoerder" Then
                    sVerantwoorderlijken = sVerantwoorderlijken + "- Uitvoerder werkprogramma: " + dr("PersoneelsId").ToString + Environment.NewLine
                End If
                If dr("Verantwoordelijkheid").ToString = "Controleur" Then
                    sVerantwoorderlijken = sVerantwoorderlijken + "- Controleur werkprogramma: " + dr("PersoneelsId").ToString + Environment.NewLine
                End If
                If dr("Verantwoordelijkheid").ToString = "Afwikkelaar" Then
                    sVerantwoorderlijken = sVerantwoorderlijken + "- Afwikkelaar werkprogramma: " + dr("PersoneelsId").ToString + Environment.NewLine
                End If
                sTag = "0"
            Next

            If sVerantwoorderlijken <> "" Then
                Dim newTvItem2 As TreeViewItem = New TreeViewItem
                ' TrimEnd removes the newline that follows the last line, so the header does not
                ' end in an empty line.
                newTvItem2.Header = sVerantwoorderlijken.TrimEnd
                newTvItem2.Tag = sTag
                ' Assign the content, style, and tag.
                Dim tvStyle2 As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_WPVerantwoordelijkeStyle"), Style)
                newTvItem2.Style = tvStyle2
                pNode.Items.Add(newTvItem2)
                pNode.IsExpanded = False
            Else
                Dim newTvItem2 As TreeViewItem = New TreeViewItem
                newTvItem2.Header = "Geen verantwoordelijken op werkprogramma-niveau toegewezen"
                newTvItem2.Tag = "0"
                ' Assign the content, style, and tag.
                Dim tvStyle2 As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_WPVerantwoordelijkeStyle"), Style)
                newTvItem2.Style = tvStyle2
                pNode.Items.Add(newTvItem2)
                pNode.IsExpanded = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one summary node listing the persons assigned to a single instruction, with the same
    ''' role ordering as the work-programme level. Unlike that level, nothing is added when there
    ''' are no persons. The Tag is "5 - " plus the IDRubr of the last row read, and the parent is
    ''' expanded when the node is added.
    ''' </summary>
    Private Sub PopulateTreeSubSubInstructieVerantwoordelijken(ByVal tv As TreeView,
                                                               ByVal ds As DataSet,
                                                               ByVal dr As DataRow,
                                                               ByVal pNode As TreeViewItem,
                                                               ByVal iInstructieID As Long)
        Dim expression As String = ""
        Dim dataRows() As DataRow

        'Select rows to add as children.
        expression = "InstructieID=" + CStr(iInstructieID) + " AND PersoonID Is Not Null"

        Dim iRet As Integer = 0
        Dim sVerantwoorderlijken As String = ""
        Dim sTag As String = ""
        dataRows = ds.Tables("SubSubVerantwoordelijken").Select(expression, "Verantwoordelijkheid DESC")
        For Each dr In dataRows
            iRet = iRet + 1

            If dr("Verantwoordelijkheid").ToString = "Uitvoerder" Then
                sVerantwoorderlijken = sVerantwoorderlijken + "- Specifieke uitvoerder deze instructie: " + dr("PersoneelsId").ToString + Environment.NewLine
            End If
            If dr("Verantwoordelijkheid").ToString = "Controleur" Then
                sVerantwoorderlijken = sVerantwoorderlijken + "- Specifieke controleur deze instructie: " + dr("PersoneelsId").ToString + Environment.NewLine
            End If
            If dr("Verantwoordelijkheid").ToString = "Afwikkelaar" Then
                sVerantwoorderlijken = sVerantwoorderlijken + "- Specifieke afwikkelaar deze instructie: " + dr("PersoneelsId").ToString + Environment.NewLine
            End If
            sTag = "5 - " + dr("IDRubr").ToString
        Next

        If sVerantwoorderlijken <> "" Then
            Dim newTvItem3 As TreeViewItem = New TreeViewItem
            newTvItem3.Header = sVerantwoorderlijken.TrimEnd
            newTvItem3.Tag = sTag
            ' Assign the content, style, and tag.
            Dim tvStyle As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_VerantwoordelijkeStyle"), Style)
            newTvItem3.Style = tvStyle
            pNode.Items.Add(newTvItem3)
            pNode.IsExpanded = True
        End If
    End Sub

    ''' <summary>
    ''' Adds one node per year found for the search code, with Header the year and Tag "2 -
    ''' RelatieID". The "2 - " prefix is the same one used by rubriek nodes. Each year node
    ''' immediately gets its work-programme responsibility summary, so WPID must convert to Long,
    ''' and a value of 0 leaves the year without a child.
    ''' </summary>
    Public Sub PopulateTreeJaren(ByVal tv As TreeView,
                                 ByVal ds As DataSet,
                                 ByVal pNode As TreeViewItem,
                                 ByVal sZoekcode As String)
        Dim dataRows() As DataRow
        Dim expression As String

        'Select rows to add as children.
        expression = ""
        expression = "Zoekcode='" + sZoekcode.Replace("'", "''") + "'"

        dataRows = ds.Tables("Jaren").Select(expression)

        For Each dr In dataRows
            ' Create a new TreeNode.
            Dim newTvItem As TreeViewItem = New TreeViewItem
            newTvItem.Header = dr("Jaar").ToString
            newTvItem.Tag = "2 - " + dr("RelatieID").ToString

            ' Assign the content, style, and tag.
            Dim tvStyle1 As Style = CType(tv.FindResource("PMTreeViewItemRubrieken_JaarStyle"), Style)
            newTvItem.Style = tvStyle1
            pNode.Items.Add(newTvItem)
            pNode.IsExpanded = True

            'Toevoegen verantwoordelijken op werkprogramma-niveau
            Dim iWPID As Long = CLng(dr("WPID"))
            PopulateTreeWPVerantwoordelijken(tv, ds, newTvItem, iWPID)
        Next
    End Sub

    ''' <summary>
    ''' Builds a flat list of all instructions of one work programme, with no rubriek or sub-rubriek
    ''' levels above them, using the same responsible-person filter and completion styles as
    ''' PopulateTreeSubSubRubrieken. The Header shows the sub-sub code with the sub code in
    ''' brackets, e.g. "A1  (10)". The Tag is always "4 - IDRubr". Nothing is added when iWPID is 0.
    ''' </summary>
    Public Sub PopulateTreeSubSubRubriekenAPSelecties(ByVal tv As TreeView,
                                        ByVal ds As DataSet,
                                        ByVal pNode As TreeViewItem,
                                        ByVal iWPID As Long,
                                        ByVal iVerantwoordelijkeID As Long,
                                        ByVal sVerantwoordelijkheid As String)
        Dim dataRows() As DataRow
        Dim expression As String

        If iWPID <> 0 Then
            'Select rows to add as children.
            expression = "WPID=" + CStr(iWPID) + ""

            Dim s As String = ""
            If sVerantwoordelijkheid = "UV" Then
                s = "Uitvoerder"
            ElseIf sVerantwoordelijkheid = "CT" Then
                s = "Controleur"
            ElseIf sVerantwoordelijkheid = "AW" Then
                s = "Afwikkelaar"
            End If

            Dim iRet As Integer = 0
            ' Sorts by sub-sub code first and sub code second, so the same instruction code from
            ' different sub-rubrieken appears side by side.
            dataRows = ds.Tables("SubSubRubrieken").Select(expression, "SubSubRubriekID, SubRubriekID")
            For Each dr In dataRows
                If s <> "" Then
                    Dim dt As DataTable = Nothing
                    Dim sSQL As String = ""

                    sSQL = " SELECT * " +
                            "FROM tblGeleideAccControleVerantwoordelijken " +
                            "WHERE PersoonID=" + CStr(iVerantwoordelijkeID) + " " +
                            "AND WPID=" + CStr(iWPID) + " " +
                            "AND InstructieID=0 " +
                            "AND Type='" + s + "'"
                    dt = New DataTable
                    PMdb.GetData(sSQL, dt)

                    ' The work-programme-level query here uses only the method arguments, so it
                    ' returns the same result for every row. The per-instruction query runs only
                    ' when that result is empty.
                    If dt.Rows.Count = 0 Then
                        sSQL = " SELECT * " +
                                "FROM tblGeleideAccControleVerantwoordelijken " +
                                "WHERE PersoonID=" + CStr(iVerantwoordelijkeID) + "  " +
                                "AND WPID=" + CStr(iWPID) + " " +
                                "AND InstructieID=" + CStr(CLng(dr("IDRubr"))) + " " +
                                "AND Type='" + s + "'"
                        dt = New DataTable
                        PMdb.GetData(sSQL, dt)

                        If dt.Rows.Count = 0 Then
                            Continue For
                        End If
                    End If
                End If

                Dim newTvItem As TreeViewItem = New TreeViewItem
                newTvItem.Header = dr("SubSubRubriekID").ToString & "  " & "(" + dr("SubRubriekID").ToString + ")"

                Dim sRubriekSjabloon As String = dr("RubriekSjabloon").ToString
                Dim sSubSubID As String = dr("SubSubRubriekID").ToString
                If sSubSubID <> "" Then
                    newTvItem.Tag = "4 - " + dr("IDRubr").ToString

                    ' Assign the content, style, and tag.
                    Dim tvStyle1 As Style = Nothing
                    If CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_000"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_010"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_011"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) = 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_001"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_100"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) = 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_110"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) <> 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_111"), Style)
                    ElseIf CInt(dr("UitvoerAfgerond")) <> 0 AndAlso CInt(dr("ControleAfgerond")) = 0 AndAlso CInt(dr("Afgerond")) <> 0 Then
                        tvStyle1 = CType(tv.FindResource("PMTreeViewItemRubrieken_InstructieStyle_101"), Style)
                    End If
                    newTvItem.Style = tvStyle1
                    pNode.Items.Add(newTvItem)
                    iRet = iRet + 1
                    If sSubSubID <> "" Then
                        ' No template is passed into this method, so the row's own RubriekSjabloon
                        ' narrows the description lookup; the responsibility note is always added
                        ' here, whatever the tree's name.
                        PopulateTreeSubSubOmschrijving(tv, ds, dr, newTvItem, sSubSubID, dr("SubRubriekID").ToString, sRubriekSjabloon)
                        PopulateTreeSubSubInstructieVerantwoordelijken(tv, ds, dr, newTvItem, CLng(dr("IDRubr")))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests at point, given relative to source, and walks up the visual parents until a
    ''' TreeViewItem is found. A click on a nested node returns the innermost node containing the
    ''' hit element. Nothing is returned when nothing was hit or when the walk reaches the TreeView
    ''' itself first, e.g. for empty space between items.
    ''' </summary>
    Public Function GetTreeViewItem(ByVal source As TreeView, ByVal point As Point) As TreeViewItem
        Dim element As UIElement = CType(source.InputHitTest(point), UIElement)
        If Not (element Is Nothing) Then
            Do Until TypeOf element Is TreeViewItem
                element = CType(VisualTreeHelper.GetParent(element), UIElement)
                If element Is source Then
                    Return Nothing
                End If
            Loop
            Return CType(element, TreeViewItem)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Looks for a node whose lowercased Tag (bTagJN True) or lowercased Header equals itemToFind,
    ''' so the caller has to pass lowercase text. Top-level items are checked first; after that each
    ''' top-level subtree is searched depth-first through FindNode. A deep match in the first
    ''' subtree therefore wins over a shallower one in a later subtree. With tags, "4 - 123" finds
    ''' the instruction node but not its description, whose Tag is "4 - 123-2".
    ''' </summary>
    Public Function FindTreeViewItem(ByVal searchNode As TreeView, ByVal itemToFind As String, ByVal bTagJN As Boolean) As TreeViewItem
        For Each item As TreeViewItem In searchNode.Items
            Dim s As String = ""
            If bTagJN Then
                s = item.Tag.ToString.ToLower
            Else
                s = item.Header.ToString.ToLower
            End If
            ' A match needs exact equality; the IndexOf test only lets through item text that
            ' itemToFind starts with. The For Each casts every item to TreeViewItem, and every
            ' node built in this class gets a Tag before it is added.
            If (itemToFind.IndexOf(s) = 0) Then
                If itemToFind = s Then
                    Return item
                End If
            End If
        Next
        For Each item As TreeViewItem In searchNode.Items
            Dim formsTreeViewItem As TreeViewItem = FindNode(item, itemToFind, bTagJN)
            If (Not (formsTreeViewItem) Is Nothing) Then
                Return formsTreeViewItem
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Recursive depth-first search below searchNode: direct children are compared first, then each
    ''' child's subtree in order.
    ''' </summary>
    Private Function FindNode(ByVal searchNode As TreeViewItem, ByVal itemToFind As String, ByVal bTagJN As Boolean) As TreeViewItem
        For Each item As TreeViewItem In searchNode.Items
            Dim s As String = ""
            If bTagJN Then
                s = item.Tag.ToString.ToLower
            Else
                ' At this depth the Header is compared as-is, without ToLower, while tags are
                ' still lowercased.
                s = item.Header.ToString
            End If
            If (itemToFind.IndexOf(s) = 0) Then
                If itemToFind = s Then
                    Return item
                End If
            End If
        Next
        For Each item As TreeViewItem In searchNode.Items
            Dim formsTreeViewItem As TreeViewItem = FindNode(item, itemToFind, bTagJN)
            If (Not (formsTreeViewItem) Is Nothing) Then
                Return formsTreeViewItem
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Centres item vertically in tv. For example, with an offset of 200, an item Y of 150 and a
    ''' height of 400, the new offset is 350 − 200 = 150, which puts the item 200 pixels, half the
    ''' height, from the top.
    ''' </summary>
    Public Sub ScrollIntoView(ByVal tv As TreeView, ByVal item As TreeViewItem)
        Dim viewportHeight As Double = tv.ActualHeight
        If Not Me.ScrollViewer(tv) Is Nothing Then
            Dim verticalPosition As Double = ItemPosition(tv, item).Y + Me.ScrollViewer(tv).VerticalOffset
            ' Centres the item vertically. The current offset plus the item's Y relative to the
            ' TreeView, minus half the TreeView height, is the new offset.
            Me.ScrollViewer(tv).ScrollToVerticalOffset(verticalPosition - (viewportHeight / 2))
        End If
    End Sub

    ''' <summary>
    ''' Takes the first visual child of tv, then that child's Border child, then the Border's
    ''' ScrollViewer child. This depends on the TreeView template having that shape and on the
    ''' template already being applied, because GetChild throws when the index is out of range. Once
    ''' found, the ScrollViewer is kept in m_scrollViewer and returned on later calls without
    ''' looking at tv again.
    ''' </summary>
    Private ReadOnly Property ScrollViewer(ByVal tv As TreeView) As ScrollViewer
        Get
            If (m_scrollViewer Is Nothing) Then
                ' First visual child is the Decorator
                Dim decorator As DependencyObject = VisualTreeHelper.GetChild(tv, 0)
                If Not (decorator Is Nothing) Then
                    decorator = TryCast(VisualTreeHelper.GetChild(decorator, 0), Border)
                    m_scrollViewer = TryCast(VisualTreeHelper.GetChild(decorator, 0), ScrollViewer)
                End If
            End If
            Return m_scrollViewer
        End Get
    End Property

    ''' <summary>
    ''' Gives the item's top-left corner in tv coordinates. If TransformToVisual fails, the message
    ''' is written to the console and the function ends without a Return, so it yields the default
    ''' Point (0, 0). ScrollIntoView then scrolls back by half the viewport height.
    ''' </summary>
    Private Function ItemPosition(ByVal tv As TreeView, ByVal item As TreeViewItem) As Point
        Try
            Return item.TransformToVisual(tv).Transform(New Point(0.0, 0.0))
        Catch ex As Exception
            System.Console.WriteLine(ex.Message.ToString)
        End Try
    End Function

End Class
