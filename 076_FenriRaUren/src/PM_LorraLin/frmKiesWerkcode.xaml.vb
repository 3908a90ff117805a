' Lets the user pick a work code from a list loaded from the database, filtering it as they type
' and colouring the matched text in each row. The caller sets the public options and date after
' construction but before the window renders, because the list is loaded once in the
' ContentRendered handler. Each text change builds a row filter over a copy of the loaded table,
' binds the list to it, then walks the list's visual tree to colour matches. After the window
' closes, the caller reads the chosen code from pub_sWerkcode, which stays empty unless a row was
' double-clicked and read.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports BRANODEX
Imports PM_LorraLin
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace PM_LorraLin
Partial Public Class WerkcodeSelectionWindow
    Inherits Window

    Dim PMdb As DataBase = Nothing
    Dim PMmisc As New Miscelaneous
    Dim PMDTfiller As New ClsDatatables
    Dim PMdtWerkcodes As DataTable = Nothing
    Public pub_sWerkcode As String = ""
    Public pub_bDirect As Boolean = True
    Public pub_bDirectWerkcodeGeldigheid As Boolean = False
    Public pub_sGeselecteerdeDatum As String = ""
    Public parentFormKiesWerkcodes As TimeRegistrationWindow = Nothing
    Public parentFormKiesWerkcodesVoorPlanning As PlanHoursEditWindow = Nothing

    Sub New()
        InitializeComponent()
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
    End Sub

    Private Sub frmKiesWerkcode_ContentRendered(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmKiesWerkcode.ContentRendered
        Me.lvwMatches.ToolTip = "Dubbelklik op een regel om de werkcode te selecteren." & Environment.NewLine & Environment.NewLine & "Gebruik het kruisje rechtsboven om te annuleren." & Environment.NewLine & Environment.NewLine & "Tip: sleep met de onderrand om het venstertje te vergroten."
        ' Loading here rather than in the constructor means the caller's settings of pub_bDirect,
        ' pub_bDirectWerkcodeGeldigheid and pub_sGeselecteerdeDatum are already in place.
        VulDataTableWerkcodes()
        PMdtWerkcodes.DefaultView.Sort = "Werkcode ASC"
        lvwMatches.DataContext = PMdtWerkcodes.DefaultView
        txtZoekTekst.Focus()
        Me.Cursor = Cursors.Arrow
        Input.Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub optLiRe_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles optOveral.Click, optLiRe.Click
        ' Clearing the binding and then replaying the text-change handler rebuilds the list under
        ' the newly checked match mode; for example, switching to optOveral turns "ta" from a
        ' starts-with match into a contains match.
        lvwMatches.DataContext = Nothing
        txtZoekTekst.Focus()
        txtZoekTekst.SelectAll()
        txtZoekTekst_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub VulDataTableWerkcodes()
        PMdtWerkcodes = New DataTable
        ' Only three argument sets reach the loader: (1, True) when both flags are set, (1, False)
        ' when only pub_bDirect is set, and (0, False) otherwise.
        If pub_bDirect = True Then
            If pub_bDirectWerkcodeGeldigheid = True Then
                PMdtWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(PMdb, pub_sGeselecteerdeDatum, 1, True)
            Else
                PMdtWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(PMdb, pub_sGeselecteerdeDatum, 1, False)
            End If
        Else
            PMdtWerkcodes = PMDTfiller.dtGetWerkcodesOfArtikelen(PMdb, pub_sGeselecteerdeDatum, 0, False)
        End If
    End Sub

    Private Sub txtZoekTekst_TextChanged(ByVal sender As Object, ByVal e As TextChangedEventArgs) Handles txtZoekTekst.TextChanged
        ' A blank or whitespace-only search rebinds the loaded table's own view, which is never
        ' filtered.
        If txtZoekTekst.Text.Trim = "" Then
            PMdtWerkcodes.DefaultView.Sort = "Werkcode ASC"
            lvwMatches.DataContext = PMdtWerkcodes.DefaultView
        Else
            Dim strFilter As String = ""

            If optLiRe.IsChecked Then
                ' This is a starts-with match on any of the three columns. If neither option is
                ' checked, the filter stays empty and the copy shows every row.
                strFilter = "(Werkcode LIKE '" & EscapeLikeValue(txtZoekTekst.Text.Trim) & "%') OR (Categorie LIKE '" & EscapeLikeValue(txtZoekTekst.Text.Trim) & "%') OR (Omschrijving LIKE '" & EscapeLikeValue(txtZoekTekst.Text.Trim) & "%')"
            ElseIf optOveral.IsChecked Then
                strFilter = "(Werkcode LIKE '%" & EscapeLikeValue(txtZoekTekst.Text.Trim) & "%') OR (Categorie LIKE '%" & EscapeLikeValue(txtZoekTekst.Text.Trim) & "%') OR (Omschrijving LIKE '%" & EscapeLikeValue(txtZoekTekst.Text.Trim) & "%')"
            End If
            Dim pmfilterdt As New DataTable
            ' Filtering a copy leaves the loaded table's default view unfiltered, so the
            ' blank-search branch can return to it directly.
            pmfilterdt = PMdtWerkcodes.Copy

            pmfilterdt.DefaultView.RowFilter = strFilter
            pmfilterdt.DefaultView.Sort = "Werkcode ASC"
            lvwMatches.DataContext = pmfilterdt.DefaultView

            ' This runs before the tree walk, which reads whatever row visuals the ListView holds
            ' for the new view.
            PMmisc.DoEvents()
            FindListViewItem(lvwMatches)

        End If
    End Sub

    ''' <summary>
    ''' Wraps the DataView LIKE wildcards and brackets in brackets so they match literally, and
    ''' doubles quotes so the filter string stays closed. For example, 50% becomes 50[%] and O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function EscapeLikeValue(ByVal sWaarde As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In sWaarde
            Select Case c
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Walks the visual tree recursively and passes each ListViewItem it meets to HighlightText.
    ''' </summary>
    Public Sub FindListViewItem(ByVal obj As DependencyObject)
        Dim count As Integer = VisualTreeHelper.GetChildrenCount(obj) - 1
        For i = 0 To count
            Dim lvItem As ListViewItem = TryCast(obj, ListViewItem)
            If lvItem IsNot Nothing Then
                HighlightText(lvItem)
            End If
            FindListViewItem(VisualTreeHelper.GetChild(obj, i))
        Next
    End Sub

    Dim zoekRegex As Regex
    Private Sub HighlightText(ByVal itx As Object)

        If itx IsNot Nothing Then
            If TypeOf itx Is TextBlock Then
                ' The capturing group makes Split keep the matches. For example, "Montage"
                ' searched with "ta" splits into "Mon", "ta" and "ge", and only "ta" is coloured
                ' dark red.
                zoekRegex = New Regex("(" + Regex.Escape(txtZoekTekst.Text.Trim) + ")", RegexOptions.IgnoreCase)

                Dim txtBlock As TextBlock = TryCast(itx, TextBlock)

                ' An empty search box puts the block's text back as one uncoloured piece.
                If txtZoekTekst.Text.Length = 0 Then
                    Dim originalText As String = txtBlock.Text
                    txtBlock.Inlines.Clear()
                    txtBlock.Inlines.Add(originalText)
                    Return
                End If
                Dim substrings() As String = zoekRegex.Split(txtBlock.Text)
                txtBlock.Inlines.Clear()
                For Each item As String In substrings
                    If zoekRegex.Match(item).Success Then
                        Dim runx As New Run(item)
                        runx.Foreground = Brushes.DarkRed
                        txtBlock.Inlines.Add(runx)
                    Else
                        txtBlock.Inlines.Add(item)
                    End If
                Next
            Else
                ' Any element that is not a TextBlock is searched through its children, so
                ' TextBlocks nested inside cell templates are reached.
                Dim count As Integer = VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                For i As Integer = 0 To count
                    HighlightText(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i))
                Next
            End If
        End If
    End Sub

    Private Sub lvwMatches_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles lvwMatches.MouseDoubleClick
        ' A double-click on an empty list does nothing and the window stays open.
        If lvwMatches.Items.Count = 0 Then
        Else
            Try
                pub_sWerkcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwMatches), "Werkcode").ToString
            Catch ex As Exception
                pub_sWerkcode = ""
            End Try
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Climbs from the focused element to its enclosing ListViewItem and then to its ListView, and
    ''' selects that row's content. Focusing a control inside a row therefore selects the row.
    ''' </summary>
    Private Sub txtColAchternaamCP_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim parent As DependencyObject = DirectCast(sender, DependencyObject)
            While parent IsNot Nothing AndAlso (Not TypeOf parent Is ListViewItem)
                parent = VisualTreeHelper.GetParent(parent)
            End While
            Dim lvItem As ListViewItem = DirectCast(parent, ListViewItem)
            While parent IsNot Nothing AndAlso (Not TypeOf parent Is ListView)
                parent = VisualTreeHelper.GetParent(parent)
            End While
            ' If either ancestor is missing, the resulting exception is caught and the selection
            ' is left unchanged.
            DirectCast(parent, ListView).SelectedItem = lvItem.Content
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmKiesWerkcode_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles frmKiesWerkcode.Closing

    End Sub
End Class
End Namespace
