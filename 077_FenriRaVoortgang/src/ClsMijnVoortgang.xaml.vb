' Declares the state of a partial WPF window: a read-only database reference, role and ID fields,
' report-window references, four text fields, a regex and the PropertyChanged event that
' INotifyPropertyChanged requires.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Controls
Imports Microsoft.Reporting.WinForms
Imports FenriRaVoortgang.ClsGlobalVoortgang
Imports System.Text.RegularExpressions

Partial Public Class ProgressWindow2
    Inherits System.Windows.Window
	Implements INotifyPropertyChanged

	''' <summary>
	''' ReadOnly, so this can be assigned only in a declaration or a constructor of this class.
	''' </summary>
	Private ReadOnly PMdb2 As BRANODEX.DataBase

    Private priv_bBeheerder As Boolean
    Private priv_sPersoneelsID As String


    '   *****  Event Publics/Privates  *****

    Private lvwSelectedWeekDay As ListView
    Public parentFormOverzichtenSwitch As ProgressReportWindow
    Public frmOV As ProgressReportWindow
    Private _klantenZoekText As String
    Private _werkzaamhedenZoekText As String
    Private _uitvoerdersZoekText As String
    Private _plandatumsZoekText As String
    ''' <summary>
    ''' WPF bindings subscribe to this event and refresh bound controls when it is raised with a
    ''' property name.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private regex As Regex


    Public bWindowOverzichtenOpen As Boolean

#Region "Control Declarations..."
#End Region

End Class
