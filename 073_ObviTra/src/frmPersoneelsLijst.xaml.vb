' Shows current staff filtered by entity, with a detail panel, photo, email and Excel export for
' the selected person. The constructor opens the database and fills the entity combo. A change of
' entity reloads the staff query into PMdt and binds it to the list, and a change of row fills the
' detail panel from that row. PMdt is shared with the Excel export, and the saved column order is
' keyed on the assembly name and window Name. On closing, the window lowers the application's
' shared open-window counter and ends the process when it reaches zero.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Partial Public Class PersoneelsLijst
    ''' <summary>
    ''' Created in the constructor; both fill methods read data through it.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private ReadOnly PMFuncties As BRANODEX.Functies = New BRANODEX.Functies
    Private PMmisc As New BRANODEX.Miscelaneous
    Private bBeheerder As Boolean
    Private sPersoneelsID As String
    Private PMmail As New BRANODEX.PM_Mail
    ''' <summary>
    ''' Holds the latest staff query result, bound to the list and read by the Excel export; Nothing
    ''' until the first load.
    ''' </summary>
    Private PMdt As DataTable = Nothing
    Private PMfoto As New clsFotoos
    Private PMlvwCustomizeColumns As New BRANODEX.clsCustomizeListViewColumnOrder
    ''' <summary>
    ''' Read only while closing, to decide whether the process may end.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

    Public Sub New()
        InitializeComponent()

        ' Verbinding maken met PM DB
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' The entity combo is filled first because the staff query reads the selected entity ID
        ' from it.
        Call VulEntiteitsLijst()
        ' Focus lijst
        lvwPersoneel.Focus()

        ' Customize column, resize column size
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Name, lvwPersoneel, "ID")
    End Sub

    Private Sub VulEntiteitsLijst()
        Dim sQuery As String = ""

        ' The first SELECT yields an identical row for each entity, and UNION merges them into one
        ' ID 0 ' Alle' row. Its leading space sorts it before every real entity name, and
        ' VulPersoneelLijst treats ID 0 as no entity filter.
        sQuery = " SELECT 0 AS ID, ' Alle' AS Entiteit, '' AS Plaats FROM tblEntiteiten UNION SELECT tblEntiteiten.ID, tblEntiteiten.Entiteit, tblEntiteiten.Plaats  FROM tblEntiteiten ORDER BY [Entiteit]"

        Try
            Dim PMdt As New DataTable
            PMdb.GetData(sQuery, PMdt)
            ' GetData does not throw; its error is in ErrorCount.
            If PMdb.ErrorCount > 0 Then
                ' GetData reports failure through ErrorCount, so the combo stays unbound and the
                ' user sees the database text.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
                Exit Sub
            End If

            ' The DataTable becomes the combo's data context; the column names give the shown text
            ' (Entiteit) and the value (ID).
            cmbEntiteit.DataContext = PMdt
            cmbEntiteit.DisplayMemberPath = PMdt.Columns("Entiteit").ToString
            cmbEntiteit.SelectedValuePath = PMdt.Columns("ID").ToString

        Catch ex As Exception
            ' Fout
            PMmisc.msgBoxError("Er is een fout opgetreden bij het ophalen van de entiteiten!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    Private Sub cmbEntiteit_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Call VulPersoneelLijst()
    End Sub

    ''' <summary>
    ''' Lists people who have not left and are not the Admin login, with a function row that is
    ''' active today. A row counts if today lies between BeginDatum and EindDatum, or if it began on
    ''' or before today and has no EindDatum. A row that began yesterday with no end date therefore
    ''' counts, but one that ended yesterday does not.
    ''' </summary>
    Private Sub VulPersoneelLijst()
        Dim iEntiteitID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbEntiteit), "ID")

        Dim sToday As String = PMFuncties.sGetQueryDatumString(Today)
        Dim sQuery As String =
                    " SELECT tblPersoneelEigen.PersoonID, PersoneelsID, NaamPersoneel, tblAfdelingen.Afdeling, " _
                  & "(CASE WHEN DatumAangemeld IS NULL THEN 'Nee' ELSE 'Ja' END) AS Ingelogd, " _
                  & "Geboortedatum AS GebDatum, tblPersoneelEigen.TelefoonnummerZakelijk AS TelefoonZakelijk, tblPersoneelEigen.TelefoonnummerPrive AS TelefoonPrive, tblPersoneelEigen.MobielPrive, " _
                  & "tblPersoneelEigen.MobielZakelijk, tblPersoneelEigen.InternTelNr AS Intern, " _
                  & "tblPersoneelEigen.EmailZakelijk, tblPersoneelEigen.EmailPrive AS EmailPrive, " _
                  & "tblFuncties.Omschrijving AS Functie, tblPersoneelEigen.Adres + ' ' + tblPersoneelEigen.Huisnummer + tblPersoneelEigen.HuisnummerToevoeging AS Adres, tblPersoneelEigen.Postcode, tblPersoneelEigen.Woonplaats, foto " _
                  & "FROM ((tblPersoneelEigen " _
                  & "LEFT JOIN tblPersoneelEigenFuncties ON tblPersoneelEigenFuncties.PersoonID=tblPersoneelEigen.PersoonID) " _
                  & "LEFT JOIN tblAfdelingen ON tblPersoneelEigenFuncties.AfdelingID = tblAfdelingen.AfdelingID) " _
                  & "LEFT JOIN tblFuncties ON tblPersoneelEigenFuncties.FunctieID = tblFuncties.FunctieID " _
                  & "WHERE DatumUitDienst Is Null AND Inlognaam<>'Admin' " _
                  & "AND (('" & sToday & "' BETWEEN tblPersoneelEigenFuncties.BeginDatum AND tblPersoneelEigenFuncties.EindDatum) " _
                  & "OR (tblPersoneelEigenFuncties.BeginDatum<='" & sToday & "' AND tblPersoneelEigenFuncties.EindDatum Is Null))"

        ' ID 0 is the ' Alle' row, so no entity filter is added.
        If iEntiteitID <> 0 Then sQuery &= " AND EntiteitID=" & iEntiteitID

        sQuery &= " ORDER BY PersoneelsID"

        ' A fresh table each time, so PMdt and the list always hold the latest result.
        PMdt = New DataTable
        PMdb.GetData(sQuery, PMdt)
        lvwPersoneel.DataContext = PMdt
    End Sub

    Private Sub lvwPersoneel_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Dim sPersonenName As String

        Try
            sPersonenName = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "NaamPersoneel").ToString
            txtNaam.Text = sPersonenName

            ' Format date
            Try
                ' A nested Try, so a missing or invalid birth date only blanks this field and
                ' leaves the rest of the panel filled.
                Dim datGeboorteDatum As DateTime = Convert.ToDateTime(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "GebDatum"))
                txtGebDatum.Text = "Geb.dat: " & datGeboorteDatum.ToString("d MMM yyyy")
            Catch ex As Exception
                txtGebDatum.Text = ""
            End Try

            txtAfdeling.Text = "Afdeling: " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "Afdeling").ToString
            txtFunctie.Text = "Functie: " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "Functie").ToString
            txtStraat.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "Adres").ToString & Environment.NewLine &
                             PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "Postcode").ToUpper & " " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "Woonplaats").ToString

            Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "PersoonID")
            ' Loads the person's image from the foto column of tblPersoneelEigen into the panel,
            ' keyed on PersoonID.
            PMfoto.ShowPhoto(iPersoonID, "PersoonID", "tblPersoneelEigen", "foto", imgPersoneel)

        Catch ex As Exception
            ' Any failure, such as no selected row after a reload, clears the whole panel and the
            ' photo.
            txtNaam.Text = ""
            txtGebDatum.Text = ""
            txtAfdeling.Text = ""
            txtFunctie.Text = ""
            txtStraat.Text = ""
            imgPersoneel.Source = Nothing
        End Try
    End Sub

    Private Sub mnuSendEmail_Click(sender As Object, e As RoutedEventArgs)
        Call SendEmail("EmailZakelijk")
    End Sub
    Private Sub mnuSendEmailPrive_Click(sender As Object, e As RoutedEventArgs)
        Call SendEmail("EmailPrive")
    End Sub
    ''' <summary>
    ''' sEmailType is a column name of the selected row, either EmailZakelijk or EmailPrive.
    ''' </summary>
    Private Sub SendEmail(sEmailType As String)
        Try
            Dim sEmail As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), sEmailType).ToString

            ' An empty address shows a message instead of opening a mail item.
            If sEmail <> "" Then
                Dim oOutlook As New Microsoft.Office.Interop.Outlook.Application
                Dim Organizer As New BRANODEX.Organizer
                Dim newMailItem As Microsoft.Office.Interop.Outlook.MailItem = Organizer.NewEmail(False)
                ' The item is only displayed, with the address filled in, so the user writes and
                ' sends it.
                newMailItem.To = sEmail : newMailItem.Display()
            Else
                Call PMmisc.msgBoxError("Geen e-mail adres bekend!" & Environment.NewLine & Environment.NewLine, "", Me)
            End If
        Catch ex As Exception
            Call PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het E-mail bericht!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
    End Sub

    Private Sub mnuInsertPhoto_Click(sender As Object, e As RoutedEventArgs)
        bBeheerder = App.IsBeheerder

        Dim lPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "PersoonID")

        ' Only an administrator, or the person whose row is selected, may change the photo; anyone
        ' else gets no feedback.
        If bBeheerder OrElse App.PersoonID = lPersoonID Then
            ' Selecteer foto, kopieer naar database en toon de foto
            Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Nothing

            PMfoto.WritePhoto(lPersoonID, "PersoonID", "tblPersoneelEigen", "foto")
            ' Shown again straight after writing, so the panel reflects the stored image.
            PMfoto.ShowPhoto(lPersoonID, "PersoonID", "tblPersoneelEigen", "foto", imgPersoneel)

            Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
        End If
    End Sub

    Private Sub lvwPersoneel_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)
        ' Marking the event handled stops the context menu opening on an empty list, because its
        ' actions read the selected row.
        If lvwPersoneel.Items.Count = 0 Then e.Handled = True
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As RoutedEventArgs)
        Call VulPersoneelLijst()
        ' Selects the first row after the reload. The Items.Count guard matters because on an
        ' empty list the index would not point at any item to scroll to.
        lvwPersoneel.SelectedIndex = 0
        If lvwPersoneel.Items.Count > 0 Then
            lvwPersoneel.ScrollIntoView(lvwPersoneel.Items.Item(lvwPersoneel.SelectedIndex))
        End If
    End Sub

    Private Sub cmdExcel_Click(sender As Object, e As RoutedEventArgs)
        ' De getoonde lijst, zonder de foto's, naar Excel.
        If PMdt Is Nothing Then Exit Sub
        ' The copy keeps the bound table intact, so the list still has its foto column after the
        ' export.
        Dim dtExport As DataTable = PMdt.Copy
        If dtExport.Columns.Contains("foto") Then dtExport.Columns.Remove("foto")
        Call New clsFuncties().Create__Excel_Stream(dtExport)
    End Sub

    Private Sub imgPersoneel_MouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs)
        ' Opened at the mouse position; StaysOpen False lets a click elsewhere close it.
        PopupFoto.Placement = PlacementMode.Mouse
        PopupFoto.IsOpen = True
        PopupFoto.StaysOpen = False

        ' Shares the small image's source, so no new load is needed.
        imgPhotoLarge.Source = imgPersoneel.Source
    End Sub

    Private Sub mnuSetCustomIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        ' Stores the current column order under the assembly name and window Name, the same keys
        ' used when the order is loaded.
        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Name, lvwPersoneel)
        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuShowDefaultIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Name, lvwPersoneel)
    End Sub
    Private Sub mnuShowCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Name, lvwPersoneel)
    End Sub
    Private Sub mnuCleanCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)
        ' Clean column order
        PMlvwCustomizeColumns.VerwijderenListViewColumnOrder(My.Application.Info.AssemblyName, Name, lvwPersoneel, "ID")

        ' Reset form
        Try
            Dim wndNewMain As PersoneelsLijst = New PersoneelsLijst
            ' The counter is raised before Me.Close, so this window's Closing handler does not
            ' bring it to zero and end the process.
            App.app_iNumberOfOpenedWindows += 1
            ' DoEvents lets the new window show before this one closes.
            wndNewMain.Show() : Call PMmisc.DoEvents()

            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("http://help.example/handleiding_flame/personeelskaart.html")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

#Region " Closing form "
    ''' <summary>
    ''' Both paths lower the shared counter. The process is ended only when the parent card window
    ''' is not loaded and the counter reaches zero.
    ''' </summary>
    Private Sub frmPersoneelsLijst_Closing(sender As Object, e As CancelEventArgs)
        Try
            ' If parentFormPersoneelsKaart is Nothing, this line throws, and the Catch below
            ' applies the same rule as the not-loaded branch.
            If parentFormPersoneelsKaart.IsLoaded Then
                ' Close current form
                App.app_iNumberOfOpenedWindows -= 1
            Else
                ' Dash board form is closed now close application
                App.app_iNumberOfOpenedWindows -= 1
                If App.app_iNumberOfOpenedWindows = 0 Then
                    ' Kill ends the process immediately, without the application's normal
                    ' shutdown.
                    Process.GetCurrentProcess.Kill()
                End If
            End If
        Catch ex As Exception
            ' Close other windows
            App.app_iNumberOfOpenedWindows -= 1
            ' Last window is closed, close application
            If App.app_iNumberOfOpenedWindows = 0 Then
                Process.GetCurrentProcess.Kill()
            End If
        End Try
    End Sub
#End Region
End Class
