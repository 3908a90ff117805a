Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Windows.Media.Effects
Imports VB = Microsoft.VisualBasic
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports SortableWPFGridView

Partial Public Class CompanyCarWindow
    Inherits System.Windows.Window


    ''' <summary>
    ''' DataTable fields start as Nothing, so reading a member before the table is filled throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim PMdtgegevens As DataTable
    Dim PMdtReportgegevens As DataTable
    Dim PMdtDocumentatiegegevens As DataTable

    Dim PMdtPeriodegegevens As DataTable



#Region "Controls"


#Region "Writable - Designer"


    'Voertuigen

    Friend WithEvents frmWagenparkbeheer As CompanyCarWindow
    ''' <summary>
    ''' WithEvents lets methods in this class subscribe with Handles clauses. Assigning a new
    ''' control to one of these fields detaches those handlers from the old instance and attaches
    ''' them to the new one.
    ''' </summary>
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents grdNieuw As System.Windows.Controls.Grid
    Friend WithEvents imgNieuw As System.Windows.Controls.Image
    Friend WithEvents txtNieuw As System.Windows.Controls.TextBlock
    Friend WithEvents grdVerwijderen As System.Windows.Controls.Grid
    Friend WithEvents imgVerwijder As System.Windows.Controls.Image
    Friend WithEvents txtVerwijder As System.Windows.Controls.TextBlock


    Friend WithEvents cmdOpslaanEnSluiten As System.Windows.Controls.Button
    Friend WithEvents cmdOpslaan As System.Windows.Controls.Button
    Friend WithEvents cmdHerstellen As System.Windows.Controls.Button
    Friend WithEvents cmdAnnuleren As System.Windows.Controls.Button


    Friend WithEvents lvwWagenpark As SortableWPFGridView.SortableListView

    'Tabs
    Friend WithEvents tabCtrl As System.Windows.Controls.TabControl
    Friend WithEvents tabVast As System.Windows.Controls.TabItem

    Friend WithEvents grdVast As System.Windows.Controls.Grid
    Friend WithEvents grdImage As System.Windows.Controls.Grid
    Friend WithEvents lblFoto As System.Windows.Controls.TextBlock
    Friend WithEvents recFoto As System.Windows.Shapes.Rectangle
    Friend WithEvents imgAuto As System.Windows.Controls.Image
    Friend WithEvents txtImageWijzigen As System.Windows.Controls.TextBlock

    Friend WithEvents grdScrollViewerTab1 As System.Windows.Controls.Grid

    Friend WithEvents txtMerk As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy14 As System.Windows.Controls.TextBlock

    Friend WithEvents txtModel As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock

    Friend WithEvents txtUitvoering As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock

    Friend WithEvents txtKenteken As BRANODEX.Controls.MaskedTextBox
    Friend WithEvents txtInfoTekst_Copy2 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbBrandstof As System.Windows.Controls.ComboBox

    Friend WithEvents dpBesteldatum As BRANODEX.DatePicker
    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock

    Friend WithEvents txtKleur As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock

    Friend WithEvents txtAccessoires As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy9 As System.Windows.Controls.TextBlock

    Friend WithEvents txtCataloguswaarde As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy10 As System.Windows.Controls.TextBlock

    Friend WithEvents grpLeaseJN As Global.System.Windows.Controls.StackPanel
    ''' <summary>
    ''' These are RadioButton controls. WPF keeps only one checked among buttons that share a parent
    ''' panel or a GroupName.
    ''' </summary>
    Friend WithEvents chkLease As System.Windows.Controls.RadioButton
    Friend WithEvents chkEigen As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' A CheckBox, so it is not part of the radio buttons beside it and is checked independently of
    ''' them.
    ''' </summary>
    Friend WithEvents chkEigendomNaLeaseJN As System.Windows.Controls.CheckBox
    Friend WithEvents txtEigendomNaLeaseJN As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy12 As System.Windows.Controls.TextBlock
    Friend WithEvents txtOpmerkingen As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy13 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbLeveranciers As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents imgLeverancierZoeken As System.Windows.Controls.Image
    Friend WithEvents txtLeverancier As System.Windows.Controls.TextBlock

    Friend WithEvents cmdRDW As System.Windows.Controls.Button

    Friend WithEvents txtBPM As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy28 As System.Windows.Controls.TextBlock

    Friend WithEvents txtConsumentenprijs As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbVoertuigtype As System.Windows.Controls.ComboBox
    Friend WithEvents txtInfoTekst_Copy31 As System.Windows.Controls.TextBlock
    Friend WithEvents txtID As System.Windows.Controls.TextBox
    Friend WithEvents txtTempID As System.Windows.Controls.TextBox
    Friend WithEvents txtIngebruik_voor As System.Windows.Controls.TextBlock
    Friend WithEvents txtIngebruik_Berekening As System.Windows.Controls.TextBlock
    Friend WithEvents txtIngebruik_achter As System.Windows.Controls.TextBlock

    Friend WithEvents tabLease As System.Windows.Controls.TabItem

    Friend WithEvents grdLease As System.Windows.Controls.Grid
    Friend WithEvents lblLeasemaatschappij As System.Windows.Controls.TextBlock
    Friend WithEvents cmbContactpersonen As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtEigendomNaLeaseJN_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtContractnummerLease As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTekst_Copy11 As System.Windows.Controls.TextBlock

    Friend WithEvents dpIngangsdatumLease As BRANODEX.DatePicker
    Friend WithEvents dpEinddatumLease As BRANODEX.DatePicker
    Friend WithEvents txtInfoTekst_Copy15 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy16 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy17 As System.Windows.Controls.TextBlock
    Friend WithEvents txtLooptijdLease_Berekening As System.Windows.Controls.TextBlock
    Friend WithEvents txtIngebruik_achter_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWebsiteLeasemaatschappij As System.Windows.Controls.Button
    Friend WithEvents txtInfoTekst_Copy22 As System.Windows.Controls.TextBlock
    Friend WithEvents txtMaandbedragLease As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy23 As System.Windows.Controls.TextBlock
    Friend WithEvents txtKilometersPerJaarLease As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy24 As System.Windows.Controls.TextBlock
    Friend WithEvents txtMeerprijsKilometersLease As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy25 As System.Windows.Controls.TextBlock
    Friend WithEvents txtMinderprijsKilometersLease As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents grpTankpas As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' RadioButtons as well: checking one unchecks the other when they share a parent or GroupName.
    ''' </summary>
    Friend WithEvents chkTankpasJa As System.Windows.Controls.RadioButton
    Friend WithEvents chkTankpasNee As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoTekst_Copy26 As System.Windows.Controls.TextBlock
    Friend WithEvents lblVoorschotPerMaand As System.Windows.Controls.TextBlock
    Friend WithEvents txtVoorschotBrandstofLease As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy20 As System.Windows.Controls.TextBlock
    Friend WithEvents txtMaxKilometersLease As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtBerekeningMaandkostenLease As System.Windows.Controls.TextBlock



    Friend WithEvents tabEigendom As System.Windows.Controls.TabItem

    Friend WithEvents grdEigendom As System.Windows.Controls.Grid
    Friend WithEvents grdScrollViewerTab3 As System.Windows.Controls.Grid
    Friend WithEvents lblLeverancier As System.Windows.Controls.TextBlock
    Friend WithEvents cmbContactpersonenEigendom As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents dpEinddatumEigendom As BRANODEX.DatePicker
    Friend WithEvents txtLooptijdEigendom_Berekening As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWebsiteLeverancier As System.Windows.Controls.Button
    Friend WithEvents txtRestwaardeEigendom As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtOnderhoudskostenEigendom As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtBrandstofkostenEigendom As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtInfoTekst_Copy30 As System.Windows.Controls.TextBlock
    Friend WithEvents txtKilometersPerJaarLease_Copy As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtAfschrijvingMnd As System.Windows.Controls.TextBlock
    Friend WithEvents txtBeginwaardeEigendom As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents dpBegindatumEigendom As BRANODEX.DatePicker
    Friend WithEvents txtBPMMnd As BRANODEX.Controls.DecimalTextBox
    Friend WithEvents txtAflossingbedragMnd As System.Windows.Controls.TextBlock
    Friend WithEvents cmdInfoANWB As System.Windows.Controls.Button
    Friend WithEvents cmdBelastingdienstInfoBPM As System.Windows.Controls.Button
    Friend WithEvents cmbLeningEigendom As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtVerzekeringbedragMnd As System.Windows.Controls.TextBlock
    Friend WithEvents cmbVerzekeringEigendom As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents txtRentebedragMnd As System.Windows.Controls.TextBlock
    Friend WithEvents txtBerekeningMaandkostenEigendom As System.Windows.Controls.TextBlock
    Friend WithEvents btnToonPDFVerzekering As BRANODEX.Controls.LinkButton
    Friend WithEvents btnToonPDFLening As BRANODEX.Controls.LinkButton

    Friend WithEvents tabPeriode As System.Windows.Controls.TabItem
    Friend WithEvents dgPeriodes As BRANODEX.Controls.DataGrid
    Friend WithEvents grdNieuwePeriode As System.Windows.Controls.Grid
    Friend WithEvents imgNieuwePeriode As System.Windows.Controls.Image
    Friend WithEvents txtNieuwePeriode As System.Windows.Controls.TextBlock
    Friend WithEvents grdVerwijderenPeriode As System.Windows.Controls.Grid
    Friend WithEvents imgVerwijderPeriode As System.Windows.Controls.Image
    Friend WithEvents txtVerwijderPeriode As System.Windows.Controls.TextBlock

    Friend WithEvents tabDocumentatie As System.Windows.Controls.TabItem
    Friend WithEvents lvwDocumentatie As SortableWPFGridView.SortableListView
    Friend WithEvents grdNieuwDocument As System.Windows.Controls.Grid
    Friend WithEvents imgNieuwDocument As System.Windows.Controls.Image
    Friend WithEvents txtNieuwBestand As System.Windows.Controls.TextBlock
    Friend WithEvents grdVerwijderenDocument As System.Windows.Controls.Grid
    Friend WithEvents imgVerwijderDocument As System.Windows.Controls.Image
    Friend WithEvents txtVerwijderDocument As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' A Popup renders in its own window layer, so it can extend past the edges of this window. It
    ''' is shown or hidden through IsOpen.
    ''' </summary>
    Friend WithEvents PopupFoto As System.Windows.Controls.Primitives.Popup
    Friend WithEvents imgPhotoLarge As System.Windows.Controls.Image

    Friend WithEvents PopupToewijzingDocumentatie As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtToewijzingDetailsTitel As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy32 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy35 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdZoekBestand As System.Windows.Controls.Button
    Friend WithEvents txtBestandsPad As System.Windows.Controls.TextBlock
    Friend WithEvents txtOmschrijvingPopUp As System.Windows.Controls.TextBox
    Friend WithEvents dpDatumPopUp As BRANODEX.DatePicker
    Friend WithEvents cmbPeriodePopUp As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbPersoneelPopUp As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmdBevestigenBestandsregistratie As System.Windows.Controls.Button
    Friend WithEvents cmdPopUpSluiten As System.Windows.Controls.Button

    Friend WithEvents grdAllowEdit As System.Windows.Controls.Grid
    Friend WithEvents imgVerwijder1 As System.Windows.Controls.Image
    Friend WithEvents txtAllowEdit As System.Windows.Controls.TextBlock

    Friend WithEvents grpType As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' RadioButtons: WPF keeps only one of these checked when they share a parent or GroupName.
    ''' </summary>
    Friend WithEvents chkActief As System.Windows.Controls.RadioButton
    Friend WithEvents chkInactief As System.Windows.Controls.RadioButton

    Friend WithEvents grdRefresh As System.Windows.Controls.Grid
    Friend WithEvents txtRefresh As System.Windows.Controls.TextBlock
    Friend WithEvents imgRefresh As System.Windows.Controls.Image

    Friend WithEvents popupInfo As System.Windows.Controls.Primitives.Popup

    Friend WithEvents PopupBTWOverzichtsjaar As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtTab1LabelID1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdGenereerJaarrapport As System.Windows.Controls.Button
    Friend WithEvents cmbJaarPopUp As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents expRapportages As System.Windows.Controls.Expander
    Friend WithEvents mnuOverzichtGeselecteerdVoertuig As System.Windows.Controls.MenuItem
    Friend WithEvents mnuJaaroverzicht As System.Windows.Controls.MenuItem
    Friend WithEvents mnuJaaroverzichtBTW As System.Windows.Controls.MenuItem
#End Region






#Region "Class defined controls"

#End Region

#End Region
End Class
