' Holds the declarations of a WPF window that reports property changes to data bindings and keeps
' a Friend, WithEvents field for each of its named controls. Since each control field is
' WithEvents, methods of the class can attach to that control's events with Handles clauses, and
' assigning a new control to a field moves those handlers to it.
Imports Microsoft
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Data.SqlClient
Imports System.Windows.Threading
Imports BRANODEX
Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls
Imports System.ComponentModel
Imports System.Windows.Controls.Primitives
Imports FenriRaOmzetbelasting.clsStructureXML
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports BRANODEX.Configuration

Partial Public Class VatReturnWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' WPF bindings subscribe to this event, so it must be raised with the name of the changed
    ''' property before bound controls re-read that value.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' The field's type is this same window class, so it can refer to this or another
    ''' VatReturnWindow, and being WithEvents, events of that instance such as PropertyChanged can
    ''' be handled through Handles clauses.
    ''' </summary>
    Friend WithEvents frmOmzetbelasting As FenriRaOmzetbelasting.VatReturnWindow

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls, not only this window.
    ''' </summary>
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents pmWindowHeader As BRANODEX.WindowHeader
    Friend WithEvents mnuOverzichten As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOverzichtJaarSom As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOverzichtJaar As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOverzichtClassic As System.Windows.Controls.MenuItem
    Friend WithEvents mnuAndereKlant As System.Windows.Controls.MenuItem
    Friend WithEvents mnuOorspronkelijkeKlant As System.Windows.Controls.MenuItem
    Friend WithEvents mnuICP As System.Windows.Controls.MenuItem
    Friend WithEvents mnuSBRManager As System.Windows.Controls.MenuItem
    Friend WithEvents SbrKnoppenPaneel As System.Windows.Controls.DockPanel
    Friend WithEvents cmdNaarVerzenden As System.Windows.Controls.Button
    Friend WithEvents cmdVerschillen As System.Windows.Controls.Button
    Friend WithEvents imgGeblokkeerd As System.Windows.Controls.Image
    Friend WithEvents imgVrij As System.Windows.Controls.Image
    Friend WithEvents grdLinks As System.Windows.Controls.Grid
    Friend WithEvents grdAangiftes As System.Windows.Controls.Grid
    Friend WithEvents cmbAnderJaar As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoOverzichtAangiftes As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToonJaarOverzicht As System.Windows.Controls.Button
    Friend WithEvents txtInfoAangifteGroepeer As System.Windows.Controls.TextBlock
    Friend WithEvents grdAangifteOpmerking As System.Windows.Controls.Grid
    Friend WithEvents grdRechts As System.Windows.Controls.Grid
    Friend WithEvents txtInfoBetaald As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoSchuld As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' This is BRANODEX.DatePicker, not the WPF DatePicker. Members of
    ''' System.Windows.Controls.DatePicker cannot be assumed here.
    ''' </summary>
    Friend WithEvents txtBetaaldatum As BRANODEX.DatePicker
    Friend WithEvents txtInfoLaatsteFactuur As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Unlike the TextBlock fields around it, a TextBox accepts user input, so its Text can hold
    ''' whatever the user types.
    ''' </summary>
    Friend WithEvents txtLaatsteFactuur As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoAangifte As System.Windows.Controls.TextBlock
    Friend WithEvents scrBedragen As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdBedragen As System.Windows.Controls.Grid
    Friend WithEvents txtInfoOmschrijving1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoOmschrijving1a As System.Windows.Controls.TextBlock

End Class
