Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Partial Public Class PersonnelCardWindow
    Inherits Window

    ''' <summary>
    ''' The Friend WithEvents fields below are filled when the XAML loader calls
    ''' IComponentConnector.Connect for the element whose x:Name matches. This list and the x:Name
    ''' values in the markup must therefore change together. IStyleConnector is a separate path that
    ''' attaches event handlers declared inside styles and templates, so those handlers have no
    ''' field of their own here. Friend makes every control reachable from anywhere in the assembly,
    ''' so a rename can reach beyond this window.
    ''' </summary>
    Private _database As DataBase
    Private SecondDatabase As DataBase
    ''' <summary>
    ''' Starts as Nothing. Calling an instance member such as Length or Trim on it before it is set
    ''' throws NullReferenceException.
    ''' </summary>
    Private sPersoneelsID As String
    Private PersonnelTable As DataTable
    Private PMdtMedewerkerRecord As DataTable
    Private PMdtKinderen As DataTable
    Private PMdtContractgegevens As DataTable
    Private PMdtOpleidinggegevens As DataTable
    Private PMdtFunctiegegevens As DataTable
    Private PMdtDocs As DataTable
    Private TreeData As TreeViewData
    Private pub_bPlanningslicentie As Boolean
    Private pub_sAangevuldekattenBel As String
    Private pub_sNogNietOpgeslagenkattenBel As String
    ''' <summary>
    ''' This is System.Windows.Point, brought in by Imports System.Windows, with Double coordinates.
    ''' It starts at (0, 0), which looks like a real position, so reading it before assignment gives
    ''' no error.
    ''' </summary>
    Private RightButtonClickedAt As Point
    ''' <summary>
    ''' Starts as Nothing, and member access on it throws until an item is stored in it.
    ''' </summary>
    Private RightClickedItem As TreeViewItem
    Private sOpgeslagenMetaDataBestand As String
    Private PMTVSysteem As TreeViewData

    ''' <summary>
    ''' In VB a WithEvents field is a property. Assigning a new object detaches the Handles-clause
    ''' handlers from the old one and attaches them to the new one. Setting it to Nothing detaches
    ''' them, so swapping a control at run time also rewires its handlers.
    ''' </summary>
    Friend WithEvents frmPersoneelsKaart As PersonnelCardWindow
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents frmHeader As BRANODEX.WindowHeader
    Friend WithEvents mnuBeheer As System.Windows.Controls.MenuItem
    Friend WithEvents mnuGebruikers As System.Windows.Controls.MenuItem
    Friend WithEvents mnuToewijzingBedrijfsmiddelen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuToewijzingWagenpark As System.Windows.Controls.MenuItem
    Friend WithEvents mnuFTE As System.Windows.Controls.MenuItem
    Friend WithEvents mnuStamgegevensPersoneel As System.Windows.Controls.MenuItem
    Friend WithEvents mnuAfdelingen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuBedrijfsmiddelen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuFuncties As System.Windows.Controls.MenuItem
    Friend WithEvents mnuLeningen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuMedewerkertypen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuContractsoorten As System.Windows.Controls.MenuItem
    Friend WithEvents mnuBedrijfseigendommenSoorten As System.Windows.Controls.MenuItem
    Friend WithEvents mnuStudiestatussen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTitulatuur As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerantwoordelijkheden As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerzekeringen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerantwoordelijken As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlofRecht As System.Windows.Controls.MenuItem
    Friend WithEvents mnuWerkcodesVerlof As System.Windows.Controls.MenuItem
    Friend WithEvents mnuPersoneelsDossier As System.Windows.Controls.MenuItem
    Friend WithEvents mnuRepareerBestandsRegistraties As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlof As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlofBeoordelen As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlofBoeken As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlofOverzicht As System.Windows.Controls.MenuItem
    Friend WithEvents mnuVerlofJaarOverzicht As System.Windows.Controls.MenuItem
    Friend WithEvents mnuExpiratieData As System.Windows.Controls.MenuItem
    Friend WithEvents mnuTelefoonLijstje As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' These two are IconButton, not MenuItem like the mnu fields above. Code that loops over the
    ''' mnu fields as MenuItem, or casts them to it, fails on these two.
    ''' </summary>
    Friend WithEvents mnuOverzichten As BRANODEX.Controls.IconButton
    Friend WithEvents mnuVerversen As BRANODEX.Controls.IconButton
    ''' <summary>
    ''' A Popup's content lives in its own visual tree. A VisualTreeHelper search that starts at
    ''' LayoutRoot or grdMain won't reach the code combo boxes, buttons or text boxes inside it, so
    ''' reach them through their fields. This applies to every Popup field in this class.
    ''' </summary>
    Friend WithEvents PopupWerkcodesVerlof As System.Windows.Controls.Primitives.Popup
    Friend WithEvents cmbVVcode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbATVcode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbBVcode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbSVcode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbZVcode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbFeestCode As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmdBevestigenWerkcodes As System.Windows.Controls.Button
    Friend WithEvents txtTab1LabelID1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtMelding As System.Windows.Controls.TextBox
    Friend WithEvents cmdResetVerlofcodes As System.Windows.Controls.Button
    Friend WithEvents PopupLocatiePersDossier As System.Windows.Controls.Primitives.Popup
    Friend WithEvents OuterBorder_Copy4 As System.Windows.Controls.Border
    Friend WithEvents txtTab1LabelID3 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdLocatieBevestigen As System.Windows.Controls.Button
    Friend WithEvents tvNweLocatie As System.Windows.Controls.TreeView
    Friend WithEvents txtInfoTekst_Copy66 As System.Windows.Controls.TextBlock
    Friend WithEvents txtHuidigeLocatie As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy61 As System.Windows.Controls.TextBlock
    Friend WithEvents PopupFoto As System.Windows.Controls.Primitives.Popup
    Friend WithEvents imgPhotoLarge As System.Windows.Controls.Image
    Friend WithEvents grdMain As System.Windows.Controls.Grid
    Friend WithEvents tabNAW As System.Windows.Controls.TabItem
    Friend WithEvents grdTabNAW As System.Windows.Controls.Grid
    Friend WithEvents lblFoto As System.Windows.Controls.TextBlock
    Friend WithEvents recFoto As System.Windows.Shapes.Rectangle
    Friend WithEvents cmbVoorvoegsels As System.Windows.Controls.ComboBox
    Friend WithEvents txtVoorletters As System.Windows.Controls.TextBox
    Friend WithEvents txtVoornamen As System.Windows.Controls.TextBox
    Friend WithEvents txtTussenvoegsels As System.Windows.Controls.TextBox
    Friend WithEvents txtAchternaam As System.Windows.Controls.TextBox
    Friend WithEvents cmbAchtervoegsels As System.Windows.Controls.ComboBox
    Friend WithEvents txtInlognaam As System.Windows.Controls.TextBox
    Friend WithEvents txtPersoneelsId As System.Windows.Controls.TextBox
    Friend WithEvents grpGeslacht As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' RadioButtons without a GroupName exclude each other only within the same parent panel.
    ''' Moving one of these two out of its panel, or adding another button to that panel, changes
    ''' which buttons can be on together.
    ''' </summary>
    Friend WithEvents chkMan As System.Windows.Controls.RadioButton
    Friend WithEvents chkVrouw As System.Windows.Controls.RadioButton
    Friend WithEvents dpGeboorteDatum As BRANODEX.DatePicker
    Friend WithEvents dpDatumOverlijden As BRANODEX.DatePicker
    Friend WithEvents txtGeboorteplaats As System.Windows.Controls.TextBox
    Friend WithEvents txtSofinummer As BRANODEX.Controls.NummerTextBox
    Friend WithEvents cmbBurgelijkeStaat As System.Windows.Controls.ComboBox
    Friend WithEvents txtTelefoonnummerZakelijk As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtTelefoonnummerPrive As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtMobielZakelijk As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtMobielPrive As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents grdInternTel As System.Windows.Controls.Grid
    Friend WithEvents txtInternTelNr As System.Windows.Controls.TextBox
    Friend WithEvents txtEmailZakelijk As BRANODEX.Controls.EmailTextBox
    Friend WithEvents txtEmailPrive As BRANODEX.Controls.EmailTextBox
    Friend WithEvents txtTwitterAdres As BRANODEX.Controls.UrlTextBox
    Friend WithEvents txtLinkedInAdres As BRANODEX.Controls.UrlTextBox
    Friend WithEvents txtFacebookAdres As BRANODEX.Controls.UrlTextBox
    Friend WithEvents txtKattenbel As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy14 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy9 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy11 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy12 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy15 As System.Windows.Controls.TextBlock
    Friend WithEvents lblOverlijdensDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy37 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy41 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy42 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy43 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy75 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy74 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeboorteNaam As System.Windows.Controls.TextBox
    Friend WithEvents txtEmail_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtEmail_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTussenvoegselsGeboortenaam As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy24 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy51 As System.Windows.Controls.TextBlock
    Friend WithEvents txtRoepnaam As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy52 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy65 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbGeboorteland As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtInfoTekst_Copy67 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbNationaliteit As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents imgPersoneel As System.Windows.Controls.Image
    Friend WithEvents txtAanhef As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy27 As System.Windows.Controls.TextBlock
    Friend WithEvents txtImageWijzigen As System.Windows.Controls.TextBlock
    Friend WithEvents chkNationaliteitGeboorteland As System.Windows.Controls.CheckBox
    Friend WithEvents tabVrouwEnKinderen As System.Windows.Controls.TabItem
    Friend WithEvents grdTabVrouwEnKinderen As System.Windows.Controls.Grid
    Friend WithEvents txtNaamPartner As System.Windows.Controls.TextBox
    Friend WithEvents lblGebDatumPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblBSNPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblTrouwDatum As System.Windows.Controls.TextBlock
    Friend WithEvents lblTelefoonnummerPartner As System.Windows.Controls.TextBlock
    Friend WithEvents txtKinderen As System.Windows.Controls.TextBox
    Friend WithEvents lblOverlijdensDatumPartner As System.Windows.Controls.TextBlock
    Friend WithEvents chkPartner As System.Windows.Controls.CheckBox
    Friend WithEvents grpGeslachtPartner As System.Windows.Controls.StackPanel
    Friend WithEvents chkManPartner As System.Windows.Controls.RadioButton
    Friend WithEvents chkVrouwPartner As System.Windows.Controls.RadioButton
    Friend WithEvents dpGeboortedatumPartner As BRANODEX.DatePicker
    Friend WithEvents dpDatumOverlijdenPartner As BRANODEX.DatePicker
    Friend WithEvents txtSofinummerPartner As BRANODEX.Controls.NummerTextBox
    Friend WithEvents dpTrouwdatum As BRANODEX.DatePicker
    Friend WithEvents chkKinderen As System.Windows.Controls.CheckBox
    Friend WithEvents txtAdres As System.Windows.Controls.TextBox
    Friend WithEvents txtHuisnummer As System.Windows.Controls.TextBox
    Friend WithEvents txtHuisnummerToevoeging As System.Windows.Controls.TextBox
    Friend WithEvents txtPostcode As BRANODEX.Controls.MaskedTextBox
    Friend WithEvents txtWoonplaats As System.Windows.Controls.TextBox
    Friend WithEvents cmbProvincie As System.Windows.Controls.ComboBox
    Friend WithEvents cmdGoogle As System.Windows.Controls.Button
    Friend WithEvents txtInfoTekst_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents txtVolledigeNaam As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy34 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbVoorvoegselsPartner As System.Windows.Controls.ComboBox
    Friend WithEvents txtVoorlettersPartner As System.Windows.Controls.TextBox
    Friend WithEvents txtRoepNaamPartner As System.Windows.Controls.TextBox
    Friend WithEvents txtTussenvoegselsPartner As System.Windows.Controls.TextBox
    Friend WithEvents txtAchternaamPartner As System.Windows.Controls.TextBox
    Friend WithEvents cmbAchtervoegselsPartner As System.Windows.Controls.ComboBox
    Friend WithEvents lblVoorvoegselsPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblVoorlettersPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblRoepnaamPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblTussenvoegselsPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblAchternaamPartner As System.Windows.Controls.TextBlock
    Friend WithEvents lblAchtervoegselsPartner As System.Windows.Controls.TextBlock
    Friend WithEvents txtGeboorteNaamPartner As System.Windows.Controls.TextBox
    Friend WithEvents lblGeboortenaamPartner As System.Windows.Controls.TextBlock
    Friend WithEvents txtTelefoonnummerPartner As BRANODEX.Controls.TelefoonTextBox
    Friend WithEvents txtTussenvoegselsGeboortenaamPartner As System.Windows.Controls.TextBox
    Friend WithEvents lblTussenvoegselsGeboortenaamPartner As System.Windows.Controls.TextBlock
    Friend WithEvents dpDatumScheiden As BRANODEX.DatePicker
    Friend WithEvents lblScheidingsDatum As System.Windows.Controls.TextBlock
    Friend WithEvents grdKindGegevens As System.Windows.Controls.Grid
    Friend WithEvents imgKindGegevens As System.Windows.Controls.Image
    Friend WithEvents txtKindGegevens As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy38 As System.Windows.Controls.TextBlock
    Friend WithEvents txtBankNummer1 As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy39 As System.Windows.Controls.TextBlock
    Friend WithEvents tabVerlof As System.Windows.Controls.TabItem
    Friend WithEvents txtInfoTekst_Copy46 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy47 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy48 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy49 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy50 As System.Windows.Controls.TextBlock
    Friend WithEvents lblRechtVorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOpgenomenVorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblSaldoVorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOVVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOATVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOSVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOBVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOZVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents LabelSVVPrevious As System.Windows.Controls.TextBlock
    Friend WithEvents lblSATVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblSSVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblRechtHuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblIngeplandHuidig As System.Windows.Controls.TextBlock
    Friend WithEvents LabelDVVCurrent As System.Windows.Controls.TextBlock
    Friend WithEvents lblDATVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblDSVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents LabelPVVCurrent As System.Windows.Controls.TextBlock
    Friend WithEvents lblPATVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblPSVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOpgenomenHuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblSaldoHuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOVVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOATVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOSVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOBVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblOZVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents LabelSVVCurrent As System.Windows.Controls.TextBlock
    Friend WithEvents lblSATVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblSSVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy68 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy63 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy69 As System.Windows.Controls.TextBlock
    Friend WithEvents lblPBVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents LabelRVVVPrevious As System.Windows.Controls.TextBlock
    Friend WithEvents lblRATVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents lblRSVvorig As System.Windows.Controls.TextBlock
    Friend WithEvents LabelRVVCurrent As System.Windows.Controls.TextBlock
    Friend WithEvents lblRATVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents lblRSVhuidig As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy90 As System.Windows.Controls.TextBlock
    Friend WithEvents lblSaldoHuidigVirtueel As System.Windows.Controls.TextBlock
    Friend WithEvents lblSVVhuidigVirtueel As System.Windows.Controls.TextBlock
    Friend WithEvents lblSATVhuidigVirtueel As System.Windows.Controls.TextBlock
    Friend WithEvents lblSSVhuidigVirtueel As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy35 As System.Windows.Controls.TextBlock
    Friend WithEvents grdMaanden As System.Windows.Controls.Grid
    ''' <summary>
    ''' Each of the three month panels is followed by 42 check box fields. Laid out seven to a row,
    ''' that is six rows. The worst case is a 31-day month whose first day falls in the seventh
    ''' column: it needs 6 + 31 = 37 cells. That fits in 42 but not in 35, so dropping a row would
    ''' cut off the last days of such a month.
    ''' </summary>
    Friend WithEvents wrapMaandLinks As System.Windows.Controls.WrapPanel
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
    ''' The left panel's numbering carries on from CheckMonthLine16, so LeftMonthCheck17 is the
    ''' seventeenth box of the same calendar. Code that builds these names from a number must switch
    ''' prefix after 16. Code that walks the panel's children in order must still find exactly 42.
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
    ''' The right calendar has the same 42 boxes under a single name prefix, RightMonthCheck1 to
    ''' RightMonthCheck42.
    ''' </summary>
    Friend WithEvents wrapMaandRechts As System.Windows.Controls.WrapPanel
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
    ''' The middle calendar has the same 42 boxes, named chkMaMid1 to chkMaMid42.
    ''' </summary>
    Friend WithEvents wrapMaandMidden As System.Windows.Controls.WrapPanel
    Friend WithEvents chkMaMid1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid7 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid8 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid9 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid10 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid11 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid12 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid13 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid14 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid15 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid16 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid17 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid18 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid19 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid20 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid21 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid22 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid23 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid24 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid25 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid26 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid27 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid28 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid29 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid30 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid31 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid40 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid41 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMid42 As System.Windows.Controls.CheckBox
    Friend WithEvents cmbMaanden As System.Windows.Controls.ComboBox
    Friend WithEvents cmdVorigeMaand As System.Windows.Controls.Button
    Friend WithEvents cmdVolgendeMaand As System.Windows.Controls.Button
    ''' <summary>
    ''' These three are Label, not TextBlock like the other lbl fields. Their text is set through
    ''' Content, and assigning a Text property to them won't compile.
    ''' </summary>
    Friend WithEvents lblMaandLinks As System.Windows.Controls.Label
    Friend WithEvents lblMaandMidden As System.Windows.Controls.Label
    Friend WithEvents lblMaandRechts As System.Windows.Controls.Label
    ''' <summary>
    ''' The second filter set starts here. Its independence from the set above depends on the same
    ''' grouping rule.
    ''' </summary>
    Friend WithEvents optPlanning As System.Windows.Controls.RadioButton
    Friend WithEvents optOpgenomen As System.Windows.Controls.RadioButton
    Friend WithEvents optInAanvraag As System.Windows.Controls.RadioButton
    Friend WithEvents optAlles1 As System.Windows.Controls.RadioButton
    Friend WithEvents txtWeekInfo_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtWeekInfo_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtWeekInfo_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents cmdVerlofAanvragen As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdVerlofPlannen As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdZiektePlannen As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdVerlofAanvraagAnnuleren As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdVerlofAanvraagPlanningVerwijderen As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdVerlofAanvraagDatumsTonen As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdZiekmeldingPlanningVerwijderen As BRANODEX.Controls.LinkButton
    Friend WithEvents tabDossier As System.Windows.Controls.TabItem
    Friend WithEvents grdDossier As System.Windows.Controls.Grid
    Friend WithEvents txtOnderwerp As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy10 As System.Windows.Controls.TextBlock
    Friend WithEvents dpDatumRegistratie As BRANODEX.DatePicker
    Friend WithEvents txtRegistrantPersoneelsId As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy55 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy56 As System.Windows.Controls.TextBlock
    Friend WithEvents txtReferentie As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy57 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTrefwoorden As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy58 As System.Windows.Controls.TextBlock
    Friend WithEvents txtOpmerkingen As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy59 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy60 As System.Windows.Controls.TextBlock
    Friend WithEvents txtRegistrant As System.Windows.Controls.TextBox
    Friend WithEvents txtID As System.Windows.Controls.TextBox
    Friend WithEvents cmdNieuweRegistratie As BRANODEX.Controls.LinkButton
    Friend WithEvents txtTempID As System.Windows.Controls.TextBox
    Friend WithEvents cmbPersoneel As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents grpType As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' The same parent-panel grouping rule applies to these two. They stay mutually exclusive only
    ''' while they share a parent or a GroupName.
    ''' </summary>
    Friend WithEvents chkActief As System.Windows.Controls.RadioButton
    Friend WithEvents chkInactief As System.Windows.Controls.RadioButton
    Friend WithEvents btnVorige As System.Windows.Controls.Button
    Friend WithEvents btnVolgende As System.Windows.Controls.Button
    Friend WithEvents cmdOpslaanEnSluiten As System.Windows.Controls.Button
    Friend WithEvents txtInactief As System.Windows.Controls.TextBlock
    Friend WithEvents cmdOpslaan As System.Windows.Controls.Button
    Friend WithEvents cmdHerstellen As System.Windows.Controls.Button
    Friend WithEvents cmdAnnuleren As System.Windows.Controls.Button
    Friend WithEvents imgFeestdagen As System.Windows.Controls.Image
    Friend WithEvents txtFeestdagen As System.Windows.Controls.TextBlock
    Friend WithEvents popupFTE As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtFTE As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy22 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdOpslaanFTE As System.Windows.Controls.Button

End Class
