' Declares the control fields that the other parts of this partial window class read and attach
' events to. Because each field is Friend WithEvents, any handler in the class with a Handles
' clause naming it is attached when the field is assigned and detached when it is replaced.
Imports System.Windows.Threading
Imports SortableWPFGridView.ColumnProperties.Annotations
Imports BRANODEX.Controls.DateWheel
Imports BRANODEX.Services
Imports System.ComponentModel
Imports BRANODEX.Domain.Model
Imports BRANODEX.Configuration
Imports FenriRaUren.Icommand

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

    Friend WithEvents imgNieuw As System.Windows.Controls.Image
    Friend WithEvents txtNieuw As System.Windows.Controls.TextBlock
    Friend WithEvents grdVerwijderen As System.Windows.Controls.Grid
    Friend WithEvents imgVerwijder As System.Windows.Controls.Image
    Friend WithEvents txtVerwijder As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Only five weekday check boxes exist, Monday through Friday; there is no Saturday or Sunday
    ''' field.
    ''' </summary>
    Friend WithEvents MondayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents TuesdayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents WednesdayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents ThursdayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents FridayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents txtWeekInfo_Copy2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' SortableListView comes from the imported SortableWPFGridView library, not from the standard
    ''' WPF controls.
    ''' </summary>
    Friend WithEvents lvwAfsprakenVandaag As SortableWPFGridView.SortableListView
    Friend WithEvents cmdForceerBewerkenGeaccordeerdeRegel As System.Windows.Controls.Button
    Friend WithEvents cmdGoToVandaag As System.Windows.Controls.Button
    Friend WithEvents expLegenda As System.Windows.Controls.Expander
    Friend WithEvents txtWeekInfo_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The popup and the text box below it are separate fields, so code can open the popup and read
    ''' or set its text independently.
    ''' </summary>
    Friend WithEvents popupToelichting As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtExtraOmschrijvingInPopUp As System.Windows.Controls.TextBox


End Class
End Namespace
