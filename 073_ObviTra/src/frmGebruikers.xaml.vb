Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports PM.Security.Cryptography
Imports BRANODEX.Configuration
Imports Microsoft.Office.Interop

Partial Public Class UserAccountsWindow
    Inherits Window
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Database wrapper created in the constructor from the configured ODBC connection string;
    ''' every read, update, insert and raw SQL statement in this window goes through this one
    ''' instance.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    Dim PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' In-memory user list, rebuilt from scratch by VulListView. The popups and the active checkbox
    ''' edit its rows, and each row's RowState (Added or Modified) decides what cmdOpslaan_Click
    ''' writes and whether the save buttons are enabled. While rows sit here, the Password column
    ''' holds decrypted text; it is encrypted again only when written to the database.
    ''' </summary>
    Dim PMdtGebruikers As DataTable = Nothing
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Dim PMOnderhoud As New clsOnderhoud
    ''' <summary>
    ''' Set once by CheckHRMLicentie in the constructor. When True, two column headers are renamed,
    ''' the active status compares the exit date with today, hour fields are hidden when editing
    ''' saved users, schedules are not written on save, and dossier folders are synchronised after
    ''' saving.
    ''' </summary>
    Dim pub_bHRMLicentieAanwezig As Boolean = False

    ''' <summary>
    ''' Set by the opening window. Closing reads IsLoaded on it. If the field is still Nothing, that
    ''' read throws and the Catch branch of the Closing handler takes over.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing
    Sub New()
        InitializeComponent()

        ' The connection is created first because the two maintenance calls below receive it. Data
        ' is loaded later, in ContentRendered, so both maintenance calls run against the database
        ' before any user rows are read.
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        CheckHRMLicentie()

        PMOnderhoud.AanpassenDB_v10(PMdb)
        PMOnderhoud.AanpassenDB_v10_tblDagregistraties(PMdb)


        ' Clears any application-wide cursor override so the window shows the normal arrow once
        ' construction is done.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Runs after the window's content is first drawn, so the window is visible before the user
    ''' query runs. Columns are matched by their header text. Renaming a header in the XAML
    ''' therefore silently stops the width or rename rule from applying.
    ''' </summary>
    Private Sub frmGebruikers_ContentRendered(sender As Object, e As EventArgs)
        If pub_bHRMLicentieAanwezig Then
            Dim gridView = TryCast(lvwGebruikers.View, GridView)
            For Each column As GridViewColumn In gridView.Columns
                ' A width of 0 hides the column while keeping it in the GridView.
                If column.Header.ToString = "Geactiveerd?" Then column.Width = 0
                If (column.Header.ToString = "Invoerdatum") Then column.Header = "Datum in dienst"
                If column.Header.ToString = "Inactief sinds..." Then column.Header = "Datum uit dienst"
            Next
        End If

        ' Initial fill of the list. PMdtGebruikers stays Nothing until this point, which
        ' CheckWijzigingenJN allows for with its null-conditional call.
        VulListView()

    End Sub

    ''' <summary>
    ''' Keeps the exit date and the group column in step with the row's IsActief value. A True value
    ''' clears DatumUitDienst and puts the row in the "Actief" group; a False value stamps the
    ''' current time and moves the row to "Inactief". The handler is attached before the edits so
    ''' that these assignments raise RowChanged and enable the save buttons.
    ''' </summary>
    Private Sub chkActief_Click(sender As Object, e As RoutedEventArgs)
        ' The row is looked up by the numeric PersoonID of the current selection. That makes the
        ' selection set by chkBeheerder_GotFocus matter when the checkbox sits in another row.
        Dim selectedPers As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGebruikers), "PersoonID")

        Dim rows() As DataRow = Me.PMdtGebruikers.Select("PersoonID=" & selectedPers & "")

        AddHandler PMdtGebruikers.RowChanged, AddressOf Row_Changed
        For Each dRow In rows
            ' The branch follows the value already present in the row's IsActief column.
            ' VulListView loads that column as the text 'True' or 'False', which VB converts to
            ' Boolean here. Writing IsActief back as a real Boolean keeps the column's meaning the
            ' same for later reads.
            If dRow("IsActief") Then
                dRow("DatumUitDienst") = System.DBNull.Value
                dRow("GroupItem") = "Actief"
                dRow("IsActief") = True
            Else
                dRow("DatumUitDienst") = System.DateTime.Now
                dRow("GroupItem") = "Inactief"
                dRow("IsActief") = False
            End If
        Next

        ' Changing GroupItem moves the row to another group, and the regrouped view can show
        ' collapsed expanders, so both groups are opened again.
        OpenExpandersInListview()

    End Sub

    ''' <summary>
    ''' Walks up the visual tree from the focused checkbox, first to its ListViewItem and then to
    ''' the owning ListView, and makes that item the selection. Handlers that read the selected row,
    ''' such as chkActief_Click, then act on the row whose checkbox was clicked, not on a previously
    ''' selected one.
    ''' </summary>
    Private Sub chkBeheerder_GotFocus(sender As Object, eventArgs As RoutedEventArgs)
        Try
            Dim obj As DependencyObject = CType(sender, DependencyObject)
            'Navigeer omhoog tot listviewitem
            Do Until obj Is Nothing OrElse TypeOf obj Is ListViewItem
                obj = VisualTreeHelper.GetParent(obj)
            Loop
            ' If no ListViewItem was found, obj is Nothing here. The later .Content access then
            ' throws and the empty Catch ends the handler without changing the selection.
            Dim itm As ListViewItem = CType(obj, ListViewItem)

            'Navigeer omhoog tot listview
            Do Until obj Is Nothing OrElse TypeOf obj Is ListView
                obj = VisualTreeHelper.GetParent(obj)
            Loop
            Dim lvwPatienten As ListView = CType(obj, ListView)

            'Selecteer
            lvwPatienten.SelectedItem = itm.Content

        Catch
            'Do Nothing : hier weinig aan te doen
        End Try
    End Sub

    ''' <summary>
    ''' Opens the popup for setting the Admin password. When the signed-in user's login is not
    ''' "Admin", an admin log-on dialog is shown again and again until it reports unlocked, and
    ''' cancelling closes the popup. A failing lookup of the current user's login shows the SQL
    ''' error text and stops.
    ''' </summary>
    Private Sub cmdAdmin_Click(sender As Object, eventArgs As RoutedEventArgs)
        Dim cursorCoordinatenPopUp As New Point
        ' Assigning Nothing to a Point gives (0,0). That value is the marker, checked below, for
        ' "no position came from the log-on dialog", which is always the case when the Admin user
        ' itself is signed in.
        cursorCoordinatenPopUp = Nothing

        Try
            Dim iPersoonID = App.PersoonID
            If PMdb.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID =" & iPersoonID & "").ToString <> "Admin" Then
                'Vraag tweemaal om het wachtwoord
                Dim LogOn As BRANODEX.frmPopUpAdminLogOn
                ' A fresh dialog instance is created for every attempt. The window is dimmed to
                ' 0.8 opacity while the dialog is up and restored on both cancel and unlock.
                Do
                    LogOn = New BRANODEX.frmPopUpAdminLogOn
                    Me.Opacity = 0.8
                    LogOn.ShowDialog()
                    If LogOn.bIsCancelled Then
                        Me.Opacity = 1
                        PopupAdmin.StaysOpen = False
                        PopupAdmin.IsOpen = False
                        Exit Sub
                    End If
                Loop Until LogOn.bOntgrendeld
                cursorCoordinatenPopUp = LogOn.cursorPoint
                Me.Opacity = 1
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("SQL Server retourneert een foutmelding m.b.t. uw persoonsID-nummer!" & Environment.NewLine & Environment.NewLine & " Meldt u opnieuw aan in PM-Record en probeer het nog eens. Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        ' With no position from the dialog, the popup appears at the mouse. Otherwise it is offset
        ' 500 from the dialog's reported point; for example, a cursorPoint of (120, 40) gives
        ' offsets (620, 540).
        If cursorCoordinatenPopUp.X = 0 AndAlso cursorCoordinatenPopUp.Y = 0 Then
            PopupAdmin.Placement = Primitives.PlacementMode.Mouse
        Else
            PopupAdmin.HorizontalOffset = cursorCoordinatenPopUp.X + 500
            PopupAdmin.VerticalOffset = cursorCoordinatenPopUp.Y + 500
        End If

        ' StaysOpen is set to False after opening, so a click outside the popup closes it. Both
        ' password boxes are emptied every time the popup opens.
        PopupAdmin.IsOpen = True
        PopupAdmin.StaysOpen = False

        txtPwdAdmin.Password = ""
        txtPwdAdminRepeat.Password = ""
        txtPwdAdmin.Focus()

    End Sub

    ''' <summary>
    ''' StaysOpen is set to True for the whole validation, so message boxes taking focus do not
    ''' close the popup; every exit path sets it back. The order of steps is: both boxes filled,
    ''' Admin PersoonID found, the two entries equal, then the change is saved through the
    ''' authentication service.
    ''' </summary>
    Private Sub cmdOpslaanPWDAdmin_Click(sender As Object, e As RoutedEventArgs)
        PopupAdmin.StaysOpen = True

        If txtPwdAdmin.Password = "" Or txtPwdAdminRepeat.Password = "" Then
            PMmisc.msgBoxInfo("Het nieuwe wachtwoord mag niet leeg zijn én u dient dit te bevestigen!", MessageBoxButton.OK, Me)
            txtPwdAdmin.Focus()
            txtPwdAdmin.SelectAll()
            PopupAdmin.StaysOpen = False
            Exit Sub
        End If

        Dim strNieuwPWDAdmin, strPWDAdminRepeat As String
        strNieuwPWDAdmin = txtPwdAdmin.Password
        strPWDAdminRepeat = txtPwdAdminRepeat.Password

        ' Starts at 0 and is replaced by the PersoonID of the row whose login is exactly 'Admin'.
        ' If that lookup throws, the popup closes and nothing is saved.
        Dim iPersoonID = 0
        Try
            iPersoonID = PMdb.GetValue("PersoonID", "tblPersoneelEigen", "Inlognaam='Admin'")
        Catch ex As Exception
            PMmisc.msgBoxError("De applicatie kan geen Admin-login vinden; er is een fout opgetreden." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            PopupAdmin.StaysOpen = False
            PopupAdmin.IsOpen = False
            Exit Sub
        End Try

        If strNieuwPWDAdmin <> strPWDAdminRepeat Then
            PMmisc.msgBoxError("De bevestiging van het nieuwe wachtwoord bevat een afwijkende waarde!" & Environment.NewLine & Environment.NewLine, "", Me)
            txtPwdAdmin.Focus()
            txtPwdAdminRepeat.SelectAll()
            PopupAdmin.StaysOpen = False
            Exit Sub
        End If

        ' This property is set on the shared service instance, so a failure inside
        ' ChangeEmployeePassword arrives as an exception. The Catch below turns that exception
        ' into False, which shows the "not saved" message. The setting remains on Current for
        ' later callers.
        BRANODEX.Services.AuthenticationService.Current.ThrowExceptions = True

        Dim bOpgeslagen As Boolean = False
        Try
            bOpgeslagen = AuthenticationService.Current.ChangeEmployeePassword(iPersoonID, strNieuwPWDAdmin)
        Catch ex As Exception
            bOpgeslagen = False
        End Try

        If bOpgeslagen = True Then
            PopupAdmin.StaysOpen = False
            PopupAdmin.IsOpen = False
            PMmisc.msgBoxInfo("Het nieuwe wachtwoord is opgeslagen!", MessageBoxButton.OK, Me)
        Else
            PMmisc.msgBoxError("Het nieuwe wachtwoord is NIET opgeslagen; er is een fout opgetreden!", Nothing, Me)
        End If


    End Sub

    ''' <summary>
    ''' Signs off every other user by clearing DatumAangemeld and Computer for all rows except the
    ''' current PersoonID. CheckWijzigingenJN runs first because VulListView replaces
    ''' PMdtGebruikers, which would drop any unsaved edits. If the user cancels, or the save fails,
    ''' nothing is executed.
    ''' </summary>
    Private Sub cmdAfmeldenGebruikers_Click(sender As Object, e As RoutedEventArgs)
        If Me.CheckWijzigingenJN() = True Then

            Dim strSQL As String = "UPDATE tblPersoneelEigen SET DatumAangemeld = Null, Computer = Null WHERE PersoonID<>" & App.PersoonID & ""
            PMdb.ExecSQL(strSQL)

            VulListView()
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled to True cancels the opening, so the menu appears only when the list has
    ''' items and the selected row carries a PersoneelsID.
    ''' </summary>
    Private Sub lvwGebruikers_ContextMenuOpening(sender As Object, eventArgs As ContextMenuEventArgs)

        'Voorkom dat het menu zichtbaar wordt indien geen gebruiker geselecteerd is.
        If lvwGebruikers.Items.Count = 0 Then
            eventArgs.Handled = True
            Exit Sub
        End If

        Dim sPersoneelsCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGebruikers), "PersoneelsID").ToString

        Dim mnuPopup As ContextMenu = CType(FindResource("ListViewContextMenu"), ContextMenu)

        If sPersoneelsCode = "" Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Looks up the selected user's e-mail address in PMdtGebruikers by PersoneelsID and opens a
    ''' new Outlook mail addressed to it for the user to finish. Any exception, for example when
    ''' Outlook cannot be started, ends in one error message box.
    ''' </summary>
    Private Sub mnuSendEmail_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim sPersoneelsCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGebruikers), "PersoneelsID").ToString

            If sPersoneelsCode = "" Then
                PMmisc.msgBoxError("Selecteer een gebruiker!", Nothing, Me)
                Exit Sub
            End If

            Dim sEmail = ""
            ' PersoneelsID is kept unique by the add and edit validation, so normally one row
            ' matches. If several matched, the last one's address would win.
            For Each row As DataRow In PMdtGebruikers.Select("PersoneelsID='" & sPersoneelsCode & "'")
                sEmail = row("Email").ToString
            Next

            If sEmail <> "" Then

                'Set Outlook verwijzing
                Dim OutlookApp As Outlook.Application = New Outlook.Application

                'Nieuwe e-mail aanmaken
                Dim Mail As Outlook.MailItem = New BRANODEX.Organizer().NewEmail(False)
                Mail.To = sEmail
                Mail.Display()

            Else
                PMmisc.msgBoxError("Geen e-mail adres bekend!" & System.Environment.NewLine & System.Environment.NewLine, "", Me)
            End If

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het E-mail bericht!" & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the user popup in "new" mode. The title text "Nieuwe gebruiker" is what
    ''' cmdToevoegenNweGebruiker_Click tests to choose between adding and editing, so changing the
    ''' text here requires the same change there.
    ''' </summary>
    Private Sub grdNieuw_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        PopupGebruiker.Placement = Primitives.PlacementMode.Mouse
        PopupGebruiker.IsOpen = True
        PopupGebruiker.StaysOpen = False

        txtPopUpTitel.Text = "Nieuwe gebruiker"
        cmdToevoegenNweGebruiker.Content = "Toevoegen aan lijst"
        txtPWDInfo.Text = ""
        cmdToonPWD.IsEnabled = False

        txtInlogNaam.Text = ""
        txtPersoneelsID.Text = ""
        txtVolledigeNaam.Text = ""
        txtPwd1.Password = ""
        txtPwd2.Password = ""

        ' Preselects the entity marked as default in tblEntiteiten. If the lookup fails, the value
        ' stays 0.
        Dim iEntiteitIDDefault = 0
        Try
            iEntiteitIDDefault = PMdb.GetValue("ID", "tblEntiteiten", "chkIsDefault<>0")
        Catch ex As Exception
        End Try
        cmbEntiteitID.SelectedValue = iEntiteitIDDefault

        txtEmailZakelijk.Text = ""
        txtPmOnlineUserId.Text = ""
        ' New users always get visible hour fields, all starting at zero. Their first schedule row
        ' is inserted by cmdOpslaan_Click from these values.
        ToonWerkUrenJN(True)
        txtMaEven.Text = 0.ToString
        txtDiEven.Text = 0.ToString
        txtWoEven.Text = 0.ToString
        txtDoEven.Text = 0.ToString
        txtVrEven.Text = 0.ToString
        txtZaEven.Text = 0.ToString
        txtZoEven.Text = 0.ToString
        txtTotaalEven.Text = 0.ToString

        txtInlogNaam.Focus()

    End Sub

    ''' <summary>
    ''' Opens the popup in edit mode for the selected user and copies that row into the fields. The
    ''' popup is opened before the selection is checked, and it is closed again if no row with a
    ''' PersoneelsID is selected. The matching rows become the DataContext of grdGebruiker.
    ''' </summary>
    Private Sub mnuEditGebruiker_Click(sender As Object, e As RoutedEventArgs)

        PopupGebruiker.Placement = Primitives.PlacementMode.Mouse
        PopupGebruiker.IsOpen = True
        PopupGebruiker.StaysOpen = False

        txtPopUpTitel.Text = "Wijzigen gebruikersgegevens"
        cmdToevoegenNweGebruiker.Content = "Wijzigen in lijst"
        txtPWDInfo.Text = "Onthul huidige wachtwoord"
        cmdToonPWD.IsEnabled = True

        Dim sPersoneelsCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGebruikers), "PersoneelsID").ToString

        If sPersoneelsCode = "" Then
            PopupGebruiker.IsOpen = False
            PMmisc.msgBoxError("Selecteer een gebruiker!", Nothing, Me)
            Exit Sub
        End If

        Dim Rows() As DataRow = Me.PMdtGebruikers.Select("PersoneelsID='" & sPersoneelsCode & "'")
        Me.grdGebruiker.DataContext = Rows

        ' Without the HRM licence, the hour fields show the schedule that is in effect today. That
        ' schedule is loaded from tblPersoneelEigenFuncties into the row's placeholder hour
        ' columns, which VulListView filled with zeros.
        If Not pub_bHRMLicentieAanwezig Then
            'Toon huidige werkrooster
            For Each row As DataRow In PMdtGebruikers.Rows
                ' Only rows with no pending edits are refreshed from the database. Hours already
                ' changed in memory, and new rows with no stored schedule, are not overwritten.
                If row("PersoneelsID").ToString = sPersoneelsCode AndAlso (row.RowState <> DataRowState.Modified AndAlso row.RowState <> DataRowState.Added) Then
                    Dim iPersoonID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGebruikers), "PersoonID")
                    Dim dVandaag As Date = Date.Today
                    Dim sDatumQuery As String = PMFuncties.sGetQueryDatumString(dVandaag)
                    ' A schedule matches when today lies between BeginDatum and EindDatum, or when
                    ' it began on or before today and has no end. Each matching row overwrites the
                    ' previous one. Because of the DESC ordering, the values left in the row are
                    ' those with the earliest BeginDatum.
                    Dim sSQL2 = " SELECT ID, MaEven, DiEven, WoEven, DoEven, VrEven, ZaEven, ZoEven, (MaEven + DiEven + WoEven + DoEven + VrEven + ZaEven + ZoEven) AS TotaalEven, BeginDatum, EindDatum FROM tblPersoneelEigenFuncties WHERE persoonID=" & iPersoonID & " AND (('" & sDatumQuery & "' BETWEEN BeginDatum AND EindDatum) OR (BeginDatum<='" & sDatumQuery & "' AND EindDatum Is Null)) ORDER BY BeginDatum DESC"
                    Dim dtFunctie As New DataTable
                    PMdb.GetData(sSQL2, dtFunctie)

                    For Each rowItem As DataRow In Rows
                        For Each row2 As DataRow In dtFunctie.Rows
                            ' The handler is detached so that loading stored values does not count
                            ' as a user edit and enable the save buttons. It is attached again
                            ' after the field copy below.
                            RemoveHandler PMdtGebruikers.RowChanged, AddressOf Row_Changed
                            ' FunctieID records which schedule row cmdOpslaan_Click must update.
                            ' Rows never opened here keep the 0 from VulListView.
                            rowItem("FunctieID") = row2("ID")
                            rowItem("MaEven") = row2("MaEven")
                            rowItem("DiEven") = row2("DiEven")
                            rowItem("WoEven") = row2("WoEven")
                            rowItem("DoEven") = row2("DoEven")
                            rowItem("VrEven") = row2("VrEven")
                            rowItem("ZaEven") = row2("ZaEven")
                            rowItem("ZoEven") = row2("ZoEven")
                            rowItem("TotaalEven") = row2("TotaalEven")
                        Next
                    Next
                    ' Accepting the row makes the loaded schedule its original state. A later
                    ' comparison in Row_Changed or CheckWijzigingenJN then sees only real user
                    ' changes.
                    row.AcceptChanges()
                    ToonWerkUrenJN(True)
                End If
            Next
        Else
            ' With the HRM licence, hours can be entered only for rows that are not yet saved,
            ' because this window still inserts their first schedule. Saved users get the lblHRM
            ' notice instead of hour fields.
            For Each row As DataRow In PMdtGebruikers.Rows
                If row("PersoneelsID").ToString = sPersoneelsCode Then
                    If row.RowState = DataRowState.Added Then
                        ToonWerkUrenJN(True)
                    Else
                        ToonWerkUrenJN(False)
                    End If
                End If
            Next
        End If

        For Each row As DataRow In Rows
            RemoveHandler PMdtGebruikers.RowChanged, AddressOf Row_Changed

            txtInlogNaam.Text = row("Inlognaam").ToString.TrimEnd
            txtPersoneelsID.Text = row("PersoneelsID").ToString
            txtVolledigeNaam.Text = row("NaamPersoneel").ToString
            ' Both password boxes receive the decrypted password that VulListView stored in the
            ' row, so an edit that leaves them untouched passes the equality check and keeps the
            ' password.
            txtPwd1.Password = row("Password").ToString
            txtPwd2.Password = row("Password").ToString
            txtEmailZakelijk.Text = row("Email").ToString
            txtPmOnlineUserId.Text = row("PmOnlineUserId").ToString

            cmbEntiteitID.SelectedValue = row("EntiteitID")

            txtMaEven.Text = row("MaEven").ToString
            txtDiEven.Text = row("DiEven").ToString
            txtWoEven.Text = row("WoEven").ToString
            txtDoEven.Text = row("DoEven").ToString
            txtVrEven.Text = row("VrEven").ToString
            txtZaEven.Text = row("ZaEven").ToString
            txtZoEven.Text = row("ZoEven").ToString
            txtTotaalEven.Text = row("TotaalEven").ToString

        Next

        ' Attaching the handler again makes later edits to the table raise RowChanged and enable
        ' the save buttons.
        AddHandler PMdtGebruikers.RowChanged, AddressOf Row_Changed

        txtInlogNaam.Focus()

    End Sub

    ''' <summary>
    ''' Reveals the current password only after PMmisc.CheckAdminPWD succeeds. StaysOpen is kept
    ''' True during that check so its dialog does not close the popup. The button is then disabled
    ''' until mnuEditGebruiker_Click enables it again.
    ''' </summary>
    Private Sub cmdToonPWD_Click(sender As Object, e As RoutedEventArgs)
        PopupGebruiker.StaysOpen = True

        If PMmisc.CheckAdminPWD() = False Then
            PopupGebruiker.StaysOpen = False
            Exit Sub
        End If

        If txtPwd1.Password = "" Then
            txtPWDInfo.Text = "Er is geen wachtwoord toegewezen!"
        Else
            txtPWDInfo.Text = "Het huidige wachtwoord is: " & txtPwd1.Password
        End If

        PopupGebruiker.StaysOpen = False
        cmdToonPWD.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Validates the popup and writes the result into PMdtGebruikers only; nothing reaches the
    ''' database until cmdOpslaan_Click. All field errors are collected into one text, one line
    ''' each, so the user sees every problem at once. The duplicate checks and the insert or update
    ''' follow only when no field error was found.
    ''' </summary>
    Private Sub cmdToevoegenNweGebruiker_Click(sender As Object, e As RoutedEventArgs)
        PopupGebruiker.StaysOpen = True

        Dim sInvFouten = ""

        If txtInlogNaam.Text = "" Then sInvFouten &= Environment.NewLine & "- Het veld 'Inlognaam' is leeg."

        ' The comparison is case-sensitive. VulListView leaves the 'Admin' row out of
        ' PMdtGebruikers, so the duplicate check below could not catch this login.
        If txtInlogNaam.Text = "Admin" Then sInvFouten &= Environment.NewLine & "- U mag geen eigen login onder de naam 'Admin' invoeren. Indien deze niet reeds bestaat, neem dan contact op met Voorbeeldsoft."

        If FunctiesLocal.ASCIIfout(txtInlogNaam.Text) Then sInvFouten &= Environment.NewLine & "- Het veld 'Inlognaam' bevat onjuiste ASCII-tekens. Gebruik alleen een combinatie van gewone letters en cijfers, géén bijzondere tekens of punten!"

        If txtPersoneelsID.Text = "" Then sInvFouten &= Environment.NewLine & "- Het veld 'Personeels-ID' is leeg."

        If FunctiesLocal.ASCIIfout(txtPersoneelsID.Text) Then sInvFouten &= Environment.NewLine & "- Het veld 'PersoneelsID' bevat onjuiste ASCII-tekens. Gebruik alleen een combinatie van gewone letters en cijfers, géén bijzondere tekens of punten!"

        If txtVolledigeNaam.Text = "" Then sInvFouten &= Environment.NewLine & "- Het veld 'Volledige naam' is leeg."

        If txtPwd1.Password = "" Then sInvFouten &= Environment.NewLine & "- Er is geen wachtwoord ingevuld."

        'Vergelijk passwords
        If txtPwd1.Password <> txtPwd2.Password Then sInvFouten &= Environment.NewLine & "- De ingevoerde wachtwoorden wijken van elkaar af!"

        ' Empty addresses are allowed. A non-empty business e-mail, and a non-empty PM Online ID,
        ' must both pass EmailAddressAttribute.
        If Not String.IsNullOrEmpty(txtEmailZakelijk.Text) AndAlso Not IsValidEmail(txtEmailZakelijk.Text) Then sInvFouten &= Environment.NewLine & "- Het veld 'E-mail zakelijk' bevat geen geldig e-mailadres!"

        If Not String.IsNullOrEmpty(txtPmOnlineUserId.Text) AndAlso Not IsValidEmail(txtPmOnlineUserId.Text) Then sInvFouten &= Environment.NewLine & "- Het veld 'PM Online ID' bevat geen geldig e-mailadres!"

        If cmbEntiteitID.SelectedValue Is Nothing Then sInvFouten &= Environment.NewLine & "- U dient een entiteit te kiezen!"

        If sInvFouten = "" Then
            If txtPopUpTitel.Text = "Nieuwe gebruiker" Then
                For Each row As DataRow In PMdtGebruikers.Rows
                    ' Logins are compared lower-cased with trailing spaces removed, so "JDoe " and
                    ' "jdoe" count as the same. PersoneelsID is lower-cased but not trimmed.
                    If row("inlognaam").ToString.ToLower.TrimEnd = txtInlogNaam.Text.ToLower.TrimEnd Then
                        sInvFouten &= Environment.NewLine & "- De inlognaam '" & txtInlogNaam.Text & "' komt reeds in de lijst voor!"
                    End If
                    If row("PersoneelsID").ToString.ToLower = txtPersoneelsID.Text.ToLower Then
                        sInvFouten &= Environment.NewLine & "- De personeels-ID '" & txtPersoneelsID.Text & "' komt reeds in de lijst voor!"
                    End If
                    ' The PM Online ID counts as a duplicate only when one was entered, so many
                    ' users may leave it empty.
                    If Not String.IsNullOrEmpty(txtPmOnlineUserId.Text) And row("PmOnlineUserId").ToString.ToLower = txtPmOnlineUserId.Text.ToLower Then
                        sInvFouten &= Environment.NewLine & "- De PM Online ID '" & txtPmOnlineUserId.Text & "' komt reeds in de lijst voor!"
                    End If
                Next

                ' Duplicate errors jump straight to the shared error display, which skips the
                ' insert.
                If sInvFouten <> "" Then GoTo ToonInvoerfouten

                ' PersoonID stays empty until cmdOpslaan_Click inserts the user and writes back
                ' the new key. FunctieID is 0 because no schedule row exists yet. The hour texts
                ' are stored in the table's numeric hour columns.
                Dim newrow As DataRow = Me.PMdtGebruikers.NewRow()
                newrow("GroupItem") = "Actief"
                newrow("PersoneelsID") = txtPersoneelsID.Text
                newrow("Inlognaam") = txtInlogNaam.Text.TrimEnd
                newrow("NaamPersoneel") = txtVolledigeNaam.Text
                newrow("EntiteitID") = cmbEntiteitID.SelectedValue
                ' This in-memory date is only for display; the insert in cmdOpslaan_Click stores
                ' its own current time as DatumInDienst.
                newrow("DatumInDienst") = Now
                newrow("Password") = txtPwd1.Password
                newrow("Ingelogd") = "Nee"
                newrow("IsActief") = True
                newrow("Email") = txtEmailZakelijk.Text
                newrow("PmOnlineUserId") = txtPmOnlineUserId.Text
                newrow("FunctieID") = 0
                newrow("MaEven") = txtMaEven.Text
                newrow("DiEven") = txtDiEven.Text
                newrow("WoEven") = txtWoEven.Text
                newrow("DoEven") = txtDoEven.Text
                newrow("VrEven") = txtVrEven.Text
                newrow("ZaEven") = txtZaEven.Text
                newrow("ZoEven") = txtZoEven.Text
                newrow("TotaalEven") = txtTotaalEven.Text
                Me.PMdtGebruikers.Rows.Add(newrow)


            Else
                ' In edit mode, the selected user is excluded from the duplicate checks by
                ' comparing PersoonID as text, so the user may keep their own login and IDs.
                Dim selectedPers As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwGebruikers), "PersoonID").ToString

                For Each row As DataRow In PMdtGebruikers.Rows
                    If row("PersoonID").ToString <> selectedPers Then
                        If row("inlognaam").ToString.ToLower.TrimEnd = txtInlogNaam.Text.ToLower.TrimEnd Then
                            sInvFouten &= Environment.NewLine & "- De inlognaam '" & txtInlogNaam.Text & "' komt reeds in de lijst voor!"
                        End If
                        If row("PersoneelsID").ToString.ToLower = txtPersoneelsID.Text.ToLower Then
                            sInvFouten &= Environment.NewLine & "- De personeels-ID '" & txtPersoneelsID.Text & "' komt reeds in de lijst voor!"
                        End If
                        If Not String.IsNullOrEmpty(txtPmOnlineUserId.Text) And row("PmOnlineUserId").ToString.ToLower = txtPmOnlineUserId.Text.ToLower Then
                            sInvFouten &= Environment.NewLine & "- De PM Online ID '" & txtPmOnlineUserId.Text & "' komt reeds in de lijst voor!"
                        End If
                    End If
                Next
                If sInvFouten <> "" Then GoTo ToonInvoerfouten

                ' Only login, IDs, name, password, e-mail fields and entity are copied back to the
                ' row. The hour text boxes are not written to the row in edit mode.
                For Each row As DataRow In PMdtGebruikers.Select("PersoonID='" & selectedPers & "'")
                    row("Inlognaam") = txtInlogNaam.Text.TrimEnd
                    row("PersoneelsID") = txtPersoneelsID.Text
                    row("NaamPersoneel") = txtVolledigeNaam.Text
                    row("Password") = txtPwd1.Password
                    row("Email") = txtEmailZakelijk.Text
                    row("PmOnlineUserId") = txtPmOnlineUserId.Text
                    row("EntiteitID") = cmbEntiteitID.SelectedValue
                Next

            End If

            PMOnderhoud.ZetAlleUrenOpNul(PMdb)

            ' Called directly so the save buttons are enabled even when the handler was detached
            ' during these edits.
            Row_Changed(Nothing, Nothing)
        End If

' Reached by the GoTo from either duplicate check and by falling through after the field checks.
' With errors, the popup stays open so the user can correct the input.
ToonInvoerfouten:
        If sInvFouten <> "" Then
            sInvFouten = "De applicatie heeft de volgende invoerfout(en) ontdekt:" & Environment.NewLine & sInvFouten
            PMmisc.msgBoxError(sInvFouten & Environment.NewLine & Environment.NewLine & "De gegevens zijn NIET toegevoegd. Probeert u het nog een keer.", "", Me)
            PopupGebruiker.StaysOpen = False
            Exit Sub
        End If

        PopupGebruiker.StaysOpen = False
        PopupGebruiker.IsOpen = False

        ' Adding or editing can move rows between groups, so both expanders are opened again. The
        ' edited or new row is then selected by its PersoneelsID and scrolled into view.
        OpenExpandersInListview()

        If lvwGebruikers.Items.Count > 0 Then
            PMmisc.SelectDataRowInListView(lvwGebruikers, "PersoneelsID", txtPersoneelsID.Text)
            lvwGebruikers.ScrollIntoView(lvwGebruikers.Items(lvwGebruikers.SelectedIndex))
        End If

    End Sub

    ''' <summary>
    ''' Works on the copy returned by GetChanges. Modified rows update tblPersoneelEigen, keyed by
    ''' PersoonID, and, without the HRM licence, also their schedule row, keyed by FunctieID. Added
    ''' rows are inserted together with a first schedule row that begins now. Any exception leaves
    ''' the table's changes pending and shows the error text. Callers such as
    ''' cmdOpslaanEnSluiten_Click and CheckWijzigingenJN read pending changes as a failed save.
    ''' </summary>
    Private Sub cmdOpslaan_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim dtChangedData = PMdtGebruikers.GetChanges()
            If dtChangedData.Rows.Count > 0 Then

                For Each row As DataRow In dtChangedData.Rows
                    If row.RowState = DataRowState.Modified Then
                        ' Aanpassen  ' Aanpassen  ' Aanpassen  ' Aanpassen
                        Dim htKey As New Hashtable
                        htKey.Add("PersoonID", CInt(row("PersoonID")))

                        Dim htValues As New Hashtable
                        htValues.Add("PersoneelsID", row("PersoneelsID").ToString.TrimEnd)
                        htValues.Add("Inlognaam", row("Inlognaam").ToString.TrimEnd)
                        htValues.Add("NaamPersoneel", row("NaamPersoneel"))
                        htValues.Add("DatumUitDienst", row("DatumUitDienst"))
                        htValues.Add("Computer", row("Computer"))
                        ' The table holds plain passwords, so each one is encrypted just before it
                        ' is written.
                        Dim encryptedPassword As String = EncryptionService.EncryptString(row("Password").ToString)
                        htValues.Add("Password", encryptedPassword)
                        htValues.Add("EmailZakelijk", row("Email"))
                        htValues.Add("PmOnlineUserId", row("PmOnlineUserId"))
                        htValues.Add("EntiteitID", row("EntiteitID"))

                        PMdb.UpdateRecords("tblPersoneelEigen", htValues, htKey)


                        'Als het RecHRM-licentie actief is, dan kan het editten van de persoonskaart worden gebruikt
                        'om de werkroosters instellingen aan te passen. In dat geval is het niet nodig om ook de
                        'werkroosterfunctie hier aan te passen.
                        If Not pub_bHRMLicentieAanwezig Then
                            'Update ID to get NEW values from datatable in step ahead
                            htKey = New Hashtable
                            htKey.Add("ID", CInt(row("FunctieID")))

                            htValues = New Hashtable
                            htValues.Add("MaEven", row("MaEven"))
                            htValues.Add("DiEven", row("DiEven"))
                            htValues.Add("WoEven", row("WoEven"))
                            htValues.Add("DoEven", row("DoEven"))
                            htValues.Add("VrEven", row("VrEven"))
                            htValues.Add("ZaEven", row("ZaEven"))
                            htValues.Add("ZoEven", row("ZoEven"))

                            ' The even-week hours are also written into the odd-week columns,
                            ' which gives both week types the same schedule.
                            htValues.Add("MaOneven", row("MaEven"))
                            htValues.Add("DiOneven", row("DiEven"))
                            htValues.Add("WoOneven", row("WoEven"))
                            htValues.Add("DoOneven", row("DoEven"))
                            htValues.Add("VrOneven", row("VrEven"))
                            htValues.Add("ZaOneven", row("ZaEven"))
                            htValues.Add("ZoOneven", row("ZoEven"))
                            PMdb.UpdateRecords("tblPersoneelEigenFuncties", htValues, htKey)

                            ' The first database error aborts the loop and skips AcceptChanges
                            ' below. Updates already sent for earlier rows remain in the database.
                            If PMdb.ErrorCount > 0 Then
                                Throw New Exception(PMdb.GetErrorText(1).ToString)
                            End If

                        End If

                    End If

                    If row.RowState = DataRowState.Added Then
                        '  NIEUW  '  NIEUW  '  NIEUW  '  NIEUW
                        Dim htValues As New Hashtable
                        htValues.Add("PersoneelsID", row("PersoneelsID").ToString.TrimEnd)
                        htValues.Add("Inlognaam", row("Inlognaam").ToString.TrimEnd)
                        htValues.Add("NaamPersoneel", row("NaamPersoneel"))
                        htValues.Add("DatumInDienst", System.DateTime.Now)
                        htValues.Add("DatumUitDienst", row("DatumUitDienst"))
                        Dim encryptedPassword As String = EncryptionService.EncryptString(row("Password").ToString)
                        htValues.Add("Password", encryptedPassword)
                        htValues.Add("EmailZakelijk", row("Email"))
                        htValues.Add("PmOnlineUserId", row("PmOnlineUserId"))
                        htValues.Add("EntiteitID", row("EntiteitID"))
                        htValues.Add("Kinderen", False)
                        ' The new key from InsertRecord goes into the copy first, because the
                        ' schedule insert below reads it from there. It is then copied to the
                        ' original Added row, found by PersoneelsID with quotes doubled for the
                        ' filter syntax; O'Neil, for example, becomes 'O''Neil'.
                        row("PersoonID") = PMdb.InsertRecord("tblPersoneelEigen", htValues)
                        For Each orgRow As DataRow In PMdtGebruikers.Select("PersoneelsID='" & row("PersoneelsID").ToString.Replace("'", "''") & "'", "", DataViewRowState.Added)
                            orgRow("PersoonID") = row("PersoonID")
                            ' Accepting each original row at once marks it Unchanged. If a later
                            ' row fails and the user saves again, this user is then not inserted a
                            ' second time.
                            orgRow.AcceptChanges()
                        Next

                        htValues = New Hashtable
                        htValues.Add("PersoonID", row("PersoonID"))
                        htValues.Add("BeginDatum", System.DateTime.Now)
                        htValues.Add("MaEven", row("MaEven"))
                        htValues.Add("DiEven", row("DiEven"))
                        htValues.Add("WoEven", row("WoEven"))
                        htValues.Add("DoEven", row("DoEven"))
                        htValues.Add("VrEven", row("VrEven"))
                        htValues.Add("ZaEven", row("ZaEven"))
                        htValues.Add("ZoEven", row("ZoEven"))

                        htValues.Add("MaOneven", row("MaEven"))
                        htValues.Add("DiOneven", row("DiEven"))
                        htValues.Add("WoOneven", row("WoEven"))
                        htValues.Add("DoOneven", row("DoEven"))
                        htValues.Add("VrOneven", row("VrEven"))
                        htValues.Add("ZaOneven", row("ZaEven"))
                        htValues.Add("ZoOneven", row("ZoEven"))
                        PMdb.InsertRecord("tblPersoneelEigenFuncties", htValues)

                        If PMdb.ErrorCount > 0 Then
                            PMdb.GetErrorText(1)
                        End If

                    End If

                Next

                ' After AcceptChanges, GetChanges returns Nothing. That is the success signal both
                ' cmdOpslaanEnSluiten_Click and CheckWijzigingenJN test.
                PMdtGebruikers.AcceptChanges()
                cmdOpslaan.IsEnabled = False
                cmdOpslaanEnSluiten.IsEnabled = False
                cmdHerstellen.IsEnabled = False
                cmdAnnuleren.IsEnabled = False

                ' Dossier folders are synchronised only with the HRM licence and only when the
                ' configured root is non-empty and exists on disk.
                If pub_bHRMLicentieAanwezig Then
                    Dim strDossierRoot = ConfigService.Current.PersoneelsDossier
                    If strDossierRoot <> "" Then
                        If Directory.Exists(strDossierRoot) Then
                            PMOnderhoud.MaakJuisteMapNamenEnBestandsPadenInDossier(PMdb, strDossierRoot)
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            PMmisc.msgBoxError("De gegevens zijn NIET opgeslagen; er is een fout opgetreden!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' The window closes only when the save left no pending changes. After a failure, the error has
    ''' been shown and the window stays open.
    ''' </summary>
    Private Sub cmdOpslaanEnSluiten_Click(sender As Object, e As RoutedEventArgs)
        cmdOpslaan_Click(Nothing, Nothing)
        If PMdtGebruikers.GetChanges() Is Nothing Then Me.Close()

    End Sub

    ''' <summary>
    ''' Reverts every row to its last accepted values and removes unsaved new rows, without reading
    ''' the database again.
    ''' </summary>
    Private Sub cmdHerstellen_Click(sender As Object, e As RoutedEventArgs)
        PMdtGebruikers.RejectChanges()
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Because the changes are rejected before closing, CheckWijzigingenJN in the Closing handler
    ''' finds nothing to ask about.
    ''' </summary>
    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        PMdtGebruikers.RejectChanges()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The licence counts only when the "RECHRM" module is present and at least one day remains; a
    ''' DaysLeft of 0 turns it off. Any exception while reading the licence also means no licence.
    ''' </summary>
    Private Sub CheckHRMLicentie()
        Try
            Dim sModule = "RECHRM"
            Dim _LicentieCheck As New LicentieReader
            pub_bHRMLicentieAanwezig = _LicentieCheck.HasModule(sModule)

            If pub_bHRMLicentieAanwezig Then
                If _LicentieCheck.DaysLeft(LicentieID.PM_Rec_HRM) < 1 Then
                    pub_bHRMLicentieAanwezig = False
                End If
            End If

        Catch ex As Exception
            pub_bHRMLicentieAanwezig = False
        End Try

    End Sub

    ''' <summary>
    ''' Finds the first StackPanel in the ListView's visual tree and expands the Expander inside
    ''' each of its first two children, which are the two status groups. Each index has its own Try,
    ''' so a missing group or panel is skipped without stopping the other.
    ''' </summary>
    Private Sub OpenExpandersInListview()
        Dim stpGroepen As StackPanel = GetDescendantByType(lvwGebruikers, GetType(System.Windows.Controls.StackPanel))
        For i = 0 To 1
            Try
                Dim xp As Expander = GetDescendantByType(TryCast(stpGroepen.Children(i), GroupItem), GetType(System.Windows.Controls.Expander))
                xp.IsExpanded = True
            Catch ex As Exception
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Depth-first search that returns the first visual whose type matches exactly; subclasses do
    ''' not count, and the element itself is tested first. ApplyTemplate is called so templated
    ''' children exist before they are counted. The result is Nothing for a null element or when
    ''' nothing matches.
    ''' </summary>
    Shared Function GetDescendantByType(ByVal element As Visual, ByVal type As Type) As Visual
        If element Is Nothing Then
            Return Nothing
        End If
        If element.[GetType]() = type Then
            Return element
        End If
        Dim foundElement As Visual = Nothing
        If TypeOf element Is FrameworkElement Then
            TryCast(element, FrameworkElement).ApplyTemplate()
        End If

        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(element) - 1
            Dim visual As Visual = TryCast(VisualTreeHelper.GetChild(element, i), Visual)
            foundElement = GetDescendantByType(visual, type)
            If foundElement IsNot Nothing Then
                Exit For
            End If
        Next

        Return foundElement
    End Function

    ''' <summary>
    ''' Builds the user list query, loads it into a new PMdtGebruikers, decrypts the passwords and
    ''' binds the sorted view to the GroupSource resource. The 'Admin' login is always left out. Any
    ''' pending edits in the previous table are lost, so callers must check them first.
    ''' </summary>
    Private Sub VulListView()

        Dim sHRMUitdienst As String
        Dim sHRMStatus As String
        ' With the HRM licence, a user stays active until the exit date has passed. For example, a
        ' DatumUitDienst of tomorrow gives "Actief" here but "Inactief" without the licence, where
        ' any exit date makes the user inactive.
        If pub_bHRMLicentieAanwezig Then
            Dim dVandaag As Date = Date.Today
            Dim sDatumQuery As String = PMFuncties.sGetQueryDatumString(dVandaag)
            sHRMUitdienst = " CASE WHEN DatumUitDienst Is Null OR DatumUitDienst>'" & sDatumQuery & "' THEN 'Actief' ELSE 'Inactief' END AS GroupItem,"
            sHRMStatus = " CASE WHEN DatumUitDienst Is Null OR DatumUitDienst>'" & sDatumQuery & "' THEN 'True' ELSE 'False' END AS IsActief,"
        Else
            sHRMUitdienst = " CASE WHEN DatumUitDienst Is Null THEN 'Actief' ELSE 'Inactief' END AS GroupItem,"
            sHRMStatus = " CASE WHEN DatumUitDienst Is Null THEN 'True' ELSE 'False' END AS IsActief,"
        End If


        Dim strSQL As String = " SELECT " & sHRMUitdienst & " PersoonID, " &
                 "PersoneelsID, " &
                 "NaamPersoneel, " &
                 "(CASE WHEN DatumAangemeld IS NULL THEN 'Nee' ELSE 'Ja' END) AS Ingelogd, " &
                 "DatumAangemeld," &
                 sHRMStatus &
                 " DatumUitDienst, " &
                 "DatumInDienst, " &
                 "Geboortedatum AS GebDatum, " &
                 "inlognaam, " &
                 "Computer, " &
                 "Password, " &
                 "EntiteitID, " &
                 "tblPersoneelEigen.TelefoonnummerZakelijk AS Telefoon, " &
                 "tblPersoneelEigen.InternTelNr AS Intern, " &
                 "tblPersoneelEigen.MobielPrive AS Mobiel, " &
                 "tblPersoneelEigen.EmailZakelijk AS Email, " &
                 "tblPersoneelEigen.PmOnlineUserId, " &
                 "0 AS FunctieID, " &        '0 aanzetten om stuk items in listview te halen en te kunnen sorteren
                 "0.0 As MaEven, " &       '0 aanzetten om stuk items in listview te halen en te kunnen sorteren
                 "0.0 AS DiEven, " &
                 "0.0 AS WoEven, " &
                 "0.0 AS DoEven, " &
                 "0.0 AS VrEven, " &
                 "0.0 AS ZaEven, " &
                 "0.0 AS ZoEven, " &
                 "0.0 AS TotaalEven " &
                 "FROM tblPersoneelEigen WHERE Inlognaam<>'Admin'"

        Dim groupSource = CType(Me.Resources("GroupSource"), CollectionViewSource)

        ' A new table is created on every call, so handlers attached to the previous table stay
        ' with that table.
        PMdtGebruikers = New DataTable()
        PMdb.GetData(strSQL, PMdtGebruikers)

        'Decrypt
        For Each row As DataRow In PMdtGebruikers.Rows
            ' Decryption changes every row, and the AcceptChanges below makes the decrypted values
            ' the original state, so loading does not count as an edit.
            Dim decryptedPassword As String = EncryptionService.DecryptString(row("Password").ToString)
            row("Password") = decryptedPassword
        Next

        PMdtGebruikers.AcceptChanges()
        'Sort table
        PMdtGebruikers.DefaultView.Sort = "GroupItem, PersoneelsID"

        'Fill listview
        groupSource.Source = PMdtGebruikers.DefaultView

        'Odd occurence
        lvwGebruikers.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Enables all four action buttons as soon as one Added row, or one Modified row with at least
    ''' one column that differs from its original value, is found. A row assigned its own value
    ''' again does not count. The buttons are never disabled here; only saving, restoring and
    ''' cancelling do that.
    ''' </summary>
    Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)
        Dim dt As DataTable = PMdtGebruikers.GetChanges()
        If Not dt Is Nothing Then
            For Each dr As DataRow In dt.Rows
                If dr.RowState = DataRowState.Modified Then
                    For Each column As DataColumn In dt.Columns
                        If Not dr(column, DataRowVersion.Original).Equals(dr(column, DataRowVersion.Current)) Then
                            cmdOpslaan.IsEnabled = True
                            cmdOpslaanEnSluiten.IsEnabled = True
                            cmdHerstellen.IsEnabled = True
                            cmdAnnuleren.IsEnabled = True
                            Exit Sub
                        End If
                    Next
                End If
                If dr.RowState = DataRowState.Added Then
                    cmdOpslaan.IsEnabled = True
                    cmdOpslaanEnSluiten.IsEnabled = True
                    cmdHerstellen.IsEnabled = True
                    cmdAnnuleren.IsEnabled = True
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hidden keeps the layout space of the hour boxes and labels, and lblHRM is shown in their
    ''' place.
    ''' </summary>
    Private Sub ToonWerkUrenJN(bTonen As Boolean)
        If bTonen Then
            txtMaEven.Visibility = Windows.Visibility.Visible
            txtDiEven.Visibility = Windows.Visibility.Visible
            txtWoEven.Visibility = Windows.Visibility.Visible
            txtDoEven.Visibility = Windows.Visibility.Visible
            txtVrEven.Visibility = Windows.Visibility.Visible
            txtZaEven.Visibility = Windows.Visibility.Visible
            txtZoEven.Visibility = Windows.Visibility.Visible
            txtTotaalEven.Visibility = Windows.Visibility.Visible

            lblTotaalEven.Visibility = Windows.Visibility.Visible
            lblMa.Visibility = Windows.Visibility.Visible
            lblDi.Visibility = Windows.Visibility.Visible
            lblWo.Visibility = Windows.Visibility.Visible
            lblDo.Visibility = Windows.Visibility.Visible
            lblVr.Visibility = Windows.Visibility.Visible
            lblZa.Visibility = Windows.Visibility.Visible
            lblZo.Visibility = Windows.Visibility.Visible

            lblHRM.Visibility = Windows.Visibility.Hidden

        Else
            txtMaEven.Visibility = Windows.Visibility.Hidden
            txtDiEven.Visibility = Windows.Visibility.Hidden
            txtWoEven.Visibility = Windows.Visibility.Hidden
            txtDoEven.Visibility = Windows.Visibility.Hidden
            txtVrEven.Visibility = Windows.Visibility.Hidden
            txtZaEven.Visibility = Windows.Visibility.Hidden
            txtZoEven.Visibility = Windows.Visibility.Hidden
            txtTotaalEven.Visibility = Windows.Visibility.Hidden

            lblTotaalEven.Visibility = Windows.Visibility.Hidden
            lblMa.Visibility = Windows.Visibility.Hidden
            lblDi.Visibility = Windows.Visibility.Hidden
            lblWo.Visibility = Windows.Visibility.Hidden
            lblDo.Visibility = Windows.Visibility.Hidden
            lblVr.Visibility = Windows.Visibility.Hidden
            lblZa.Visibility = Windows.Visibility.Hidden
            lblZo.Visibility = Windows.Visibility.Hidden

            lblHRM.Visibility = Windows.Visibility.Visible

        End If

    End Sub

    ''' <summary>
    ''' Fills empty hour boxes with "0" and rewrites the total when it differs from the sum, for
    ''' example 8+8+8+8+4 giving 36. Text that cannot be converted to Decimal throws, and the empty
    ''' Catch leaves the total as it was.
    ''' </summary>
    Private Sub BerekenTotaalUren(sender As Object, e As RoutedEventArgs)
        Try
            If txtMaEven.Text Is System.DBNull.Value OrElse txtMaEven.Text = "" Then txtMaEven.Text = "0"
            If txtDiEven.Text Is System.DBNull.Value OrElse txtDiEven.Text = "" Then txtDiEven.Text = "0"
            If txtWoEven.Text Is System.DBNull.Value OrElse txtWoEven.Text = "" Then txtWoEven.Text = "0"
            If txtDoEven.Text Is System.DBNull.Value OrElse txtDoEven.Text = "" Then txtDoEven.Text = "0"
            If txtVrEven.Text Is System.DBNull.Value OrElse txtVrEven.Text = "" Then txtVrEven.Text = "0"
            If txtZaEven.Text Is System.DBNull.Value OrElse txtZaEven.Text = "" Then txtZaEven.Text = "0"
            If txtZoEven.Text Is System.DBNull.Value OrElse txtZoEven.Text = "" Then txtZoEven.Text = "0"

            Dim decTotaalEven = CDec(txtTotaalEven.Text)

            If CDec(txtMaEven.Text) + CDec(txtDiEven.Text) + CDec(txtWoEven.Text) + CDec(txtDoEven.Text) + CDec(txtVrEven.Text) + CDec(txtZaEven.Text) + CDec(txtZoEven.Text) <> decTotaalEven Then
                txtTotaalEven.Text = (CDec(txtMaEven.Text) + CDec(txtDiEven.Text) + CDec(txtWoEven.Text) + CDec(txtDoEven.Text) + CDec(txtVrEven.Text) + CDec(txtZaEven.Text) + CDec(txtZoEven.Text)).ToString
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the caller may continue. With unsaved changes, the user chooses: Yes
    ''' saves, and returns False if changes are still pending afterwards; No discards them; Cancel
    ''' returns False. The change detection matches Row_Changed. The Finally block resets the cursor
    ''' even when the save throws.
    ''' </summary>
    Private Function CheckWijzigingenJN() As Boolean
        Try
            'Controle op wijzigingen
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            Dim dt As DataTable = PMdtGebruikers?.GetChanges()

            Dim bWijzigingen = False

            If Not dt Is Nothing Then
                For Each dr As DataRow In dt.Rows
                    If dr.RowState = DataRowState.Modified Then
                        For Each column As DataColumn In dt.Columns
                            If Not dr(column, DataRowVersion.Original).Equals(dr(column, DataRowVersion.Current)) Then
                                bWijzigingen = True
                                Exit For
                            End If
                        Next
                    End If
                    If dr.RowState = DataRowState.Added Then bWijzigingen = True
                Next
            End If


            If bWijzigingen Then
                Dim dlgResult As Forms.DialogResult = PMmisc.msgBoxInfo("Er zijn wijzigingen in de getoonde gebruikerslijst aangebracht, maar deze zijn nog niet opgeslagen in de database." & Environment.NewLine & Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
                If dlgResult = Forms.DialogResult.Yes Then
                    cmdOpslaan_Click(Nothing, Nothing)
                    If PMdtGebruikers.GetChanges() IsNot Nothing Then Return False
                ElseIf dlgResult = Forms.DialogResult.No Then
                    PMdtGebruikers.RejectChanges()

                ElseIf dlgResult = Forms.DialogResult.Cancel Then
                    Return False

                End If
            End If
            Return True

        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Uses the DataAnnotations e-mail check. Callers only pass non-empty text.
    ''' </summary>
    Private Function IsValidEmail(email As String) As Boolean
        Return New EmailAddressAttribute().IsValid(email)
    End Function

    Private Sub frmHelp()

        PMmisc.PM_ShowHelp("https://help.voorbeeldsoft.example/pm-record/handleiding/beheer/gebruiker-aanmaken")

    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancels closing when CheckWijzigingenJN returns False. Otherwise the open-window counter is
    ''' decremented. If the personnel card window is loaded, it is shown in the taskbar again at
    ''' full opacity. If not, or if reading it throws because the field is Nothing, the process ends
    ''' once the counter reaches zero.
    ''' </summary>
    Private Sub frmGebruikers_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If Not CheckWijzigingenJN() Then
            e.Cancel = True
            Exit Sub
        End If
        Try
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
                App.app_iNumberOfOpenedWindows -= 1
            Else
                App.app_iNumberOfOpenedWindows -= 1
                If App.app_iNumberOfOpenedWindows = 0 Then Process.GetCurrentProcess.Kill()
            End If

        Catch ex As Exception
            App.app_iNumberOfOpenedWindows -= 1
            If App.app_iNumberOfOpenedWindows = 0 Then Process.GetCurrentProcess.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' An overload for mouse-button events with an empty body, so an event wired to it does
    ''' nothing.
    ''' </summary>
    Private Sub mnuEditGebruiker_Click(sender As Object, e As MouseButtonEventArgs)
    End Sub

End Class
