Option Explicit On
Option Strict On

Imports System.Data
Imports BRANODEX

Imports System.Data.Common
Imports System.Data.Odbc
Imports BRANODEX.Configuration

Imports System.Windows

Namespace FenriRaUren
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

#Region "Properties -  items on the form"
    Private PMdb As DataBase = Nothing
    Private PMdb2 As DataBase = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly PMFuncties As New Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private PMDTfiller As New ClsDatatables
    Private PMOnderhoud As New clsOnderhoud

    Private _productionData As DataTable = Nothing
    Private dtReportQuery As New DataTable
    Private priv_iJaar As Integer = 0   '-- huiidige jaar
    '-- weeknummers die huidige week bevatten
    Private priv_iHuidigeWeek As Integer = 0 '-- huidige week
    Private priv_sLaatsteWeek As String = String.Empty '-- laatste week van het jaar
    '-- van ... tot...


    Private priv_iJaarVan As Integer = 0
    ''' <summary>
    ''' The selected period runs from priv_iJaarVan/priv_iWeekVan to priv_iJaarTot/priv_iWeekTot.
    ''' All four stay 0 until a period is chosen.
    ''' </summary>
    Private priv_iWeekVan As Integer = 0
    Private priv_iJaarTot As Integer = 0
    Private priv_iWeekTot As Integer = 0

    ''' <summary>
    ''' There is no initialiser, so this holds DateTime.MinValue until it is set.
    ''' </summary>
    Private priv_dBeginDatumWeek As DateTime


    '-----==========MAIN===ProcedeWithRapportRecordset=====================================================================
    Private priv_bFillBasisQueryJN As Boolean = True
    '-- maken van SQL string voor DW-rapport
    '   stap 1: zoeken van alle relevanten werkcodes, stel de rapportkop samen!
    Private priv_sqlSELECT As String = "", priv_sqlFROM As String = ""
    ''' <summary>
    ''' Each WHERE fragment starts empty. An empty fragment adds no condition for that filter.
    ''' </summary>
    Dim priv_sqlWHEREperiode As String = "" '...voor wdrk4ZG() en wdrk5ZG()
    Dim priv_sqlWHEREsubs As String = ""
    Dim priv_sqlWHEREafdeling As String = ""
    Dim priv_sqlWHEREentiteit As String = ""
    Dim priv_sqlWHEREdeclarant As String = ""
    Dim priv_sqlWHERETypeklant As String = ""
    Dim priv_sqlWHEREklant As String = ""
    Dim priv_sqlWHEREklantenGroep As String = ""
    Dim priv_sqlWHEREjaarcode As String = ""
    Dim priv_sqlWHEREartikelcode As String = ""
    Dim priv_sqlWHEREwerkcode As String = ""
    Dim priv_sqlWHEREwerkcodeCategorie As String = ""
    Dim priv_sqlWHEREpersoneel As String = ""
    Dim priv_sqlWHEREafspraakID As String = ""
    Dim priv_sqlGROUPby As String = ""
    Dim priv_sqlHAVING As String = ""
    Dim priv_sqlORDERby As String = ""

    Private PMdtAfdelingenProductieoverzichten As DataTable = Nothing
    Public PMdtPersoneelProductieoverzichten As DataTable = Nothing

    ''' <summary>
    ''' This is public so the window that opens this one can set it before use.
    ''' </summary>
    Public pub_bAfdelingshoofdProductieoverzichten As Boolean = False

    Private priv_sSelectieInfoPeriode As String = ""
    Private priv_sSelectieInfoFilter As String = ""

    Private priv_strSQLRapportQuery As String = ""


    Private priv_KlantenTypeValue As KlantenType
    ''' <summary>
    ''' This stays Nothing unless the opening window assigns it.
    ''' </summary>
    Public parentFormUren As UrenRegistratieWindow = Nothing
#End Region

#Region "Controls"
    Friend WithEvents frmOverzichtenProductie As ProductionOverviewWindow
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents PopupFoto As System.Windows.Controls.Primitives.Popup
    Friend WithEvents imgPhotoLarge As System.Windows.Controls.Image
    Friend WithEvents dHeader As BRANODEX.CompositeControls.DialogHeader
    Friend WithEvents cmbJaarVan As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbWeekVan As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbJaarTot As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbWeekTot As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbKlantVan As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbKlantTot As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbDeclarant As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbEntiteit As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbPersoonFilter As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbVerslagjaarVan As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbVerslagjaarTot As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbAfspraak As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbArtikelcodeVan As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbArtikelcodeTot As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbWerkcodeVan As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbWerkcodeTot As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbWerkcodeCategorie As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents lblKlantVan As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantTot As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantReeks As System.Windows.Controls.TextBlock
    Friend WithEvents lblVerslagJaarReeks As System.Windows.Controls.TextBlock
    Friend WithEvents lblVerslagJaarVan As System.Windows.Controls.TextBlock
    Friend WithEvents lblVerslagJaarTot As System.Windows.Controls.TextBlock
    Friend WithEvents lblDeclarant As System.Windows.Controls.TextBlock
    Friend WithEvents lblMedewerker As System.Windows.Controls.TextBlock
    Friend WithEvents lblAfspraakNr As System.Windows.Controls.TextBlock
    Friend WithEvents lblEntiteit1 As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeReeks As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeVan As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeTot As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeCategorie As System.Windows.Controls.TextBlock
    Friend WithEvents optArtikelcode As System.Windows.Controls.RadioButton
    Friend WithEvents optWerkcode As System.Windows.Controls.RadioButton
    Friend WithEvents optWerkcodeCategorie As System.Windows.Controls.RadioButton
    Friend WithEvents chkZoekcode As System.Windows.Controls.RadioButton
    Friend WithEvents chkKlantNr As System.Windows.Controls.RadioButton
    Friend WithEvents lblArtikelcodereeks As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeVan_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeTot_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents chkIncludeSubsJN As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents btnVorige As System.Windows.Controls.Button
    Friend WithEvents btnVolgende As System.Windows.Controls.Button
    Friend WithEvents txtWeekInfo_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents grdWeekVan As System.Windows.Controls.Grid
    Friend WithEvents wrapWeekVan As System.Windows.Controls.WrapPanel
    Friend WithEvents chkWeekVan1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekVan2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekVan3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekVan4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekVan5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekVan6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekVan7 As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoTekst_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents btnVorigeTM As System.Windows.Controls.Button
    Friend WithEvents btnVolgendeTM As System.Windows.Controls.Button
    Friend WithEvents grdWeekTot As System.Windows.Controls.Grid
    Friend WithEvents wrapWeekTot As System.Windows.Controls.WrapPanel
    Friend WithEvents chkWeekTot1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekTot2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekTot3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekTot4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekTot5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekTot6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekTot7 As System.Windows.Controls.CheckBox
    Friend WithEvents txtDatumVan As System.Windows.Controls.TextBlock
    Friend WithEvents txtDatumTot As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents lblEntiteit1_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdStartDatum As System.Windows.Controls.Button
    Friend WithEvents lblEntiteit1_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents cmdEindDatum As System.Windows.Controls.Button
    Friend WithEvents lblEntiteit1_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdStartDatumHuidigeWeek As System.Windows.Controls.Button
    Friend WithEvents txtWeekInfo_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdFilterResetten As System.Windows.Controls.Button
    Friend WithEvents tvRapporten As System.Windows.Controls.TreeView
    Friend WithEvents DKArtU2 As System.Windows.Controls.TreeViewItem
    Friend WithEvents DKArtU2_2 As System.Windows.Controls.TreeViewItem
    Friend WithEvents tvItem_WeekproductieXLIncTarief As System.Windows.Controls.TreeViewItem
    Friend WithEvents tvItem_ArtikelenIncTarief As System.Windows.Controls.TreeViewItem
    Friend WithEvents itemArtikelenSubwerkcodes As System.Windows.Controls.TreeViewItem
    Friend WithEvents tvItem_ArtikelenSubwerkcodesIncTarief As System.Windows.Controls.TreeViewItem
    Friend WithEvents tvItem_TotaaloverzichtProductieIncTarief As System.Windows.Controls.TreeViewItem
    Friend WithEvents tvItem_GrafiekOmzet As System.Windows.Controls.TreeViewItem
    Friend WithEvents itemUrenSubartikelen As System.Windows.Controls.TreeViewItem
    Friend WithEvents tvItem_DagproductieIncTarief As System.Windows.Controls.TreeViewItem
    Friend WithEvents cmdVerversen As System.Windows.Controls.Button
    Friend WithEvents lblInfo As System.Windows.Controls.TextBlock
    Friend WithEvents expParticulierOfOrganisatie As System.Windows.Controls.Expander
    Friend WithEvents imgOrganisaties As System.Windows.Controls.Image
    Friend WithEvents chkKlantenOrganisaties As System.Windows.Controls.CheckBox
    Friend WithEvents chkKLantenParticulieren As System.Windows.Controls.CheckBox
    Friend WithEvents imgParticulieren As System.Windows.Controls.Image
    Friend WithEvents cmbAfdeling As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents lblAfdeling As System.Windows.Controls.TextBlock
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()

        ' There are two separate database objects on the same ODBC connection string, so one can
        ' be used while the other is busy. Both are created here, before the cleanup statements
        ' that use PMdb.
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Each day column is set from NULL to 0 in its own statement. In SQL, NULL in a sum or
        ' comparison yields NULL, so this gives the overview queries a number for every day. It
        ' writes to the shared table every time the window is opened.
        Dim e As String = " UPDATE tblPersoneelEigen SET Ma=0 WHERE Ma IS NULL"
        PMdb.ExecSQL(e)
        e = " UPDATE tblPersoneelEigen SET Di=0 WHERE Di IS NULL"
        PMdb.ExecSQL(e)
        e = " UPDATE tblPersoneelEigen SET Woe=0 WHERE Woe IS NULL"
        PMdb.ExecSQL(e)
        e = " UPDATE tblPersoneelEigen SET Don=0 WHERE Don IS NULL"
        PMdb.ExecSQL(e)
        e = " UPDATE tblPersoneelEigen SET Vrij=0 WHERE Vrij IS NULL"
        PMdb.ExecSQL(e)
        e = " UPDATE tblPersoneelEigen SET Zat=0 WHERE Zat IS NULL"
        PMdb.ExecSQL(e)
        e = " UPDATE tblPersoneelEigen SET Zo=0 WHERE Zo IS NULL"
        PMdb.ExecSQL(e)

        ' Called after the database objects exist and before any report query is built, so every
        ' overview reads dates that have already been normalised.
        PMOnderhoud.SetDateFieldOnZeroHour(PMdb, "tblDagregistraties", "Datum")

        ' Week and year are filled together by reference. Taking the year from this call rather
        ' than the calendar year keeps the two matching when a week spans New Year.
        BRANODEX.Services.DateService.GetWeekNumber(System.DateTime.Now.Date, priv_iHuidigeWeek, priv_iJaar)

        ' This must follow InitializeComponent, because the week grids and their check boxes only
        ' exist after it.
        AddClickEventToAllCheckBoxes(grdWeekVan)
        AddClickEventToAllCheckBoxes(grdWeekTot)

        ' Any stored value other than exactly "KlantNr" selects Zoekcode, including the default
        ' when the setting is absent.
        If BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString() = "KlantNr" Then
            chkKlantNr.IsChecked = True
        Else
            chkZoekcode.IsChecked = True
        End If

        ' The label reuses the application-wide declarant wording in lower case after "op".
        lblDeclarant.Text = "op " & App.sVerantwoordelijkheidDeclarant.ToLower()

        ' The year list is filled first because each week list is built from the year picker
        ' passed with it. The from-pair and to-pair are filled separately and can differ.
        VulJaarLijst()
        VulWeekLijst(cmbJaarVan, cmbWeekVan)
        VulWeekLijst(cmbJaarTot, cmbWeekTot)

        ' Tariff reports are only collapsed, not removed, so they stay in the tree. Collapsed
        ' items take no layout space and cannot be picked by the user.
        If Not App.IsTarievenZichtbaarAllowed Then
            tvItem_WeekproductieXLIncTarief.Visibility = Visibility.Collapsed
            tvItem_ArtikelenIncTarief.Visibility = Visibility.Collapsed
            tvItem_ArtikelenSubwerkcodesIncTarief.Visibility = Visibility.Collapsed
            tvItem_TotaaloverzichtProductieIncTarief.Visibility = Visibility.Collapsed
            tvItem_GrafiekOmzet.Visibility = Visibility.Collapsed
            tvItem_DagproductieIncTarief.Visibility = Visibility.Collapsed
        End If
    End Sub
#End Region

End Class
End Namespace
