' Lists the insurance registrations from tblPersoneelEigenVerzekeringen, each joined to its
' insurer's name record, and lets the user switch between active and lapsed ones with a checkbox.
' The full table is loaded once into PMdtgegevens after the window has rendered. Each later view
' change only reapplies a RowFilter on that table's DefaultView, which the list view is bound to.
' Row actions read the ID or document ID from the selected row and then open the detail dialog,
' open the linked PDF, or delete the registration after a confirmation and a usage check, after
' which the list is reloaded.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX

Public Class InsuranceWindow
    ''' <summary>
    ''' Opened in the constructor and shared by every query in the window; after each call,
    ''' ErrorCount is checked to detect failures.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties

    ''' <summary>
    ''' Replaced on each reload and filtered in place; the export passes this table itself, not its
    ''' filtered view.
    ''' </summary>
    Private PMdtgegevens As DataTable

#Region "Propertes"

    ''' <summary>
    ''' Set by the opening window; Closing reads IsLoaded on it, and any failure there is swallowed.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

#End Region

#Region "Init"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        'Connectie openen
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        Dim dNu As Date = Date.Today

        'Muispointer weer op normaal zetten
        Me.Cursor = Cursors.Arrow
        ' Clears any application-wide cursor override, which would otherwise take precedence over
        ' this window's Arrow cursor.
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Loading on ContentRendered instead of in the constructor lets the window appear before the
    ''' query runs.
    ''' </summary>
    Private Sub frmVerzekeringen_ContentRendered(sender As Object, e As EventArgs)
        Call GetVerzekeringenLijst()
    End Sub
#End Region

#Region "DataTable vullen"
    Public Sub GetVerzekeringenLijst()
        Dim sSQL As String = ""
        ' PDFJN is the text 'True' or 'False': a VerzekeringDocID of Null or 0 gives 'False'. The
        ' LEFT JOIN keeps insurances without a matching tblNAW row, with BedrijfsNaam Null.
        Dim sSQLSelect As String = " SELECT ID, BedrijfsNaam, VerzekeraarID, Polisnummer, Verzekering, Looptijd, Ingangsdatum, Einddatum, VerzekerdBedrag, Jaarpremie, Grootboeknummer, Vervallen, IsContractAanwezig, VerzekeringDocID, Opmerkingen, CASE WHEN VerzekeringDocID Is Null Or VerzekeringDocID =0 THEN 'False' ELSE 'True' END AS PDFJN, '0' AS TempID FROM tblPersoneelEigenVerzekeringen LEFT JOIN tblNAW ON tblNAW.RelatieID = tblPersoneelEigenVerzekeringen.VerzekeraarID"
        ' Left empty, so every row is loaded whatever its Vervallen value; the active/lapsed split
        ' happens client-side in FilterGegevens.
        Dim sSQLWhere As String = ""
        Dim sSQLOrder As String = " ORDER BY Ingangsdatum DESC"

        Try
            'De SQL tekst samenvoegen
            sSQL = sSQLSelect & sSQLWhere & sSQLOrder

            ' A fresh table drops the old rows and the old RowFilter, so FilterGegevens must run
            ' after every load.
            PMdtgegevens = New DataTable
            PMdb.GetData(sSQL, PMdtgegevens)
            ' GetData does not throw; a failed query leaves the table empty and its error in
            ' ErrorCount.
            If PMdb.ErrorCount > 0 Then PMmisc.msgBoxInfo(PMdb.GetErrorText(1), MessageBoxButton.OK, Me)

            ' Runs even after a reported query error, so the list is bound to the empty table.
            Call FilterGegevens()

        Catch ex As Exception
            PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
        End Try
    End Sub

    Private Sub FilterGegevens()
        Try
            'Filter samenstellen
            Dim sFilter As String = ""

            ' IsChecked is a nullable Boolean; an indeterminate state does not equal True, so it
            ' shows the lapsed rows.
            If chkActief.IsChecked = True Then
                sFilter &= " AND Vervallen=0"
            Else
                sFilter &= " AND Vervallen<>0"
            End If
            If sFilter <> "" Then
                ' Removes the first four characters, " AND", from the leading condition, e.g. "
                ' AND Vervallen=0" becomes " Vervallen=0"; the remaining leading space is harmless
                ' in a RowFilter.
                sFilter = sFilter.Substring(4)

                'Filter de record op basis van de samengestelde filter
                PMdtgegevens.DefaultView.RowFilter = sFilter
            Else
                'Verwijder filter
                PMdtgegevens.DefaultView.RowFilter = sFilter
            End If

            ' Binding to DefaultView makes filter changes visible without rebinding; after a
            ' reload this points the list at the new table's view.
            Me.lvwVerzekeringen.DataContext = PMdtgegevens.DefaultView

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Verzekeringen"
    ''' <summary>
    ''' An ID of 0 opens the dialog for a new registration; ShowDialog blocks until it closes, and
    ''' no reload happens here afterwards.
    ''' </summary>
    Private Sub OpenVerzekeringDetails(iVerzekeringID As Integer)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8

        'Open het formulier voor de Verzekering details
        Dim frmVerzekering As New VerzekeringDetailsForm
        With frmVerzekering
            .parentFormVerzekeringen = Me
            .pub_iVerzekeringID = iVerzekeringID
            .ShowDialog()
        End With

        'Muispointer weer op normaal zetten
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub VerwijderVerzekering(iVerzekeringID As Integer, iDocID As Integer)
        ' Any answer other than No lets the delete go ahead.
        If PMmisc.msgBoxInfo("U wilt de geslecteerde verzekeringregistratie verwijderen." & Environment.NewLine & Environment.NewLine &
                             "U kunt deze actie later niet ongedaan maken." & Environment.NewLine & Environment.NewLine &
                             "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then

            Try

                'Integriteitscheck
                Dim iAantalInWagenparkbeheer As Integer = PMdb.GetCount("ID", "tblPersoneelEigenWagenparkbeheer", "VerzekeringID=" & iVerzekeringID & "")
                ' GetCount and ExecSQL do not throw: a failed check counts 0, so its error stops the
                ' delete here, and a failed DELETE is reported below.
                If PMdb.ErrorCount > 0 Then
                    PMmisc.msgBoxInfo(PMdb.GetErrorText(1), MessageBoxButton.OK, Me)
                    Exit Sub
                End If
                If iAantalInWagenparkbeheer > 0 Then
                    PMmisc.msgBoxInfo("U probeert een lening te verwijderen die reeds is opgenomen in wagenparkbeheer!" & Environment.NewLine & Environment.NewLine &
                             "Verwijdering is niet toegestaan.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If

                Dim sSQLDelete As String = " DELETE FROM tblPersoneelEigenVerzekeringen WHERE ID=" & iVerzekeringID & ""
                PMdb.ExecSQL(sSQLDelete)
                If PMdb.ErrorCount > 0 Then
                    PMmisc.msgBoxInfo(PMdb.GetErrorText(1), MessageBoxButton.OK, Me)
                    Exit Sub
                End If

                ' Reloads so both the list and PMdtgegevens no longer contain the deleted row.
                Call GetVerzekeringenLijst()
            Catch ex As Exception
                PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
            End Try
        End If
    End Sub
#End Region

#Region "Files"
    Private Sub ToonPDF(iDocID As Integer)
        Dim sPath As String = ""
        Dim sFilename As String = ""

        Try
            'Doc path ophalen uit de verzekeringsdocumenten tabel
            sPath = CStr(PMdb.GetValue("Pad", "tblDocs", "Doc_id = " & iDocID & ""))
            sFilename = CStr(PMdb.GetValue("Naam", "tblDocs", "Doc_id = " & iDocID & ""))

            FunctiesLocal.OpenPDFinExterneViewer(sPath & "\" & sFilename)
        Catch ex As Exception
            PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
        End Try
    End Sub

#End Region

#Region "Event Handling"
    ''' <summary>
    ''' New is enabled only while active registrations are shown and is dimmed to half opacity
    ''' otherwise; the view is then refiltered.
    ''' </summary>
    Private Sub chkActief_Click(sender As Object, e As RoutedEventArgs)
        Try
            If chkActief.IsChecked = True Then
                Me.btnNieuw.IsEnabled = True
                Me.btnNieuw.Opacity = 1
            Else
                Me.btnNieuw.IsEnabled = False
                Me.btnNieuw.Opacity = 0.5
            End If
        Catch ex As Exception

        End Try

        'Data filteren
        Call FilterGegevens()
    End Sub


    ''' <summary>
    ''' Walks up the visual tree from the focused text box to its ListViewItem, then on to the
    ''' ListView, and selects that item's data row, so the row actions read the row being edited.
    ''' With no ListViewItem ancestor, the cast yields Nothing and the resulting exception is
    ''' swallowed.
    ''' </summary>
    Private Sub txtColExtraOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            'Selecteer de bijbehorende regel in de listview
            'Dit is nodig omdat listview items bij WPF/XAML niet AutoPostBack=True hebben.

            Dim textBox As DependencyObject = CType(sender, DependencyObject)

            While textBox IsNot Nothing AndAlso Not TypeOf textBox Is ListViewItem
                textBox = VisualTreeHelper.GetParent(textBox)
            End While

            Dim listViewItem As ListViewItem = CType(textBox, ListViewItem)

            While textBox IsNot Nothing AndAlso Not TypeOf textBox Is ListView
                textBox = VisualTreeHelper.GetParent(textBox)
            End While

            DirectCast(textBox, ListView).SelectedItem = listViewItem.Content
        Catch ex As Exception

        End Try
    End Sub


    Private Sub lvwVerzekeringen_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        If lvwVerzekeringen.Items.Count <> 0 Then
            'Is een Listviewitem onderwerp van de dubbelklik?
            Dim dep = TryCast(e.OriginalSource, DependencyObject)

            If dep Is Nothing Then
                Exit Sub
            End If

            Dim listViewItem = Nothing
            ' Clicks on a header or on empty space find no ListViewItem, so dep ends as Nothing
            ' and nothing opens.
            Do While (dep IsNot Nothing)
                If TypeOf dep Is ListViewItem Then
                    listViewItem = DirectCast(dep, ListViewItem)
                    Exit Do
                End If
                dep = VisualTreeHelper.GetParent(dep)
            Loop

            If dep Is Nothing Then
                Exit Sub
            End If

            ' The ID comes from the current selection, which the first click of the double-click
            ' has already set, not from the item found above.
            OpenVerzekeringDetails(CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerzekeringen), "ID")))

        End If
    End Sub

    Private Sub imgToonDetails_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        OpenVerzekeringDetails(CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerzekeringen), "ID")))
    End Sub

    Private Sub imgToonPDF_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        ToonPDF(CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerzekeringen), "VerzekeringDocID")))
    End Sub

    Private Sub imgVerwijderVerzekering_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        Dim iDocID As Integer = 0
        Try
            ' Read in its own Try, so a missing or unreadable value leaves iDocID at 0 and the
            ' delete still proceeds.
            iDocID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerzekeringen), "VerzkeringDocID"))
        Catch ex As Exception

        End Try

        VerwijderVerzekering(CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerzekeringen), "ID")), iDocID)
    End Sub

    Private Sub btnNieuw_Click(sender As Object, e As RoutedEventArgs)
        ' 0 tells the detail dialog to create a new registration.
        OpenVerzekeringDetails(0)
    End Sub

    Private Sub cmdExcelStream_Click(sender As Object, e As RoutedEventArgs)
        ' Exports every loaded row, including rows hidden by the current filter.
        Call FunctiesLocal.Create__Excel_Stream(PMdtgegevens)
    End Sub
#End Region

#Region "Form sluiten"

    Private Sub frmHelp()
        ' Shown at the mouse position; StaysOpen False closes the popup on the next click outside
        ' it.
        popupInfo.Placement = Primitives.PlacementMode.Mouse
        popupInfo.IsOpen = True
        popupInfo.StaysOpen = False
    End Sub

    Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' Opens the online help page for the HRM module.
        PMmisc.PM_ShowHelp("https://help.example/pm-record/hrm/handleiding-hrm/starten-met-de-module")
    End Sub


    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the personnel card's opacity only while it is still loaded; errors are swallowed,
    ''' so closing always proceeds.
    ''' </summary>
    Private Sub frmVerzekeringen_Closing(sender As Object, e As CancelEventArgs)
        Try
            'Indien ouderformulier nog open is de opacity weer terugzetten...
            If parentFormPersoneelsKaart.IsLoaded = True Then
                parentFormPersoneelsKaart.Opacity = 1
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
