' Lists relations of one chosen kind (prospects, customers, suppliers, advisers, chamber of
' commerce, UWV, inspections or the rest) that have a digital dossier folder under priv_sDigDos,
' and shows the folder tree of the selected relation. VulRelatieLijst builds a SQL query from the
' checked category option and the checked name range, loads it through _database, drops every row
' whose folder named after ZoekCode is missing and binds the rest to lvwKlanten.
' VulTreeViewRelatieDossier reads the selected row of that list, so the list must be filled first,
' and builds the tree helper in PMTVDossier for tvOpslagLocatie. Both use the shared _messageForm
' progress window and an application-wide wait cursor. The two ConfigureTabLayOut methods set the
' options and button caption of the year-folder tab according to NewYearRadio.
#Region " Option Statements "

Option Explicit On
Option Infer Off
Option Strict On

#End Region

#Region " Imports "

Imports System.ComponentModel
Imports System.Data
Imports System.IO

Imports GalmeRen.GlobalModule_VB.M
Imports GalmeRen.GlobalModule_VB.DM
Imports GalmeRen.GlobalModule_VB.DM.Functions

Imports BRANODEX
Imports PM.Base
Imports PM.Base.AppManager
Imports PM.Base.DataManager.DatabaseManagers

Imports BRANODEX.Configuration

Imports BRANODEX.Services
Imports BRANODEX.Services.ExceptionHandling

Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports SortableWPFGridView

#End Region

Partial Public Class FolderStructureWindow
    Inherits Window

#Region "Attributes..."

    ''' <summary>
    ''' Data access used for the relation query and for reading the login name and password of the
    ''' current employee.
    ''' </summary>
    Private _database As DataBase
    ''' <summary>
    ''' Tree helper for the dossier now shown; it is replaced on every call of
    ''' VulTreeViewRelatieDossier.
    ''' </summary>
    Private PMTVDossier As TreeViewData


#End Region

#Region "Methods..."

#Region "Relatie Dossiers"

    ''' <summary>
    ''' Rebuilds lvwKlanten from the current filter options, keeping only relations whose dossier
    ''' folder exists on disk.
    ''' </summary>
    Private Sub VulRelatieLijst()

        ' The tree is cleared first so it never shows the dossier of a relation that may no longer
        ' be in the rebuilt list; DoEvents lets the window repaint before the query runs.
        tvOpslagLocatie.Items.Clear()
        PMmisc.DoEvents()

        ' The category options are tested in a fixed order and the first checked one sets the
        ' SELECT, FROM and WHERE parts; the name range is appended to sWhere afterwards.
        Dim sFrom As String = ""
        Dim sSelect As String = ""
        Dim sWhere As String = ""
        Dim sOrderBy As String = ""

        ' Filters
        If chkProspects.IsChecked = True Then
            ' Alleen Prospects
            sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, '-' AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
            ' Prospects are not joined to Klanten, so KlantNr is the literal '-' for every row.
            sFrom = " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID"
            ' Prospects use the OverigeVervallen flag on tblNAW, while each other category tests
            ' the Vervallen flag of its own role table.
            sWhere = " WHERE (tblNAW.OverigeVervallen=0) AND (IsProspect<>0)"
        Else
            If chkKlanten.IsChecked = True Then
                ' Alleen Klanten
                sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                    & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                    & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                ' The inner join on Klanten keeps only relations that have a customer record.
                sFrom = " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                    & "INNER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (Klanten.Vervallen=0) AND (IsProspect=0)"
            Else
                If chkLeveranciers.IsChecked = True Then
                    ' Alleen Leveranciers
                    sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                        & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                        & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                    ' The inner join on Leveranciers restricts to suppliers; the left join on
                    ' Klanten keeps suppliers without a customer record, whose KlantNr then
                    ' becomes '-' through the CASE.
                    sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                        & "INNER JOIN dbo.Leveranciers ON dbo.tblNAW.RelatieID = dbo.Leveranciers.RelatieID " _
                        & "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                    sWhere = " WHERE (Leveranciers.Vervallen=0) AND (IsProspect=0)"
                Else
                    If chkAdviseurs.IsChecked = True Then
                        ' Alleen Adviseurs
                        sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                            & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                            & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                        ' Same pattern as suppliers: inner join on the role table, left join on
                        ' Klanten only for the KlantNr column.
                        sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                            & "INNER JOIN dbo.Adviseurs ON dbo.tblNAW.RelatieID = dbo.Adviseurs.RelatieID " _
                            & "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                        sWhere = " WHERE (Adviseurs.Vervallen=0) AND (IsProspect=0)"
                    Else
                        If ChamberOfCommerceRadio.IsChecked = True Then
                            ' Alleen Kamers van Koophandel
                            sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                                & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                                & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                            ' Same pattern with tblKvK as the role table.
                            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                                & "INNER JOIN dbo.tblKvK ON dbo.tblNAW.RelatieID = dbo.tblKvK.RelatieID " _
                                & "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                            sWhere = " WHERE (tblKvK.Vervallen=0) AND (IsProspect=0)"
                        Else
                            If UwvRadio.IsChecked = True Then
                                ' Alleen UWVs
                                sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                                    & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                                    & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                                ' Same pattern with tblBedrijfsverenigingen as the role table.
                                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                                    & "INNER JOIN dbo.tblBedrijfsverenigingen ON dbo.tblNAW.RelatieID = dbo.tblBedrijfsverenigingen.RelatieID " _
                                    & "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                                sWhere = " WHERE (tblBedrijfsverenigingen.Vervallen=0) AND (IsProspect=0)"
                            Else
                                If chkInspecties.IsChecked = True Then
                                    ' Alleen Inspecties
                                    sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                                        & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                                        & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                                    ' Same pattern with tblInspectie as the role table.
                                    sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                                        & "INNER JOIN dbo.tblInspectie ON dbo.tblNAW.RelatieID = dbo.tblInspectie.RelatieID " _
                                        & "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                                    sWhere = " WHERE (tblInspectie.Vervallen=0) AND (IsProspect=0)"
                                Else
                                    If chkOverige.IsChecked = True Then
                                        ' Alleen Overige
                                        sSelect = " SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, " _
                                            & "CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " _
                                            & "dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
                                        ' Every role table is left-joined here so the WHERE clause
                                        ' can test for the absence of a match in each of them.
                                        sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " _
                                            & "left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID " _
                                            & "left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID " _
                                            & "left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID " _
                                            & "left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID " _
                                            & "left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID " _
                                            & "left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
                                        ' A relation counts as other only when none of the six
                                        ' role tables has a row for it, so a relation that is both
                                        ' customer and supplier never appears here.
                                        sWhere = " WHERE (tblNAW.OverigeVervallen=0 ) AND (IsProspect=0) AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null " _
                                            & "AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' OrderBy
        sOrderBy = " ORDER BY tblNAW.BedrijfsNaam"
        ' Alle adds no name filter and sorts by ZoekCode; every other case keeps the ORDER BY
        ' BedrijfsNaam set just above.
        If optAlleTab2.IsChecked = True Then ' Alle 
            sOrderBy = " ORDER BY tblNAW.ZoekCode"
        Else
            If optAB.IsChecked = True Then ' A t/m B
                ' Each range appends an AND to sWhere, which already starts with the category
                ' WHERE; for example optAB keeps names beginning with A or B.
                sWhere &= " AND (BedrijfsNaam Like 'A%' OR BedrijfsNaam Like 'B%')"
            Else
                If optCD.IsChecked = True Then ' C t/m D
                    sWhere &= " AND (BedrijfsNaam Like 'C%' OR BedrijfsNaam Like 'D%')"
                Else
                    If optEF.IsChecked = True Then ' E t/m F
                        sWhere &= " AND (BedrijfsNaam Like 'E%' OR BedrijfsNaam Like 'F%')"
                    Else
                        If optGH.IsChecked = True Then ' G t/m H
                            sWhere &= " AND (BedrijfsNaam Like 'G%' OR BedrijfsNaam Like 'H%')"
                        Else
                            If optIJ.IsChecked = True Then ' I t/m J
                                sWhere &= " AND (BedrijfsNaam Like 'I%' OR BedrijfsNaam Like 'J%')"
                            Else
                                If optKL.IsChecked = True Then
                                    ' K t/m L
                                    sWhere &= " AND (BedrijfsNaam Like 'K%' OR BedrijfsNaam Like 'L%')"
                                Else
                                    If optMN.IsChecked = True Then ' M t/m N
                                        sWhere &= " AND (BedrijfsNaam Like 'M%' OR BedrijfsNaam Like 'N%')"
                                    Else
                                        If optOP.IsChecked = True Then ' O t/m P
                                            sWhere &= " AND (BedrijfsNaam Like 'O%' OR BedrijfsNaam Like 'P%')"
                                        Else
                                            If optQRS.IsChecked = True Then ' Q t/m S
                                                ' This range and X t/m Z cover three letters each
                                                ' instead of two.
                                                sWhere &= " AND (BedrijfsNaam Like 'Q%' OR BedrijfsNaam Like 'R%' OR BedrijfsNaam Like 'S%')"
                                            Else
                                                If optTU.IsChecked = True Then ' T t/m U
                                                    sWhere &= " AND (BedrijfsNaam Like 'T%' OR BedrijfsNaam Like 'U%')"
                                                Else
                                                    If optVW.IsChecked = True Then ' V t/m W
                                                        sWhere &= " AND (BedrijfsNaam Like 'V%' OR BedrijfsNaam Like 'W%')"
                                                    Else
                                                        If RangeXYZRadio.IsChecked = True Then ' X t/m Z
                                                            sWhere &= " AND (BedrijfsNaam Like 'X%' OR BedrijfsNaam Like 'Y%' OR BedrijfsNaam Like 'Z%')"
                                                        Else
                                                            If RangeDigitsRadio.IsChecked = True Then ' 0 t/m 9
                                                                ' One LIKE per digit, so names starting with any of
                                                                ' 0 to 9 are kept.
                                                                sWhere &= " AND (BedrijfsNaam Like '0%' OR BedrijfsNaam Like '1%' OR BedrijfsNaam Like '2%' OR BedrijfsNaam Like '3%' OR BedrijfsNaam Like '4%' OR BedrijfsNaam Like '5%' OR BedrijfsNaam Like '6%' OR BedrijfsNaam Like '7%' OR BedrijfsNaam Like '8%' OR BedrijfsNaam Like '9%')"
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Example for customers with range A t/m B: SELECT … FROM dbo.tblNAW … INNER JOIN
        ' dbo.Klanten … WHERE (Klanten.Vervallen=0) AND (IsProspect=0) AND (BedrijfsNaam Like 'A%'
        ' OR BedrijfsNaam Like 'B%') ORDER BY tblNAW.BedrijfsNaam.
        Dim sSQL As String = sSelect & sFrom & sWhere & sOrderBy
        ' Mouse.OverrideCursor applies the wait cursor to the whole application until it is reset
        ' to Nothing at the end of the method.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' The progress window stays visible during the query and the folder checks and is hidden
        ' after binding.
        _messageForm.txtProcedureInfo.Text = "De applicatie zoekt relatiegegevens en dossiers..."
        _messageForm.txtMsg.Text = "Bezig met verzamelen van relatiegegevens..."
        _messageForm.Show()
        ' Laten we zeker weten dat iedereen heeft kunnen zien wat er gedaan gaat worden
        PMmisc.DoEvents()

        Dim dt As New DataTable()
        ' The result table is filled before the loop, so the folder check runs on the complete
        ' query result.
        _database.GetData(sSQL, dt)

        ' Delete only marks rows that are in the Unchanged state, so the For Each can keep
        ' enumerating; AcceptChanges after the loop removes the marked rows before binding.
        Try
            For Each row As DataRow In dt.Rows
                ' The dossier folder of a relation is expected at priv_sDigDos plus a backslash
                ' plus ZoekCode, for example ZoekCode ABC01 gives priv_sDigDos\ABC01.
                Dim sDossier As String = priv_sDigDos & "\" & row("ZoekCode").ToString
                _messageForm.txtMsg.Text = "Bezig met zoeken van dossier van " & row("ZoekCode").ToString
                ' Laten we zeker weten dat iedereen heeft kunnen zien wat er gedaan gaat worden
                PMmisc.DoEvents()
                ' Relations that have no folder on disk are left out of the list, so every listed
                ' relation has a dossier to browse.
                If Not Directory.Exists(sDossier) Then
                    ' Dossier niet aanwezig
                    row.Delete() ' Haal uit de lijst
                End If
            Next
            ' Voer AcceptChanges uit
            dt.AcceptChanges()
        Catch ex As Exception
        End Try


        ' Vul LijstVeld
        lvwKlanten.DataContext = dt
        ' Selects the first relation of the bound list.
        lvwKlanten.SelectedIndex = 0

        ' Restores the normal cursor and removes the application-wide override set before the
        ' query.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        _messageForm.Hide()

    End Sub
    ''' <summary>
    ''' Shows the folder tree of the relation selected in lvwKlanten; nothing is loaded when its
    ''' dossier folder does not exist.
    ''' </summary>
    Sub VulTreeViewRelatieDossier()
        ' Bepaal de relatienummer van de geselecteerde klant

        Dim sDossier As String
        Dim iRelatieID As Integer?
        Dim sRelatieZoekCode As String

        tvOpslagLocatie.Items.Clear()
        PMmisc.DoEvents()
        ' The ZoekCode of the selected row gives the same folder path that VulRelatieLijst checked
        ' when it built the list.
        sRelatieZoekCode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "Zoekcode").ToString
        sDossier = priv_sDigDos & "\" & sRelatieZoekCode
        ' When the folder is missing the tree stays empty, and the cursor and progress window are
        ' still reset at the end.
        If Directory.Exists(sDossier) Then
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            _messageForm.txtProcedureInfo.Text = "De applicatie verzamelt dossiergegevens"
            _messageForm.txtMsg.Text = "Bezig met ophalen mappenstructuur, bestanden en statistiek..."
            _messageForm.Show()
            PMmisc.DoEvents()

            ' The login name and password of the employee in App.PersoonID are read from
            ' tblPersoneelEigen and handed to the tree helper together with the ODBC connection
            ' string.
            Dim sUser As String = _database.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID =" & App.PersoonID & "").ToString
            Dim sPassword As String = _database.GetValue("password", "tblPersoneelEigen", "PersoonID =" & App.PersoonID & "").ToString
            Try

                iRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID"))
                PMTVDossier = New TreeViewData(tvOpslagLocatie)
                ' Credential set with which the tree helper is built in the next step.
                Dim PMRC As New TreeViewData.PMRecordCredentials With {
                    .connection = ConfigService.Current.OdbcConnectionString,
                    .username = sUser,
                    .password = sPassword
                }
                PMTVDossier = New TreeViewData(tvOpslagLocatie, PMRC)
                ' The tree is filled from the ZoekCode, then its first root item is expanded;
                ' Items(0) throws when nothing was added, which ends in the Catch below.
                PMTVDossier.FillItem(sRelatieZoekCode)
                PMTVDossier.ExpandItem(CType(tvOpslagLocatie.Items(0), TreeViewItem))
                PMmisc.DoEvents()
                ' The node is looked up by its full folder path, then selected and scrolled into
                ' view; when no node is found the property access throws and the Catch reports it.
                Dim selectedNode As TreeViewItem = PMTVDossier.GetNodeByName(sDossier)
                selectedNode.IsSelected = True
                selectedNode.BringIntoView()
            Catch ex As Exception
                ' The progress window and cursor override are removed before the error box
                ' appears, so the message is not shown under a wait cursor.
                _messageForm.Hide()
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij ophalen mappenstructuur van " & sRelatieZoekCode & ": " & ex.Message, "", Me)
            End Try
        End If

        ' Runs on every path, after success, after an error and when the folder is missing.
        _messageForm.Hide()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Sets the year-folder tab for the chosen action: with NewYearRadio every schema and every
    ''' relation is preselected and the button runs directly, otherwise the customer option is
    ''' chosen and the button first analyses candidate dossiers.
    ''' </summary>
    Private Sub ConfigureTabLayOut()
        If NewYearRadio.IsChecked = True Then
            ' Jaarmappen nieuw aanmaken, alleen zinvol voor klanten
            optAlleSchemasTab1.IsChecked = True
            optSpecifiekSchemaTab1.IsChecked = False
            optSpecifiekSchemaTab1.IsEnabled = True
            ' Index -1 clears the schema choice, and the combobox is disabled because all schemas
            ' are selected.
            cmbSchemasTab1.SelectedIndex = -1
            cmbSchemasTab1.IsEnabled = False
            optAlleTab1.IsEnabled = True
            optAlleTab1.IsChecked = True
            cmdUitvoerenJaarmappen.Content = "Uitvoeren"
            cmdUitvoerenJaarmappen.ToolTip = "Maak een nieuwe jaarmap in alle bestaande relatiedossiers..."
        Else
            optSpecifiekSchemaTab1.IsEnabled = True
            optKlantenTab1.IsChecked = True
            ' In the other mode the Alle option cannot be chosen, so the action always goes
            ' through the analysis step.
            optAlleTab1.IsEnabled = False
            optAlleSchemasTab1.IsChecked = True
            cmdUitvoerenJaarmappen.Content = "Analyseren en kiezen"
            cmdUitvoerenJaarmappen.ToolTip = "Analyseer welke relatiedossiers in aanmerking komen voor de gekozen actie..."
        End If
    End Sub
    ''' <summary>
    ''' Updates only the button caption in new-year mode: it runs directly only when both all
    ''' schemas and all relations are chosen, and any narrower choice switches it to analysing
    ''' first; in the other mode the caption set by ConfigureTabLayOut stays.
    ''' </summary>
    Private Sub ConfigureTabLayOut_Button()
        If NewYearRadio.IsChecked = True Then
            If optAlleSchemasTab1.IsChecked = True And optAlleTab1.IsChecked = True Then
                cmdUitvoerenJaarmappen.Content = "Uitvoeren"
                cmdUitvoerenJaarmappen.ToolTip = "Maak een nieuwe jaarmap in alle bestaande relatiedossiers..."
            Else
                cmdUitvoerenJaarmappen.Content = "Analyseren en kiezen"
                cmdUitvoerenJaarmappen.ToolTip = "Analyseer welke relatiedossiers in aanmerking komen voor de gekozen actie..."
            End If
        End If
    End Sub

#End Region

#End Region

End Class
