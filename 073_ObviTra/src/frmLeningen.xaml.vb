' Shows loan records in a list window that belongs to a personnel card. All loans are loaded once
' into a DataTable. The active/expired checkbox then filters them on the client through the
' table's DefaultView, which is bound to the list view. Row icons and double clicks read the ID or
' document ID of the selected row to open the details dialog, the linked PDF or a guarded delete,
' and a delete reloads the list. The database helpers report failures through ErrorCount instead
' of exceptions, so the load and delete paths check it after each call.
Imports BRANODEX.Configuration
Imports System.ComponentModel
Imports BRANODEX.Domain
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Partial Public Class LoansWindow
    Inherits Window
    '-----------------------------------------------------------------------------------------------
    '
    ' Interfacing
    '
    '-----------------------------------------------------------------------------------------------
    Private PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties

    '
    Private PMdtgegevens As DataTable

    '
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

    '-----------------------------------------------------------------------------------------------


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Interfacing
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        ' Clears any application-wide override cursor so the arrow shows while this window is
        ' open.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Runs after the first render, so the window is visible before the query runs.
    ''' </summary>
    Private Sub frmLeningen_ContentRendered(sender As Object, e As EventArgs)
        ' Lijst met leningen van/voor personeelslid
        GetLeningLijst()
    End Sub

#Region "De lijst"

    Sub GetLeningLijst()
        ' The LEFT JOIN keeps loans whose lender has no matching relation row, with BedrijfsNaam
        ' then empty. PDFJN is the text 'True' only when LeningDocID is neither NULL nor 0. TempID
        ' is a constant '0' column.
        Dim sSQLcmd As String = " SELECT ID, BedrijfsNaam, KredietverstrekkerID, Leningnummer, Hoofdsom, Omschrijving, Looptijd, " &
                    "Ingangsdatum, Einddatum, Termijnbedrag, Rentepercentage, RentevergoedingMaand, AflossingMaand, Grootboeknummer, Vervallen, " &
                    "IsContractAanwezig, LeningDocID, Opmerkingen, CASE WHEN LeningDocID Is Null Or LeningDocID =0 THEN 'False' ELSE 'True' END AS PDFJN, " &
                    "'0' AS TempID " &
                    "FROM tblPersoneelEigenLeningen " &
                    "LEFT JOIN tblNAW ON tblNAW.RelatieID = tblPersoneelEigenLeningen.KredietverstrekkerID"
        ' Left empty, so every loan is fetched and the active/expired split happens afterwards in
        ' FilterGegevens.
        Dim sSQLwhr As String = ""
        Dim sSQLordby As String = " ORDER BY Ingangsdatum DESC"

        Try
            ' Bulid SELECT statement
            Dim sSQL As String = sSQLcmd + sSQLwhr + sSQLordby

            ' Run the  query
            PMdtgegevens = New DataTable
            PMdb.GetData(sSQL, PMdtgegevens)
            ' GetData does not throw; a failed query leaves the table empty and its error in
            ' ErrorCount.
            If PMdb.ErrorCount > 0 Then
                ' After the message the code still falls through to FilterGegevens, which binds
                ' the empty table.
                PMmisc.msgBoxInfo("Het ophalen van de leningen is mislukt." & Environment.NewLine & Environment.NewLine _
                             & PMdb.GetErrorText(1), MessageBoxButton.OK, Me)
            End If

            ' Publish the grid
            FilterGegevens()

        Catch ex As Exception
            PMmisc.msgBoxInfo("Het ophalen van de leningen is mislukt." & Environment.NewLine & Environment.NewLine _
                         & ex.Message, MessageBoxButton.OK, Me)
        End Try

    End Sub

    Private Sub FilterGegevens()
        Dim sWhereClause As String = ""
        ' Any failure here is swallowed, and the previous filter and binding stay in place.
        Try
            ' Checked shows loans with Vervallen=0 and unchecked shows every other value, so the
            ' two states never show the same row.
            If chkActief.IsChecked = True Then
                sWhereClause = sWhereClause + " AND Vervallen=0"
            Else
                sWhereClause = sWhereClause + " AND Vervallen<>0"
            End If

            If sWhereClause <> "" Then
                ' Strips the leading AND. For " AND Vervallen=0", Substring(4) leaves "
                ' Vervallen=0", and RowFilter accepts the leading space.
                sWhereClause = sWhereClause.Substring(4)
                PMdtgegevens.DefaultView.RowFilter = sWhereClause
            Else
                PMdtgegevens.DefaultView.RowFilter = sWhereClause
            End If

            ' Binding the view rather than the table makes the list follow the RowFilter.
            lvwLeningen.DataContext = PMdtgegevens.DefaultView

        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The New button passes an ID of 0; any other value comes from the selected row.
    ''' </summary>
    Private Sub OpenLeningDetails(iLeningID As Integer)
        ' Cursor
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        ' Dims this window while the modal details dialog is open. ShowDialog blocks until that
        ' dialog closes, and then the cursor is restored.
        Me.Opacity = 0.8D

        ' Open de details
        Dim oFrmLeningDetails As New LoanDetailsWindow
        oFrmLeningDetails.parentFormLeningen = Me
        oFrmLeningDetails.pub_iLeningID = iLeningID
        oFrmLeningDetails.ShowDialog()

        ' Cursor
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub VerwijderLening(iLeningID As Integer, iDocID As Integer)

        ' Stops unless the user confirms. The answer is compared with the WinForms DialogResult
        ' that msgBoxInfo returns.
        If PMmisc.msgBoxInfo("U wilt de geslecteerde leningregistratie verwijderen." & Environment.NewLine & Environment.NewLine _
                         & "U kunt deze actie later niet ongedaan maken." & Environment.NewLine & Environment.NewLine _
                         & "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub

        Try
            ' Eerst checken of het betreffende ID reeds is opgenomen in wagenparkbeheer. Indien wel dan stoppen en melden!
            Dim iAantalInWagenparkbeheer As Integer = PMdb.GetCount("ID", "tblPersoneelEigenWagenparkbeheer", "LeningID=" & iLeningID & "")
            ' GetCount and ExecSQL do not throw: a failed check counts 0, so its error stops the
            ' delete here, and a failed DELETE is reported below.
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxInfo("Het verwijderen van de lening is mislukt." & Environment.NewLine & Environment.NewLine _
                             & PMdb.GetErrorText(1), MessageBoxButton.OK, Me)
                Exit Sub
            End If
            ' A loan referenced by any fleet-management row is never deleted.
            If iAantalInWagenparkbeheer > 0 Then
                PMmisc.msgBoxInfo("U probeert een lening te verwijderen die reeds is opgenomen in wagenparkbeheer!" & Environment.NewLine & Environment.NewLine _
                         & "Verwijdering is niet toegestaan.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' Verwijder nu het betreffende ID
            Dim SQLcmd As String = " DELETE FROM tblPersoneelEigenLeningen WHERE ID=" & iLeningID & ""
            PMdb.ExecSQL(SQLcmd)
            If PMdb.ErrorCount > 0 Then
                PMmisc.msgBoxInfo("Het verwijderen van de lening is mislukt." & Environment.NewLine & Environment.NewLine _
                             & PMdb.GetErrorText(1), MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' Ververs de lijst
            GetLeningLijst()
        Catch ex As Exception
            PMmisc.msgBoxInfo("Het verwijderen van de lening is mislukt." & Environment.NewLine & Environment.NewLine _
                         & ex.Message, MessageBoxButton.OK, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the document's folder and file name in two separate queries and joins them with a
    ''' backslash. Any failure is silently ignored.
    ''' </summary>
    Private Sub ToonPDF(iDocID As Integer)
        Try
            Dim sfilePathLeningDocs As String = ""
            Dim sFileNaam As String = ""

            sfilePathLeningDocs = PMdb.GetValue("Pad", "tblDocs", "Doc_id = " & iDocID & "")
            sFileNaam = PMdb.GetValue("Naam", "tblDocs", "Doc_id = " & iDocID & "")

            FunctiesLocal.OpenPDFinExterneViewer(sfilePathLeningDocs & "\" & sFileNaam)
        Catch ex As Exception

        End Try
    End Sub

#Region "Schermzaken"

    Private Sub chkActief_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' New loans can only be added while active loans are shown; otherwise the button is
            ' disabled and greyed out.
            If chkActief.IsChecked = True Then
                btnNieuw.IsEnabled = True
                btnNieuw.Opacity = 1
            Else
                btnNieuw.IsEnabled = False
                btnNieuw.Opacity = 0.5D
            End If
        Catch ex As Exception

        End Try

        ' Outside the Try, so the list is refiltered even if updating the button fails.
        FilterGegevens()
    End Sub

    ''' <summary>
    ''' Focusing a text box inside a row does not select that row. This handler walks up the visual
    ''' tree to the row's ListViewItem, then on to the owning ListView, and selects the row's data
    ''' item so that row actions read the right row. If either ancestor is missing, the resulting
    ''' exception is swallowed.
    ''' </summary>
    Private Sub txtColExtraOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim obj As DependencyObject = CType(sender, DependencyObject)

            ' Find the container
            Do Until obj Is Nothing OrElse TypeOf (obj) Is ListViewItem
                obj = System.Windows.Media.VisualTreeHelper.GetParent(obj)
            Loop

            Dim itemcontainer As ListViewItem = CType(obj, ListViewItem)

            ' Now find the listview
            Do Until obj Is Nothing OrElse TypeOf (obj) Is ListView
                obj = System.Windows.Media.VisualTreeHelper.GetParent(obj)
            Loop

            Dim listview As ListView = CType(obj, ListView)

            ' Set the selected item
            listview.SelectedItem = itemcontainer.Content
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lvwLeningen_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' There is nothing to open when the list is empty.
        If lvwLeningen.Items.Count = 0 Then Exit Sub

        ' Omdat meerdere controls in de listview en de ListviewItem-rij dubbelklik gebeurtenis gebruiken wordt de DataGrd-procedure iets anders omdat hier altijd alleen de richt-control tegelijk (dubbel)geklikt kan worden.
        Dim parent As System.Windows.DependencyObject = TryCast(e.OriginalSource, System.Windows.DependencyObject)
        If parent Is Nothing Then Exit Sub
        ' Walks up from the clicked element and opens details only when a ListViewItem ancestor is
        ' found, so double clicks on headers or empty space do nothing.
        Do While parent IsNot Nothing
            If TypeOf parent Is ListViewItem Then
                ' ITEM IS ANGEKLIKT
                OpenLeningDetails(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeningen), "ID"))
                Exit Do
            Else
                parent = System.Windows.Media.VisualTreeHelper.GetParent(parent)
            End If
        Loop
    End Sub

    Private Sub imgToonDetails_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        OpenLeningDetails(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeningen), "ID"))
    End Sub

    Private Sub imgToonPDF_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        ToonPDF(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeningen), "LeningDocID"))
    End Sub

    Private Sub imgVerwijderLening_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        Dim iDocID As Integer = 0
        ' Read in its own Try, so a row without a usable document ID keeps 0 and the delete still
        ' goes ahead.
        Try
            iDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeningen), "LeningDocID")
        Catch ex As Exception

        End Try

        VerwijderLening(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwLeningen), "ID"), iDocID)
    End Sub

    Private Sub btnNieuw_Click(sender As Object, e As RoutedEventArgs)
        OpenLeningDetails(0)
    End Sub

    Private Sub cmdExcelStream_Click(sender As Object, e As RoutedEventArgs)
        ' Hands the loaded table to the Excel export.
        FunctiesLocal.Create__Excel_Stream(PMdtgegevens)
    End Sub

#End Region

#Region "HELP"

    ''' <summary>
    ''' Opens the info popup at the mouse position. With StaysOpen set to False, WPF closes it when
    ''' the user clicks outside it.
    ''' </summary>
    Private Sub frmHelp()
        ' Toon de Popup
        popupInfo.Placement = PlacementMode.Mouse
        popupInfo.IsOpen = True

        ' Vang eventuele kliks op de tekst van de helptekst af
        popupInfo.StaysOpen = False
    End Sub
    Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Opens the online manual page for the HRM module.
        PMmisc.PM_ShowHelp("https://help.example/record/hrm/handleiding-hrm/starten-met-de-module")
    End Sub
#End Region

    Private Sub frmClose()
        Me.Close()
    End Sub

    Private Sub frmLeningen_Closing(sender As Object, e As CancelEventArgs)
        Try
            ' Restores the personnel card to full opacity if it is still loaded. If no parent was
            ' assigned, the exception is swallowed.
            If parentFormPersoneelsKaart.IsLoaded Then parentFormPersoneelsKaart.Opacity = 1.0D
        Catch ex As Exception

        End Try
    End Sub

End Class
