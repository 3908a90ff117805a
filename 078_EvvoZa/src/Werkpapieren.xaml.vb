Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Effects
Imports System.IO
Imports EvvoZa.WordMergeFields
Imports PM.Base
Imports PM.Base.Visual.Template

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AuditPlanWindow
    Inherits Window
    Implements INotifyPropertyChanged

    'public variabele form1

    ''' <summary>
    ''' Stays Nothing until a checkbox is stored here. Read it only after a guard against Nothing.
    ''' </summary>
    Private priv_chkGeslecteerdeAfrondingCheckBox As CheckBox

    ''' <summary>
    ''' Bindings refresh only when this event is raised with the exact property name. A misspelt
    ''' name updates nothing and raises no error.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Friend WithEvents PopupBestandVerwijderen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtTab1LabelID1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBevestigenVerwijderen As System.Windows.Controls.Button
    Friend WithEvents imgExport1 As System.Windows.Controls.Image
    Friend WithEvents optBestandBeperktVerwijderen As System.Windows.Controls.RadioButton
    Friend WithEvents optBestandGeheelVerwijderen As System.Windows.Controls.RadioButton
    Friend WithEvents txtTab2SelectieInfo_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2SelectieInfo_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupBestandToevoegen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents optBestaand As System.Windows.Controls.RadioButton
    Friend WithEvents optNieuw As System.Windows.Controls.RadioButton
    Friend WithEvents cmdBestandRegistreren As System.Windows.Controls.Button
    Friend WithEvents pmHeader As BRANODEX.CompositeControls.WindowHeader
    Friend WithEvents mnuBeheer As System.Windows.Controls.MenuItem
    Friend WithEvents mnuRubriekenbeheer As System.Windows.Controls.MenuItem
    Friend WithEvents mnuKlanten As System.Windows.Controls.MenuItem
    Friend WithEvents mnuRapporten As System.Windows.Controls.MenuItem
    Friend WithEvents mnuAPselecties As System.Windows.Controls.MenuItem
    Friend WithEvents txtTab2SelectieInfo_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtVerantwoordelijkheid As System.Windows.Controls.TextBlock
    Friend WithEvents cmbAnderJaar As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents grdWP As System.Windows.Controls.Grid
    Friend WithEvents txtGeselecteerdeInstructie As System.Windows.Controls.TextBlock
    Friend WithEvents txtSelectieInfo As System.Windows.Controls.TextBlock
    Friend WithEvents tbCtrl As System.Windows.Controls.TabControl
    Friend WithEvents tabUitvoering As System.Windows.Controls.TabItem
    Friend WithEvents grdInstructie As System.Windows.Controls.Grid
    Friend WithEvents gridRowUitvoering As System.Windows.Controls.RowDefinition
    Friend WithEvents gridRowControle As System.Windows.Controls.RowDefinition
    Friend WithEvents gridRowAfwikkeling As System.Windows.Controls.RowDefinition
    Friend WithEvents txtUitvoeringCommentaar As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtUitvoeringDoor As System.Windows.Controls.TextBlock
    Friend WithEvents txtUitvoeringsDatum As System.Windows.Controls.TextBlock
    Friend WithEvents cmdOpslaanCommentaarUitvoering As System.Windows.Controls.Button
    Friend WithEvents txtControleCommentaar As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtControleDoor As System.Windows.Controls.TextBlock
    Friend WithEvents txtControleDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtAfwikkelingCommentaar As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents txtAfwikkelingDoor As System.Windows.Controls.TextBlock
    Friend WithEvents txtAfwikkelingsDatum As System.Windows.Controls.TextBlock
    Friend WithEvents dpWPDeadlineUitgevoerd As BRANODEX.DatePicker
    Friend WithEvents dpWPDeadlineGecontroleerd As BRANODEX.DatePicker
    Friend WithEvents dpWPDeadlineAfgewikkeld As BRANODEX.DatePicker
    Friend WithEvents cmdBevestigDeadlineUitgevoerd As System.Windows.Controls.Button
    Friend WithEvents cmdBevestigDeadlineGecontroleerd As System.Windows.Controls.Button
    Friend WithEvents cmdBevestigDeadlineAfgewikkeld As System.Windows.Controls.Button
    Friend WithEvents cmdResetDeadlineUitgevoerd As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdResetDeadlineGecontroleerd As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdResetDeadlineAfgewikkeld As BRANODEX.Controls.LinkButton
    Friend WithEvents tabAantekeningen As System.Windows.Controls.TabItem
    Friend WithEvents lvwAantekeningen As SortableWPFGridView.SortableListView
    Friend WithEvents txtAantekeningenInfo As System.Windows.Controls.TextBlock
    Friend WithEvents tvDocs As System.Windows.Controls.TreeView
    Friend WithEvents lvwDocumentatie As SortableWPFGridView.SortableListView
    Friend WithEvents ExOm As SortableWPFGridView.SortableGridViewColumn
    Friend WithEvents chkLocatieDoc As System.Windows.Controls.CheckBox
    Friend WithEvents chkLocatieDocTotaal As System.Windows.Controls.CheckBox
    Friend WithEvents gridSplitterTabDocumentatie As System.Windows.Controls.GridSplitter
    Friend WithEvents txtDocumentatieInfo As System.Windows.Controls.TextBlock
    Friend WithEvents imFile As System.Windows.Controls.Image
    Friend WithEvents tvWerkinstructiesKlant As System.Windows.Controls.TreeView
    Friend WithEvents cmdZoekenPopUp As System.Windows.Controls.Button
    Friend WithEvents expLegenda As System.Windows.Controls.Expander
    Friend WithEvents txtWeekInfo_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy11 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy13 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy14 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy15 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy17 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy18 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy19 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy21 As System.Windows.Controls.TextBlock
    Friend WithEvents optFilter As System.Windows.Controls.WrapPanel
    Friend WithEvents chkWPalles As System.Windows.Controls.RadioButton
    Friend WithEvents chkWPuitvOpen As System.Windows.Controls.RadioButton
    Friend WithEvents chkWPcontrOpen As System.Windows.Controls.RadioButton
    Friend WithEvents chkWPafwOpen As System.Windows.Controls.RadioButton
    Friend WithEvents chkWPafgerond As System.Windows.Controls.RadioButton
    Friend WithEvents lblUitvoerder_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents cmdRapporten As System.Windows.Controls.Button
    Friend WithEvents dpOverallWPDeadline As BRANODEX.DatePicker
    Friend WithEvents cmdBevestigWPDeadline As System.Windows.Controls.Button
    Friend WithEvents cmdOverallDeadlineReset As BRANODEX.Controls.LinkButton
    Friend WithEvents lblJaar As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantverantwoordelijken As System.Windows.Controls.TextBlock
    Friend WithEvents expKlantverantwoordelijken As System.Windows.Controls.Expander
    Friend WithEvents cmdRelatieInfo As BRANODEX.Controls.LinkButton
    ''' <summary>
    ''' The sign-in and sign-out buttons sit next to the two command fields and the authentication
    ''' flags above. Keep their enabled state consistent with _isDigiRecordAuthenticated.
    ''' </summary>
    Friend WithEvents SignInDigiRecordIconButton As BRANODEX.Controls.IconButton
    Friend WithEvents SignOutDigiRecordIconButton As BRANODEX.Controls.IconButton
    Friend WithEvents imgDR As System.Windows.Controls.Image
End Class
