' Builds a WPF TreeView of up to five folder levels from one database table, and offers helpers to
' find, reveal and scroll to its items. VulTVDossierSjabloon runs one grouped query per level into
' a DataSet and passes each root row to PopulateTreeSubMappen1. That method chains down through
' the level 2, 3 and 4 methods, each handing on the names of all ancestor folders so the next
' level can filter its table. Each node's Tag records its level, and FindTreeViewItem and FindNode
' search that text. ScrollIntoView relies on the ScrollViewer property, which caches the first
' scroll viewer it finds in a shared field.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Public Class clsTreeviewBuilder
    ''' <summary>
    ''' Helper used only to show error message boxes when building the tree fails.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Holds the scroll viewer found on the first successful lookup; it is reused on later calls,
    ''' even when a different TreeView is passed.
    ''' </summary>
    Private m_scrollViewer As ScrollViewer = Nothing

    ''' <summary>
    ''' Clears tv and refills it from sTabel for schema iSchemaID. The first table holds distinct
    ''' main folder names, and each next table holds distinct paths one level deeper, so one row of
    ''' SubMappen2 is one unique HoofdMap/SubMap1/SubMap2 combination.
    ''' </summary>
    Public Sub VulTVDossierSjabloon(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sTabel As String, tv As TreeView, iSchemaID As Integer)

        tv.Items.Clear()

        'De tabel dirDossiers selecteren op HoofdMap, zodat de hoofdmappen verkregen worden

        Dim Query As String = " SELECT Dossier_id AS HoofdMap FROM " & sTabel & " WHERE DossierSchemaID=" & iSchemaID & " GROUP BY Dossier_id ORDER BY Dossier_id"
        Dim dtHoofdmappen As New DataTable("Hoofdmappen")
        Dim Succes As Boolean = PMdbConnClone1.GetData(Query, dtHoofdmappen)

        Query = " SELECT Dossier_id AS HoofdMap, SubMap1 FROM " & sTabel & " WHERE DossierSchemaID=" & iSchemaID & " GROUP BY Dossier_id, SubMap1 ORDER BY SubMap1"
        Dim dtSubMappen1 As New DataTable("SubMappen1")
        Succes = PMdbConnClone1.GetData(Query, dtSubMappen1)

        Query = " SELECT Dossier_id  AS HoofdMap, SubMap1, SubMap2 FROM " & sTabel & " WHERE DossierSchemaID=" & iSchemaID &
            " GROUP BY Dossier_id, SubMap1, SubMap2 ORDER BY SubMap2"
        Dim dtSubMappen2 As New DataTable("SubMappen2")
        Succes = PMdbConnClone1.GetData(Query, dtSubMappen2)

        Query = " SELECT Dossier_id  AS HoofdMap, SubMap1, SubMap2, SubMap3 FROM " & sTabel & " WHERE DossierSchemaID=" & iSchemaID &
            " GROUP BY Dossier_id, SubMap1, SubMap2, SubMap3 ORDER BY SubMap3"
        Dim dtSubMappen3 As New DataTable("SubMappen3")
        Succes = PMdbConnClone1.GetData(Query, dtSubMappen3)

        Query = " SELECT Dossier_id  AS HoofdMap, SubMap1, SubMap2, SubMap3, SubMap4 FROM " & sTabel & " WHERE DossierSchemaID=" & iSchemaID &
            " GROUP BY Dossier_id, SubMap1, SubMap2, SubMap3, SubMap4 ORDER BY SubMap4"
        Dim dtSubMappen4 As New DataTable("SubMappen4")
        Succes = PMdbConnClone1.GetData(Query, dtSubMappen4)

        Dim dsSchema As New DataSet
        dsSchema.Tables.Add(dtHoofdmappen)
        dsSchema.Tables.Add(dtSubMappen1)
        dsSchema.Tables.Add(dtSubMappen2)
        dsSchema.Tables.Add(dtSubMappen3)
        dsSchema.Tables.Add(dtSubMappen4)


        ' Create the data relatie; pass it All the info ...
        Try
            ' Only the first two levels are linked by a relation; deeper levels are found with
            ' Select filters. Adding the relation also puts a unique constraint on
            ' Hoofdmappen.HoofdMap and a foreign key on the child column. A SubMappen1 row whose
            ' HoofdMap has no parent row therefore makes this throw, and the tree stays empty.
            dsSchema.Relations.Add("rsHoofdMapChild", dsSchema.Tables("Hoofdmappen").Columns("HoofdMap"), dsSchema.Tables("SubMappen1").Columns("HoofdMap"))
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van dossier-gegevens uit de database." & Environment.NewLine & Environment.NewLine &
                               "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Exit Sub
        End Try

        Try

            For Each drParentArea As DataRow In dsSchema.Tables("Hoofdmappen").Rows

                ' Rows with a null main folder get no node; every other row becomes an expanded
                ' root tagged "1".
                If Not (drParentArea("HoofdMap") Is System.DBNull.Value) Then

                    Dim rootNode As New TreeViewItem()
                    rootNode.Header = drParentArea("HoofdMap").ToString()
                    rootNode.Tag = "1"
                    rootNode.IsExpanded = True
                    rootNode.ItemStringFormat = "Folder"
                    tv.Items.Add(rootNode)

                    ' Call population:
                    PopulateTreeSubMappen1(tv, dsSchema, drParentArea, rootNode)

                End If

            Next

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het construeren van schema-gegevens uit de database." & Environment.NewLine & Environment.NewLine &
                               "Mogelijk staan er ongeldige gegevens in de betreffende tabellen. Neem contact op met de PM-Helpdesk." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Exit Sub

        End Try

    End Sub

    ' Creatie van de strucuur van treeview:
    Public Sub PopulateTreeSubMappen1(tv As TreeView, ds As DataSet, dr As DataRow, pNode As TreeViewItem)
        ' Adds one level-2 node per child row of dr found through the relation, skipping empty
        ' names; a DBNull SubMap1 becomes an empty string through ToString and is skipped too.
        Dim drChildArea As DataRow
        Dim sSubMap1, sHoofdMap As String
        For Each drChildArea In dr.GetChildRows("rsHoofdMapChild")

            sSubMap1 = drChildArea("SubMap1").ToString
            sHoofdMap = drChildArea("HoofdMap").ToString

            If sSubMap1 <> "" Then

                Dim tvSubMap1 As New TreeViewItem()

                tvSubMap1.Header = drChildArea("SubMap1").ToString()
                ' Tags carry the level number followed by the folder name, for example "2 - Post"
                ' for a level-2 folder named Post; FindTreeViewItem matches against this text.
                tvSubMap1.Tag = "2 - " & drChildArea("SubMap1").ToString
                tvSubMap1.ItemStringFormat = "Folder"
                pNode.Items.Add(tvSubMap1)
                ' The names of this node and its root are passed down so the next level can filter
                ' on the full path.
                PopulateTreeSubMappen2(tv, ds, drChildArea, tvSubMap1, sSubMap1, sHoofdMap)

            End If

        Next
    End Sub

    Public Sub PopulateTreeSubMappen2(tv As TreeView, ds As DataSet, dr As DataRow, pNode As TreeViewItem, sSubMap1 As String, sHoofdMap As String)

        ' Single quotes are doubled so a name such as Klant's stays a valid string literal in the
        ' DataTable filter expression. Filtering on both SubMap1 and HoofdMap stops a folder name
        ' that occurs under two roots from picking up the other root's children.
        Dim sSelect As String = "SubMap1='" & Replace(sSubMap1, "'", "''") & "' AND HoofdMap='" & Replace(sHoofdMap, "'", "''") & "'"
        Dim drasChildren2() As DataRow = ds.Tables("SubMappen2").Select(sSelect)

        Dim drChildArea As DataRow

        Dim sSubMap2 As String

        For Each drChildArea In drasChildren2
            sSubMap2 = drChildArea("SubMap2").ToString

            If sSubMap2 <> "" Then

                Dim tvSubMap2 As New TreeViewItem()

                tvSubMap2.Header = drChildArea("SubMap2").ToString()
                tvSubMap2.Tag = "3 - " & drChildArea("SubMap2").ToString
                tvSubMap2.ItemStringFormat = "Folder"
                pNode.Items.Add(tvSubMap2)
                PopulateTreeSubMappen3(tv, ds, drChildArea, tvSubMap2, sSubMap2, sSubMap1, sHoofdMap)


            End If
        Next

    End Sub
    ''' <summary>
    ''' Same pattern one level deeper: the filter adds SubMap2, so only rows with the full path
    ''' HoofdMap/SubMap1/SubMap2 match.
    ''' </summary>
    Private Sub PopulateTreeSubMappen3(tv As TreeView, ds As DataSet, dr As DataRow, pNode As TreeViewItem, sSubMap2 As String, sSubMap1 As String, sHoofdMap As String)

        Dim sSelect As String = "SubMap2='" & Replace(sSubMap2, "'", "''") & "' AND SubMap1='" & Replace(sSubMap1, "'", "''") & "' AND HoofdMap='" & Replace(sHoofdMap, "'", "''") & "'"
        Dim drasChildren3() As DataRow = ds.Tables("SubMappen3").Select(sSelect)

        Dim drChildArea As DataRow

        Dim sSubMap3 As String

        For Each drChildArea In drasChildren3
            sSubMap3 = drChildArea("SubMap3").ToString

            If sSubMap3 <> "" Then

                Dim tvSubMap3 As New TreeViewItem()

                tvSubMap3.Header = drChildArea("SubMap3").ToString()
                tvSubMap3.Tag = "4 - " & drChildArea("SubMap3").ToString
                tvSubMap3.ItemStringFormat = "Folder"
                pNode.Items.Add(tvSubMap3)
                PopulateTreeSubMappen4(tv, ds, drChildArea, tvSubMap3, sSubMap3, sSubMap2, sSubMap1, sHoofdMap)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Deepest level: adds leaf nodes tagged with 5 and makes no further call, so the tree never
    ''' goes past five levels.
    ''' </summary>
    Private Sub PopulateTreeSubMappen4(tv As TreeView, ds As DataSet, dr As DataRow, pNode As TreeViewItem, sSubMap3 As String, sSubMap2 As String, sSubMap1 As String, sHoofdMap As String)

        Dim sSelect As String = "SubMap3='" & Replace(sSubMap3, "'", "''") & "' AND SubMap2='" & Replace(sSubMap2, "'", "''") & "' AND SubMap1='" & Replace(sSubMap1, "'", "''") & "' AND HoofdMap='" & Replace(sHoofdMap, "'", "''") & "'"
        Dim drasChildren4() As DataRow = ds.Tables("SubMappen4").Select(sSelect)

        Dim drChildArea As DataRow

        Dim sSubMap4 As String

        For Each drChildArea In drasChildren4
            sSubMap4 = drChildArea("SubMap4").ToString

            If sSubMap4 <> "" Then

                Dim tvSubMap4 As New TreeViewItem()
                tvSubMap4.Header = drChildArea("SubMap4").ToString()
                tvSubMap4.Tag = "5 - " & drChildArea("SubMap4").ToString
                tvSubMap4.ItemStringFormat = "Folder"
                pNode.Items.Add(tvSubMap4)

            End If

        Next


    End Sub



    ' Doorzoeken Treeview

    Public Function GetTreeViewItem(ByVal source As TreeView, ByVal point As Point) As TreeViewItem
        ' Hit-tests at point, given in TreeView coordinates, and climbs the visual parents until
        ' it meets a TreeViewItem, so a click on a header's text or border maps to its item.
        ' Reaching the TreeView itself means the point was on empty space, so Nothing is returned.
        Dim element As UIElement = CType(source.InputHitTest(point), UIElement)

        If element IsNot Nothing Then
            While Not (TypeOf element Is TreeViewItem)
                element = CType(VisualTreeHelper.GetParent(element), UIElement)
                If element Is source Then
                    Return Nothing
                End If
            End While

            Return CType(element, TreeViewItem)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Searches by text: an item's value is its lowercased Tag when that is a string, otherwise its
    ''' lowercased Header. itemToFind is compared as given, so callers pass it in lower case; to
    ''' find a level-3 folder named Post, pass "3 - post". All top-level items are checked before
    ''' any subtree is entered, then each subtree is searched through FindNode, and the first hit is
    ''' returned.
    ''' </summary>
    Public Function FindTreeViewItem(ByVal searchNode As TreeView, ByVal itemToFind As String) As TreeViewItem
        Dim foundNode As TreeViewItem

        For Each item As TreeViewItem In searchNode.Items

            ' Boxing the key if it's a string type - good practice to do it that way - user may change the data type key to string
            Dim itemValue As String = ""
            ' Roots built here carry the tag "1", so searching for "1" returns the first root.
            If (TypeOf item.Tag Is String) Then
                itemValue = item.Tag.ToString().ToLower()
            Else
                itemValue = item.Header.ToString().ToLower()
            End If

            ' Is matching?
            If itemToFind.IndexOf(itemValue) = 0 AndAlso itemToFind = itemValue Then
                foundNode = item
                Return foundNode
            End If

        Next

        For Each item As TreeViewItem In searchNode.Items
            foundNode = FindNode(item, itemToFind)
            If foundNode IsNot Nothing Then
                Return foundNode
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Applies the same check as FindTreeViewItem to the children of searchNode, then recurses into
    ''' each child, so a match nearer the top of a subtree wins over a deeper one.
    ''' </summary>
    Private Function FindNode(ByVal searchNode As TreeViewItem, ByVal itemToFind As String) As TreeViewItem

        Dim foundNode As TreeViewItem
        For Each item As TreeViewItem In searchNode.Items

            ' Boxing the key if it's a string type - good practice to do it that way - user may change the data type key to string
            Dim itemValue As String = ""
            If (TypeOf item.Tag Is String) Then
                itemValue = item.Tag.ToString().ToLower()
            Else
                itemValue = item.Header.ToString().ToLower()
            End If

            ' Is matching?
            If itemToFind.IndexOf(itemValue) = 0 AndAlso itemToFind = itemValue Then
                foundNode = item
                Return foundNode
            End If

        Next

        For Each item As TreeViewItem In searchNode.Items
            foundNode = FindNode(item, itemToFind)
            If foundNode IsNot Nothing Then
                Return foundNode
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Centres item vertically in tv when a scroll viewer is found; otherwise nothing happens.
    ''' </summary>
    Public Sub ScrollIntoView(tv As TreeView, item As TreeViewItem)
        Dim halfTreeviewHeight As Double = tv.ActualHeight
        If ScrollViewer(tv) IsNot Nothing Then

            Dim position As Double = ItemPosition(tv, item).Y + ScrollViewer(tv).VerticalOffset
            ' The item's Y is relative to the TreeView, so the current offset is added and the item is
            ' placed at mid-height. For example, with a height of 400, an offset of 100 and Y of 650,
            ' the offset becomes 550.
            ScrollViewer(tv).ScrollToVerticalOffset(position - (halfTreeviewHeight / 2))
        End If
    End Sub

    ''' <summary>
    ''' Assumes the TreeView's visual tree has a Border as its first child, with the ScrollViewer as
    ''' that Border's first child. When that child is some other type, TryCast gives Nothing and the
    ''' lookup is repeated on the next call. Once found, the value is reused for every TreeView
    ''' passed.
    ''' </summary>
    Private ReadOnly Property ScrollViewer(tv As TreeView) As ScrollViewer
        Get
            If m_scrollViewer Is Nothing Then
                Dim border As DependencyObject = VisualTreeHelper.GetChild(tv, 0)
                If border IsNot Nothing Then
                    m_scrollViewer = TryCast(VisualTreeHelper.GetChild(border, 0), ScrollViewer)
                End If
            End If
            Return m_scrollViewer
        End Get
    End Property

    Private Function ItemPosition(tv As TreeView, item As TreeViewItem) As Point
        Dim position As New Point(0, 0)
        Try

            ' TransformToVisual throws when item and tv share no visual ancestor, for example when
            ' the item is not shown; the catch then leaves (0, 0) as the result.
            position = item.TransformToVisual(tv).Transform(New Point(0, 0))

        Catch ex As Exception
            Console.WriteLine(ex.Message.ToString)
        End Try
        Return position
    End Function

    ''' <summary>
    ''' Collapses the item and each ancestor item; TryCast yields Nothing once Parent is the
    ''' TreeView, which ends the loop.
    ''' </summary>
    Public Sub CloseToTop(treeViewItem As TreeViewItem)

        While treeViewItem IsNot Nothing

            treeViewItem.IsExpanded = False
            treeViewItem = TryCast(treeViewItem.Parent, TreeViewItem)

        End While

    End Sub

    ''' <summary>
    ''' Collects the item and its ancestors from the leaf upwards, then expands them in reverse
    ''' order, from the root down to the item itself.
    ''' </summary>
    Public Sub ExpandToTop(tvi As TreeViewItem)

        If tvi IsNot Nothing Then

            Dim alTreeviewItems As New ArrayList

            alTreeviewItems.Add(tvi)

            Try

                While tvi IsNot Nothing AndAlso tvi.Parent IsNot Nothing

                    ' CType throws when Parent is the TreeView rather than an item; the catch ends
                    ' the climb and leaves the root as the last entry in the list.
                    tvi = CType(tvi.Parent, TreeViewItem)
                    alTreeviewItems.Add(tvi)

                End While

            Catch ex As Exception

                'Not relevant for our purpose.

            End Try

            'Expand nodes to top

            For i As Integer = alTreeviewItems.Count - 1 To 0 Step -1

                Dim tviExpandThis As TreeViewItem

                tviExpandThis = CType(alTreeviewItems(i), TreeViewItem)

                If tviExpandThis IsNot Nothing Then

                    tviExpandThis.IsExpanded = True

                End If

            Next

        End If
    End Sub

End Class
