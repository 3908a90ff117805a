Imports System.Security
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports Microsoft.Win32

Imports PM.DialogService
Imports PM.LoggingService
Imports PM.MessageBoxService
Imports PM.ObjectTreeSearch
Imports PM.WPFNotifyPropertyChanged

Imports BRANODEX.Domain.Entities
Imports BRANODEX.Domain.Repositories
Imports PM.Enumerations


Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Each control is a Friend WithEvents field, so any Handles clause in another part of this
    ''' partial class follows whatever object the field holds; assigning a new control moves those
    ''' handlers to it and detaches them from the old one.
    ''' </summary>
    Friend WithEvents imgCleanDeclarant As System.Windows.Controls.Image
    Friend WithEvents lblFacturenlijst As Label
    Friend WithEvents txtInfoTab1Aantal As TextBlock
    Friend WithEvents txtInfoTab1Bedragen As TextBlock
    ''' <summary>
    ''' The first tab's list view is the only list field for that tab; the two info text blocks
    ''' declared above it are plain TextBlocks and have no binding or change events of their own.
    ''' </summary>
    Friend WithEvents lvwTab1FacturenLijst As ListView
    Friend WithEvents txtInfoTab1Groepeer As TextBlock
    ''' <summary>
    ''' The four grouping options are RadioButtons; unless they are given different GroupName
    ''' values, WPF groups RadioButtons by their shared parent, so checking one clears the others.
    ''' </summary>
    Friend WithEvents chkTab1Datum As RadioButton
    Friend WithEvents chkTab1Entiteit As RadioButton
    Friend WithEvents chkTab1Declarant As RadioButton
    Friend WithEvents chkTab1Klant As RadioButton
    ''' <summary>
    ''' The three first-tab commands are plain Buttons, so their work runs only through Click
    ''' handlers attached to these fields.
    ''' </summary>
    Friend WithEvents cmdTab1FiatterenExport As Button
    Friend WithEvents cmdTab1Mark As Button
    Friend WithEvents cmdTab1DeMark As Button
    Friend WithEvents imgGeblokkeerd As System.Windows.Controls.Image
    Friend WithEvents imgVrij As System.Windows.Controls.Image
    Friend WithEvents tabExporteren As TabItem
    Friend WithEvents grdTabExporteren As Grid
    Friend WithEvents lvwTab2Export As ListView
    Friend WithEvents cmdActualiseer As Button
    Friend WithEvents scrTab2FinancieelPakket As ScrollViewer
    Friend WithEvents stpTab2FinancieelPakket As StackPanel
    ''' <summary>
    ''' The package buttons carry a number, not a running position. Each number listed here also has
    ''' an imgTab2Pakket field below, so adding or removing a package touches both lists.
    ''' </summary>
    Friend WithEvents chkTab2Pakket19 As RadioButton
    Friend WithEvents chkTab2Pakket5 As RadioButton
    Friend WithEvents chkTab2Pakket44 As RadioButton
    Friend WithEvents chkTab2Pakket12 As RadioButton
    Friend WithEvents chkTab2Pakket38 As RadioButton
    Friend WithEvents chkTab2Pakket41 As RadioButton
    Friend WithEvents chkTab2Pakket8 As RadioButton
    Friend WithEvents chkTab2Pakket43 As RadioButton
    Friend WithEvents chkTab2Pakket9 As RadioButton
    Friend WithEvents chkTab2Pakket1 As RadioButton
    Friend WithEvents chkTab2Pakket40 As RadioButton
    Friend WithEvents chkTab2Pakket37 As RadioButton
    Friend WithEvents chkTab2Pakket42 As RadioButton
    Friend WithEvents chkTab2Pakket45 As RadioButton
    ''' <summary>
    ''' The button list above and the image list below hold the same fourteen numbers, 1, 5, 8, 9,
    ''' 12, 19, 37, 38, 40, 41, 42, 43, 44 and 45. The numbering has gaps, so code that loops over a
    ''' numeric range must skip the numbers that have no field.
    ''' </summary>
    Friend WithEvents grdTab2FinancieelPakketImage As Grid
    ''' <summary>
    ''' The image fields are in a different order from the buttons above, so pair them by number,
    ''' never by position.
    ''' </summary>
    Friend WithEvents imgTab2Pakket5 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket42 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket43 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket44 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket45 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket19 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket38 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket41 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket8 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket9 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket1 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket37 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket40 As System.Windows.Controls.Image
    Friend WithEvents imgTab2Pakket12 As System.Windows.Controls.Image
    Friend WithEvents txtInfoTab2Instellingen As TextBlock
    ''' <summary>
    ''' This field is a Rectangle shape, not a panel, so it cannot hold the settings controls as
    ''' children.
    ''' </summary>
    Friend WithEvents bxTab2Instellingen As System.Windows.Shapes.Rectangle
    Friend WithEvents txtInfoTab2PeriodeBasis2 As TextBlock
    Friend WithEvents stpPeriodeBasis As StackPanel
    ''' <summary>
    ''' The booking-period choice uses RadioButtons, so exactly one of the two bases can be checked
    ''' once the user picks.
    ''' </summary>
    Friend WithEvents chkTab2BoekperiodeJaarPeriode As RadioButton
    Friend WithEvents chkTab2BoekperiodeFactuurdatum As RadioButton
    ''' <summary>
    ''' The number-of-periods choice is a ComboBox, unlike the RadioButtons beside it, so reading it
    ''' depends on its selection rather than on any IsChecked value.
    ''' </summary>
    Friend WithEvents cmbTab2AantalPerioden As ComboBox
    Friend WithEvents txtInfoTab2PeriodeBasis As TextBlock
    ''' <summary>
    ''' These values are entered in TextBoxes, so each reaches code as a String; any code that needs
    ''' a number must parse it and deal with empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtTab2Boekjaar As TextBox
    Friend WithEvents txtTab2Boekperiode As TextBox
    Friend WithEvents txtInfoTab2Dagboek As TextBlock
    Friend WithEvents txtTab2Dagboeknummer As TextBox
    Friend WithEvents txtTab2Dagboekcode As TextBox
    Friend WithEvents txtInfoTab2Vervaldatum As TextBlock
    Friend WithEvents txtTab2Vervaltermijn As TextBox
    Friend WithEvents txtInfoTab2Vervaldatum2 As TextBlock
    Friend WithEvents txtInfoTab2Bestandspad As TextBlock
    ''' <summary>
    ''' A path typed here is plain text, separate from the button below; nothing in these
    ''' declarations keeps the two in step.
    ''' </summary>
    Friend WithEvents txtTab2PadExport As TextBox
    Friend WithEvents cmdTab2GetBestandspad As Button

End Class
