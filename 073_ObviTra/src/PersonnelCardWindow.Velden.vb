' Holds the state of the personnel card window: two DataBase references, four strings, seven
' DataTable fields, two TreeViewData fields, a Boolean, a Point, a TreeViewItem, and the WPF
' control references declared Friend WithEvents. No field has an initializer, so reference fields
' start as Nothing, the Boolean as False and the Point at (0,0) until a method of the class
' assigns them. Because the class is Partial and derives from Window, these fields are shared by
' every Partial declaration of PersonnelCardWindow, and any declaration that states a base class
' must also name Window.
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Partial Public Class PersonnelCardWindow
    Inherits Window

    ''' <summary>
    ''' _database and SecondDatabase are separate fields of the same DataBase type with nothing
    ''' linking them, so each one must be assigned on its own before it is used.
    ''' </summary>
    Private _database As DataBase
    Private SecondDatabase As DataBase
    ''' <summary>
    ''' An unassigned String field is Nothing rather than an empty string, so calling an instance
    ''' method such as Trim or Length on it before assignment throws a NullReferenceException.
    ''' </summary>
    Private sPersoneelsID As String
    ''' <summary>
    ''' Each of the seven DataTable fields from here to PMdtDocs stays Nothing until assigned, so
    ''' reading its Rows or Columns first raises a NullReferenceException.
    ''' </summary>
    Private PersonnelTable As DataTable
    Private PMdtMedewerkerRecord As DataTable
    Private PMdtKinderen As DataTable
    Private PMdtContractgegevens As DataTable
    Private PMdtOpleidinggegevens As DataTable
    Private PMdtFunctiegegevens As DataTable
    Private PMdtDocs As DataTable
    Private TreeData As TreeViewData
    ''' <summary>
    ''' Despite the pub_ prefix, this field and the two strings after it are Private. The Boolean
    ''' starts as False, so any test made before it is set takes the False branch.
    ''' </summary>
    Private pub_bPlanningslicentie As Boolean
    Private pub_sAangevuldekattenBel As String
    Private pub_sNogNietOpgeslagenkattenBel As String
    ''' <summary>
    ''' System.Windows.Point is a structure with Double coordinates, so this field is never Nothing:
    ''' its default is (0,0), which cannot be told apart by value from a stored position at the
    ''' origin.
    ''' </summary>
    Private RightButtonClickedAt As Point
    ''' <summary>
    ''' Unlike the Point above, this TreeViewItem reference can be Nothing, so code reading it has
    ''' to check for that first.
    ''' </summary>
    Private RightClickedItem As TreeViewItem
    Private sOpgeslagenMetaDataBestand As String
    Private PMTVSysteem As TreeViewData

    ''' <summary>
    ''' Friend makes each of these fields reachable from any code in the same assembly. WithEvents
    ''' binds every method whose Handles clause names the field. Assigning a new object detaches
    ''' those handlers from the old object and attaches them to the new one, and while the field is
    ''' Nothing no handler runs. This first field is typed as PersonnelCardWindow itself.
    ''' </summary>
    Friend WithEvents frmPersoneelsKaart As PersonnelCardWindow
    Friend WithEvents mnuStamgegevensPersoneel As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlof As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' The control types are written fully qualified even though System.Windows.Controls is
    ''' imported; both spellings resolve to the same type.
    ''' </summary>
    Friend WithEvents txtTab1LabelID1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtMelding As System.Windows.Controls.TextBox
    Friend WithEvents OuterBorder_Copy4 As System.Windows.Controls.Border
    Friend WithEvents txtTab1LabelID3 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy66 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy61 As System.Windows.Controls.TextBlock
    Friend WithEvents grdMain As System.Windows.Controls.Grid
    Friend WithEvents lblFoto As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' System.Windows.Shapes is not imported, so the Rectangle type has to be written with its full
    ''' namespace here.
    ''' </summary>
    Friend WithEvents recFoto As System.Windows.Shapes.Rectangle
    Friend WithEvents txtVoornamen As System.Windows.Controls.TextBox
    Friend WithEvents txtInlognaam As System.Windows.Controls.TextBox
    ''' <summary>
    ''' grpGeslacht is a StackPanel, so only the container gets a field. The controls inside it are
    ''' reached through its Children collection, not through fields of their own.
    ''' </summary>
    Friend WithEvents grpGeslacht As System.Windows.Controls.StackPanel
    Friend WithEvents txtGeboorteplaats As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The four telephone fields use TelefoonTextBox from BRANODEX.Controls instead of the plain
    ''' WPF TextBox, so they behave however that control defines, not like txtInternTelNr below.
    ''' </summary>
    Friend WithEvents txtTelefoonnummerZakelijk As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtTelefoonnummerPrive As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtMobielZakelijk As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtMobielPrive As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents grdInternTel As System.Windows.Controls.Grid
    Friend WithEvents txtInternTelNr As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This field uses EmailTextBox from BRANODEX.Controls, and the three fields after it use
    ''' UrlTextBox.
    ''' </summary>
    Friend WithEvents txtEmailPrive As BRANODEX.Controls.EmailTextBox
    Friend WithEvents txtTwitterAdres As BRANODEX.Controls.UrlTextBox
    Friend WithEvents txtLinkedInAdres As BRANODEX.Controls.UrlTextBox
    Friend WithEvents txtFacebookAdres As BRANODEX.Controls.UrlTextBox
    Friend WithEvents txtInfoTekst_Copy14 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy9 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' txtEmail is a TextBlock, which displays text but takes no user input, unlike the
    ''' EmailTextBox field txtEmailPrive.
    ''' </summary>
    Friend WithEvents txtEmail As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy11 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy12 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy15 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy37 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy41 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy42 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy43 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy75 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy74 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy24 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy51 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy52 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy65 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy67 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy27 As System.Windows.Controls.TextBlock
    Friend WithEvents tabVrouwEnKinderen As System.Windows.Controls.TabItem
    Friend WithEvents txtHuisnummerToevoeging As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy34 As System.Windows.Controls.TextBlock
    Friend WithEvents imgKindGegevens As System.Windows.Controls.Image
    Friend WithEvents txtKindGegevens As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy38 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' txtBankNummer1 is a plain WPF TextBox, so it gets none of the behaviour of the BRANODEX text
    ''' box types used above.
    ''' </summary>
    Friend WithEvents txtBankNummer1 As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy39 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Together the two left-hand sets of check boxes run from 1 to 42: CheckMonthLine covers 1 to
    ''' 16 and LeftMonthCheck continues from 17 to 42. RightMonthCheck alone covers 1 to 42. Code
    ''' that matches left and right boxes by number has to take its left-hand numbers 1 to 16 and 17
    ''' to 42 from the two different prefixes.
    ''' </summary>
    Friend WithEvents CheckMonthLine1 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine2 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine3 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine4 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine5 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine6 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine7 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine8 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine9 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine10 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine11 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine12 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine13 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine14 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine15 As System.Windows.Controls.CheckBox
    Friend WithEvents CheckMonthLine16 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' LeftMonthCheck starts at 17, not 1, because it continues the CheckMonthLine numbering; no
    ''' LeftMonthCheck1 to LeftMonthCheck16 fields exist.
    ''' </summary>
    Friend WithEvents LeftMonthCheck17 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck18 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck19 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck20 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck21 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck22 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck23 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck24 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck25 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck26 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck27 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck28 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck29 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck30 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck31 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck32 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck33 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck34 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck35 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck36 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck37 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck38 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck39 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck40 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck41 As System.Windows.Controls.CheckBox
    Friend WithEvents LeftMonthCheck42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' RightMonthCheck1 to RightMonthCheck42 are 42 separate fields with no array or collection
    ''' grouping them, so any change to one box has to be made to each field it affects.
    ''' </summary>
    Friend WithEvents RightMonthCheck1 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck2 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck3 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck4 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck5 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck6 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck7 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck8 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck9 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck10 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck11 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck12 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck13 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck14 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck15 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck16 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck17 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck18 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck19 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck20 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck21 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck22 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck23 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck24 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck25 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck26 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck27 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck28 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck29 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck30 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck31 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck32 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck33 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck34 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck35 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck36 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck37 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck38 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck39 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck40 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck41 As System.Windows.Controls.CheckBox
    Friend WithEvents RightMonthCheck42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The _Copy suffixes only make the field names unique; each suffix names its own TextBlock
    ''' with no link to any other field.
    ''' </summary>
    Friend WithEvents txtWeekInfo_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtWeekInfo_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtWeekInfo_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy10 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy55 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy56 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy57 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy58 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy59 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy60 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' txtRegistrant is an editable TextBox. grpType is a StackPanel container like grpGeslacht, so
    ''' the controls it holds are reached through its Children collection, not through fields.
    ''' </summary>
    Friend WithEvents txtRegistrant As System.Windows.Controls.TextBox
    Friend WithEvents grpType As System.Windows.Controls.StackPanel
    Friend WithEvents txtInfoTekst_Copy22 As System.Windows.Controls.TextBlock

End Class
