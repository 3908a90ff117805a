' A window holding relation data tables, tree view state and a search text, plus the DigiRecord
' sign-in state and commands that bindings read. The DigiRecord state is exposed through bindable
' properties that refresh themselves when read and raise PropertyChanged only when a value
' actually changes. The sign-in and sign-out commands route through RelayCommand, and their
' CanExecute checks read the throttled authentication property. After signing in or out, the
' cached check time is cleared so the next read queries DigiRecord again.
Imports System.ComponentModel
Imports System.Configuration
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Shell
Imports BRANODEX.CompositeControls
Imports BRANODEX.File.DocMaker
Imports SortableWPFGridView
Imports BRANODEX.File.DigiRecord

Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    Public Shared SaveCommand_AltK As System.Windows.Input.RoutedCommand = New System.Windows.Input.RoutedCommand()

    Private bBeheerder As Boolean
    Private ReadOnly PMdb As BRANODEX.DataBase
    Private ReadOnly PMdb2 As BRANODEX.DataBase
    Private priv_PMdtCorrecteRegistraties As DataTable
    Private priv_PMdtTemp As DataTable
    Private priv_PMdtGefilterd As DataTable
    Private priv_PMTVDossier As BRANODEX.TreeViewData
    Private priv_RightClickedItem As TreeViewItem
    Private priv_bKlantJN As Boolean


    Private _zoektekst As String

    Public Property Zoektekst As String
        Get
            Return _zoektekst
        End Get
        Set(
            value As String
        )
            _zoektekst = value
            ' Each assignment runs the search at once, even when the value is unchanged, and no
            ' PropertyChanged is raised for this property.
            txtZoekTekst_Zoeken()
        End Set
    End Property

#Region " DigiRecord "

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private _lastCheckedDigiRecordAuthenticated As DateTime?
    Private _isDigiRecordEnabled As Boolean
    Private _isDigiRecordAuthenticated As Boolean

    Public ReadOnly Property IsDigiRecordEnabled As Boolean
        Get
            ' The configuration is re-read on every get; the caller member name makes SetProperty
            ' notify "IsDigiRecordEnabled" if the setting has flipped since the last read.
            SetProperty(_isDigiRecordEnabled, BRANODEX.Configuration.ConfigService.Current.UserSettings.IsDigiRecordEnabled())
            Return _isDigiRecordEnabled
        End Get
    End Property

    Public ReadOnly Property IsDigiRecordAuthenticated As Boolean
        Get
            ' put a delay between checks
            If Not _lastCheckedDigiRecordAuthenticated.HasValue OrElse DateTime.Now.Subtract(TimeSpan.FromSeconds(3)) > CType(_lastCheckedDigiRecordAuthenticated, DateTime) Then
                _lastCheckedDigiRecordAuthenticated = DateTime.Now
                ' IsAuthenticated is only queried when registration is enabled; otherwise the
                ' result is False.
                SetProperty(_isDigiRecordAuthenticated, DigiRecordAccess.IsRegistrationEnabled() AndAlso DigiRecordAccess.IsAuthenticated())
            End If

            Return _isDigiRecordAuthenticated
        End Get
    End Property

    Private Sub RaisePropertyChanged(<CallerMemberName> Optional propertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' The field is passed ByRef so it can be updated in place; listeners are notified only when
    ''' the default equality comparer sees a difference.
    ''' </summary>
    Private Sub SetProperty(Of TProperty)(ByRef field As TProperty, value As TProperty, <CallerMemberName> Optional propertyName As String = Nothing)
        If Not Collections.Generic.EqualityComparer(Of TProperty).[Default].Equals(field, value) Then
            field = value
            RaisePropertyChanged(propertyName)
        End If
    End Sub

    ''' <summary>
    ''' Both command properties stay Nothing until this runs, so it must be called before bindings
    ''' use them.
    ''' </summary>
    Private Sub CreateCommands()
        Me.SignInDigiRecordCommand = New BRANODEX.RelayCommand(New Action(Of Object)(AddressOf SignInDigiRecord), Function(parameter) CanSignInDigiRecord(parameter))
        Me.SignOutDigiRecordCommand = New BRANODEX.RelayCommand(New Action(Of Object)(AddressOf SignOutDigiRecord), Function(parameter) CanSignOutDigiRecord(parameter))
    End Sub

    Private _SignInDigiRecordCommand As ICommand

    Public Property SignInDigiRecordCommand() As ICommand
        Get
            Return _SignInDigiRecordCommand
        End Get
        Set
            _SignInDigiRecordCommand = Value
        End Set
    End Property

    Private Sub SignInDigiRecord(parameter As Object)
        Try
            DigiRecordAccess.SignIn()

            PMmisc.msgBoxInfo("U bent aangemeld bij DigiRecord." & System.Environment.NewLine & System.Environment.NewLine &
            "U kunt nu bestanden registreren en plaatsen in DigiRecord en reeds in DigiRecord geplaatste bestanden openen." & System.Environment.NewLine & System.Environment.NewLine &
            "Let op: indien u een bestand in de DigiRecord-omgeving zelf wilt bekijken zult u (eenmalig) opnieuw in moeten loggen in uw browser. Laat de browser daarna wel open staan, anders dient u dit steeds opnieuw te doen.", MessageBoxButton.OK, Me)
        Catch ex As OperationCanceledException
            'ignore
        Catch ex As Exception
            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het inloggen bij DigiRecord", ex.ToString(), Me)
        Finally
            ' The timestamp is cleared even after a cancelled or failed sign-in, so the notified
            ' bindings re-read the property and query DigiRecord at once instead of getting a
            ' cached value up to three seconds old.
            _lastCheckedDigiRecordAuthenticated = Nothing
            Me.RaisePropertyChanged("IsDigiRecordAuthenticated")
        End Try
    End Sub

    Private Function CanSignInDigiRecord(parameter As Object) As Boolean
        ' Reading the throttled property keeps frequent CanExecute polling from querying
        ' DigiRecord more than once every three seconds.
        Return Not IsDigiRecordAuthenticated
    End Function

    Private _SignOutDigiRecordCommand As ICommand

    Public Property SignOutDigiRecordCommand() As ICommand
        Get
            Return _SignOutDigiRecordCommand
        End Get
        Set
            _SignOutDigiRecordCommand = Value
        End Set
    End Property

    Private Sub SignOutDigiRecord(parameter As Object)
        DigiRecordAccess.SignOut()
        ' Clearing the timestamp makes the next read of IsDigiRecordAuthenticated query DigiRecord
        ' directly, so the sign-in command becomes available again.
        _lastCheckedDigiRecordAuthenticated = Nothing
        RaisePropertyChanged("IsDigiRecordAuthenticated")
    End Sub

    Private Function CanSignOutDigiRecord(parameter As Object) As Boolean
        Return IsDigiRecordAuthenticated
    End Function

#End Region

    Dim regex As Regex

End Class
