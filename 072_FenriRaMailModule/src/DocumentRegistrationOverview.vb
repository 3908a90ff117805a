' Declares the shared state of this partial WPF window class: database and helper objects,
' registration data tables, filter and period settings, remembered filter texts, and DigiRecord
' sign-in state exposed through change notification for bindings.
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
    ''' ReadOnly fields like this one can be assigned only in a declaration or constructor, so these
    ''' objects stay fixed for the window's lifetime.
    ''' </summary>
    Private ReadOnly PMdb As BRANODEX.DataBase
    Private ReadOnly PMfunctie As BRANODEX.Functies
    Private ReadOnly PMlvwCustomizeColumns As BRANODEX.clsCustomizeListViewColumnOrder
    Private ReadOnly ClsPMDocMakerGeneral As BRANODEX.File.DocMaker.ClsDocMakerGeneral
    Private ReadOnly ClsPMDocMakerFileSearch As BRANODEX.File.DocMaker.ClsFileSearch

    Private PMdtAlleBestandsRegistraties As System.Data.DataTable

    Private priv_bBeheerder As Boolean
    Private ReadOnly priv_iPersoonID As Long
    Private priv_sSelectie As String
    Private priv_iAantalDagenTerug As Integer
    Private ReadOnly priv_sDigDos As String

    Private ReadOnly virtualPMdt As System.Data.DataTable

    Private priv_sPeriode As String

    Private LeftButtonClickedAt As Point

    Private priv_strSQLORDERBY As String

    ''' <summary>
    ''' Nullable, so it can represent that no authentication check time has been recorded yet.
    ''' </summary>
    Private _lastCheckedDigiRecordAuthenticated As DateTime?
    Private _isDigiRecordEnabled As Boolean
    Private _isDigiRecordAuthenticated As Boolean
    Public ReadOnly Property IsDigiRecordEnabled As Boolean
        Get
            ' Each read re-reads the user setting and hands it to SetProperty with the backing
            ' field and property name, so the getter itself refreshes the cached value.
            SetProperty(_isDigiRecordEnabled, BRANODEX.Configuration.ConfigService.Current.UserSettings.IsDigiRecordEnabled(), "IsDigiRecordEnabled")

            Return _isDigiRecordEnabled
        End Get
    End Property

    ''' <summary>
    ''' WPF bindings subscribe to this event to learn that a bound property changed.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    Private _SignInDigiRecordCommand As ICommand
    Private _SignOutDigiRecordCommand As ICommand

#End Region 'PLATFORM

    ''' <summary>
    ''' These fields hold per-column filter texts kept between uses of the window.
    ''' </summary>
    Private priv_sRememberRegistrantAlle As String
    Private priv_sRememberOntvangerPostIn As String
    Private priv_sRememberAfzenderPostIn As String
    Private priv_sRememberVerzenderPostuit As String
    Private priv_sRememberGeadresseerdePostuit As String
    Private priv_sRememberGekoppeldeRelatie As String
    Private priv_sRememberGekoppeldeCP As String
    Private priv_sRememberGekoppeldeMailcode As String

    Private priv_strWHEREtijdvak As String


End Class
