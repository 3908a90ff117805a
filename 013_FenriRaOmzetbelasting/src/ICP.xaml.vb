' Partial WPF window class that keeps two flags, data tables, the text box and rows being edited,
' and a VAT number check service proxy, along with WithEvents references to its layout grid,
' header and menu items. The flags notify bindings through INotifyPropertyChanged whenever they
' are set.
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Xml.XPath
Imports System.Data.Odbc
Imports System.Windows.Controls.Primitives
Imports FenriRaOmzetbelasting.eu.europa.ec

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
Partial Public Class IcpDeclarationWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler _
                 Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private _IsIcpVoor2014 As Boolean

    Public Property IsIcpVoor2014() As Boolean
        Get
            Return _IsIcpVoor2014
        End Get
        Set(ByVal Value As Boolean)
            _IsIcpVoor2014 = Value
            ' Passing Nothing as the property name tells WPF bindings that every property may have
            ' changed, so all bound values refresh; it is raised even when the value is unchanged.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    Private _IsIcpVoor2015 As Boolean

    Public Property IsIcpVoor2015() As Boolean
        Get
            Return _IsIcpVoor2015
        End Get
        Set(ByVal Value As Boolean)
            _IsIcpVoor2015 = Value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(Nothing))
        End Set
    End Property

    Private PMdb As BRANODEX.DataBase '20101014
    Private pub_iPersoonID As Long

    Private PMdtOpgaven As DataTable
    Private viewOpgaven As CollectionViewSource
    Private PMdtKopieer As DataTable

    ''' <summary>
    ''' These start as Nothing and hold whatever the user is currently editing between event
    ''' handlers.
    ''' </summary>
    Private currentTextBox As TextBox
    Private currentICPDataRow As DataRow
    Private currentOpgaafDataRow As DataRow

    ''' <summary>
    ''' Client proxy for the European Commission's VAT number check web service.
    ''' </summary>
    Private _vatCheckService As eu.europa.ec.checkVatService

    ''' <summary>
    ''' WithEvents lets Handles-clause handlers attach whenever this field is assigned.
    ''' </summary>
    Friend WithEvents frmICP As FenriRaOmzetbelasting.IcpDeclarationWindow

    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid

    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader

    Friend WithEvents mnuOpslaan As System.Windows.Controls.MenuItem

    Friend WithEvents mnuOverzichten As System.Windows.Controls.MenuItem

    Friend WithEvents mnuOverzichtHuidigeRegel As System.Windows.Controls.MenuItem

    Friend WithEvents mnuOverzichtHuidigeRegelMetAkkoord As System.Windows.Controls.MenuItem

End Class
