' Lists every file found at any depth under a root folder in an in-memory table bound to a
' ListView, and adds each file's import date from the document register when one is found. The
' opener sets the public fields; once content has rendered, the constructor's table and database
' connection are filled by a recursive scan, sorted by name and bound. If nothing is found, the
' window closes itself. Selecting a row hands its folder and name to the parent dossier form. The
' type combo filters the view by extension, and a double-click opens the file from disk.
Imports BRANODEX
Imports BRANODEX.Configuration
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class FolderFilesWindow
    Inherits Window

    ''' <summary>
    ''' Opened once in the constructor and queried once per scanned file during the recursive walk.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    ''' <summary>
    ''' One row per file; DocumentPad gets only the folder part, because the file name goes to
    ''' DocumentNaam separately.
    ''' </summary>
    Private virtualPMdtBestandenInMap As New DataTable
    ''' <summary>
    ''' Compared with the parent form's current relation on every selection, to stop navigation into
    ''' another relation's dossier.
    ''' </summary>
    Public pub_MB_iRelatieID As Integer = 0
    ''' <summary>
    ''' Used only in the info text shown above the list.
    ''' </summary>
    Public pub_MB_sZoekCode As String = ""

    ''' <summary>
    ''' Starting point of the scan; must be set before the window renders, because the scan reads it
    ''' then.
    ''' </summary>
    Public pub_MB_sRootfolder As String = ""

    ''' <summary>
    ''' Wait form shown during the scan; its message text is updated per file and it is closed when
    ''' the scan ends.
    ''' </summary>
    Private frm As New frmMsgBox
    ''' <summary>
    ''' Must be set by the opener before any row can be selected, since the selection handler
    ''' dereferences it without a check.
    ''' </summary>
    Public parentFormMB As frmRelatieDossier = Nothing

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The wait cursor set here stays on until the scan in ZoekbestandenOnderSpecifiekeMap
        ' resets it.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)

        'Initialiseer in-memory DataTable:
        '**********************************
        virtualPMdtBestandenInMap.Columns.Add("DocumentPad") 'Relatie volledig bestandspad
        ' Columns added by name only are String columns.
        virtualPMdtBestandenInMap.Columns.Add("DocumentNaam")
        virtualPMdtBestandenInMap.Columns.Add("BestandsType")

        Dim objDataColumn As New DataColumn("AanmaakDatum")

        objDataColumn = New DataColumn("AanmaakDatum")
        ' Typed as DateTime so the cells hold real dates; a file without a register entry leaves
        ' RegistratieDatum as DBNull.
        objDataColumn.DataType = System.Type.GetType("System.DateTime")
        virtualPMdtBestandenInMap.Columns.Add(objDataColumn) 'Bestandsdatum

        objDataColumn = New DataColumn("WijzigingsDatum")
        objDataColumn.DataType = System.Type.GetType("System.DateTime")
        virtualPMdtBestandenInMap.Columns.Add(objDataColumn) 'Bestandsdatum

        objDataColumn = New DataColumn("RegistratieDatum")
        objDataColumn.DataType = System.Type.GetType("System.DateTime")
        virtualPMdtBestandenInMap.Columns.Add(objDataColumn) 'Bestandsdatum

    End Sub

    ''' <summary>
    ''' Starting the scan after rendering lets the window appear before the blocking scan begins.
    ''' </summary>
    Private Sub frmBestandenOnderMap_ContentRendered(ByVal sender As Object, ByVal e As EventArgs)
        ZoekbestandenOnderSpecifiekeMap()

    End Sub

    Private Sub ZoekbestandenOnderSpecifiekeMap()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        'Toon het Wait-form:
        '**********************
        Dim mousepos As System.Windows.Point = Me.PointToScreen(Mouse.GetPosition(Me))
        ' Places the wait form at the mouse position, converted to screen coordinates.
        frm.Left = mousepos.X
        frm.Top = mousepos.Y
        frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden"
        frm.txtMsg.Text = "Bezig met ophalen van bestanden onder de geselecteerde map..."
        frm.Show()
        ' Pumps pending UI work so the wait form is painted before the scan blocks the thread.
        PMmisc.DoEvents()

        ' Detached so clearing and rebinding the list cannot fire a selection that makes the
        ' parent form navigate; reattached once the binding is done.
        RemoveHandler lvwBestandenInMap.SelectionChanged, AddressOf lvwBestandenInMap_SelectionChanged

        ' Clearing first keeps a repeated scan from adding duplicate rows.
        virtualPMdtBestandenInMap.Clear()
        VulListViewBestandenInMap(pub_MB_sRootfolder)

        virtualPMdtBestandenInMap.DefaultView.Sort = "DocumentNaam"
        lvwBestandenInMap.DataContext = virtualPMdtBestandenInMap.DefaultView

        AddHandler lvwBestandenInMap.SelectionChanged, AddressOf lvwBestandenInMap_SelectionChanged

        'Standaard pointer:
        '**********************
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        'Verberg het Wait-form:
        '**********************
        frm.Close()

        ' A count of 1 gives the singular text and 2 or more the plural text; 0 closes the window
        ' and shows a notice instead.
        If virtualPMdtBestandenInMap.Rows.Count > 0 Then

            Dim DossieritemCount As String = virtualPMdtBestandenInMap.Rows.Count.ToString
            Select Case DossieritemCount

                Case "1"
                    txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & "1 bestand gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"
                Case Else
                    txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & DossieritemCount & " bestanden gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"
            End Select

            txtInfo.ToolTip = PMfuncties.SplitToolTip(pub_MB_sRootfolder)

        Else
            ' The window is closed before the notice, so the notice is shown with no owner.
            Me.Close()
            PMmisc.msgBoxInfo("Er zijn geen bestanden onder deze map opgeslagen.", MessageBoxButton.OK, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Walks the tree depth-first: each subfolder is scanned completely before the next entry of
    ''' the current folder is handled.
    ''' </summary>
    Private Sub VulListViewBestandenInMap(ByVal Src As String)

        Dim A As String
        ' The method recurses into every subfolder. A folder that cannot be listed is skipped
        ' and the scan goes on.
        Dim entries As String()
        Try
            ' Returns files and subfolders together, so each entry is classified below.
            entries = Directory.GetFileSystemEntries(Src)
        Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is IOException
            Exit Sub
        End Try
        ' Exceptions other than the two filtered types are not caught here and propagate to the
        ' caller.
        For Each A In entries

            ' Any entry that is not an existing directory is treated as a file.
            If Directory.Exists(A) Then
                VulListViewBestandenInMap(A)
            Else
                PMmisc.DoEvents() 'Replacement for Application.DoEvents()

                Dim BestandsmapLokaal As String = Path.GetDirectoryName(A)
                Dim BestandsnaamLokaal As String = System.IO.Path.GetFileName(A)

                Dim PMfield As String = ""
                Dim RegistratieDatum As Date = Nothing
                Try
                    ' Looks up the register row by exact file name and folder, doubling single
                    ' quotes so names such as O'Brien.doc stay inside the SQL literal. If this
                    ' lookup throws, PMfield stays empty and the date column is left DBNull.
                    PMfield = PMdb.GetValue("DatumImport", "tblDocs", "Naam='" & BestandsnaamLokaal.Replace("'", "''") & "' AND Pad='" & BestandsmapLokaal.Replace("'", "''") & "'").ToString
                    RegistratieDatum = CDate(PMdb.GetValue("DatumImport", "tblDocs", "Naam='" & BestandsnaamLokaal.Replace("'", "''") & "' AND Pad='" & BestandsmapLokaal.Replace("'", "''") & "'"))
                Catch ex As Exception

                End Try

                ' Shows the file being checked and pumps the UI so the wait form keeps repainting
                ' during long scans.
                frm.txtMsg.Text = "Bezig met controleren van bestand " & BestandsnaamLokaal & "..."
                PMmisc.DoEvents() 'Replacement for Application.DoEvents()

                Dim newRowrow As DataRow = virtualPMdtBestandenInMap.NewRow
                newRowrow("DocumentPad") = BestandsmapLokaal
                newRowrow("DocumentNaam") = BestandsnaamLokaal

                ' The extension includes the leading dot, for example "rapport.pdf" gives ".pdf",
                ' and a name without one gives an empty string; the type filter compares against
                ' this exact value.
                newRowrow("BestandsType") = System.IO.Path.GetExtension(BestandsnaamLokaal)

                If PMfield <> "" Then
                    newRowrow("RegistratieDatum") = RegistratieDatum
                End If

                ' Creation and last-write times come straight from the file system, in local time.
                Dim bestandsdatum As Date = System.IO.File.GetCreationTime(A)
                newRowrow("AanmaakDatum") = bestandsdatum
                bestandsdatum = System.IO.File.GetLastWriteTime(A)
                newRowrow("WijzigingsDatum") = bestandsdatum

                virtualPMdtBestandenInMap.Rows.Add(newRowrow)

            End If
        Next

    End Sub

    Private Sub lvwBestandenInMap_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' The parent may have switched to another relation since this list was built, so a path
        ' from this list would not exist in its tree.
        If pub_MB_iRelatieID <> parentFormMB.pub_iRelatieID Then
            PMmisc.msgBoxInfo("Deze lijst is samengesteld op basis van het digitaal dossier van een andere relatie! " & "Het geselecteerde bestand kan dus nooit worden gevonden in het huidige, door u geopende dossier. " & "Ga eventueel terug of sluit deze lijst.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        ' Both values are read from the same selected row and together identify the file in the
        ' parent's tree.
        Dim selBestand As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBestandenInMap), "DocumentPad").ToString
        Dim selDocumentNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBestandenInMap), "DocumentNaam").ToString

        'Wacht-pointer:
        '**********************
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        parentFormMB.SelecteerBestandInTV(selBestand, selDocumentNaam, True)

        'Standaard pointer:
        '**********************
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        'FLAGGEN: zet focus op listview, anders is de selectie niet meer zichtbaar
        '**************************************************************************
        lvwBestandenInMap.Focus()

    End Sub

    ''' <summary>
    ''' Lets a click into a cell's text box select its row: it walks up the visual tree to the
    ''' enclosing ListViewItem, then on to the ListView, and selects the item's data. If either
    ''' ancestor is not found, the resulting exception is swallowed and the selection is left as it
    ''' was.
    ''' </summary>
    Private Sub txtColBestandsNaamOverzichten_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim tempParent As DependencyObject = CType(sender, DependencyObject)
            While tempParent IsNot Nothing AndAlso Not TypeOf tempParent Is ListViewItem
                tempParent = VisualTreeHelper.GetParent(tempParent)
            End While
            Dim myItem As ListViewItem = CType(tempParent, ListViewItem)

            Dim tempParent2 As DependencyObject = tempParent
            While tempParent2 IsNot Nothing AndAlso Not TypeOf tempParent2 Is ListView
                tempParent2 = VisualTreeHelper.GetParent(tempParent2)
            End While
            Dim MyView As ListView = CType(tempParent2, ListView)
            MyView.SelectedItem = myItem.Content

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbBestandsType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim geselecteerdBestandstype As String
        Dim DossieritemCount As String
        Try

            ' Items other than "Alle" are expected to read like ".pdf (12)": IndexOf("(") gives 5
            ' and Substring(0, 4) gives ".pdf", dropping the space and the count. Without a "("
            ' the Substring call throws and the catch leaves the current filter in place.
            geselecteerdBestandstype = DirectCast(cmbBestandsType.SelectedItem, ComboBoxItem).Content.ToString
            RemoveHandler lvwBestandenInMap.SelectionChanged, AddressOf lvwBestandenInMap_SelectionChanged

            If geselecteerdBestandstype = "Alle" Then
                virtualPMdtBestandenInMap.DefaultView.RowFilter = Nothing
            Else
                Dim pos As Integer
                pos = geselecteerdBestandstype.IndexOf("(")
                geselecteerdBestandstype = geselecteerdBestandstype.Substring(0, pos - 1)
                ' Keeps only rows whose stored extension equals the chosen one exactly, leading
                ' dot included.
                virtualPMdtBestandenInMap.DefaultView.RowFilter = "BestandsType='" & geselecteerdBestandstype & "'"
            End If

            virtualPMdtBestandenInMap.DefaultView.Sort = "DocumentNaam"
            lvwBestandenInMap.DataContext = virtualPMdtBestandenInMap.DefaultView
            ' Clearing the selection while the handler is detached keeps the parent form from
            ' being asked to navigate.
            lvwBestandenInMap.SelectedIndex = -1
            AddHandler lvwBestandenInMap.SelectionChanged, AddressOf lvwBestandenInMap_SelectionChanged

            ' Counts the ListView's items, so the number reflects the filtered view rather than
            ' the whole table.
            DossieritemCount = lvwBestandenInMap.Items.Count.ToString
            If geselecteerdBestandstype <> "Alle" Then
                ' This is a string comparison; a count has no leading zeros, so any count other
                ' than "0" starts with a digit 1 to 9 and compares greater than "0".
                If DossieritemCount > "0" Then
                    Select Case DossieritemCount
                        Case "1"
                            txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & "1 " & geselecteerdBestandstype & "-bestand gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"
                        Case Else
                            txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & DossieritemCount & " " & geselecteerdBestandstype & "-bestanden gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"
                    End Select
                Else
                    txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & "Geen " & geselecteerdBestandstype & "-bestanden gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"

                End If
            Else
                Select Case DossieritemCount
                    Case "1"
                        txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & "1 bestand gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"
                    Case Else
                        txtInfo.Text = "Dossier van " & pub_MB_sZoekCode & Environment.NewLine & DossieritemCount & " bestanden gevonden onder map:" & Environment.NewLine & "'" & pub_MB_sRootfolder & "'"
                End Select

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected file with whatever program the system starts for it, after checking that
    ''' both its folder and the file still exist.
    ''' </summary>
    Private Sub lvwBestandenInMap_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs)

        If lvwBestandenInMap.Items.Count > 0 Then
            Try

                Dim Pad As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBestandenInMap), "DocumentPad").ToString
                Dim DocumentNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwBestandenInMap), "DocumentNaam").ToString

                ' For example, "C:\Dossier" and "brief.pdf" give "C:\Dossier\brief.pdf"; when both
                ' parts are empty only "\" remains and nothing is done.
                Dim bestandspad As String = Pad & "\" & DocumentNaam
                If bestandspad <> "\" Then
                    If Directory.Exists(Pad) = False Then
                        PMmisc.msgBoxError("Het opgeslagen bestandspad bij deze bestandsregistratie bestaat niet (meer)!" & Environment.NewLine & Environment.NewLine &
                                           "Opgeslagen bestandspad: " & Pad & "", "", Me)
                        Exit Sub
                    End If
                    If File.Exists(bestandspad) = False Then
                        PMmisc.msgBoxError("Het opgeslagen bestand bij deze bestandsregistratie bestaat niet (meer) op deze locatie!" & Environment.NewLine & Environment.NewLine &
                                           "Opgeslagen bestandspad: " & bestandspad & "", "", Me)
                    Else
                        ' Disposing the Process object only releases its handle; the started
                        ' program keeps running.
                        Using frmScan As Process = New Process()
                            frmScan.StartInfo.FileName = bestandspad
                            frmScan.Start()
                        End Using
                    End If

                End If

            Catch ex As Exception
                ' Any failure while reading the row or starting the process ends up here and is
                ' reported with the exception's message.
                PMmisc.msgBoxError("Fout bij openen van het geselecteerde bestand." & Environment.NewLine & Environment.NewLine &
                               "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try

        End If

    End Sub

End Class
