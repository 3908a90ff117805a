' Window for production overviews, with fields that hold the report period, filter and SQL
' fragment state, plus the data connections its reports use. The constructor opens two database
' connections from the configured ODBC connection string and sets NULL weekday flags in
' tblPersoneelEigen to 0. It then passes the Datum field of tblDagregistraties to the maintenance
' helper and stores the current week and year. It also wires the week checkbox grids, picks the
' customer-number or search-code option from configuration, fills the year and week pickers, and
' hides tariff-based report items when tariffs may not be shown.
Option Explicit On
Option Strict On

Imports System.Data
Imports BRANODEX

Imports System.Data.Common
Imports System.Data.Odbc
Imports BRANODEX.Configuration

Imports System.Windows

Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

#Region "Properties -  items on the form"
    ''' <summary>
    ''' Both connections use the same connection string; the constructor runs its data-cleanup
    ''' statements through this first one only.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private PMdb2 As DataBase = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly PMFuncties As New Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private PMDTfiller As New ClsDatatables
    Private PMOnderhoud As New clsOnderhoud

    Private _productionData As DataTable = Nothing
    Private dtReportQuery As New DataTable
    ''' <summary>
    ''' Filled together with priv_iHuidigeWeek by the GetWeekNumber call in the constructor.
    ''' </summary>
    Private priv_iJaar As Integer = 0   '-- huiidige jaar
    '-- weeknummers die huidige week bevatten
    Private priv_iHuidigeWeek As Integer = 0 '-- huidige week
    Private priv_sLaatsteWeek As String = String.Empty '-- laatste week van het jaar
    '-- van ... tot...


    Private priv_iJaarVan As Integer = 0
    Private priv_iWeekVan As Integer = 0
    Private priv_iJaarTot As Integer = 0
    Private priv_iWeekTot As Integer = 0

    Private priv_dBeginDatumWeek As DateTime


    '-----==========MAIN===ProcedeWithRapportRecordset=====================================================================
    Private priv_bFillBasisQueryJN As Boolean = True
    '-- maken van SQL string voor DW-rapport
    '   stap 1: zoeken van alle relevanten werkcodes, stel de rapportkop samen!
    Private priv_sqlSELECT As String = "", priv_sqlFROM As String = ""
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

    Public pub_bAfdelingshoofdProductieoverzichten As Boolean = False

    Private priv_sSelectieInfoPeriode As String = ""
    Private priv_sSelectieInfoFilter As String = ""

    Private priv_strSQLRapportQuery As String = ""


    Private priv_KlantenTypeValue As KlantenType
    Public parentFormUren As UrenRegistratieWindow = Nothing
#End Region

#Region "Controls"
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()

        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Each statement turns NULL into 0 for one weekday column across the whole table, not just
        ' one employee's rows; this runs every time the window is created.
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

        PMOnderhoud.SetDateFieldOnZeroHour(PMdb, "tblDagregistraties", "Datum")

        ' Uses today's date without its time part, so the stored week and year stay fixed while
        ' the window is open.
        BRANODEX.Services.DateService.GetWeekNumber(System.DateTime.Now.Date, priv_iHuidigeWeek, priv_iJaar)

        ' Hooks the click handler onto every checkbox in the from-week and to-week grids.
        AddClickEventToAllCheckBoxes(grdWeekVan)
        AddClickEventToAllCheckBoxes(grdWeekTot)

        ' The stored setting falls back to "Zoekcode"; only the exact value "KlantNr" selects the
        ' customer-number box, and any other value selects the search-code box.
        If BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString() = "KlantNr" Then
            chkKlantNr.IsChecked = True
        Else
            chkZoekcode.IsChecked = True
        End If

        lblDeclarant.Text = "op " & App.sVerantwoordelijkheidDeclarant.ToLower()

        ' The year list is filled first, because each week list is given its own year combo box.
        VulJaarLijst()
        VulWeekLijst(cmbJaarVan, cmbWeekVan)
        VulWeekLijst(cmbJaarTot, cmbWeekTot)

        ' When tariffs may not be shown, all six tariff or revenue report entries are collapsed,
        ' so they cannot be chosen from the tree.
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
