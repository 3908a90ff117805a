' Lets the user view, add, rename and delete the rows of one lookup table and write those edits
' back to the database. The caller picks the table, its ID and name columns, and a table to check
' for use by setting the public fields before the window is rendered. Get_DB_Gegevens loads the
' rows into PMdtophaalgegevens, which the grid edits in memory. Row_Changed turns the buttons on
' once changes exist, and cmdOpslaan_Click writes them, accepts them and reloads. Closing asks
' through CheckWijzigingenJN whether pending changes should be saved first.
Imports PM.DataBase
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls
Imports System.ComponentModel


Public Class ItemsManagementWindow

    ''' <summary>
    ''' The connection is made in the constructor and shared by the load, the in-use checks and the
    ''' save.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Holds the rows shown in the grid. Its pending changes are the only record of unsaved edits,
    ''' and every reload replaces it with a new table.
    ''' </summary>
    Dim PMdtophaalgegevens As DataTable


    ''' <summary>
    ''' Holds the ID of the row last chosen for deletion; "0" marks a row not yet saved.
    ''' </summary>
    Dim pub_sID As String = ""
    ''' <summary>
    ''' Numbers new rows 1, 2, 3 and so on. It is never reset, so a temporary number is not used
    ''' twice while the window is open, even across reloads.
    ''' </summary>
    Dim iTempID As Integer = 0

    ''' <summary>
    ''' Only read when the window closes.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

    ''' <summary>
    ''' These fields must be set before the content is rendered, because the title and the SQL are
    ''' built from them at that point.
    ''' </summary>
    Public pub_sFormTitle As String = ""
    Public pub_sTableName As String = ""
    Public pub_sIDfieldName As String = ""
    Public pub_sNaamFieldName As String = ""
    Public pub_sControleTabel As String = ""
    Public pub_sControleTabelIDField As String = ""

    Public Sub New()
        InitializeComponent()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing


    End Sub

    ''' <summary>
    ''' Loading waits for ContentRendered so that the public fields set by the caller after
    ''' construction are already filled in.
    ''' </summary>
    Private Sub frmPersoneelsItemsBeheer_ContentRendered(sender As Object, e As EventArgs)
        Title = pub_sFormTitle
        dlgHeader.Title = pub_sFormTitle
        Get_DB_Gegevens()
    End Sub

    ''' <summary>
    ''' Builds a query such as "SELECT X AS ID, N AS Omschrijving, '0' AS TempID FROM T ORDER BY N"
    ''' for table T, ID column X and name column N. Every loaded row gets TempID "0", so only new
    ''' rows carry a nonzero TempID.
    ''' </summary>
    Private Sub Get_DB_Gegevens()

        Dim query As String
        Dim where As String
        Dim order As String

        query = " SELECT " & pub_sIDfieldName & " AS ID, " & pub_sNaamFieldName & " AS Omschrijving, '0' AS TempID FROM " & pub_sTableName
        If query Is Nothing Then
            query = ""
        End If

        where = ""        'optioneel via parameter op te geven

        order = " ORDER BY " & pub_sNaamFieldName
        If order Is Nothing Then
            order = ""
        End If

        ' Only this one table gets a filter; rows whose Soort is 'xxx' are left out of the grid.
        If pub_sTableName = "tblPersoneelEigenBedrijfseigendommenSoorten" Then
            where = " WHERE Soort <> 'xxx'"

        End If

        ' A new table is made on each load, so the RowChanged handler is attached again to that
        ' new instance.
        PMdtophaalgegevens = New DataTable

        Dim sql = query & where & order
        PMdb.GetData(sql, PMdtophaalgegevens)

        dgItems.DataContext = PMdtophaalgegevens.DefaultView

        AddHandler PMdtophaalgegevens.RowChanged, New DataRowChangeEventHandler(AddressOf Row_Changed)


    End Sub


    ''' <summary>
    ''' Adds an empty row with ID "0" and the next temporary number. The save uses that number to
    ''' find the row again, because the ID is still zero.
    ''' </summary>
    Private Sub grdNieuweNaam_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim drNewOmschrijving As DataRow = PMdtophaalgegevens.NewRow()

            'vullen van dr
            drNewOmschrijving("ID") = "0"
            iTempID += 1
            drNewOmschrijving("TempID") = iTempID.ToString
            drNewOmschrijving("Omschrijving") = ""
            PMdtophaalgegevens.Rows.Add(drNewOmschrijving)

            ' Sorts by ID, where new rows carry 0, and selects the first row of the grid.
            PMdtophaalgegevens.DefaultView.Sort = "ID ASC"
            dgItems.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grdNaamVerwijderen_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        Try

            ' At least one row must remain. With one visible row the delete stops with a message.
            If PMdtophaalgegevens.DefaultView.Count = 1 Then
                PMmisc.msgBoxInfo("Er dient minimaal 1 item te blijven bestaan! Pas evt. de gegevens aan.", MessageBoxButton.OK, Me)
                Exit Sub
            End If

            Dim drv As DataRowView = TryCast(dgItems.SelectedItem, DataRowView)
            pub_sID = drv("ID").ToString()
            ' A saved row is deleted only if no row in the check table refers to its ID. For
            ' example, ID 5 with check field FunctieID is blocked when FunctieID=5 is counted in
            ' that table.
            If pub_sID <> "0" Then
                If PMdb.GetCount(If(pub_sControleTabelIDField, ""), If(pub_sControleTabel, ""), pub_sControleTabelIDField & "=" & CInt(pub_sID)) > 0 Then
                    PMmisc.msgBoxInfo("U probeert een item te verwijderen dat wordt gebruikt!" & Environment.NewLine & Environment.NewLine & "Verwijdering is niet toegestaan. Wijzig evt. eerst de relevante gebruiksgegevens.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
                ' Job items are also checked against the day registrations.
                If pub_sControleTabelIDField = "FunctieID" Then
                    If PMdb.GetCount("FunctieID", "tblDagregistraties", "FunctieID=" & CInt(pub_sID)) > 0 Then
                        PMmisc.msgBoxInfo("U probeert een item te verwijderen dat wordt gebruikt in de dagregistraties!" & Environment.NewLine & Environment.NewLine & "Verwijdering is niet toegestaan.", MessageBoxButton.OK, Me)
                        Exit Sub
                    End If
                End If
                For Each row As DataRow In PMdtophaalgegevens.Select("ID ='" & pub_sID & "'")
                    row.Delete()
                Next
            Else
                Dim sTID As String = drv("TempID").ToString
                For Each row As DataRow In PMdtophaalgegevens.Select("TempID='" & sTID & "'")
                    row.Delete()
                Next
            End If

            ' Called directly so the save and undo buttons become enabled after a delete as well.
            Row_Changed(Nothing, Nothing)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' If the save stops on an error, the changes stay pending, and the close then raises the save
    ''' prompt again.
    ''' </summary>
    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)
        cmdOpslaan_Click(sender, e)
        Me.Close()
    End Sub

    Private Sub cmdOpslaan_Click(sender As Object, eventArgs As RoutedEventArgs)

        Try
            ' Nothing to write when the table has no pending changes.
            If PMdtophaalgegevens.GetChanges Is Nothing Then Exit Sub

            Dim iID As Integer = 0
            ' An error on a row stops the loop and skips AcceptChanges, so the changes not yet
            ' written stay pending; inserted rows are already marked saved.
            For Each row As DataRow In PMdtophaalgegevens.GetChanges.Rows

                If row.RowState = DataRowState.Modified Then
                    'expect 1 row with changes
                    iID = CInt(row("ID"))
                    Dim htKeys As New Hashtable
                    htKeys.Add(If(pub_sIDfieldName, ""), iID)
                    Dim htValues As New Hashtable
                    htValues.Add(If(pub_sNaamFieldName, ""), row("Omschrijving"))

                    PMdb.UpdateRecords(If(pub_sTableName, ""), htValues, htKeys)

                    If PMdb.ErrorCount > 0 Then
                        Dim sErrorMessage As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sErrorMessage, "", Me)
                        Exit Sub
                    End If

                End If

                If row.RowState = DataRowState.Added Then
                    'expect 1 row with changes
                    Dim htValues As New Hashtable
                    htValues.Add(If(pub_sNaamFieldName, ""), row("Omschrijving"))

                    ' The returned ID is put back into the row of the real table below. The reload
                    ' after the loop brings in the rest.
                    iID = PMdb.InsertRecord(If(pub_sTableName, ""), htValues)

                    If PMdb.ErrorCount > 0 Then
                        Dim sErrorMessage As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sErrorMessage, "", Me)
                        Exit Sub
                    End If

                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtophaalgegevens.Select("TempID='" & row("TempID").ToString & "'")
                        drSaved("ID") = iID
                        drSaved.AcceptChanges()
                    Next

                End If

                If row.RowState = DataRowState.Deleted Then
                    ' A deleted row's current values can't be read, so the key comes from the
                    ' Original version.
                    Dim sSQL = "DELETE FROM " & pub_sTableName & " WHERE " & pub_sIDfieldName & "=" & CInt(row("ID", DataRowVersion.Original)) & ""
                    PMdb.ExecSQL(sSQL)
                    If PMdb.ErrorCount > 0 Then
                        Dim sErrorMessage As String = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sErrorMessage, "", Me)
                        Exit Sub
                    End If

                End If

            Next

            ' Runs only when every row was written. It then turns the buttons off and reloads, so
            ' the grid shows the IDs and order from the database.
            PMdtophaalgegevens.AcceptChanges()
            cmdOpslaan.IsEnabled = False
            cmdOpslaanEnSluiten.IsEnabled = False
            cmdHerstellen.IsEnabled = False
            cmdAnnuleren.IsEnabled = False

            Get_DB_Gegevens()


        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)

        End Try


    End Sub

    ''' <summary>
    ''' Undoes all edits since the last load or save. RejectChanges drops added rows and restores
    ''' deleted and changed ones.
    ''' </summary>
    Private Sub cmdHerstellen_Click(sender As Object, eventArgs As RoutedEventArgs)
        PMdtophaalgegevens.RejectChanges()
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False
    End Sub

    Private Sub cmdAnnuleren_Click(sender As Object, eventArgs As RoutedEventArgs)
        PMdtophaalgegevens.RejectChanges()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only turns the buttons on. Turning them off is left to save and undo, so a delete that
    ''' leaves no changes keeps them enabled.
    ''' </summary>
    Private Sub Row_Changed(ByVal sender As Object, ByVal eventArgs As DataRowChangeEventArgs)
        If PMdtophaalgegevens.GetChanges IsNot Nothing Then
            cmdOpslaan.IsEnabled = True
            cmdOpslaanEnSluiten.IsEnabled = True
            cmdHerstellen.IsEnabled = True
            cmdAnnuleren.IsEnabled = True
        End If


    End Sub

    ''' <summary>
    ''' Returns False on Cancel, and after Yes when the save left changes pending. No closes and
    ''' discards the changes.
    ''' </summary>
    Private Function CheckWijzigingenJN() As Boolean
        Try
            ' The cursor is reset both before the prompt and in Finally, so an override set
            ' elsewhere does not stay on during or after the question.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            'we vangen via Row_Changed de wijzigingen van gegevens in het formulier af.
            If PMdtophaalgegevens?.GetChanges IsNot Nothing Then
                Dim result As System.Windows.Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in het huidige venster, maar deze (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
                If result = System.Windows.Forms.DialogResult.Yes Then
                    cmdOpslaan_Click(Nothing, Nothing)   'opslaan wijzigingen
                    If PMdtophaalgegevens.GetChanges IsNot Nothing Then Return False
                ElseIf result = System.Windows.Forms.DialogResult.Cancel Then
                    Return False      'terug naar formulier met wijziging(en)
                End If
            End If
            Return True '*** altijd aan het einde van deze functie, zodat returnwaarde altijd is gevuld ***
        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Function

    Private Sub frmHelp(sender As Object, eventArgs As RoutedEventArgs)

    End Sub

    Private Sub frmClose(sender As Object, eventArgs As RoutedEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the window open with its unsaved edits when the user picks Cancel
    ''' or the save fails.
    ''' </summary>
    Private Sub frmPersoneelsItemsBeheer_Closing(sender As Object, eventArgs As CancelEventArgs)
        If CheckWijzigingenJN() = False Then
            eventArgs.Cancel = True
            Exit Sub
        End If

        Try
            'voorkomt evt. dat form onzichtbaar blijft, naar achteren valt en op die wijze niet meer verkrijgbaar is.
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
            End If
        Catch

        End Try

    End Sub

End Class
