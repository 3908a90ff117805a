' Window for managing dossier folder structures per year: the constructor reads the year list and
' the schema lists from the database into the lists and comboboxes, and once the window is first
' rendered the year labels, tab layout, default options and an in-memory table of folder paths are
' set up. The constructor must run the list fills before ContentRendered, because VulJaarTeksten
' reads the year row that VulBestaandeJaarmappenLijst selects. Both database objects use the same
' ODBC connection string from the current configuration.
Imports BRANODEX
Imports System.Windows
Imports System.Windows.Controls
Imports System.Data
Imports Microsoft.Win32
Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls
Imports System.Data.Odbc
Imports System.Windows.Controls.Primitives
Imports BRANODEX.File.DocMaker
Imports System.Runtime.Hosting
Imports BRANODEX.Configuration

Partial Public Class FolderStructureWindow : Inherits System.Windows.Window

#Region "Variables"


    Private PMdb2 As DataBase = Nothing 'gescheiden van _database; die gangbaarder is .. tbv FillComboData
    Private PMtvBuilder As New clsTreeviewBuilder
    Private RightClickedItem As TreeViewItem = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMfuncties As New Functies
    Private PMdigDos As New clsDigitaalDossier
    Private ReadOnly ClsDocmanagement As New ClsDocMakerGeneral
    Private priv_sDigDos As String = ""
    Private priv_sPersDos As String = ""
    Private _messageForm As New frmMsgBox

    Private _resultTable As DataTable = Nothing
    Private virtualFILEdt As New DataTable
    Private sLaagsteLevel As String = ""
    Private sHoofdPadGewijzigdeStructuur As String = ""
    Private sCurrentJaar As String = ""

    Public parentFormRelatieDossier As frmRelatieDossier = Nothing
    Private priv_iAantalFiles As Integer = 0


#End Region

#Region " Form  Load"

    Sub New()

        InitializeComponent()

        _database = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)


        ' Root of the digital dossier, taken from the configuration once when the window is
        ' created.
        priv_sDigDos = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier

        VulBestaandeJaarmappenLijst()

        VulSchemaLijsten()
        VulRelatieLijst()

    End Sub

    Private Sub Window_ContentRendered(sender As Object, e As EventArgs)

        VulJaarTeksten()

        ConfigureTabLayOut()

        ' The handlers are called directly with Nothing arguments to apply the default option
        ' states, so they must not use sender or e.
        optStructuurAdd_Click(Nothing, Nothing)

        optAlleSchemasTab3_Click(Nothing, Nothing)

        ' Six text columns, one per folder level from main folder through year to the fourth
        ' subfolder, which lvwTest binds to.
        virtualFILEdt.Columns.Add("Hoofdmap")
        virtualFILEdt.Columns.Add("Jaar")
        virtualFILEdt.Columns.Add("Submap1")
        virtualFILEdt.Columns.Add("Submap2")
        virtualFILEdt.Columns.Add("Submap3")
        virtualFILEdt.Columns.Add("Submap4")

        lvwTest.DataContext = virtualFILEdt
    End Sub

    Private Sub VulBestaandeJaarmappenLijst()

        Dim SQL As String
        Dim dtExplJaren As New DataTable

        ' The current year number is the fallback if the highest stored year cannot be read.
        Dim iJaar As Integer = PMfuncties.GetJaarNumber(_database, Date.Now)
        Dim iJaarMax As Integer


        Try

            ' The next year to create is the highest stored year plus one, so a highest year of
            ' 2023 shows as "(2024)".
            iJaarMax = CInt(_database.GetMax("Jaar", "tblExplJaren")) + 1

        Catch ex As Exception

            ' When reading the maximum fails, the year before the current one is stored so the
            ' list has at least that row, and the current year becomes the next year to create.
            Dim SQLInsert As String = " INSERT INTO tblExplJaren (Jaar) VALUES (" & iJaar - 1 & ")"
            _database.ExecSQL(SQLInsert)
            iJaarMax = iJaar

        End Try

        ' Descending order puts the latest year at index 0, which both the list and the year
        ' combobox then select.
        SQL = " SELECT Jaar FROM tblExplJaren ORDER BY Jaar DESC"

        _database.GetData(SQL, dtExplJaren)
        lvwJaarmappenLijst.DataContext = dtExplJaren
        lvwJaarmappenLijst.SelectedIndex = 0

        txtJaarNieuw.Text = "(" & iJaarMax.ToString & ")"

        cmbJaarTab3.DataContext = dtExplJaren
        cmbJaarTab3.DisplayMemberPath = dtExplJaren.Columns("Jaar").ToString()
        cmbJaarTab3.SelectedValuePath = dtExplJaren.Columns("Jaar").ToString()
        cmbJaarTab3.SelectedIndex = 0

    End Sub

    Private Sub VulJaarTeksten()

        ' Any failure, such as no selected row or a year that is not numeric, is ignored and the
        ' two labels keep their previous text.
        Try
            Dim iJaar As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarmappenLijst), "Jaar"))

            txtJaarAanvullen.Text = "(" & iJaar.ToString & ")"
            txtJaarVerwijderen.Text = "(" & iJaar.ToString & ")"

        Catch ex As Exception

        End Try

    End Sub

    Private Sub VulSchemaLijsten()

        ' Only schemas whose folder rows include the Dossier_id 'Jaar' are offered on tab 1, since
        ' the inner join keeps just schemas that have folder rows.
        Dim SQL As String = " SELECT tblExplFoldersParent.DossierSchemaID, tblExplFoldersParent.DossierSchemaNaam " &
             " FROM (tblExplFoldersParent INNER JOIN tblExplFoldersDossierSchemas ON tblExplFoldersParent.DossierSchemaID " &
             " = tblExplFoldersDossierSchemas.DossierSchemaID) " &
             " WHERE Dossier_id='Jaar' " &
             " GROUP BY tblExplFoldersParent.DossierSchemaID, tblExplFoldersParent.DossierSchemaNaam " &
             " ORDER BY tblExplFoldersParent.DossierSchemaNaam"

        Dim dtSchema As New DataTable

        Dim dtSchemaTab3_1 As New DataTable
        Dim dtSchemaTab3_2 As New DataTable

        _database.GetData(SQL, dtSchema)

        '################################################################################################## FILL tab 1 combobox
        cmbSchemasTab1.DataContext = dtSchema
        cmbSchemasTab1.DisplayMemberPath = dtSchema.Columns("DossierSchemaNaam").ToString()
        cmbSchemasTab1.SelectedValuePath = dtSchema.Columns("DossierSchemaID").ToString()
        ' Tab 1 starts with no schema chosen, so the user has to pick one.
        cmbSchemasTab1.SelectedIndex = -1
        '################################################################################################## FILL tab 3 combobox

        SQL = " SELECT tblExplFoldersParent.DossierSchemaID, tblExplFoldersParent.DossierSchemaNaam " &
               " FROM (tblExplFoldersParent INNER JOIN tblExplFoldersDossierSchemas ON tblExplFoldersParent.DossierSchemaID " &
               " = tblExplFoldersDossierSchemas.DossierSchemaID) " &
               " GROUP BY tblExplFoldersParent.DossierSchemaID, tblExplFoldersParent.DossierSchemaNaam " &
               " ORDER BY tblExplFoldersParent.DossierSchemaNaam"

        ' The same unfiltered query fills two separate tables so the two tab 3 comboboxes each
        ' have their own data source and keep their own selection.
        _database.GetData(SQL, dtSchemaTab3_1)
        _database.GetData(SQL, dtSchemaTab3_2)
        cmbSchemasTab3_1.DataContext = dtSchemaTab3_1
        cmbSchemasTab3_1.DisplayMemberPath = dtSchemaTab3_1.Columns("DossierSchemaNaam").ToString()
        cmbSchemasTab3_1.SelectedValuePath = dtSchemaTab3_1.Columns("DossierSchemaID").ToString()
        cmbSchemasTab3_1.SelectedIndex = 0

        cmbSchemasTab3_2.DataContext = dtSchemaTab3_2
        cmbSchemasTab3_2.DisplayMemberPath = dtSchemaTab3_2.Columns("DossierSchemaNaam").ToString()
        ' Unlike the first tab 3 combobox, this one gets no initial selection here.
        cmbSchemasTab3_2.SelectedValuePath = dtSchemaTab3_2.Columns("DossierSchemaID").ToString()


    End Sub

#End Region

End Class
