' Runs one relation's year-end settlement forms for a chosen year inside a WPF user control. The
' host sets the pub_ fields and calls VulComboFormulieren. That fills the form combo, and each
' selection loads the form's work-item rows into PMdtDataGrid and the form's work item 43 into
' PMdtWerkzaamheid43. Edits to either table reach Row_Changed, which stamps the current user and
' enables saving. SaveFormulierRegels writes the edits to tblGeleideJRData and then accepts them.
' Files can be attached, opened and removed per row, optionally through DigiRecordAccess, and the
' list can be exported to an Excel sheet or copied from last year's signed-off form.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX.Configuration
Imports BRANODEX.File
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.File.DocMaker

Partial Public Class AnnualSettlementFormsControl
    Inherits UserControl
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Raised from UserControl_Loaded with this control as sender, so a host can learn when the
    ''' control has been loaded.
    ''' </summary>
    Public Event GetLoadedUserControl As RoutedEventHandler
    ''' <summary>
    ''' Helper object used for message boxes and for reading the selected row of a combo.
    ''' </summary>
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    ''' <summary>
    ''' Created with the control but not used by any method shown here.
    ''' </summary>
    Private ReadOnly PMtvRubrieken As New ClsTreeviewRubrieken
    Private ReadOnly PMGetData As New ClsDatatables
    ''' <summary>
    ''' Opens plain or DigiRecordAccess files and removes a single document registration from the
    ''' database.
    ''' </summary>
    Private ReadOnly ClsDocmanagement As New BRANODEX.File.DocMaker.ClsDocMakerGeneral
    ''' <summary>
    ''' ReadOnly and Nothing here. The constructor assigns it from the configured ODBC connection
    ''' string, and every query in the control goes through it.
    ''' </summary>
    Private ReadOnly PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' All rows of tblGeleideJRFormulieren for the combo. CountNVT and VulComboFormulieren edit
    ''' FormulierNaam in place to add or remove the " *" marker.
    ''' </summary>
    Dim PMdtFormulieren As DataTable = Nothing
    ''' <summary>
    ''' The grid's work-item rows for the selected form. They are replaced on each form change and
    ''' watched by Row_Changed.
    ''' </summary>
    Dim PMdtDataGrid As DataTable = Nothing
    ''' <summary>
    ''' The form's work item 43 row. Every reader takes Rows(0), so it is expected to hold at least
    ''' one row once VulDataGrid has run.
    ''' </summary>
    Dim PMdtWerkzaamheid43 As DataTable = Nothing
    ''' <summary>
    ''' Grid row remembered when the add or delete popup opens, so the popup's confirm button knows
    ''' which row to act on.
    ''' </summary>
    Dim priv_dgRow As DataRowView

    ''' <summary>
    ''' Context the host must set before VulComboFormulieren: relation ID, search code (also the
    ''' dossier folder name), year, user status code, and the ID of a row to select on load.
    ''' </summary>
    Public pub_iRelatieID As Integer = 0
    Public pub_sZoekCode As String = ""
    Public pub_iSelectieJaar As Integer = 0
    Public pub_GebruikerStatus As String = ""
    Public pub_iControleFormulierID As Integer = 0
    Public pub_iControleID As Integer = 0
    ''' <summary>
    ''' Set by Row_Changed when an edit is pending and cleared by save or reset. The combo warning
    ''' and the unload prompt check it.
    ''' </summary>
    Public pub_bWijzigingenNogOpslaan As Boolean = False

#Region " App & Member Variables "

#Region " UserControl: Initialize & Finalize "

    ''' <summary>
    ''' Builds the XAML tree first. PMdb is ReadOnly, so the connection can only be created here in
    ''' the constructor.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
    End Sub

#End Region

#End Region

#Region " Event Handlers "

    'Event definitie voor doorgeven sluiten controlscherm
    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Passes a fresh RoutedEventArgs instead of the incoming one, with Me as sender.
        RaiseEvent GetLoadedUserControl(Me, New RoutedEventArgs)

    End Sub

    'Gegevens registratie'

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Time of the last real authentication query. Nothing forces the next read of
    ''' IsDigiRecordAuthenticated to query again.
    ''' </summary>
    Private _lastCheckedDigiRecordAuthenticated As Date?

    Private _isDigiRecordEnabled As Boolean
    ''' <summary>
    ''' Reading this re-reads the user setting. SetProperty raises PropertyChanged only when the
    ''' value differs from the cached field, so a binding that re-reads afterwards gets the same
    ''' value and no further event.
    ''' </summary>
    Public ReadOnly Property IsDigiRecordEnabled As Boolean
        Get
            SetProperty(_isDigiRecordEnabled, BRANODEX.Configuration.ConfigService.Current.UserSettings.IsDigiRecordEnabled(), NameOf(IsDigiRecordEnabled))

            Return _isDigiRecordEnabled
        End Get
    End Property

    Private _isDigiRecordAuthenticated As Boolean
    Public ReadOnly Property IsDigiRecordAuthenticated As Boolean
        Get
            ' Throttles the two DigiRecordAccess calls to at most one per three seconds. For
            ' example, a read at t=0 queries, a read at t=2 returns the cached value, and a read
            ' at t=4 queries again, because more than three seconds have passed.
            If _lastCheckedDigiRecordAuthenticated Is Nothing OrElse Date.Now.Subtract(TimeSpan.FromSeconds(3)) > _lastCheckedDigiRecordAuthenticated Then
                _lastCheckedDigiRecordAuthenticated = Date.Now

                ' Authenticated counts only when registration is also enabled. AndAlso skips
                ' IsAuthenticated when registration is off.
                SetProperty(_isDigiRecordAuthenticated, DigiRecordAccess.IsRegistrationEnabled() AndAlso DigiRecordAccess.IsAuthenticated(), NameOf(IsDigiRecordAuthenticated))
            End If

            Return _isDigiRecordAuthenticated
        End Get
    End Property

    ''' <summary>
    ''' CallerMemberName fills in the calling property's name when none is passed. Callers outside
    ''' the property pass NameOf explicitly.
    ''' </summary>
    Private Sub RaisePropertyChanged(<CallerMemberName> Optional ByVal propertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Checks if the property already matches the desired value.  Sets the property and
    ''' notifies listeners only when necessary.
    ''' </summary>
    ''' <typeparam name="TProperty">Type of the property.</typeparam>
    ''' <param name="field">Reference to a property with both getter and setter.</param>
    ''' <param name="value">Desired value for the property.</param>
    ''' <param name="propertyName">Name of the property used to notify listeners.  This
    ''' value is optional and can be provided automatically when invoked from compilers that
    ''' support CallerMemberName.</param>
    Private Sub SetProperty(Of TProperty)(ByRef field As TProperty, ByVal value As TProperty, <CallerMemberName> Optional ByVal propertyName As String = Nothing)
        ' EqualityComparer.Default works for value types and Nothing alike, so an unchanged
        ' Boolean or a repeated Nothing raises no event.
        If Not EqualityComparer(Of TProperty).Default.Equals(field, value) Then
            field = value

            RaisePropertyChanged(propertyName)
        End If
    End Sub

    ''' <summary>
    ''' Pairs each DigiRecordAccess action with a can-execute check. Those checks read
    ''' IsDigiRecordAuthenticated, so command state can lag by up to three seconds unless the cache
    ''' is reset.
    ''' </summary>
    Private Sub CreateCommands()
        SignInDigiRecordCommand = New BRANODEX.RelayCommand(AddressOf SignInDigiRecord, AddressOf CanSignInDigiRecord)
        SignOutDigiRecordCommand = New BRANODEX.RelayCommand(AddressOf SignOutDigiRecord, AddressOf CanSignOutDigiRecord)
    End Sub

    Private _SignInDigiRecordCommand As System.Windows.Input.ICommand
    Public Property SignInDigiRecordCommand() As System.Windows.Input.ICommand
        Get
            Return _SignInDigiRecordCommand
        End Get
        Set
            _SignInDigiRecordCommand = Value
        End Set
    End Property

    ''' <summary>
    ''' A user cancelling the sign-in surfaces as OperationCanceledException and is ignored. Other
    ''' errors show a dialog with the full exception text.
    ''' </summary>
    Private Sub SignInDigiRecord(parameter As Object)
        Try
            DigiRecordAccess.SignIn()

            PMmisc.msgBoxInfo("U bent aangemeld bij DigiRecord." & Environment.NewLine & Environment.NewLine &
                              "U kunt nu bestanden registreren en plaatsen in DigiRecord en reeds in DigiRecord geplaatste bestanden openen." & Environment.NewLine & Environment.NewLine &
                              "Let op: indien u een bestand in de DigiRecord-omgeving zelf wilt bekijken zult u (eenmalig) opnieuw in moeten loggen in uw browser. Laat de browser daarna wel open staan, anders dient u dit steeds opnieuw te doen.")
        Catch e As OperationCanceledException
            ' Do nothing.
        Catch e As Exception
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het inloggen bij DigiRecord", e.ToString())
        Finally
            ' Runs on success, cancel and error alike. Clearing the timestamp makes the next read
            ' query DigiRecordAccess again, and the notification makes bindings do that read now.
            _lastCheckedDigiRecordAuthenticated = Nothing
            RaisePropertyChanged(NameOf(IsDigiRecordAuthenticated))
        End Try
    End Sub

    ''' <summary>
    ''' Sign-in is offered only while not authenticated. Sign-out is its mirror.
    ''' </summary>
    Private Function CanSignInDigiRecord(parameter As Object) As Boolean
        Return Not IsDigiRecordAuthenticated
    End Function

    Private _SignOutDigiRecordCommand As System.Windows.Input.ICommand
    Public Property SignOutDigiRecordCommand() As System.Windows.Input.ICommand
        Get
            Return _SignOutDigiRecordCommand
        End Get
        Set
            _SignOutDigiRecordCommand = Value
        End Set
    End Property

    ''' <summary>
    ''' No error handling here. The cache reset and notification follow the same pattern as sign-in
    ''' so bound controls refresh right away.
    ''' </summary>
    Private Sub SignOutDigiRecord(parameter As Object)
        DigiRecordAccess.SignOut()

        _lastCheckedDigiRecordAuthenticated = Nothing
        RaisePropertyChanged(NameOf(IsDigiRecordAuthenticated))
    End Sub

    Private Function CanSignOutDigiRecord(parameter As Object) As Boolean
        Return IsDigiRecordAuthenticated
    End Function

    ''' <summary>
    ''' The file popups have StaysOpen set to True when opened, so they are closed by hand on a
    ''' click in the control or on a grid selection change, as well as on MouseLeave.
    ''' </summary>
    Private Sub ctrlFormulierenJaarrekening_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        ' Sluit registratiepopups
        PopupBestandVerwijderen.IsOpen = False
        PopupBestandToevoegen.IsOpen = False
    End Sub

    Private Sub dgWerkzaamheden_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Sluit registratiepopups
        PopupBestandVerwijderen.IsOpen = False
        PopupBestandToevoegen.IsOpen = False
    End Sub

    ''' <summary>
    ''' Shows a warning only. The combo still opens, and pending edits are not saved or discarded
    ''' here.
    ''' </summary>
    Private Sub cmbFormulierType_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        If pub_bWijzigingenNogOpslaan Then PMmisc.msgBoxInfo("Er zijn wijzigingen in de formulieren jaarafwikkeling aangebracht!" & Environment.NewLine & Environment.NewLine &
                                                                           "Sla deze eerst op voordat u een ander formuliertype kiest of maak ze ongedaan ('Herstellen').")
    End Sub

    ''' <summary>
    ''' Also called directly with Nothing arguments after a copy or a combo refill, so it reads
    ''' everything from the combo and not from the event arguments.
    ''' </summary>
    Private Sub cmbFormulierType_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim recView As DataRow = PMmisc.GetSelectedDataRowFromCombo(cmbFormulierType)
        Dim sFormulierNaam As String = PMmisc.GetValueFromSelectedRow(recView, "FormulierOmschrijving").ToString()
        Dim sFormulierToelichting As String = PMmisc.GetValueFromSelectedRow(recView, "Toelichting").ToString()
        Dim iFormulierID As Integer = CType(PMmisc.GetValueFromSelectedRow(recView, "ID"), Integer)

        ' An empty explanation falls back to the form name, so the tooltip never stays blank.
        If sFormulierToelichting = "" Then
            sFormulierToelichting = sFormulierNaam
        End If

        txtAfwikkellijstNaam.Text = sFormulierNaam
        txtAfwikkellijstNaam.ToolTip = PMfuncties.SplitToolTip(sFormulierToelichting)

        ' Reloads both tables, replacing any unsaved edits of the previous form, then re-applies
        ' the rights for the user status.
        VulDataGrid(iFormulierID)

        CheckUserSatus()
    End Sub

    ''' <summary>
    ''' With no deadline set on work item 43, the calendar opens on today's month rather than its
    ''' default display date.
    ''' </summary>
    Private Sub dpOverallDatumGereedDatumDeadline_CalendarOpened(sender As Object, e As RoutedEventArgs)
        Dim drWerkzaamheid43 As DataRow = PMdtWerkzaamheid43.Rows(0)
        If drWerkzaamheid43 IsNot Nothing Then
            If drWerkzaamheid43("DatumDeadline") Is DBNull.Value Then dpOverallDatumGereedDatumDeadline.DisplayDate = DateTime.Today
        End If
    End Sub

    ''' <summary>
    ''' Checking signs off the form as the current user today and locks the grid. Unchecking reopens
    ''' it only inside the 65-day window of CheckDeblokkadeMogelijkJN.
    ''' </summary>
    Private Sub chkDatumGereedJN_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim drWerkzaamheid43 As DataRow = PMdtWerkzaamheid43.Rows(0)
        If drWerkzaamheid43 IsNot Nothing Then
            ' Only the 43 row is edited here, so that edit stays pending for SaveFormulierRegels.
            ' Block_Unblock_FormFields accepts changes on the grid table only.
            If chkDatumGereedJN.IsChecked = True Then
                drWerkzaamheid43("Ondertekening") = App.PersoonID
                txtOndertekening.Text = "Door: " & App.PersoneelsID & ", op " & DateTime.Today.ToShortDateString()
                drWerkzaamheid43("DatumGereed") = DateTime.Today
                cmdJaarafwikkelingVorigJaar.IsEnabled = False
                Block_Unblock_FormFields(True)
            Else
                ' Datum gereed ongedaan maken. Eerst controleren of hij 'deblokkeerd' mag worden
                If CheckDeblokkadeMogelijkJN(drWerkzaamheid43) Then
                    drWerkzaamheid43("Ondertekening") = 0
                    txtOndertekening.Text = ""
                    drWerkzaamheid43("DatumGereed") = DBNull.Value
                    ' Copying from last year is offered again only to ACN and AW users.
                    If pub_GebruikerStatus = "ACN" OrElse pub_GebruikerStatus = "AW" Then
                        cmdJaarafwikkelingVorigJaar.IsEnabled = True
                    End If
                    Block_Unblock_FormFields(False)
                Else
                    ' Reopening was refused, so the 43 table is rolled back to its last accepted
                    ' state, which undoes the unchecking. The save and reset buttons are switched
                    ' off because nothing is pending.
                    PMdtWerkzaamheid43.RejectChanges()
                    pub_bWijzigingenNogOpslaan = False
                    cmdOpslaan.IsEnabled = False
                    cmdHerstellen.IsEnabled = False
                End If
            End If
        End If
    End Sub

    Private Sub chkAfgerond_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Niet meer uitwerken zodra het DG gewijzigd wordt. Staat nu op readonly.
    End Sub

    ''' <summary>
    ''' Acts only when NVT has just become true. When the edit reaches the row, Row_Changed also
    ''' calls VulLaatsteHandelingDoor, and that is where an unchecked row gets cleared.
    ''' </summary>
    Private Sub chkNVT_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            If CBool(dgRow.Item("NVT")) Then
                ' Vul gegevens van huidige aanmelder in bij wijzigin gegeven op juist!
                VulLaatsteHandelingDoor(CInt(dgRow.Row("WerkzaamheidID")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Registering files needs the file licence flag. Without it only a message is shown.
    ''' </summary>
    Private Sub imgToevoegenBestand_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        If Not App.LicentieFileJN Then
            PMmisc.msgBoxInfo("U kunt alleen bestanden registreren indien u over de 'PM-File-licentie' beschikt! Neem evt. contact op met de Contoso Helpdesk.")
            Exit Sub
        End If

        Dim dgRow As DataRowView = GetDataRowView(sender)

        If dgRow IsNot Nothing Then
            ' Remembered for cmdBestandRegistreren_Click, which runs later from inside the popup,
            ' after the grid selection may have moved.
            priv_dgRow = GetDataRowView(sender)

            ' Opens at the mouse position. StaysOpen set to True keeps it open for clicks inside
            ' it until MouseLeave or one of the close handlers.
            PopupBestandToevoegen.Placement = PlacementMode.Mouse
            PopupBestandToevoegen.IsOpen = True
            PopupBestandToevoegen.StaysOpen = True
        End If
    End Sub

    Private Sub PopupBestandToevoegen_MouseLeave(sender As System.Object, e As System.Windows.Input.MouseEventArgs)
        PopupBestandToevoegen.IsOpen = False
    End Sub

    Private Sub cmdBestandRegistreren_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If priv_dgRow IsNot Nothing Then
            FormulierBestandToevoegen(priv_dgRow)
        End If
    End Sub

    ''' <summary>
    ''' Reopens the registration dialog for the row's document, then re-reads whether the document
    ''' now lives in DigiRecordAccess and saves the row's registration type.
    ''' </summary>
    Private Sub imgEditBestandsRegistratie_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            If dgRow.Item("DocID") IsNot DBNull.Value Then

                ' A failing lookup is swallowed and leaves the ID as Nothing, which is then
                ' treated as a plain file registration.
                Dim digiRecordDocumentID As Guid? = Nothing
                Try
                    digiRecordDocumentID = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & CInt(dgRow.Item("DocID")) & "")
                Catch ex As Exception
                End Try

                ' When registration is on but the user is not signed in, it is switched off for
                ' the dialog's lifetime. It is switched back on afterwards only if it is still
                ' off, so a change made inside the dialog is not undone twice.
                Dim digiRecordEnabled = DigiRecordAccess.IsRegistrationEnabled()
                If digiRecordEnabled AndAlso Not DigiRecordAccess.IsAuthenticated() Then
                    ConfigService.Current.UserSettings.DisableDigiRecord()
                End If

                Dim frm As New BRANODEX.File.DocMaker.frmRegistratieControl
                frm.pub_iDoorgegevenDocID = CInt(dgRow.Item("DocID"))
                frm.ShowDialog()

                If digiRecordEnabled AndAlso Not DigiRecordAccess.IsRegistrationEnabled() Then
                    ConfigService.Current.UserSettings.EnableDigiRecord()
                End If

                Try
                    digiRecordDocumentID = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & CInt(dgRow.Item("DocID")) & "")
                Catch ex As Exception
                End Try

                ' "DR" marks a document stored in DigiRecordAccess and "File" a plain dossier
                ' file. VulLaatsteHandelingDoor and FormulierBestandVerwijderen use "-" for no
                ' document.
                If digiRecordDocumentID IsNot Nothing Then
                    dgRow.Row("RegistratieType") = "DR"
                    dgRow.Row("DigiRecordDocumentID") = digiRecordDocumentID
                Else
                    dgRow.Row("RegistratieType") = "File"
                End If

                ' The row edits are saved at once, so the registration change does not wait for
                ' the save button.
                SaveFormulierRegels()
            End If
        End If
    End Sub

    Private Sub imgOpenBestand_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            If dgRow.Item("DocID") IsNot DBNull.Value Then
                Dim sSQL As String = "SELECT Naam, Pad FROM tblDocs WHERE Doc_id=" & CInt(dgRow.Item("DocID")) & ""
                Dim drDoc As DataRow = PMdb.GetRecord(sSQL)
                If drDoc IsNot Nothing Then
                    ' Pad and Naam are joined with a backslash. For example, Pad "D:\Dossier\ABC"
                    ' and Naam "a.pdf" give "D:\Dossier\ABC\a.pdf".
                    Dim sBestandspad As String = drDoc.Item("Pad").ToString & "\" & drDoc.Item("Naam").ToString

                    ' Open DigiRecord file.

                    Dim digiRecordDocumentID As Guid? = Nothing
                    Try
                        digiRecordDocumentID = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & CInt(dgRow.Item("DocID")) & "")
                    Catch ex As Exception
                    End Try

                    ' A DigiRecordAccess ID takes precedence. The joined path is used only when no
                    ' ID is found or the lookup fails.
                    If digiRecordDocumentID IsNot Nothing Then
                        ClsDocmanagement.OpenDigiRecordFile(digiRecordDocumentID)
                    Else
                        ' Open ordinary file
                        ClsDocmanagement.OpenBestand(sBestandspad)
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the relation's dossier with the row's file passed in, instead of opening the file
    ''' itself. It requires a folder named after the search code under the configured
    ''' DigitaalDossier root.
    ''' </summary>
    Private Sub imgOpenLocatie_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            If dgRow.Item("DocID") IsNot DBNull.Value Then
                Dim sSQL As String = "SELECT Naam, Pad FROM tblDocs WHERE Doc_id=" & CInt(dgRow.Item("DocID")) & ""
                Dim drDoc As DataRow = PMdb.GetRecord(sSQL)
                If drDoc IsNot Nothing Then
                    Dim sBestandspad As String = drDoc.Item("Pad").ToString & "\" & drDoc.Item("Naam").ToString

                    ' For example, root "X:\DD" and search code "ABC" require the folder
                    ' "X:\DD\ABC".
                    If Not Directory.Exists(ConfigService.Current.DigitaalDossier & "\" & pub_sZoekCode) Then
                        PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!")
                        Exit Sub
                    Else

                        Dim DossierView As New frmDossierview
                        Dim sRelatieNaam As String = Convert.ToString(PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & ""))
                        DossierView.pub_sDialogHeader = "Dossier van " & sRelatieNaam
                        DossierView.pub_sDoorgegevenZoekcode = pub_sZoekCode
                        DossierView.pub_sDoorgegevenBestandspad = sBestandspad
                        DossierView.Show()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removing needs to be the registrant or to have status ACN or AW. A missing registrant reads
    ''' as 0, which matches no person.
    ''' </summary>
    Private Sub imgVerwijderBestand_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            If dgRow.Item("DocID") IsNot DBNull.Value Then
                ' Bij verwijderen rechten controleren
                Dim registrantID As Integer = CInt(PMdb.GetValue("Registrant", "tblDocs", String.Format("Doc_id={0}", dgRow.Item("DocID")), 0))
                ' All three conditions must hold to refuse, so any one of them is enough to allow
                ' the removal.
                If registrantID <> App.PersoonID AndAlso
                   pub_GebruikerStatus <> "ACN" AndAlso
                   pub_GebruikerStatus <> "AW" Then

                    PMmisc.msgBoxInfo("U mag alleen documenten verwijderen die u zelf hebt geregistreerd of als u ingelogd bent met de gebruikerstatus 'ACN' of 'AW'!")
                    Exit Sub
                End If

                'Geheel of gedeeltelijk verwijderen
                priv_dgRow = GetDataRowView(sender)

                ' The popup lets the user choose between deleting the file and registration, or
                ' only unlinking it from the row. cmdBevestigenVerwijderen_Click carries out the
                ' choice.
                PopupBestandVerwijderen.Placement = PlacementMode.Mouse
                PopupBestandVerwijderen.IsOpen = True
                PopupBestandVerwijderen.StaysOpen = True

                Dim digitalRecordDocumentID As Guid? = Nothing
                Try
                    digitalRecordDocumentID = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", String.Format("Doc_Id={0}", dgRow.Item("DocID")))
                Catch ex As Exception
                End Try

                ' Full deletion removes a file from disk, so it is offered only for documents
                ' without a DigiRecordAccess ID.
                If digitalRecordDocumentID IsNot Nothing Then
                    optBestandGeheelVerwijderen.IsEnabled = False
                Else
                    optBestandGeheelVerwijderen.IsEnabled = True
                End If
            End If
        End If
    End Sub

    Private Sub PopupBestandVerwijderen_MouseLeave(sender As System.Object, e As System.Windows.Input.MouseEventArgs)
        PopupBestandVerwijderen.IsOpen = False
    End Sub

    Private Sub cmdBevestigenVerwijderen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If priv_dgRow IsNot Nothing Then
            FormulierBestandVerwijderen(priv_dgRow)
        End If
    End Sub

    ''' <summary>
    ''' A null count is treated as 0 before stepping. Writing the new value raises RowChanged, and
    ''' that enables saving.
    ''' </summary>
    Private Sub cmdAantal_Up_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            Dim iAantal As Integer = 0
            If dgRow.Item("Aantal") IsNot DBNull.Value Then iAantal = CInt(dgRow.Item("Aantal"))
            dgRow.Item("Aantal") = WijzigAantal("+", iAantal)
        End If
    End Sub

    Private Sub cmdAantal_Down_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim dgRow As DataRowView = GetDataRowView(sender)
        If dgRow IsNot Nothing Then
            Dim iAantal As Integer = 0
            If dgRow.Item("Aantal") IsNot DBNull.Value Then iAantal = CInt(dgRow.Item("Aantal"))
            dgRow.Item("Aantal") = WijzigAantal("-", iAantal)
        End If
    End Sub

    ''' <summary>
    ''' Marks every row not applicable that isn't yet, stamping each one as done by the current
    ''' user. A failure partway leaves earlier rows changed and shows the message.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim drRow As DataRow

        Try
            For Each drRow In PMdtDataGrid.Rows
                ' A null NVT is treated as false, so such rows are marked too.
                If drRow.Item("NVT") Is DBNull.Value OrElse Not CBool(drRow.Item("NVT")) Then
                    drRow.Item("NVT") = True
                    VulLaatsteHandelingDoor(CInt(drRow.Item("WerkzaamheidID")))
                End If
            Next
            ' Runs once after the loop, so the form marker and export buttons reflect the new NVT
            ' rows.
            CountNVT()
        Catch ex As Exception
            PMmisc.msgBoxError("Niet alle regels konden worden geselecteerd." & Environment.NewLine & Environment.NewLine & ".NET melding: " & ex.Message & "")
        End Try
    End Sub

    Private Sub cmdOpslaan_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        SaveFormulierRegels()
    End Sub

    ''' <summary>
    ''' Both tables return to the state of their last AcceptChanges, the load or the last save. The
    ''' sign-off text is then rebuilt from the restored 43 row.
    ''' </summary>
    Private Sub cmdReset_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' PMdtDataGrid must already be loaded. Rolling back sets values, which may raise
        ' RowChanged before the buttons are reset below.
        PMdtDataGrid.RejectChanges()
        PMdtWerkzaamheid43.RejectChanges()
        VulGereedTekstvakWerkzaamheid43()

        cmdOpslaan.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        pub_bWijzigingenNogOpslaan = False
        CheckUserSatus()
    End Sub

    Private Sub cmdJaarafwikkelingVorigJaar_Click(sender As Object, e As RoutedEventArgs)
        CheckJaarafwikkelingVoorgaandJaarMogelijk()
    End Sub

    ''' <summary>
    ''' The popup is closed before copying, because the copy ends in a modal message box.
    ''' </summary>
    Private Sub CmdExecute_JaarafwikkelingVorigJaar_Click(sender As Object, e As RoutedEventArgs)
        PopupJaarafwikkelingVorigJaar.IsOpen = False
        CopyGegevensVoorgaandJaar_And_Save()
    End Sub

    Private Sub cmdAfwikkellijstNaarXL_Click(sender As Object, e As RoutedEventArgs)
        AfwikkellijstNaarXL()
    End Sub

    ''' <summary>
    ''' Only ACN users get the sign-off checkbox and the deadline picker. For ACN users the copy
    ''' button and the picker are free only while the form is not signed off. The checkbox is not
    ''' re-enabled here.
    ''' </summary>
    Private Sub CheckUserSatus()
        If pub_GebruikerStatus <> "ACN" Then
            chkDatumGereedJN.IsEnabled = False
            cmdJaarafwikkelingVorigJaar.IsEnabled = False
            dpOverallDatumGereedDatumDeadline.IsHitTestVisible = False
        ElseIf chkDatumGereedJN.IsChecked Then
            cmdJaarafwikkelingVorigJaar.IsEnabled = False
            dpOverallDatumGereedDatumDeadline.IsHitTestVisible = False
        Else
            cmdJaarafwikkelingVorigJaar.IsEnabled = True
            dpOverallDatumGereedDatumDeadline.IsHitTestVisible = True
        End If
    End Sub

    ''' <summary>
    ''' An unsigned row can always be unlocked. A signed one can be unlocked only on the 64 days
    ''' after signing: signed on day 0, reopening works through day 64 and is refused from day 65,
    ''' because the test is strictly Today &lt; DatumGereed + 65.
    ''' </summary>
    Private Function CheckDeblokkadeMogelijkJN(dr As DataRow) As Boolean
        ' Is gebruiker gerechtigd om geaccordeerd formulier te deblokkeren? 

        ' Blokjes en mogelijkheid tot bewerken kun je pas deblokkeren zolang formulier zichtbaar ligt in dossierstamboom (dd?. tot uiterlijk 65 dgn. na accorderen / ondertekeneing/de afwikkeldatum.
        If dr("DatumGereed") Is DBNull.Value Then
            Return True
        Else
            Dim datumGereed As Date = CDate(dr("DatumGereed"))
            If Date.Today < datumGereed.AddDays(65) Then
                Return True
            Else
                PMmisc.msgBoxInfo("Een geaccordeerde afwikkellijst mag tot 65 dagen ná de afwikkeldatum worden heropend voor bewerking!" & Environment.NewLine & Environment.NewLine &
                                  "Deze termijn is overschreden; de deblokkade wordt niet uitgevoerd.")
                Return False
            End If
        End If
    End Function

#End Region

#Region " Methods "
    ''' <summary>
    ''' Copying needs last year's work item 43 of this form, for this relation, to be signed off.
    ''' The query only counts such rows, and none found means the copy is refused with a message.
    ''' </summary>
    Private Sub CheckJaarafwikkelingVoorgaandJaarMogelijk()
        ' Mogelijk in oude jaren nog niet alle formulieren standaard te hebben. Controle op mogelijke kopieerbron
        Dim iFormulierID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFormulierType), "ID"), Integer)
        Dim sFormulier As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFormulierType), "FormulierOmschrijving").ToString()
        ' Strips the " *" marker in case it is present in the description, so the message shows
        ' the bare form name.
        sFormulier = sFormulier.Replace(" *", "")

        Dim sSQL As String
        ' Year, relation and form are concatenated into the SQL text. For example, selection year
        ' N looks up year N-1.
        sSQL = " SELECT tblGeleideJR.ID AS GeleideJRID, tblGeleideJR.Jaar, tblGeleideJR.CPID,
								 tblGeleideJRFormulierenInhoud.WerkzaamheidID, tblGeleideJRFormulierenInhoud.FormulierID,
                                 tblGeleideJRData.ID  
                                 FROM ((((tblGeleideJR
                                             INNER JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                             INNER JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                             INNER JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                             INNER JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                 WHERE WerkzaamheidID=43 AND Jaar=" & pub_iSelectieJaar - 1 & " AND RelatieID=" & pub_iRelatieID & " AND FormulierID = " & iFormulierID & " AND DatumGereed Is Not Null"
        Dim dtJaarafwikkeling = New DataTable
        PMdb.GetData(sSQL, dtJaarafwikkeling)

        If dtJaarafwikkeling.Rows.Count = 0 Then
            PMmisc.msgBoxInfo("Er is over het voorgaande jaar géén geaccordeerde afwikkellijst '" & sFormulier.ToUpper & "' voor deze relatie aangetroffen!" & Environment.NewLine & Environment.NewLine & "Kopiëren is niet mogelijk.")
            Exit Sub
        End If

        PopupJaarafwikkelingVorigJaar.Placement = PlacementMode.Mouse
        PopupJaarafwikkelingVorigJaar.IsOpen = True
        ' StaysOpen set to False closes the confirm popup on any click outside it, which acts as a
        ' cancel.
        PopupJaarafwikkelingVorigJaar.StaysOpen = False
    End Sub

    ''' <summary>
    ''' Copies last year's data rows of the selected form into this year's record, replacing
    ''' existing rows with the same InhoudID. The grid is then reloaded.
    ''' </summary>
    Private Sub CopyGegevensVoorgaandJaar_And_Save()
        Dim iFormulierID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFormulierType), "ID"), Integer)
        ' A default of 0 means no record for the year yet. The CPID of this year is looked up only
        ' when the record exists.
        Dim iGeleideJRIDHuidigJaar As Integer = PMdb.GetValue("ID", "tblGeleideJR", String.Format("RelatieID = {0} AND Jaar = {1}", pub_iRelatieID, pub_iSelectieJaar), 0)

        Dim iVoorgaandJaarCPID As Integer
        Dim iCPIDhuidigJaar As Integer
        If iGeleideJRIDHuidigJaar <> 0 Then
            ' Voor het geval huidig Geleide JR al bestaat; dan CPID bepalen
            iCPIDhuidigJaar = PMdb.GetValue("CPID", "tblGeleideJR", String.Format("ID = {0}", iGeleideJRIDHuidigJaar), 0)
        End If
        Dim iGeleideJRIDvoorgaandJaar As Integer = PMdb.GetValue("ID", "tblGeleideJR", String.Format("RelatieID = {0} AND Jaar = {1}", pub_iRelatieID, pub_iSelectieJaar - 1), 0)
        iVoorgaandJaarCPID = PMdb.GetValue("CPID", "tblGeleideJR", String.Format("ID = {0}", iGeleideJRIDvoorgaandJaar), 0)

        ' Check of Geleide JR huidig jaar al bestaat. Zo niet, dan aanmaken, 
        If iGeleideJRIDHuidigJaar = 0 Then
            ' A new year record takes over last year's contact person.
            Dim htWerkzaamheid As New Hashtable From {{"Jaar", pub_iSelectieJaar},
                                                      {"RelatieID", pub_iRelatieID},
                                                      {"CPID", iVoorgaandJaarCPID}}
            iGeleideJRIDHuidigJaar = PMdb.InsertRecord("tblGeleideJR", htWerkzaamheid)
        ElseIf iCPIDhuidigJaar = 0 Then ' CPID nog op 0; Dan CPID overnemen van vorig jaar.
            Dim htWhereWerkzaamheid As New Hashtable From {{"ID", iGeleideJRIDHuidigJaar}}
            Dim htParamsWerkzaamheid As New Hashtable From {{"CPID", iVoorgaandJaarCPID}}
            PMdb.UpdateRecords("tblGeleideJR", htParamsWerkzaamheid, htWhereWerkzaamheid)

        End If

        ' Haal alle data van voorgaand jaar uit database
        Dim sSQL As String = " SELECT tblGeleideJRFormulierenInhoud.WerkzaamheidID, 
                                        tblGeleideJRData.*  
                                 FROM ((((tblGeleideJR
                                             INNER JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                             INNER JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                             INNER JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                             INNER JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                 WHERE tblGeleideJRData.GeleideJRID=" & iGeleideJRIDvoorgaandJaar & " AND FormulierID = " & iFormulierID & ""

        Dim dtOpties = New DataTable
        PMdb.GetData(sSQL, dtOpties)

        ' Each prior-year row becomes one current-year row with the same InhoudID. The delete
        ' before the insert keeps at most one row per InhoudID in this year's record.
        For Each drOptie As DataRow In dtOpties.Rows

            Dim iInhoudIDvoorgaandJaar As Integer = drOptie.Item("InhoudID")

            If PMdb.GetCount("InhoudID", "tblGeleideJRData", String.Format("GeleideJRID = {0} AND InhoudID = {1} ", iGeleideJRIDHuidigJaar, iInhoudIDvoorgaandJaar)) <> 0 Then
                ' Als reeds bestaand: verwijder het
                Dim sSQLdelete = "DELETE FROM tblGeleideJRData WHERE GeleideJRID = " & iGeleideJRIDHuidigJaar & " AND InhoudID = " & iInhoudIDvoorgaandJaar & ""
                PMdb.ExecSQL(sSQLdelete)
            End If

            ' Nu nieuwe Data wegschrijven
            Dim htHuidigJaar As New Hashtable
            htHuidigJaar.Add("GeleideJRID", iGeleideJRIDHuidigJaar)
            htHuidigJaar.Add("InhoudID", iInhoudIDvoorgaandJaar)
            htHuidigJaar.Add("NVT", 1)

            ' Regular work items arrive already completed: same answer and text, signed by the
            ' current user today, count 0.
            If CInt(drOptie.Item("WerkzaamheidID")) <> 43 Then
                ' Ander te kopieren gegevens
                htHuidigJaar.Add("JN", drOptie.Item("JN"))
                htHuidigJaar.Add("DatumGereed", DateTime.Today)
                If drOptie.Item("DatumDeadline") IsNot DBNull.Value Then
                    ' Deadlines move forward one year. For example, a deadline on the 15th of a
                    ' month in year N-1 becomes the 15th of the same month in year N.
                    htHuidigJaar.Add("DatumDeadline", CDate(drOptie.Item("DatumDeadline")).AddYears(1))
                End If
                htHuidigJaar.Add("Ondertekening", App.PersoonID)
                htHuidigJaar.Add("Aantal", 0)
                htHuidigJaar.Add("Tekstwaarde", drOptie.Item("Tekstwaarde"))
                If drOptie.Item("Opmerkingen") IsNot DBNull.Value Then
                    ' Last year's remarks are kept behind a header naming that year, so they stay
                    ' recognisable as copied text.
                    Dim sOpmerkingenVorigJaar As String = "Tekst overgenomen van vorig jaar (" & (pub_iSelectieJaar - 1).ToString & "):" & Environment.NewLine & drOptie.Item("Opmerkingen").ToString
                    htHuidigJaar.Add("Opmerkingen", sOpmerkingenVorigJaar)
                End If
            Else
                ' Gegevens voor werkzaamheid 43
                htHuidigJaar.Add("JN", 0)
                ' Work item 43 is reset: not answered and not signed off, so the new year's form
                ' starts unlocked. Dossier number, responsible person and text carry over.
                htHuidigJaar.Add("Aantal", 0)
                htHuidigJaar.Add("DatumGereed", Nothing)
                If drOptie.Item("DatumDeadline") IsNot DBNull.Value Then
                    htHuidigJaar.Add("DatumDeadline", CDate(drOptie.Item("DatumDeadline")).AddYears(1))
                End If
                htHuidigJaar.Add("Tekstwaarde", drOptie.Item("Tekstwaarde"))
                htHuidigJaar.Add("DossierNr", drOptie.Item("DossierNr"))
                htHuidigJaar.Add("Verantwoordelijke", drOptie.Item("Verantwoordelijke"))
            End If

            PMdb.InsertRecord("tblGeleideJRData", htHuidigJaar)
        Next

        ' Zorg dat de combo vernieuwd wordt.
        cmbFormulierType_SelectionChanged(Nothing, Nothing)
        ' Turned off right after the reload, because cmbFormulierType_SelectionChanged calls
        ' CheckUserSatus, which may enable it again for ACN users.
        cmdJaarafwikkelingVorigJaar.IsEnabled = False

        PMmisc.msgBoxInfo("gegevens uit vorig jaar overgenomen!")
    End Sub

    ''' <summary>
    ''' Entry point for the host once the pub_ fields are set. It fills the contact list, loads all
    ''' forms, marks forms that have data for this year with " *", then selects a form and loads it.
    ''' </summary>
    Public Sub VulComboFormulieren()
        Dim sSQL As String

        ' Zorg voor werknemerlijstje

        VulContactPersonenLijst()

        ' With relation ID 0, only the contact list is filled and the grid keeps its previous
        ' content.
        If pub_iRelatieID <> 0 Then
            ' Zorg voor lijstje van alle formulieren
            sSQL = " SELECT Categorie AS GroupItem, * FROM tblGeleideJRFormulieren ORDER BY FormulierNaam ASC"
            PMdtFormulieren = New DataTable
            PMdb.GetData(sSQL, PMdtFormulieren)

            ' Extra informatie voor lijst bepalen (totaal nog uit te voeren acties). Sterretje invoeren bij formulieren die onbehandelde items bevatten.
            sSQL = " SELECT FormulierID, WerkzaamheidID, DossierNr, DatumDeadline, (CASE WHEN JN Is Null THEN 'False' ELSE JN END) AS JN
                              FROM ((tblGeleideJR
                              INNER JOIN tblGeleideJRData ON tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                              INNER JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                              WHERE tblGeleideJR.Jaar =" & pub_iSelectieJaar & " AND tblGeleideJR.RelatieID =" & pub_iRelatieID & " 
                              GROUP BY FormulierID, WerkzaamheidID, DossierNr, DatumDeadline, (CASE WHEN JN Is Null THEN 'False' ELSE JN END)"

            ' One row per distinct form, work item, dossier number, deadline and answer. A null JN
            ' becomes 'False', so the CBool below never sees a null.
            Dim dtWerkzaamhedenFormulier1 = New DataTable
            PMdb.GetData(sSQL, dtWerkzaamhedenFormulier1)

            If dtWerkzaamhedenFormulier1.Rows.Count > 0 Then
                For Each drFormulier As DataRow In PMdtFormulieren.Rows
                    Dim iNietStandaard As Integer = 0
                    Dim iStandaard As Integer = 0
                    Dim iFormulierID As Integer = 0
                    ' For each form, rows of work items other than 43 are counted as regular. A 43
                    ' row counts as filled when it has a dossier number, a deadline or a true JN.
                    For Each drWerkzaamheid As DataRow In dtWerkzaamhedenFormulier1.Rows
                        If CInt(drFormulier.Item("ID")) = CInt(drWerkzaamheid.Item("FormulierID")) Then
                            If CInt(drWerkzaamheid.Item("WerkzaamheidID")) = 43 Then
                                ' The string stays at its initial value when the deadline is null,
                                ' so comparing against it below tests whether a deadline exists.
                                Dim sDatumDeadline As String = "01/01/0001"
                                If drWerkzaamheid.Item("DatumDeadline") IsNot DBNull.Value Then sDatumDeadline = CDate(drWerkzaamheid.Item("DatumDeadline")).ToString("dd/MM/yyyy")
                                If drWerkzaamheid.Item("DossierNr").ToString <> "" OrElse sDatumDeadline <> "01/01/0001" OrElse CBool(drWerkzaamheid.Item("JN")) Then
                                    iNietStandaard = iNietStandaard + 1
                                End If
                            Else
                                iStandaard = iStandaard + 1
                            End If
                            iFormulierID = CInt(drFormulier.Item("ID"))
                        End If
                    Next
                    ' For example, a form with two regular rows is marked. So is one with only a
                    ' filled 43 row. A form whose only row is an empty 43 row is not.
                    If iStandaard = 0 And iNietStandaard = 1 Then
                        drFormulier.Item("FormulierNaam") = " " & drFormulier.Item("FormulierNaam") & " *"
                    ElseIf iStandaard > 0 Then
                        drFormulier.Item("FormulierNaam") = " " & drFormulier.Item("FormulierNaam") & " *"
                    End If
                Next
            End If

            ' De combobox vullen.
            RemoveHandler cmbFormulierType.SelectionChanged, AddressOf cmbFormulierType_SelectionChanged
            ' The handler is detached during the fill, so setting SelectedIndex and SelectedValue
            ' below does not load the grid more than once.
            PMdtFormulieren.DefaultView.Sort = "GroupItem, FormulierNaam"

            ' Collection source actualiseren
            Dim cvsgroup As CollectionViewSource
            ' Bron van lijst met formulieren collectionview source items
            cvsgroup = CType(Resources("GroupSource"), CollectionViewSource)
            ' Waarde aan source toekennen
            cvsgroup.Source = PMdtFormulieren.DefaultView

            ' Selecteer standaard het eerste formulier ("Algemeen"). (M.b.v combo Collectionviewsource, ipv. Sortering werkt ongr volgorde: 1,10,11 , 12, 13, 2, 9 )
            cmbFormulierType.SelectedValuePath = PMdtFormulieren.Columns("ID").ToString
            ' The first item of the grouped, sorted view is selected first, which is kept when no
            ' form carries a marker.
            cmbFormulierType.SelectedIndex = 0

            ' Zoek ev. eerst naricht (had SQL-statement kunnen doen, maar het gaat sneller met:
            Dim sSleutel As String = "[*]"
            ' In a DataTable filter "*" is a wildcard, and the brackets make it match a literal
            ' asterisk, so this finds forms marked with " *".
            Dim rows As DataRow() = PMdtFormulieren.Select(String.Format("FormulierNaam LIKE '%{0}%'", sSleutel))
            Dim rowCtr As Integer = 0
            ' The loop body ends with Exit While, so it runs at most once and selects the first
            ' marked form found.
            While (rowCtr < rows.Length)
                Dim iFormulierID As Integer = rows(rowCtr)("ID")
                cmbFormulierType.SelectedValue = iFormulierID
                Exit While
            End While
            AddHandler cmbFormulierType.SelectionChanged, AddressOf cmbFormulierType_SelectionChanged

            ' Called by hand after re-attaching, so the selected form is loaded exactly once.
            cmbFormulierType_SelectionChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbCPID with the relation's current contact persons. The year's stored contact person
    ''' is added as well, labelled as unlinked, when it is no longer among them.
    ''' </summary>
    Private Sub VulContactPersonenLijst()
        Dim dtContactPersonenLijst As DataTable
        Dim sSQL As String

        sSQL = " Select tblPersonen.ID, VolledigeNaam, 'Inmiddels ontkoppelde contactpersoon' AS Functie FROM tblGeleideJR LEFT JOIN tblPersonen ON tblPersonen.ID = tblGeleideJR.CPID WHERE tblGeleideJR.RelatieID = " & pub_iRelatieID & " AND tblGeleideJR.Jaar=" & pub_iSelectieJaar _
				 & " AND tblGeleideJR.CPID Not In (Select PersoonID FROM tblRelatieContactPersonen WHERE RelatieID = " & pub_iRelatieID & ") UNION SELECT tblPersonen.ID, VolledigeNaam, Functie FROM tblNAW LEFT JOIN tblRelatieContactpersonen ON tblNAW.RelatieID = tblRelatieContactpersonen.RelatieID LEFT JOIN tblPersonen ON tblPersonen.ID = tblRelatieContactpersonen.PersoonID WHERE tblRelatieContactpersonen.RelatieID = " & pub_iRelatieID & " ORDER BY VolledigeNaam"
        dtContactPersonenLijst = New DataTable
        PMdb.GetData(sSQL, dtContactPersonenLijst)

        ' Detaching from the previous 43 table means rebinding cmbCPID cannot reach Row_Changed
        ' through it. VulDataGrid attaches the handler again on the table it loads.
        If PMdtWerkzaamheid43 IsNot Nothing Then
            ' Wegkoppelen want dan ontstaat loop (loopt op in het oneindige, probleem verhindert frozen scherm nog.
            RemoveHandler PMdtWerkzaamheid43.RowChanged, AddressOf Row_Changed
        End If

        cmbCPID.ItemsSource = dtContactPersonenLijst.AsDataView
        cmbCPID.SelectedValuePath = dtContactPersonenLijst.Columns("ID").ToString
    End Sub

    ''' <summary>
    ''' Replaces both tables for the given form. The RowChanged handlers are attached only after
    ''' loading, so filling the tables does not look like user edits.
    ''' </summary>
    Private Sub VulDataGrid(iFormulierID As Integer)
        PMdtDataGrid = Nothing
        PMdtWerkzaamheid43 = Nothing

        ' Vul DataGrid
        PMdtDataGrid = PMGetData.DTdatagrid(PMdb, pub_iSelectieJaar, pub_iRelatieID, iFormulierID)
        ' Rows sort by their order number, and within the same number the newest year comes first.
        PMdtDataGrid.DefaultView.Sort = "VolgordeNr, Jaar DESC"
        dgWerkzaamheden.DataContext = PMdtDataGrid.DefaultView

        ' Als uitgevoerd na kleur to-do stem signalerende popup dan scroll & selectER naar toe. 
        If pub_iControleID <> 0 Then
            ' Each item is scrolled into view in turn until the row whose ID equals
            ' pub_iControleID is found. That row is selected and the loop stops. A missing ID
            ' leaves the selection unchanged.
            For i As Integer = 0 To dgWerkzaamheden.Items.Count - 1
                Dim dr As DataRowView
                dgWerkzaamheden.ScrollIntoView(dgWerkzaamheden.Items(i))
                dgWerkzaamheden.Items(i).GetType()
                dr = dgWerkzaamheden.Items(i)

                If dr.Item("ID") IsNot DBNull.Value Then
                    If Convert.ToInt32(dr.Item("ID")) = pub_iControleID Then
                        dgWerkzaamheden.SelectedIndex = i
                        Exit For
                    End If
                End If

            Next
        End If

        AddHandler PMdtDataGrid.RowChanged, AddressOf Row_Changed

        ' Vul formaat en gebruikersgegevens werkzaamheid 43.
        PMdtWerkzaamheid43 = PMGetData.GetWorkItem43Data(PMdb, pub_iSelectieJaar, pub_iRelatieID, iFormulierID)
        ' The 43 row is bound to its own panel, which is where the sign-off checkbox, deadline
        ' picker and contact combo read their values from.
        grdWerkzaamheid43.DataContext = PMdtWerkzaamheid43

        ' Runs before the 43 handler is attached. Block_Unblock_FormFields calls AcceptChanges on
        ' the grid table, so that flag edit is never taken as a change.
        VulGereedTekstvakWerkzaamheid43()

        ' Werkzaamheid 43 apart
        AddHandler PMdtWerkzaamheid43.RowChanged, AddressOf Row_Changed

        ' Updates the form's marker and the export controls for the newly loaded data.
        CountNVT()
    End Sub

    ''' <summary>
    ''' Builds the sign-off line from the 43 row and locks or unlocks the grid. It goes by the
    ''' checkbox state, not by the row's DatumGereed.
    ''' </summary>
    Private Sub VulGereedTekstvakWerkzaamheid43()
        Dim drWerkzaamheid43 As DataRow = PMdtWerkzaamheid43.Rows(0)
        If drWerkzaamheid43 IsNot Nothing Then
            If chkDatumGereedJN.IsChecked = True Then
                Try
                    ' The signer's personnel ID is looked up by PersoonID. Any failure, including
                    ' a null DatumGereed, is swallowed and leaves the text and the lock as they
                    ' were.
                    Dim sOndertekening As String = PMdb.GetValue("PersoneelsId", "tblPersoneelEigen", String.Format("PersoonID={0}", drWerkzaamheid43("Ondertekening")), "").ToString
                    txtOndertekening.Text = "Door: " & sOndertekening & ", op " & CDate(drWerkzaamheid43("DatumGereed")).ToShortDateString()
                    Block_Unblock_FormFields(True)
                Catch ex As Exception
                End Try
            End If
        End If

        ' Checked as a separate test, so an unchecked box always clears the text and unlocks the
        ' grid, whatever the block above did.
        If chkDatumGereedJN.IsChecked = False Then
            ' Gebruikersgegevens

            txtOndertekening.Text = ""
            Block_Unblock_FormFields(False)
        End If
    End Sub

    ''' <summary>
    ''' Called from Row_Changed. Its own edits would raise RowChanged again and call it back without
    ''' end, which is why the handler is detached while it runs.
    ''' </summary>
    Private Sub VulLaatsteHandelingDoor(iWerkzaamheidID As Integer)
        ' Aanvullen laatste gebruikersgegevens per 'Heeft dit formulier last modification. Noot:geen wijzigingen te monitoren; die worden niet in eindverslag opgenomen.
        RemoveHandler PMdtDataGrid.RowChanged, AddressOf Row_Changed
        ' Every row of the work item is updated, which can be several rows when the grid shows
        ' more than one year.
        Dim drlRows() As DataRow = PMdtDataGrid.Select("WerkzaamheidID=" & iWerkzaamheidID & "")
        For Each dr As DataRow In drlRows
            ' NVT true stamps the row as done now by the current user. NVT false wipes the answer,
            ' dates, count and document link.
            If CBool(dr.Item("NVT")) Then
                ' VUL IN
                dr.Item("Ondertekening") = App.PersoonID
                dr.Item("PersoneelsId") = App.PersoneelsID
                dr.Item("DatumGereed") = DateTime.Now
                ' A null count becomes 0, so later arithmetic and the export see a number.
                If dr.Item("Aantal") Is DBNull.Value Then dr.Item("Aantal") = 0
            Else
                ' VERWIJDER (in gevalle van wijziging van NVT naar JN
                dr.Item("Ondertekening") = DBNull.Value
                dr.Item("PersoneelsId") = DBNull.Value
                dr.Item("DatumGereed") = DBNull.Value
                dr.Item("DatumDeadline") = DBNull.Value
                dr.Item("JN") = DBNull.Value
                dr.Item("RegistratieType") = "-"
                dr.Item("DigiRecordDocumentID") = DBNull.Value
                dr.Item("DocID") = DBNull.Value
                dr.Item("DocIDJN") = False
                dr.Item("Aantal") = 0
            End If
        Next

        AddHandler PMdtDataGrid.RowChanged, AddressOf Row_Changed
    End Sub

    Private Sub Block_Unblock_FormFields(bBlockJN As Boolean)
        ' (de)blokkeer velden als controleformulier geaccordeerd wordt, cq. weer toegankelijk gemaakt.

        'Blokjes aan (of uit)
        RemoveHandler PMdtDataGrid.RowChanged, AddressOf Row_Changed

        ' Every row gets the same lock flag. Row_Changed ignores this column, so the flag never
        ' counts as a user edit.
        Dim drRow As DataRow
        For Each drRow In PMdtDataGrid.Rows
            drRow.Item("FormBlockedJN") = bBlockJN
        Next
        ' AcceptChanges commits every pending edit in the grid table, not only the lock flag.
        ' Edits made before this call therefore no longer show in GetChanges and are not written
        ' by SaveFormulierRegels.
        PMdtDataGrid.AcceptChanges()

        AddHandler PMdtDataGrid.RowChanged, AddressOf Row_Changed
    End Sub

    ''' <summary>
    ''' Attaches a document to the row in one of three ways: a new registration, an existing
    ''' registered file picked in the dossier, or an unregistered dossier file picked there and then
    ''' registered.
    ''' </summary>
    Private Sub FormulierBestandToevoegen(dgRow As DataRowView)
        Dim iNieuweDocID As Integer = 0
        Dim sBestandspad = ""

        ' The "new" option skips the dossier browser and goes straight to the registration dialog.
        If optNieuw.IsChecked = True Then
            ' Nieuw registreren gevraagd. Ook als bestand reeds bestaat.
            GoTo RegisEigenBestand
        End If

        If dgRow IsNot Nothing Then
            ' The dossier browser starts in the year subfolder. For example, root "X:\DD", search
            ' code "ABC" and year N give "X:\DD\ABC\Jaar\N", falling back to "X:\DD\ABC" when that
            ' folder is missing.
            Dim sCodeJR As String = ConfigService.Current.DigitaalDossier & "\" & pub_sZoekCode
            If Not Directory.Exists(sCodeJR) Then
                PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!")
                Exit Sub
            Else
                ' Bestaand bestand toevoegen
                Dim DossierView As New frmDossierview

                Dim sRelatieNaam As String = Convert.ToString(PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & ""))
                DossierView.pub_sDialogHeader = "Dossier van " & sRelatieNaam
                DossierView.pub_sDoorgegevenZoekcode = pub_sZoekCode
                DossierView.pub_sDoorgegevenBestandspad = sCodeJR & "\Jaar\" & pub_iSelectieJaar.ToString
                If Not Directory.Exists(DossierView.pub_sDoorgegevenBestandspad) Then
                    DossierView.pub_sDoorgegevenBestandspad = sCodeJR
                End If

                DossierView.pub_bBestandstoevoegingJN = True
                DossierView.ShowDialog()

                ' A DocID means the user picked a registered document. A file path with an
                ' extension means an unregistered file that still has to be registered.
                If DossierView.pub_iDocID <> 0 Then
                    iNieuweDocID = DossierView.pub_iDocID
                ElseIf DossierView.pub_sDoorgegevenBestandspad <> "" AndAlso Path.GetExtension(DossierView.pub_sDoorgegevenBestandspad) <> "" AndAlso Path.GetExtension(DossierView.pub_sDoorgegevenBestandspad) <> "" Then
                    ' Als geen geselecteerd bestand, dan 'eigen' bestand opgevragen.
                    sBestandspad = DossierView.pub_sDoorgegevenBestandspad
                    GoTo RegisEigenBestand
                End If
            End If
        End If

        ' Reached when the user picked a registered document or nothing at all. The registration
        ' dialog is skipped.
        GoTo RestOppeleiding

' Registration dialog. DigiRecordAccess registration is suspended around it when the user is not
' signed in, and restored as in imgEditBestandsRegistratie_MouseLeftButtonDown.
RegisEigenBestand:
        Dim digiRecordEnabled = DigiRecordAccess.IsRegistrationEnabled()
        If digiRecordEnabled AndAlso Not DigiRecordAccess.IsAuthenticated() Then
            ConfigService.Current.UserSettings.DisableDigiRecord()
        End If

        Dim frm As New BRANODEX.File.DocMaker.frmRegistratieControl
        ' An already chosen dossier file is passed in, so the dialog registers that file in place
        ' instead of asking for a new one.
        If sBestandspad <> "" Then
            ' Indien al bestaand bestand is opgegeven, dan aangeven dat het pad en naam geen registratie meer nodig hebben
            frm.pub_bNieuwBestandStaatAlInDossierJN = True
            frm.pub_sDoorgegevenBestandspad = sBestandspad
        End If
        frm.pub_iDoorgegevenRelatieID = pub_iRelatieID
        frm.pub_iDoorgegevenJaar = pub_iSelectieJaar
        frm.pub_bIsSourcePathReadOnly = False

        ' The dialog is made to require a file for this registration.
        frm.DocumentRegistration.RecordFile.IsRequired = True

        frm.ShowDialog()

        If digiRecordEnabled AndAlso Not DigiRecordAccess.IsRegistrationEnabled() Then
            ConfigService.Current.UserSettings.EnableDigiRecord()
        End If

        ' A dialog closed without registering presumably leaves this at 0, and then the row is not
        ' changed.
        iNieuweDocID = frm.pub_iNieuweDocID

' With a document ID the row is linked, counted as 1 and stamped with the current user. In every
' case the rows are saved afterwards.
RestOppeleiding:
        If iNieuweDocID <> 0 Then
            ' Vul DG regel aan met bestandsgegevens
            Dim digiRecordDocumentID As Guid? = Nothing
            Try
                digiRecordDocumentID = PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iNieuweDocID & "")
            Catch ex As Exception
            End Try

            If digiRecordDocumentID IsNot Nothing Then
                dgRow.Row("RegistratieType") = "DR"
                dgRow.Row("DigiRecordDocumentID") = digiRecordDocumentID
            Else
                dgRow.Row("RegistratieType") = "File"
            End If
            dgRow.Row("DocID") = iNieuweDocID
            dgRow.Row("DocIDJN") = True
            dgRow.Row("Aantal") = 1
            dgRow.Row("Ondertekening") = App.PersoonID
            dgRow.Row("PersoneelsId") = App.PersoneelsID
            dgRow.Row("DatumGereed") = DateTime.Now
        End If

        SaveFormulierRegels()
    End Sub

    ''' <summary>
    ''' The delete option removes the file and its registration. The limited option only unlinks the
    ''' row and keeps both. Either way the row is cleared, stamped with the current user and saved.
    ''' </summary>
    Private Sub FormulierBestandVerwijderen(dgRow As DataRowView)
        Dim sBestandspad = ""
        Dim sSQL As String = "SELECT Naam, Pad FROM tblDocs WHERE Doc_id=" & CInt(dgRow.Item("DocID")) & ""
        Dim drDoc As DataRow = PMdb.GetRecord(sSQL)

        ' With no tblDocs row the path stays empty, File.Exists returns False for it, and the
        ' registration delete below still runs.
        If drDoc IsNot Nothing Then
            sBestandspad = drDoc.Item("Pad").ToString & "\" & drDoc.Item("Naam").ToString
        End If

        'Geheel of gedeeltelijk verwijderen
        If optBestandBeperktVerwijderen.IsChecked <> True Then

            'Geheel verwijderen
            Try
                'Bestand daadwerkelijk verwijderen
                If File.Exists(sBestandspad) Then
                    File.Delete(sBestandspad)
                    ' Pauses 400 ms before checking the file again. The registration is removed
                    ' only once the file is really gone.
                    System.Threading.Thread.Sleep(400)
                End If

                If Not File.Exists(sBestandspad) Then
                    'Als bestand is verwijdert, verwijder het record in de database
                    ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(Convert.ToInt32(dgRow.Row("DocID")), PMdb)
                End If
            Catch ex As Exception
                PMmisc.msgBoxError("Het bestand kon niet verwijderd worden. Mogelijk is het in gebruik." & Environment.NewLine & Environment.NewLine & ".NET melding: " & ex.Message & "")
                Exit Sub
            End Try

        End If

        ' The row keeps a sign-off by the current user after unlinking, unlike
        ' VulLaatsteHandelingDoor, which clears it.
        dgRow.Row("RegistratieType") = "-"
        dgRow.Row("DigiRecordDocumentID") = DBNull.Value
        dgRow.Row("DocID") = DBNull.Value
        dgRow.Row("DocIDJN") = False
        dgRow.Row("Aantal") = 0
        dgRow.Row("Ondertekening") = App.PersoonID
        dgRow.Row("PersoneelsId") = App.PersoneelsID
        dgRow.Row("DatumGereed") = DateTime.Now
        dgRow.Row("DatumDeadline") = DBNull.Value

        SaveFormulierRegels()

        PMmisc.msgBoxInfo("Document is verwijderd uit de afwikkellijst!")

    End Sub

    ''' <summary>
    ''' Any text other than "+" counts down, and the result never goes below 0. For example, ("+",
    ''' 3) gives 4, ("-", 3) gives 2, and ("-", 0) gives 0.
    ''' </summary>
    Private Function WijzigAantal(ByVal sPlusorMin As String, ByVal iInvoergetal As Integer) As Integer
        If sPlusorMin = "+" Then
            iInvoergetal = iInvoergetal + 1
        Else
            iInvoergetal = iInvoergetal - 1
            If iInvoergetal < 0 Then iInvoergetal = 0
        End If

        Return iInvoergetal

    End Function

    ''' <summary>
    ''' Maps a control inside a grid cell to its row's data. Selecting the row first makes the
    ''' grid's SelectedItem that row.
    ''' </summary>
    Private Function GetDataRowView(sender As Object) As DataRowView
        Try
            Dim depObj As DependencyObject = CType(sender, DependencyObject)
            ' Walks up the visual tree until a DataGridRow is found or the top returns Nothing.
            While depObj IsNot Nothing AndAlso Not TypeOf depObj Is DataGridRow
                depObj = VisualTreeHelper.GetParent(depObj)
            End While

            ' With no DataGridRow found, depObj is Nothing and this line throws. The catch below
            ' then turns that into a Nothing result.
            DirectCast(depObj, DataGridRow).IsSelected = True 'Selecteer rij.
            Return CType(dgWerkzaamheden.SelectedItem, DataRowView)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Handles RowChanged for both tables. Instead of using e.Row, it rescans all pending changes
    ''' of each table. The first changed column of each changed row, other than FormBlockedJN,
    ''' decides what happens.
    ''' </summary>
    Private Sub Row_Changed(sender As Object, e As DataRowChangeEventArgs)
        Dim dtChanged As New DataTable

        ' Pass 1 scans the grid table and pass 2 the 43 table. A table that is Nothing keeps the
        ' previous value of dtChanged.
        For i As Integer = 1 To 2
            If i = 1 AndAlso PMdtDataGrid IsNot Nothing Then dtChanged = PMdtDataGrid
            If i = 2 AndAlso PMdtWerkzaamheid43 IsNot Nothing Then dtChanged = PMdtWerkzaamheid43

            ' GetChanges returns Nothing when nothing is pending, which skips that table.
            Dim dtChangedRowsOnly As DataTable = dtChanged.GetChanges()
            If dtChangedRowsOnly Is Nothing Then
                Continue For
            End If

            For Each dr As DataRow In dtChangedRowsOnly.Rows
                For Each column As DataColumn In dtChangedRowsOnly.Columns
                    ' A change from DBNull to a value, or back, counts as a difference, because
                    ' DBNull.Value equals only itself.
                    If Not dr(column, DataRowVersion.Original).Equals(
                                  dr(column, DataRowVersion.Current)) AndAlso column.ColumnName <> "FormBlockedJN" Then
                        If i = 1 Then
                            ' An alarm date later than the form's general deadline is refused.
                            ' Exit For then leaves the column loop without enabling save.
                            If column.ColumnName = "DatumDeadline" AndAlso dr.Item("DatumDeadline") IsNot DBNull.Value Then
                                If Not CheckDeadlineInstructies(dr.Item("DatumDeadline")) Then Exit For
                            End If
                            ' Stamps or clears all rows of this work item. The handler is detached
                            ' inside it, so this does not call back here.
                            VulLaatsteHandelingDoor(dr.Item("WerkzaamheidID"))
                        ElseIf i = 2 Then
                            If column.ColumnName = "DatumDeadline" AndAlso dr.Item("DatumDeadline") IsNot DBNull.Value Then
                                ' A 43 deadline earlier than any row's alarm date is refused. Save
                                ' is turned off but reset stays on, so the user can undo the date.
                                If Not CheckDeadline43(dr.Item("DatumDeadline")) Then
                                    cmdOpslaan.IsEnabled = False
                                    cmdHerstellen.IsEnabled = True
                                    Exit For
                                End If
                            End If
                        End If
                        ' Reached for any accepted change. Exit For ends the column loop, so the
                        ' remaining columns of the same row are not examined.
                        cmdOpslaan.IsEnabled = True
                        cmdHerstellen.IsEnabled = True
                        pub_bWijzigingenNogOpslaan = True
                        Exit For
                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Compares an alarm date with the 43 deadline, with equal dates allowed. For example, deadline
    ''' day 10 and alarm day 12 gives False, while alarm day 10 gives True.
    ''' </summary>
    Private Function CheckDeadlineInstructies(ByVal dDate As DateTime) As Boolean
        Dim drWerkzaamheid43 As DataRow = PMdtWerkzaamheid43.Rows(0)
        If drWerkzaamheid43 IsNot Nothing Then
            ' With no 43 deadline set, every alarm date passes.
            If drWerkzaamheid43("DatumDeadline") IsNot DBNull.Value AndAlso CDate(drWerkzaamheid43("DatumDeadline")) < dDate Then
                PMmisc.msgBoxInfo("De door u ingevoerde wekkerdatum ligt verder in de tijd dan de algemene deadline voor dit controleformulier! Kies een andere datum s.v.p.")
                Return False
            End If
        Else
            Return True
        End If
        Return True

    End Function

    ''' <summary>
    ''' The opposite check to CheckDeadlineInstructies. For example, grid alarms on days 8 and 12
    ''' with a new 43 deadline on day 10 give False, because 10 &lt; 12. A deadline on day 12
    ''' passes.
    ''' </summary>
    Private Function CheckDeadline43(ByVal dDate As DateTime) As Boolean
        Dim drlRows As DataRow
        For Each drlRows In PMdtDataGrid.Rows
            If drlRows("DatumDeadline") IsNot DBNull.Value Then
                If dDate < CDate(drlRows.Item("DatumDeadline")) Then
                    PMmisc.msgBoxInfo("De door u ingevoerde deadline ligt vroeger in de tijd dan een of meer van de wekkers in het formulier! Kies een andere datum s.v.p.")
                    Return False
                End If
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' Writes the pending edits of both tables to tblGeleideJRData, the 43 table first, then
    ''' accepts them. Only changed columns go into each UPDATE. Rows not in the database yet are
    ''' inserted first.
    ''' </summary>
    Private Sub SaveFormulierRegels()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim iGeleideJRID As Integer = 0
        Dim dtChange As New DataTable
        ' Pass 1 saves the 43 table and pass 2 the grid table. This is the reverse of
        ' Row_Changed's order.
        For i As Integer = 1 To 2

            If i = 1 AndAlso PMdtWerkzaamheid43 IsNot Nothing Then dtChange = PMdtWerkzaamheid43
            If i = 2 AndAlso PMdtDataGrid IsNot Nothing Then dtChange = PMdtDataGrid

            Dim dtChangedRowsOnly As DataTable

            If dtChange.GetChanges() IsNot Nothing Then
                dtChangedRowsOnly = dtChange.GetChanges()
            Else
                Continue For
            End If

            If dtChangedRowsOnly Is Nothing Then
                Continue For
            End If
            ' The year record is looked up only when a table has changes. It is created below on
            ' the first modified row if it is still missing.
            iGeleideJRID = PMdb.GetValue("ID", "tblGeleideJR", "Jaar =" & pub_iSelectieJaar & " And RelatieID =" & pub_iRelatieID & "")
            For Each dr As DataRow In dtChangedRowsOnly.Rows
                ' Only Modified rows are written. Added or deleted rows are skipped.
                If dr.RowState = DataRowState.Modified Then
                    Dim Exists As Boolean = False
                    Dim htWhereWerkzaamheid As Hashtable = Nothing
                    Dim htParamsWerkzaamheid As Hashtable = Nothing
                    If iGeleideJRID = 0 Then
                        htParamsWerkzaamheid = New Hashtable
                        htParamsWerkzaamheid.Add("Jaar", pub_iSelectieJaar)
                        htParamsWerkzaamheid.Add("RelatieID", pub_iRelatieID)
                        iGeleideJRID = PMdb.InsertRecord("tblGeleideJR", htParamsWerkzaamheid)
                    End If

                    Dim iDetailID As Integer = 0
                    ' A null ID means the row exists only in memory so far.
                    If dr("ID") IsNot DBNull.Value Then
                        iDetailID = CInt(dr("ID"))
                        Exists = True
                    End If

                    ' Inserts the data row with NVT set to 1, then writes the new ID into every
                    ' row of that work item in the live table, so later saves update it instead of
                    ' inserting again.
                    If Exists = False Then
                        htParamsWerkzaamheid = New Hashtable
                        htParamsWerkzaamheid.Add("GeleideJRID", iGeleideJRID)
                        htParamsWerkzaamheid.Add("InhoudID", CInt(dr("InhoudID")))
                        htParamsWerkzaamheid.Add("NVT", 1)
                        iDetailID = PMdb.InsertRecord("tblGeleideJRData", htParamsWerkzaamheid)

                        Dim drlRows() As DataRow

                        If i = 1 Then
                            drlRows = PMdtWerkzaamheid43.Select("WerkzaamheidID=" & CInt(dr("WerkzaamheidID")) & "")
                        Else
                            drlRows = PMdtDataGrid.Select("WerkzaamheidID=" & CInt(dr("WerkzaamheidID")) & "")
                        End If

                        ' These writes edit the live table while its handler is attached.
                        ' Row_Changed may re-enable the save button, and the button is switched
                        ' off again at the end of the pass.
                        For Each drOpdate As DataRow In drlRows
                            drOpdate("ID") = iDetailID
                        Next
                    End If

                    ' Each block adds a column only when its original and current values differ. A
                    ' null value is written as DBNull, except for NVT, JN, Afgerond and
                    ' Verantwoordelijke, which are left out when null.
                    htParamsWerkzaamheid = New Hashtable
                    If Not dr.Item("NVT", DataRowVersion.Original).Equals(dr.Item("NVT", DataRowVersion.Current)) AndAlso dr.Item("NVT") IsNot DBNull.Value Then
                        htParamsWerkzaamheid.Add("NVT", CBool(dr.Item("NVT")))
                    End If
                    If Not dr.Item("JN", DataRowVersion.Original).Equals(dr.Item("JN", DataRowVersion.Current)) AndAlso dr.Item("JN") IsNot DBNull.Value Then
                        htParamsWerkzaamheid.Add("JN", CBool(dr.Item("JN")))
                    End If
                    If Not dr.Item("DatumStart", DataRowVersion.Original).Equals(dr.Item("DatumStart", DataRowVersion.Current)) Then
                        If dr.Item("DatumStart") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("DatumStart", CDate(dr.Item("DatumStart")))
                        Else
                            htParamsWerkzaamheid.Add("DatumStart", DBNull.Value)
                        End If
                    End If
                    If Not dr.Item("DatumDeadline", DataRowVersion.Original).Equals(dr.Item("DatumDeadline", DataRowVersion.Current)) Then
                        If dr.Item("DatumDeadline") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("DatumDeadline", CDate(dr.Item("DatumDeadline")))
                        Else
                            htParamsWerkzaamheid.Add("DatumDeadline", DBNull.Value)
                        End If
                    End If
                    ' Afgerond is written only for grid rows, never for the 43 row.
                    If i = 2 Then ' 43 Datum gereed niet overschrijven.
                        If Not dr.Item("Afgerond", DataRowVersion.Original).Equals(dr.Item("Afgerond", DataRowVersion.Current)) AndAlso dr.Item("Afgerond") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("Afgerond", CBool(dr.Item("Afgerond")))
                        End If
                    End If
                    If Not dr.Item("DatumGereed", DataRowVersion.Original).Equals(dr.Item("DatumGereed", DataRowVersion.Current)) Then
                        If dr.Item("DatumGereed") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("DatumGereed", CDate(dr.Item("DatumGereed")))
                        Else
                            htParamsWerkzaamheid.Add("DatumGereed", DBNull.Value)
                        End If
                    End If
                    If Not dr.Item("Ondertekening", DataRowVersion.Original).Equals(dr.Item("Ondertekening", DataRowVersion.Current)) Then
                        If dr.Item("Ondertekening") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("Ondertekening", CInt(dr.Item("Ondertekening")))
                        Else
                            htParamsWerkzaamheid.Add("Ondertekening", DBNull.Value)
                        End If
                    End If
                    If Not dr.Item("Aantal", DataRowVersion.Original).Equals(dr.Item("Aantal", DataRowVersion.Current)) Then
                        If dr.Item("Aantal") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("Aantal", CInt(dr.Item("Aantal")))
                        Else
                            htParamsWerkzaamheid.Add("Aantal", 0)
                        End If
                    End If
                    If Not dr.Item("DocID", DataRowVersion.Original).Equals(dr.Item("DocID", DataRowVersion.Current)) Then
                        If dr.Item("DocID") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("DocID", CInt(dr.Item("DocID")))
                        Else
                            htParamsWerkzaamheid.Add("DocID", DBNull.Value)
                        End If
                    End If
                    If Not dr.Item("Opmerkingen", DataRowVersion.Original).Equals(dr.Item("Opmerkingen", DataRowVersion.Current)) Then
                        If dr.Item("Opmerkingen") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("Opmerkingen", dr.Item("Opmerkingen").ToString)
                        Else
                            htParamsWerkzaamheid.Add("Opmerkingen", DBNull.Value)
                        End If
                    End If

                    ' Vrij te maken regels 
                    If Not dr.Item("Werkzaamheid", DataRowVersion.Original).Equals(dr.Item("Werkzaamheid", DataRowVersion.Current)) AndAlso CBool(dr.Item("VrijeTekstJN")) AndAlso dr.Item("Werkzaamheid") IsNot DBNull.Value Then
                        ' For rows with free text, the edited description is stored as
                        ' Tekstwaarde.
                        htParamsWerkzaamheid.Add("Tekstwaarde", dr.Item("Werkzaamheid").ToString)
                    End If

                    ' Specifieke gegevens Werkzaamheid 43
                    If i = 1 Then
                        ' Text value, dossier number and responsible person are written only for
                        ' the 43 row.
                        If Not dr.Item("Tekstwaarde", DataRowVersion.Original).Equals(dr.Item("Tekstwaarde", DataRowVersion.Current)) Then
                            If dr.Item("Tekstwaarde") IsNot DBNull.Value Then
                                htParamsWerkzaamheid.Add("Tekstwaarde", dr.Item("Tekstwaarde").ToString)
                            Else
                                htParamsWerkzaamheid.Add("Tekstwaarde", DBNull.Value)
                            End If
                        End If
                        If Not dr.Item("DossierNr", DataRowVersion.Original).Equals(dr.Item("DossierNr", DataRowVersion.Current)) Then
                            If dr.Item("DossierNr") IsNot DBNull.Value Then
                                htParamsWerkzaamheid.Add("DossierNr", dr.Item("DossierNr").ToString)
                            Else
                                htParamsWerkzaamheid.Add("DossierNr", DBNull.Value)
                            End If
                        End If
                        If Not dr.Item("Verantwoordelijke", DataRowVersion.Original).Equals(dr.Item("Verantwoordelijke", DataRowVersion.Current)) AndAlso dr.Item("Verantwoordelijke") IsNot DBNull.Value Then
                            htParamsWerkzaamheid.Add("Verantwoordelijke", CInt(dr.Item("Verantwoordelijke")))
                        End If
                    End If

                    ' The UPDATE is keyed on the data row's ID, which was either already known or
                    ' just inserted.
                    htWhereWerkzaamheid = New Hashtable
                    htWhereWerkzaamheid.Add("ID", iDetailID)
                    PMdb.UpdateRecords("tblGeleideJRData", htParamsWerkzaamheid, htWhereWerkzaamheid)
                End If
            Next
            ' Ophogen database na toevoegen van nieuwe regels

            If i = 1 Then
                ' Accepting clears the pending state, so Row_Changed, reset and the next save no
                ' longer see these edits.
                PMdtWerkzaamheid43.AcceptChanges()
            Else
                PMdtDataGrid.AcceptChanges()
            End If

            ' Runs once per pass that had changes, so the marker and export controls follow the
            ' saved data.
            CountNVT()

            cmdOpslaan.IsEnabled = False
            cmdHerstellen.IsEnabled = False
            pub_bWijzigingenNogOpslaan = False
        Next

        CheckUserSatus()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the selected form's " *" marker and the export controls in step with the data. It
    ''' marks the form when any grid row has NVT set or the 43 row has a dossier number, a deadline
    ''' or a true JN.
    ''' </summary>
    Private Sub CountNVT()
        ' Nagaan of er een JN in het formulier voorkomt. Zo nee, dan is het 'standaard'. zo ja, dan sterretje in tabbladnaam
        Dim iFormulierID As Integer = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFormulierType), "ID"), Integer)

        ' Needs all three tables loaded and a form selected. The 43 row is read through Rows(0).
        Dim drlRows() As DataRow = PMdtDataGrid.Select("NVT=1")
        Dim drlFormulieren() As DataRow = PMdtFormulieren.Select("ID=" & iFormulierID & "")
        Dim drWerkzaamheid43 As DataRow = PMdtWerkzaamheid43.Rows(0)
        Dim sInstructie As String = drWerkzaamheid43.Item("DossierNr").ToString
        Dim bInstructieJN As Boolean = True
        Dim sDatum As String = "01/01/0001"
        If drWerkzaamheid43.Item("DatumDeadline") IsNot DBNull.Value Then sDatum = CDate(drWerkzaamheid43.Item("DatumDeadline")).ToString("dd/MM/yyyy")
        ' The same test as in VulComboFormulieren: an empty dossier number, no deadline and a
        ' false JN mean nothing was filled in on work item 43.
        If sInstructie = "" And sDatum = "01/01/0001" And Not CBool(drWerkzaamheid43.Item("JN")) Then bInstructieJN = False
        For Each drFormulierNaam As DataRow In drlFormulieren
            ' The Contains check keeps a name from getting a second marker.
            If drlRows.Length > 0 OrElse bInstructieJN Then
                If Not drFormulierNaam.Item("FormulierNaam").ToString.Contains(" *") Then
                    drFormulierNaam.Item("FormulierNaam") = " " & drFormulierNaam.Item("FormulierNaam").ToString & " *"
                End If
                cmdAfwikkellijstNaarXL.IsEnabled = True
                chkCPgegevensOvernemen.IsEnabled = True
                chkRelatiegegevensOvernemen.IsEnabled = True
            Else
                ' Removing drops the leading space first, then the marker. For example, " Tax *"
                ' becomes "Tax *" and then "Tax".
                If drFormulierNaam.Item("FormulierNaam").ToString.Contains(" *") AndAlso Not bInstructieJN Then
                    ' Controleer hoeveel NVT gekozen op het formulier. Indien geen enkel gekozen dan het sterretje weghalen. Alle JN's in formulier zijn opgeschort
                    drFormulierNaam.Item("FormulierNaam") = drFormulierNaam.Item("FormulierNaam").ToString.Substring(1)
                    drFormulierNaam.Item("FormulierNaam") = drFormulierNaam.Item("FormulierNaam").ToString.Replace(" *", "")
                End If
                cmdAfwikkellijstNaarXL.IsEnabled = False
                chkCPgegevensOvernemen.IsEnabled = False
                chkRelatiegegevensOvernemen.IsEnabled = False
            End If
            ' Accepted, so the name edits never appear as pending changes of the forms table.
            PMdtFormulieren.AcceptChanges()
        Next
    End Sub

    ''' <summary>
    ''' Puts the settlement list of the chosen form in a new Excel sheet: the form name, on request the
    ''' relation's and the contact person's details, then each work item with its remarks and state.
    ''' </summary>
    Private Sub AfwikkellijstNaarXL()
        ' Starts a new Excel instance and writes into the first sheet of a new workbook. Cells are
        ' filled one at a time through interop.
        Dim xlBook As New Microsoft.Office.Interop.Excel.Application
        Dim sh1 As Microsoft.Office.Interop.Excel.Worksheet = xlBook.Workbooks.Add.Sheets(1)
        ' Tracks the next sheet row. Optional relation and contact lines shift the table down.
        Dim iRij As Integer = 1
        sh1.Cells(iRij, 1) = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFormulierType), "FormulierOmschrijving").ToString & " " & pub_iSelectieJaar
        sh1.Cells(iRij, 1).Font.Bold = True
        If chkRelatiegegevensOvernemen.IsChecked = True Then
            iRij += 1
            sh1.Cells(iRij, 1) = pub_sZoekCode
            sh1.Cells(iRij, 2) = Convert.ToString(PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID))
        End If
        If chkCPgegevensOvernemen.IsChecked = True AndAlso cmbCPID.SelectedItem IsNot Nothing Then
            iRij += 1
            sh1.Cells(iRij, 1) = "Contactpersoon"
            sh1.Cells(iRij, 2) = CType(cmbCPID.SelectedItem, DataRowView)("VolledigeNaam").ToString
        End If
        ' Leaves one empty row before the headers. For example, with both options checked the
        ' title is on row 1, the relation on 2, the contact on 3, headers on 5 and data from row
        ' 6. With neither checked the headers go on row 3.
        iRij += 2
        Dim sKolommen() As String = {"Werkzaamheid", "Opmerkingen", "NVT", "Aantal", "Afgerond"}
        For iKolom As Integer = 0 To sKolommen.Length - 1
            sh1.Cells(iRij, iKolom + 1) = sKolommen(iKolom)
            sh1.Cells(iRij, iKolom + 1).Font.Bold = True
        Next
        ' Uses the grid's sorted view, so the sheet follows the grid's order.
        For Each drv As DataRowView In PMdtDataGrid.DefaultView
            iRij += 1
            For iKolom As Integer = 0 To sKolommen.Length - 1
                ' DBNull cells are written as empty text. Other values, such as Booleans, are
                ' passed to Excel as they are.
                sh1.Cells(iRij, iKolom + 1) = If(IsDBNull(drv(sKolommen(iKolom))), "", drv(sKolommen(iKolom)))
            Next
        Next
        sh1.Columns.AutoFit()
        ' Excel is shown only at the end, after all cells are written.
        xlBook.Visible = True
    End Sub

#Region " Deprecated "

    ''' <summary>
    ''' When unsaved edits exist, this asks whether to save them and writes them through
    ''' SaveFormulierRegels.
    ''' </summary>
    Private Sub ctrlFormulierenJaarrekening_Unloaded(sender As Object, e As System.Windows.RoutedEventArgs)
        If pub_bWijzigingenNogOpslaan Then
            ' The answer is compared with the Windows Forms DialogResult.Yes value.
            If PMmisc.msgBoxInfo("Er zijn wijzigingen in de formulieren jaarafwikkeling aangebracht!" & Environment.NewLine & Environment.NewLine &
                                                            "Wilt u deze alsnog opslaan?", MessageBoxButton.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                SaveFormulierRegels()
            End If
        End If
    End Sub

#End Region

#End Region

End Class
