Imports BRANODEX.File.Registration
Imports BRANODEX.File.DigiRecord
Imports PM.Behaviors
Imports System.ComponentModel
Imports BRANODEX.Controls
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input


Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged
#Region "PLATFORM"
    ''' <summary>
    ''' These helpers are ReadOnly, so they can only be assigned in a constructor or field
    ''' initializer and cannot be replaced afterwards.
    ''' </summary>
    Private ReadOnly PMdb As BRANODEX.DataBase
    Private ReadOnly PMOnderhoud As clsBijwerkenDataBasePostModule
    Private ReadOnly PMfunctie As BRANODEX.Functies
    Private ReadOnly PMlvwCustomizeColumns As BRANODEX.clsCustomizeListViewColumnOrder
    Private ReadOnly ClsPMDocMakerGeneral As BRANODEX.File.DocMaker.ClsDocMakerGeneral
    Private ReadOnly ClsPMDocMakerFileSearch As BRANODEX.File.DocMaker.ClsFileSearch

    Private PMdtAlleBestandsRegistraties As System.Data.DataTable

    Private priv_bBeheerder As Boolean
    ''' <summary>
    ''' ReadOnly, so the value stays the same for the whole lifetime of this window.
    ''' </summary>
    Private ReadOnly priv_iPersoonID As Long
    Private priv_sSelectie As String
    Private priv_iAantalDagenTerug As Integer
    Private ReadOnly priv_sDigDos As String

    ''' <summary>
    ''' ReadOnly means the table object is fixed after construction. Its rows must be changed in
    ''' place, because the table itself cannot be swapped for a new one.
    ''' </summary>
    Private ReadOnly virtualPMdt As System.Data.DataTable

    Private priv_sPeriode As String

    Private LeftButtonClickedAt As Point

    Private priv_strSQLORDERBY As String

    ''' <summary>
    ''' Nullable, so "not yet checked" stays distinct from any real check time.
    ''' </summary>
    Private _lastCheckedDigiRecordAuthenticated As DateTime?
    Private _isDigiRecordEnabled As Boolean
    Private _isDigiRecordAuthenticated As Boolean
    ''' <summary>
    ''' Read-only to callers, but the getter still writes the backing field. Reading it can
    ''' therefore change state, so it is not a plain accessor.
    ''' </summary>
    Public ReadOnly Property IsDigiRecordEnabled As Boolean
        Get
            ' Each read fetches the user setting again instead of returning the cached field, so a
            ' change to the setting shows up on the next read. Keep the name literal in step with
            ' the property name if it is ever renamed.
            SetProperty(_isDigiRecordEnabled, BRANODEX.Configuration.ConfigService.Current.UserSettings.IsDigiRecordEnabled(), "IsDigiRecordEnabled")

            Return _isDigiRecordEnabled
        End Get
    End Property

    ''' <summary>
    ''' This event is the INotifyPropertyChanged member that WPF bindings listen to for property
    ''' changes on this window.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    Private _SignInDigiRecordCommand As ICommand
    Private _SignOutDigiRecordCommand As ICommand

#End Region 'PLATFORM

    Private priv_sRememberRegistrantAlle As String
    Private priv_sRememberOntvangerPostIn As String
    Private priv_sRememberAfzenderPostIn As String
    Private priv_sRememberVerzenderPostuit As String
    Private priv_sRememberGeadresseerdePostuit As String
    Private priv_sRememberGekoppeldeRelatie As String
    Private priv_sRememberGekoppeldeCP As String
    Private priv_sRememberGekoppeldeMailcode As String

    Private priv_strWHEREtijdvak As String

    Friend WithEvents optShowAfgelopen730dagen As RadioButton
    Friend WithEvents optShowSpecDatum As RadioButton
    Friend WithEvents optShowOnbeperkt As RadioButton
    Friend WithEvents dpDatum As BRANODEX.DatePicker
    Friend WithEvents txtInfoTekst_Copy9 As TextBlock
    Friend WithEvents btnVolgende As Button
    Friend WithEvents btnVorige As Button
    Friend WithEvents txtInfoTekst_Copy10 As TextBlock
    Friend WithEvents txtInfoTekst_Copy11 As TextBlock
    Friend WithEvents cmbRegistrantAlle As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents optPostIn As RadioButton
    Friend WithEvents txtInfoTekst_Copy12 As TextBlock
    Friend WithEvents cmbOntvangerPostIn As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents optAlleCategorieen As RadioButton
    Friend WithEvents optPostUit As RadioButton
    Friend WithEvents txtInfoTekst_Copy15 As TextBlock
    Friend WithEvents cmbVerzenderPostUit As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtInfoTekst_Copy18 As TextBlock
    Friend WithEvents cmbVanPostIn As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtInfoTekst_Copy19 As TextBlock
    Friend WithEvents cmbAanPostUit As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents optAlleIn As RadioButton
    Friend WithEvents optAfgehandeldIn As RadioButton
    Friend WithEvents optOnafgehandeldIn As RadioButton
    Friend WithEvents imgCleanRegistrantAlle As Image
    Friend WithEvents imgCleanOntvangerPostIn As Image
    Friend WithEvents imgCleanVanPostIn As Image
    Friend WithEvents imgCleanVerzenderPostUit As Image
    Friend WithEvents imgCleanAanPostUit As Image
    Friend WithEvents txtInfoTekst_Copy13 As TextBlock
    Friend WithEvents cmbGekoppeldeRelatie As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtInfoTekst_Copy22 As TextBlock
    Friend WithEvents cmbMailcode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtInfoTekst_Copy23 As TextBlock
    Friend WithEvents cmbCP As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtInfoTekst_Copy16 As TextBlock
    Friend WithEvents txtInfoTekst_Copy17 As TextBlock
    Friend WithEvents txtInfoTekst_Copy20 As TextBlock
    Friend WithEvents txtInfoTekst_Copy21 As TextBlock
    Friend WithEvents txtZoekTekst As TextBox
    Friend WithEvents txtInfoTekst_Copy24 As TextBlock
    Friend WithEvents optDocPostNr As RadioButton
    Friend WithEvents optTrefwoord As RadioButton
    Friend WithEvents optReferentie As RadioButton
    Friend WithEvents optOnderwerp As RadioButton
    Friend WithEvents optBestandsNaam As RadioButton
    Friend WithEvents txtInfoTekst_Copy25 As TextBlock
    Friend WithEvents optGekoppeldeRelatie As RadioButton
    Friend WithEvents optGekoppeldeCP As RadioButton
    Friend WithEvents optGekoppeldeMailcode As RadioButton
    Friend WithEvents optAlleUit As RadioButton
    Friend WithEvents optAfgehandeldUit As RadioButton
    Friend WithEvents optOnafgehandeldUit As RadioButton
    Friend WithEvents lvwOverzichtBestandsRegistraties As SortableWPFGridView.SortableListView
    Friend WithEvents celOmschrijvingOverzichten As SortableWPFGridView.SortableGridViewColumn
    Friend WithEvents cmdExcel As Button
    Friend WithEvents imgWissel As Image
    Friend WithEvents cmdZoekenTab1 As Button
    Friend WithEvents lblZoekResultaat As TextBlock
    Friend WithEvents chkDraaiLijst As CheckBox
    Friend WithEvents cmdHelpBestandsoverzichten As Button
    Friend WithEvents RegisterDocumentTabItem As TabItem
    Friend WithEvents FileSystemLabel As Label
    Friend WithEvents RegisterEmailTabItem As TabItem
    Friend WithEvents lblMailBox As Label

End Class
