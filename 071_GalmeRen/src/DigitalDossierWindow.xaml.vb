' Maintains dossier schemas and relation dossiers. A schema is a set of flat rows in
' tblExplFoldersDossierSchemas under one DossierSchemaID. Each row holds one folder path as
' Dossier_id plus Submap1 to Submap4, and schema names live in tblExplFoldersParent. The selection
' in cmbSchemas drives everything: cmbSchemas_SelectionChanged rebuilds the folder tree and fills
' PMdtKlanten, whose rows carry a Koppelen tick and a DossierAanwezig flag that the bulk actions
' (create, delete, reassign dossiers) filter on. Tree edits read the folder level from the first
' character of each item's Tag, formatted "level - name". Imports from XML or the web service are
' staged in tblExplFoldersEigen3, previewed, and then copied under a schema ID once a name is
' confirmed in a popup.
Imports BRANODEX
Imports BRANODEX.File.DocMaker
Imports SortableWPFGridView
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.Windows.Media.Animation

''' <summary>
''' Formulier om locatie &amp; schema van digitaal dossier op te bouwen en te onderhouden
''' </summary>
Partial Public Class DigitalDossierWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Provides the ASCII validation and conversion of folder and schema names, plus the folder
    ''' size and size formatting used by the dossier analysis.
    ''' </summary>
    Private ReadOnly ClsDocmanagement As New ClsDocMakerGeneral
    Private bBeheerder As Boolean

    ''' <summary>
    ''' Every query in this window goes through PMdb; both connections are opened on the same
    ''' configured ODBC connection string in the constructor.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    Private PMdb2 As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Builds the schema and import preview trees from a folder table and a schema ID, and resolves
    ''' the tree item under a mouse point on right-click.
    ''' </summary>
    Private PMtvBuilder As New clsTreeviewBuilder
    ''' <summary>
    ''' OpenFile uses PMTVPopUp only to check that an item is a leaf before launching its path.
    ''' </summary>
    Private PMTVPopUp As TreeViewData = Nothing
    Private PMTVPopUpRightButtonClickedAt As Point = New Point
    Private PMTVPopUpRightClickedItem As System.Windows.Controls.TreeViewItem = Nothing

    ''' <summary>
    ''' A new PMTVSysteem is created each time the location popup opens; it fills tvNweLocatie
    ''' lazily and tracks right-clicks on it.
    ''' </summary>
    Private PMTVSysteem As TreeViewData = Nothing
    ''' <summary>
    ''' Copied from PMTVSysteem after a right-click in tvNweLocatie, together with RightClickedItem,
    ''' so the position and item outlive the event.
    ''' </summary>
    Private RightButtonClickedAt As Point = New Point
    Private RightClickedItem As System.Windows.Controls.TreeViewItem = Nothing
    Private ReadOnly PMmisc As New Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMfuncties As New Functies
    Private PMdigDos As New clsDigitaalDossier
    ''' <summary>
    ''' Rebuilt by VulRelatieLijst for the current schema and relation category. Every bulk action
    ''' (create, delete, reassign) works on its rows where Koppelen is True, and the list view and
    ''' the relation combo share this one table.
    ''' </summary>
    Private PMdtKlanten As DataTable = Nothing
    ''' <summary>
    ''' Root folder of the digital dossier; each relation's dossier is the subfolder named after its
    ''' Zoekcode, so root X and Zoekcode ABC give X\ABC.
    ''' </summary>
    Private priv_sDigDos As String = ""
    ''' <summary>
    ''' Personnel dossier path, kept only if the folder exists, so that relocating the root can move
    ''' it along when it sits at root\Personeel.
    ''' </summary>
    Private priv_sPersDos As String = ""
    ''' <summary>
    ''' Set to the new root after a successful relocation, so code holding this window can see that
    ''' the location changed; it stays empty otherwise.
    ''' </summary>
    Public pub_sDigDosChanged As String = ""

    ''' <summary>
    ''' When this window closes, the parent is shown in the taskbar again and made fully opaque,
    ''' provided it is still loaded.
    ''' </summary>
    Public parentFormRelatieDossier As frmRelatieDossier = Nothing
    ''' <summary>
    ''' Shared progress window. It is shown and hidden so several procedures can reuse it, and it is
    ''' closed when this window closes.
    ''' </summary>
    Private frm As New frmMsgBox

    ''' <summary>
    ''' Constructor for this class.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        ' The second connection uses the same configured connection string as PMdb.
        PMdb2 = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        Try
            ' Lowers the default frame rate of every WPF timeline to 20 for the whole application.
            ' OverrideMetadata throws when the type already has overridden metadata, for example
            ' when this window is constructed a second time, and the empty catch absorbs that.
            Timeline.DesiredFrameRateProperty.OverrideMetadata(GetType(Timeline), New FrameworkPropertyMetadata() With {.DefaultValue = 20})
        Catch ex As Exception
        End Try

        ' Read once here; later only cmdLocatieBevestigen_Click changes it in memory and in the
        ' configuration.
        priv_sDigDos = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier
        'Bijwerken SysteemSchaduw in geval van personeelsdossier
        Try
            Dim sPersDos As String = BRANODEX.Configuration.ConfigService.Current.PersoneelsDossier
            ' Writes the configured personnel path into every row of Systeem_Schaduw, but only
            ' when that table exists and a path is configured; any failure is ignored so the
            ' window still opens.
            If PMdb.TableExists("Systeem_Schaduw") Then
                If sPersDos <> "" Then
                    Dim sSq As String = "UPDATE Systeem_Schaduw Set Persdos='" & SqlTekst(sPersDos) & "'"
                    PMdb.ExecSQL(sSq)
                End If
            End If
        Catch ex As Exception
        End Try
        priv_sPersDos = BRANODEX.Configuration.ConfigService.Current.PersoneelsDossier
        ' Clearing a missing path here keeps the relocation step from creating a Personeel folder
        ' under the new root for a dossier that never existed.
        If Not Directory.Exists(priv_sPersDos) Then priv_sPersDos = ""
        ' Fills the schema combo; the folder tree and relation list are then built from the
        ' combo's selection in cmbSchemas_SelectionChanged.
        VulSchemaLijst()
    End Sub
    Private Sub frmDigitaalDossier_ContentRendered(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Tab 0 is the schema tab, which shows refresh and XML export. Every other tab shows the two
    ''' import buttons, whose enabled state is controlled separately by the preview routines.
    ''' </summary>
    Private Sub tbCtrl_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If tbCtrl.SelectedIndex <> 0 Then
            cmdVerversen.Visibility = Visibility.Hidden
            cmdXML.Visibility = Visibility.Hidden
            cmdImporteerSchema.Visibility = Visibility.Visible
            cmdImporteerSchemaAsDefault.Visibility = Visibility.Visible
        Else
            cmdVerversen.Visibility = Visibility.Visible
            cmdXML.Visibility = Visibility.Visible
            cmdImporteerSchema.Visibility = Visibility.Hidden
            cmdImporteerSchemaAsDefault.Visibility = Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Lists all schemas by name and binds the combo through DataContext, with the name shown and
    ''' DossierSchemaID as the selected value that every other routine reads back.
    ''' </summary>
    Private Sub VulSchemaLijst()
        Dim sSq As String = " SELECT DossierSchemaID, DossierSchemaNaam FROM tblExplFoldersParent ORDER BY DossierSchemaNaam"
        Dim dtSchemaLijst As New DataTable("Hoofdmappen")
        PMdb.GetData(sSq, dtSchemaLijst)
        cmbSchemas.DataContext = dtSchemaLijst
        cmbSchemas.DisplayMemberPath = dtSchemaLijst.Columns("DossierSchemaNaam").ToString
        cmbSchemas.SelectedValuePath = dtSchemaLijst.Columns("DossierSchemaID").ToString
        ' Selects the second entry in alphabetical order, not a fixed schema ID, so which schema
        ' appears first depends on the names in tblExplFoldersParent.
        cmbSchemas.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Loads the relations linked to one schema for the first ticked category box, checked in the
    ''' order prospects, klanten, leveranciers, adviseurs, KvK, UWV, inspecties, overige. Each query
    ''' returns DossierAanwezig as 'Nee' and Koppelen as 'False' as starting values, and the folder
    ''' scan below then sets DossierAanwezig. Every category except prospects excludes prospects,
    ''' and each filters out rows marked vervallen in its own role table.
    ''' </summary>
    Private Sub VulRelatieLijst(ByVal iSchemaID As Integer)
        lvwKlanten.DataContext = Nothing
        Dim sSq As String = ""
        Dim sSubtl As String = ""
        If chkProspects.IsChecked = True Then
            ' Prospects have no Klanten join, so KlantNr is always shown as '-' for them.
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, '-' AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'Klant' AS Type" _
                & " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" _
                & " WHERE (tblNAW.OverigeVervallen=0) AND (IsProspect<>0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "prospects"
        ElseIf chkKlanten.IsChecked = True Then
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'Klant' AS Type" _
                & " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID INNER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID" _
                & " WHERE (Klanten.Vervallen=0) AND (IsProspect=0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "klanten"
        ElseIf chkLeveranciers.IsChecked = True Then
            ' The left join on Klanten lets a supplier that is also a client show its client
            ' number, while a supplier without one gets '-'.
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'Leverancier' AS Type" _
                & " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID INNER JOIN dbo.Leveranciers ON dbo.tblNAW.RelatieID = dbo.Leveranciers.RelatieID LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID" _
                & " WHERE (Leveranciers.Vervallen=0) AND (IsProspect=0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "leveranciers"
        ElseIf chkAdviseurs.IsChecked = True Then
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'Adviseur' AS Type" _
                & " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID INNER JOIN dbo.Adviseurs ON dbo.tblNAW.RelatieID = dbo.Adviseurs.RelatieID LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID" _
                & " WHERE (Adviseurs.Vervallen=0) AND (IsProspect=0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "adviseurs"
        ElseIf chkKvKs.IsChecked = True Then
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'KvK' AS Type" _
                & " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID INNER JOIN dbo.tblKvK ON dbo.tblNAW.RelatieID = dbo.tblKvK.RelatieID LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID" _
                & " WHERE (tblKvK.Vervallen=0) AND (IsProspect=0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "KvK's"
        ElseIf chkUWVs.IsChecked = True Then
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'UWV' AS Type" _
                & " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID INNER JOIN dbo.tblBedrijfsverenigingen ON dbo.tblNAW.RelatieID = dbo.tblBedrijfsverenigingen.RelatieID LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID" _
                & " WHERE (tblBedrijfsverenigingen.Vervallen=0) AND (IsProspect=0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "UWV's"
        ElseIf chkInspecties.IsChecked = True Then
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'Inspectie' AS Type" _
                & " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID INNER JOIN dbo.tblInspectie ON dbo.tblNAW.RelatieID = dbo.tblInspectie.RelatieID LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID" _
                & " WHERE (tblInspectie.Vervallen=0) AND (IsProspect=0) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "inspecties"
        ElseIf chkOverige.IsChecked = True Then
            ' Overige relaties are the non-prospect relations that have no row in any of the six
            ' role tables; each left join must come back empty for a row to qualify.
            sSq = " SELECT 'Nee' AS DossierAanwezig, 'False' AS Koppelen, tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, CASE WHEN Klanten.KlantNr IS NULL OR Klanten.KlantNr='' THEN '-' ELSE Klanten.KlantNr END AS KlantNr, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam, 'Overige' AS Type" _
                & " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" _
                & " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID" _
                & " left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID" _
                & " left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID" _
                & " left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID" _
                & " left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID" _
                & " left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID" _
                & " WHERE (tblNAW.OverigeVervallen=0 AND (IsProspect=0) AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null) AND (DossierSchemaNr=" & iSchemaID & ")" _
                & " ORDER BY tblNAW.Zoekcode"
            sSubtl = "overige relaties"
        End If

        ' The wait cursor and the shared progress window stay up until the end of this method.
        ' DoEvents lets the window paint before the blocking query runs.
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        frm.txtProcedureInfo.Text = "De applicatie zoekt relatiegegevens en dossiers..."
        frm.txtMsg.Text = "Bezig met verzamelen van relatiegegevens..."
        frm.Show()
        PMmisc.DoEvents()
        ' A new table replaces the old one, so ticks set in the previous list are not carried
        ' over.
        PMdtKlanten = New DataTable
        PMdb.GetData(sSq, PMdtKlanten)
        'Aanvullen van datatable met evt. aanwezig dossier
        Try
            ' Marks a relation as having a dossier only by checking that the folder root\Zoekcode
            ' exists. An exception stops the scan silently, and the remaining rows stay 'Nee'.
            For Each datarij As DataRow In PMdtKlanten.Select
                Dim sDigDosKlant As String = priv_sDigDos & "\" & datarij("Zoekcode").ToString
                frm.txtMsg.Text = "Bezig met zoeken van dossier van " & datarij("Zoekcode").ToString
                PMmisc.DoEvents()
                If Directory.Exists(sDigDosKlant) Then
                    datarij("DossierAanwezig") = "Ja"
                End If
            Next
        Catch ex As Exception
        End Try

        ' The list view and the relation combo bind to the same table, which is what lets the two
        ' selection handlers find each other's rows by RelatieID.
        lvwKlanten.DataContext = PMdtKlanten
        lvwKlanten.SelectedIndex = 0

        cmbRelaties.DataContext = PMdtKlanten
        cmbRelaties.SelectedValuePath = PMdtKlanten.Columns("RelatieID").ToString
        Dim iKlanten As Integer = PMdtKlanten.Rows.Count
        ' The count text and the enabled state of the combo and the select buttons depend on the
        ' row count. The combo and select-all buttons are only useful with two or more relations.
        If iKlanten = 0 Then
            txtCountRelaties.Text = "Schema toegewezen aan 0 " & sSubtl
            cmbRelaties.IsEnabled = False
            cmdSelectAll.IsEnabled = False
            cmdDeSelectAll.IsEnabled = False
        ElseIf PMdtKlanten.Rows.Count = 1 Then
            ' Turns the plural category word into a singular one by string replacement. For
            ' example, klanten becomes klant via "en", leveranciers becomes leverancier via "rs",
            ' KvK's becomes KvK, inspecties becomes inspectie, and "overige relaties" becomes
            ' "overige relatie"; prospects stays unchanged.
            sSubtl = sSubtl.Replace("en", "")
            sSubtl = sSubtl.Replace("'s", "")
            sSubtl = sSubtl.Replace("ies", "ie")
            sSubtl = sSubtl.Replace("rs", "r")
            txtCountRelaties.Text = "Schema toegewezen aan 1 " & sSubtl
            cmbRelaties.IsEnabled = False
            cmdSelectAll.IsEnabled = False
            cmdDeSelectAll.IsEnabled = False
        Else
            txtCountRelaties.Text = "Schema toegewezen aan " & iKlanten.ToString & " " & sSubtl
            cmbRelaties.IsEnabled = True
            cmdSelectAll.IsEnabled = True
            cmdDeSelectAll.IsEnabled = True
            cmbRelaties.SelectedIndex = 0
            cmbRelaties.Focus()
        End If

        ' Restores the cursor and hides, rather than closes, the shared progress window so other
        ' procedures can show it again.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        frm.Hide()
    End Sub
    ''' <summary>
    ''' Opens the schema name popup in one of three modes. The caption text set here is the only
    ''' thing cmdBevestigenSchema_Click uses to choose between create, rename and import-save, so
    ''' these strings must stay identical in both places.
    ''' </summary>
    Private Sub DossierSchemasPopUp(ByVal sType As String)
        txtSchemaNaam.Text = ""
        Try
            If sType = "Nieuw" Then
                txtSchemaTxt.Text = "Nieuw dossierschema genereren"
            ElseIf sType = "NaamWijzigen" Then
                txtSchemaTxt.Text = "Naam dossierschema wijzigen"
                ' Rename mode pre-fills the current name of the schema selected in cmbSchemas.
                Dim sSchemaNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaNaam").ToString
                txtSchemaNaam.Text = sSchemaNaam
            Else
                txtSchemaTxt.Text = "Geïmporteerd dossierschema opslaan"
            End If
            ' Opens the popup at the mouse position. StaysOpen is set to False after opening so
            ' that a click outside closes it; the confirm handlers switch it to True temporarily
            ' while they show a message box.
            PopupSchemaWijzigen.Placement = Primitives.PlacementMode.Mouse
            PopupSchemaWijzigen.IsOpen = True
            PopupSchemaWijzigen.StaysOpen = False
            txtSchemaNaam.Focus()
            txtSchemaNaam.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder name popup either to add a subfolder or to rename the selected tree item.
    ''' txtMapType carries the mode, and cmdBevestigenFolderWijzigen_Click compares it with "Naam
    ''' map wijzigen".
    ''' </summary>
    Private Sub SchemaFolderWijzigen(ByVal bNieuw As Boolean)
        txtMapNaam.Text = ""
        Try
            If bNieuw Then
                txtMapType.Text = "Nieuwe submap aanmaken"
            Else
                txtMapType.Text = "Naam map wijzigen"
                Dim sHuidigeMapNaam As String = ""
                ' Rename mode expects a selected TreeViewItem; without one the cast fails and the
                ' catch leaves the popup closed.
                sHuidigeMapNaam = DirectCast(tvDossierSchemas.SelectedItem, System.Windows.Controls.TreeViewItem).Header.ToString
                txtMapNaam.Text = sHuidigeMapNaam
            End If
            PopupFoldersWijzigen.Placement = Primitives.PlacementMode.Mouse
            PopupFoldersWijzigen.IsOpen = True
            PopupFoldersWijzigen.StaysOpen = False
            txtMapNaam.Focus()
            txtMapNaam.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a child folder under the selected tree item. The level digit at the start of the item's
    ''' Tag decides which column receives the new name: level 1 (a main folder) writes Submap1, and
    ''' levels 2, 3 and 4 write Submap2, Submap3 and Submap4. Level 5 has no branch because the
    ''' context menu disables adding there. Ancestor names come from walking the TreeViewItem
    ''' parents, so the tree must mirror the table exactly.
    ''' </summary>
    Private Sub ItemNieuwOpslaan()
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
            Dim sNieuweMapNaam As String = txtMapNaam.Text
            Dim iDossierSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            Dim tvi As System.Windows.Controls.TreeViewItem = DirectCast(tvDossierSchemas.SelectedItem, System.Windows.Controls.TreeViewItem)
            Dim sHuidigeMapNaam As String = tvi.Header.ToString
            ' Tags look like "3 - Naam", so the first character is the level; this only works
            ' while there are fewer than ten levels.
            Dim sLevel As String = tvi.Tag.ToString.Substring(0, 1)
            Dim sSqI As String = ""
            Dim sSqQ As String = ""
            ' Level 4 item: the new name goes into Submap4, and the three parents above it supply
            ' Submap2, Submap1 and Dossier_id.
            If sLevel = "4" Then
                Dim sSubmap3 As String = SqlTekst(sHuidigeMapNaam)
                Dim tviSub2 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap2 As String = SqlTekst(tviSub2.Header.ToString.Trim)
                Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tviSub2.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                ' Rejects the name if a row with exactly this full path already exists, meaning a
                ' sibling folder has the same name.
                sSqI = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & sSubmap3 & "' AND Submap4='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSqI)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    ' StaysOpen is switched on while the message box has focus so the popup
                    ' survives; after the message the name is selected for retyping and StaysOpen
                    ' is switched back off.
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                Else
                    ' Looks for the parent's own leaf row, the row with this path and an empty or
                    ' NULL Submap4. If one exists it is filled in rather than adding a row, so a
                    ' parent that had no children keeps one row instead of getting two. For
                    ' example, with row DirID 17 holding Jaar/A/B/C and an empty Submap4, adding D
                    ' updates row 17; if C already had child E, a new row Jaar/A/B/C/D is
                    ' inserted.
                    sSqQ = PMdb.GetValue("DirID", "tblExplFoldersDossierSchemas", " DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & sSubmap3 & "' AND (Submap4='' OR Submap4 IS NULL)", "").ToString
                    If Not sSqQ = "" Then
                        sSqI = " UPDATE tblExplFoldersDossierSchemas SET Submap4 ='" & SqlTekst(sNieuweMapNaam) & "' WHERE DirID=" & CInt(sSqQ) & ""
                    Else
                        sSqI = " INSERT INTO tblExplFoldersDossierSchemas(DossierSchemaID, Dossier_id, Submap1, Submap2, Submap3, Submap4) VALUES (" & iDossierSchemaID & ",'" & sHoofdMap & "','" & sSubmap1 & "','" & sSubmap2 & "','" & sSubmap3 & "','" & SqlTekst(sNieuweMapNaam) & "')"
                    End If
                End If
                PMdb.ExecSQL(sSqI)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
            ElseIf sLevel = "3" Then
                ' Level 3 item: the new name goes into Submap3 under its two ancestors, Submap1
                ' and the main folder.
                Dim sSubmap2 As String = SqlTekst(sHuidigeMapNaam)
                Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                sSqI = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSqI)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                Else
                    sSqQ = PMdb.GetValue("DirID", "tblExplFoldersDossierSchemas", " DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND (Submap3='' OR Submap3 IS NULL)", "").ToString
                    If Not sSqQ = "" Then
                        sSqI = " UPDATE tblExplFoldersDossierSchemas SET Submap3 ='" & SqlTekst(sNieuweMapNaam) & "' WHERE DirID=" & CInt(sSqQ) & ""
                    Else
                        sSqI = " INSERT INTO tblExplFoldersDossierSchemas(DossierSchemaID, Dossier_id, Submap1, Submap2, Submap3) VALUES (" & iDossierSchemaID & ",'" & sHoofdMap & "','" & sSubmap1 & "','" & sSubmap2 & "','" & SqlTekst(sNieuweMapNaam) & "')"
                    End If
                End If
                PMdb.ExecSQL(sSqI)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
            ElseIf sLevel = "2" Then
                ' Level 2 item: the new name goes into Submap2 under the main folder.
                Dim sSubmap1 As String = SqlTekst(sHuidigeMapNaam)
                Dim sHoofdMap As String = SqlTekst(TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                sSqI = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSqI)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                Else
                    sSqQ = PMdb.GetValue("DirID", "tblExplFoldersDossierSchemas", " DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND (Submap2='' OR Submap2 IS NULL)", "").ToString
                    If Not sSqQ = "" Then
                        sSqI = " UPDATE tblExplFoldersDossierSchemas SET Submap2 ='" & SqlTekst(sNieuweMapNaam) & "' WHERE DirID=" & CInt(sSqQ) & ""
                    Else
                        sSqI = " INSERT INTO tblExplFoldersDossierSchemas(DossierSchemaID, Dossier_id, Submap1, Submap2) VALUES (" & iDossierSchemaID & ",'" & sHoofdMap & "','" & sSubmap1 & "','" & SqlTekst(sNieuweMapNaam) & "')"
                    End If
                End If
                PMdb.ExecSQL(sSqI)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
            ElseIf sLevel = "1" Then
                ' Level 1 item is a main folder: its header is Dossier_id and the new name becomes
                ' Submap1.
                Dim sHoofdMap As String = SqlTekst(sHuidigeMapNaam)

                sSqI = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSqI)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde subniveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                Else
                    sSqQ = PMdb.GetValue("DirID", "tblExplFoldersDossierSchemas", " DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND (Submap1='' OR Submap1 IS NULL)", "").ToString
                    If Not sSqQ = "" Then
                        sSqI = " UPDATE tblExplFoldersDossierSchemas SET Submap1 ='" & SqlTekst(sNieuweMapNaam) & "' WHERE DirID=" & CInt(sSqQ) & ""
                    Else
                        sSqI = " INSERT INTO tblExplFoldersDossierSchemas(DossierSchemaID, Dossier_id, Submap1) VALUES (" & iDossierSchemaID & ",'" & sHoofdMap & "','" & SqlTekst(sNieuweMapNaam) & "')"
                    End If
                End If
                PMdb.ExecSQL(sSqI)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
            End If
            ' Updates the tree in place instead of reloading it. The new Tag uses the same "level
            ' - name" format with the level one deeper, so later add, rename and delete calls can
            ' parse it.
            Dim tviNieuweSubmap As New System.Windows.Controls.TreeViewItem
            tviNieuweSubmap.Header = sNieuweMapNaam
            Dim iLevel As Integer = CInt(sLevel) + 1
            tviNieuweSubmap.Tag = iLevel.ToString & " - " & sNieuweMapNaam
            tviNieuweSubmap.ItemStringFormat = "Folder"
            tvi.Items.Add(tviNieuweSubmap)
            tvi.IsExpanded = True
            tviNieuweSubmap.IsSelected = True
            tviNieuweSubmap.BringIntoView()
            PopupFoldersWijzigen.IsOpen = False
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het toevoegen van submap! De wijzigingen zijn niet of niet geheel opgeslagen." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Renames the selected folder. Level n writes column Submap(n-1), and level 1 main folders
    ''' have no branch because the context menu disables rename there. The UPDATE matches on the
    ''' path prefix, so every row below the folder is renamed too. For example, renaming level 3
    ''' "Oud" under Jaar/Fiscaal to "Nieuw" changes Submap2 on all rows Jaar/Fiscaal/Oud/...,
    ''' including rows that hold deeper Submap3 or Submap4 values.
    ''' </summary>
    Private Sub ItemWijzigenOpslaan()
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
            Dim sNieuweMapNaam As String = txtMapNaam.Text
            Dim iDossierSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            Dim tvi As System.Windows.Controls.TreeViewItem = DirectCast(tvDossierSchemas.SelectedItem, System.Windows.Controls.TreeViewItem)
            Dim sHuidigeMapNaam As String = tvi.Header.ToString
            Dim sLevel As String = tvi.Tag.ToString.Substring(0, 1)
            Dim sSq As String = ""
            ' Level 5 is the deepest level; only rows whose Submap4 equals the current name under
            ' the same three ancestors change.
            If sLevel = "5" Then
                Dim tviSub3 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap3 As String = SqlTekst(tviSub3.Header.ToString.Trim)
                Dim tviSub2 As System.Windows.Controls.TreeViewItem = TryCast(tviSub3.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap2 As String = SqlTekst(tviSub2.Header.ToString.Trim)
                Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tviSub2.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                ' Rejects the new name when a sibling at the same depth already carries it,
                ' because the prefix UPDATE would otherwise merge two folders.
                sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & sSubmap3 & "' AND Submap4='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSq)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde niveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                End If
                sSq = " UPDATE tblExplFoldersDossierSchemas SET SubMap4='" & SqlTekst(sNieuweMapNaam) & "' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & sSubmap3 & "' AND Submap4='" & SqlTekst(sHuidigeMapNaam) & "'"
                PMdb.ExecSQL(sSq)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
                ' The header and Tag are updated locally so the tree matches the table without a
                ' reload.
                tvi.Header = sNieuweMapNaam
                tvi.Tag = "5 - " & sNieuweMapNaam
            ElseIf sLevel = "4" Then
                Dim tviSub2 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap2 As String = SqlTekst(tviSub2.Header.ToString.Trim)
                Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tviSub2.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSq)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde niveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                End If
                sSq = " UPDATE tblExplFoldersDossierSchemas SET SubMap3='" & SqlTekst(sNieuweMapNaam) & "' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & SqlTekst(sHuidigeMapNaam) & "'"
                PMdb.ExecSQL(sSq)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
                tvi.Header = sNieuweMapNaam
                tvi.Tag = "4 - " & sNieuweMapNaam
            ElseIf sLevel = "3" Then
                Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSq)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde niveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                End If
                sSq = " UPDATE tblExplFoldersDossierSchemas SET SubMap2='" & SqlTekst(sNieuweMapNaam) & "' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & SqlTekst(sHuidigeMapNaam) & "'"
                PMdb.ExecSQL(sSq)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
                tvi.Header = sNieuweMapNaam
                tvi.Tag = "3 - " & sNieuweMapNaam
            ElseIf sLevel = "2" Then
                Dim sHoofdMap As String = SqlTekst(TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & SqlTekst(sNieuweMapNaam) & "'"
                Dim oReturnValue As Object = PMdb.GetRecord(sSq)
                If Not oReturnValue Is Nothing Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("Deze mapnaam komt reeds voor op hetzelfde niveau!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                End If
                sSq = " UPDATE tblExplFoldersDossierSchemas SET SubMap1='" & SqlTekst(sNieuweMapNaam) & "' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & SqlTekst(sHuidigeMapNaam) & "'"
                PMdb.ExecSQL(sSq)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
                tvi.Header = sNieuweMapNaam
                tvi.Tag = "2 - " & sNieuweMapNaam
            End If
            PopupFoldersWijzigen.IsOpen = False
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het wijzigen van submap! De wijzigingen zijn niet of niet geheel opgeslagen." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Removes the selected folder and everything below it. The matching rows are not deleted: the
    ''' folder's column and every deeper column are blanked, so each row falls back to its parent's
    ''' path. The code proceeds on any answer other than No from the confirmation. Level 1 main
    ''' folders have no branch because the context menu disables delete there.
    ''' </summary>
    Private Sub ItemVerwijderen()
        If Not PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt een map (-niveau) te verwijderen!" & Environment.NewLine & Environment.NewLine & "Houdt u er rekening mee, dat hiermee tevens alle eventueel onderliggende mappen worden verwijderd." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u de map wilt verwijderen?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Try
                Dim iDossierSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
                Dim tvi As System.Windows.Controls.TreeViewItem = DirectCast(tvDossierSchemas.SelectedItem, System.Windows.Controls.TreeViewItem)
                Dim sHuidigeMapNaam As String = tvi.Header.ToString
                Dim sLevel As String = tvi.Tag.ToString.Substring(0, 1)
                Dim sSq As String = ""
                Dim sDirID As String = ""
                Dim iTeller As Integer = 0
                ' Level 5 clears the Submap4 of the single row found by DirID. If no such row
                ' exists, Exit Try leaves both the table and the tree unchanged.
                If sLevel = "5" Then
                    Dim tviSub3 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                    Dim sSubmap3 As String = SqlTekst(tviSub3.Header.ToString.Trim)
                    Dim tviSub2 As System.Windows.Controls.TreeViewItem = TryCast(tviSub3.Parent, System.Windows.Controls.TreeViewItem)
                    Dim sSubmap2 As String = SqlTekst(tviSub2.Header.ToString.Trim)
                    Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tviSub2.Parent, System.Windows.Controls.TreeViewItem)
                    Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                    Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                    sDirID = PMdb.GetValue("DirID", "tblExplFoldersDossierSchemas", " DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & sSubmap3 & "' AND Submap4='" & SqlTekst(sHuidigeMapNaam) & "'", "").ToString
                    If Not sDirID = "" Then
                        sSq = " UPDATE tblExplFoldersDossierSchemas SET Submap4 ='' WHERE DirID=" & CInt(sDirID) & ""
                    Else
                        Exit Try
                    End If
                    PMdb.ExecSQL(sSq)
                    If PMdb.ErrorCount > 0 Then
                        Throw New Exception(PMdb.GetErrorText(1))
                    End If
                    ' After blanking, several rows can share the parent's path with an empty
                    ' column, one per former child. The first row returned is kept as the parent's
                    ' leaf row and the rest are deleted. For example, with Jaar/A/B/C/X and
                    ' Jaar/A/B/C/Y, removing X leaves one empty row and nothing is deleted;
                    ' removing Y afterwards creates a second empty row, which is then deleted.
                    sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & sSubmap3 & "' AND (Submap4='' OR Submap4 Is Null)"
                    Dim dtDuplicaten As New DataTable
                    PMdb.GetData(sSq, dtDuplicaten)
                    If dtDuplicaten.Rows.Count > 1 Then
                        For Each rij As DataRow In dtDuplicaten.Rows
                            iTeller += 1
                            If iTeller > 1 Then
                                ' iTeller counts the duplicate rows so that only the rows after
                                ' the first are deleted.
                                Dim iDupDirID As Integer = rij("DirID")
                                sSq = " DELETE FROM tblExplFoldersDossierSchemas WHERE DirID='" & iDupDirID.ToString & "'"
                                PMdb.ExecSQL(sSq)
                                If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                            End If
                        Next
                    End If
                    ' The tree item is removed only after the table updates succeeded; any failure
                    ' is thrown and reported instead.
                    TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Items.Remove(tvi)
                ElseIf sLevel = "4" Then
                    Dim tviSub2 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                    Dim sSubmap2 As String = SqlTekst(tviSub2.Header.ToString.Trim)
                    Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tviSub2.Parent, System.Windows.Controls.TreeViewItem)
                    Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                    Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                    ' Level 4 clears Submap3 and Submap4 on every row under this folder,
                    ' collapsing the whole subtree into its parent path before the duplicates are
                    ' removed.
                    sSq = " UPDATE tblExplFoldersDossierSchemas SET Submap3 ='', Submap4='' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND Submap3='" & SqlTekst(sHuidigeMapNaam) & "'"
                    PMdb.ExecSQL(sSq)
                    If PMdb.ErrorCount > 0 Then
                        Throw New Exception(PMdb.GetErrorText(1))
                    End If
                    sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & sSubmap2 & "' AND (Submap3='' OR Submap3 Is Null)"
                    Dim dtDuplicaten As New DataTable
                    PMdb.GetData(sSq, dtDuplicaten)
                    If dtDuplicaten.Rows.Count > 1 Then
                        For Each rij As DataRow In dtDuplicaten.Rows
                            iTeller += 1
                            If iTeller > 1 Then
                                Dim iDupDirID As Integer = rij("DirID")
                                sSq = " DELETE FROM tblExplFoldersDossierSchemas WHERE DirID='" & iDupDirID.ToString & "'"
                                PMdb.ExecSQL(sSq)
                                If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                            End If
                        Next
                    End If
                    TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Items.Remove(tvi)
                ElseIf sLevel = "3" Then
                    Dim tviSub1 As System.Windows.Controls.TreeViewItem = TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem)
                    Dim sSubmap1 As String = SqlTekst(tviSub1.Header.ToString.Trim)
                    Dim sHoofdMap As String = SqlTekst(TryCast(tviSub1.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                    sSq = " UPDATE tblExplFoldersDossierSchemas SET Submap2='', Submap3 ='', Submap4='' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND Submap2='" & SqlTekst(sHuidigeMapNaam) & "'"
                    PMdb.ExecSQL(sSq)
                    If PMdb.ErrorCount > 0 Then
                        Throw New Exception(PMdb.GetErrorText(1))
                    End If
                    sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & sSubmap1 & "' AND (Submap2='' OR Submap2 Is Null)"
                    Dim dtDuplicaten As New DataTable
                    PMdb.GetData(sSq, dtDuplicaten)
                    If dtDuplicaten.Rows.Count > 1 Then
                        For Each rij As DataRow In dtDuplicaten.Rows
                            iTeller += 1
                            If iTeller > 1 Then
                                Dim iDupDirID As Integer = rij("DirID")
                                sSq = " DELETE FROM tblExplFoldersDossierSchemas WHERE DirID='" & iDupDirID.ToString & "'"
                                PMdb.ExecSQL(sSq)
                                If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                            End If
                        Next
                    End If
                    TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Items.Remove(tvi)
                ElseIf sLevel = "2" Then
                    Dim sHoofdMap As String = SqlTekst(TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Header.ToString.Trim)

                    ' Level 2 blanks all four submap columns under the main folder, so at least
                    ' one bare main folder row remains after the duplicates are removed.
                    sSq = " UPDATE tblExplFoldersDossierSchemas SET Submap1='', Submap2='', Submap3 ='', Submap4='' WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND Submap1='" & SqlTekst(sHuidigeMapNaam) & "'"
                    PMdb.ExecSQL(sSq)
                    If PMdb.ErrorCount > 0 Then
                        Throw New Exception(PMdb.GetErrorText(1))
                    End If
                    sSq = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " AND Dossier_id='" & sHoofdMap & "' AND (Submap1='' OR Submap1 Is Null)"
                    Dim dtDuplicaten As New DataTable
                    PMdb.GetData(sSq, dtDuplicaten)
                    If dtDuplicaten.Rows.Count > 1 Then
                        For Each rij As DataRow In dtDuplicaten.Rows
                            iTeller += 1
                            If iTeller > 1 Then
                                Dim iDupDirID As Integer = rij("DirID")
                                sSq = " DELETE FROM tblExplFoldersDossierSchemas WHERE DirID='" & iDupDirID.ToString & "'"
                                PMdb.ExecSQL(sSq)
                                If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                            End If
                        Next
                    End If
                    TryCast(tvi.Parent, System.Windows.Controls.TreeViewItem).Items.Remove(tvi)
                End If
            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het verwijderen van map! De wijzigingen zijn niet of niet geheel opgeslagen." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Downloads the schema file chosen in lvwZWebFiles through the web service, stages its rows in
    ''' tblExplFoldersEigen3 and builds the import preview. The import buttons are enabled only when
    ''' the preview has items. Nothing happens when the file list is empty or no row can be read.
    ''' </summary>
    Private Sub ImportWebschema()
        If Not lvwZWebFiles.Items.Count = 0 Then
            Dim sWebFile As String = ""
            Try
                sWebFile = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwZWebFiles), "BestandsNaam").ToString
            Catch ex As Exception
                Exit Sub
            End Try

            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor

            tvImportSchema.Items.Clear()
            cmdImporteerSchema.IsEnabled = False
            cmdImporteerSchemaAsDefault.IsEnabled = False

            PopupTab2ImportWebService.IsOpen = False
            PMmisc.DoEvents()

            ' This local progress window hides the shared field of the same name and is closed
            ' here, not hidden.
            Dim frm As New frmMsgBox
            frm.txtMsg.Text = "Bezig met initialisatie van importschema..."
            frm.txtProcedureInfo.Text = "De applicatie genereert de gevraagde preview..."
            frm.Show()
            PMmisc.DoEvents()
            Dim objServ As nl.welralor.licentieservice.Service = Nothing
            Dim dtWebXML As DataTable = Nothing
            Dim bGelukt As Boolean = True
            Try
                objServ = New nl.welralor.licentieservice.Service
                ' The service returns the requested file as a DataTable; the folder argument and
                ' the file name from BestandsNaam select which file.
                dtWebXML = objServ.GetWebXML("XMLRecord\Dossiers", sWebFile)
            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het genereren van de connectie met PM Webservices." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                bGelukt = False
            End Try

            If bGelukt Then
                ' The staging table is emptied before the insert loop, so a failure during the
                ' loop leaves a partial staging set and no preview.
                Dim sSq As String = "TRUNCATE TABLE tblExplFoldersEigen3"
                PMdb.ExecSQL(sSq)

                Try
                    For Each datarij As DataRow In dtWebXML.Select("")
                        ' Rows without a main folder are skipped. Every name goes through the
                        ' ASCII conversion before being quoted into SQL, and DirID is carried into
                        ' Dir_id.
                        If Not datarij("Dossier_id").ToString = "" Then
                            Dim iNr As Integer = datarij("DirID")
                            Dim sDos As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Dossier_id").ToString)
                            Dim sSb1 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap1").ToString)
                            Dim sSb2 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap2").ToString)
                            Dim sSb3 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap3").ToString)
                            Dim sSb4 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap4").ToString)
                            sSq = " INSERT INTO tblExplFoldersEigen3 (Dir_id, Dossier_id, Submap1, Submap2, Submap3, Submap4) VALUES (" & iNr & ", '" & SqlTekst(sDos) & "', '" & SqlTekst(sSb1) & "', '" & SqlTekst(sSb2) & "', '" & SqlTekst(sSb3) & "', '" & SqlTekst(sSb4) & "')"
                            PMdb.ExecSQL(sSq)
                            If PMdb.ErrorCount > 0 Then
                                PMdb.GetErrorText(1)
                            End If
                        End If
                    Next
                Catch ex As Exception
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxError("Fout bij het schrijven van gegevens uit de import datatable." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
                    bGelukt = False
                End Try
            End If

            If bGelukt Then
                ' Schema ID 0 is passed for the staging table.
                PMtvBuilder.VulTVDossierSjabloon(PMdb, "tblExplFoldersEigen3", tvImportSchema, 0)
                frm.Close()
                'Activeer importknop
                If tvImportSchema.Items.Count > 0 Then
                    cmdImporteerSchema.IsEnabled = True
                    cmdImporteerSchemaAsDefault.IsEnabled = True
                End If
            End If

            frm.Close()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Stages and previews a schema from an XML file, using the same staging table and insert rules
    ''' as the web import. DataTable.ReadXml needs an embedded schema to create columns, so the
    ''' files that load are of the kind ExportSchemaNaarXML writes with XmlWriteMode.WriteSchema.
    ''' Their DirID, Dossier_id and Submap columns match what the loop reads.
    ''' </summary>
    Private Sub ImportXMLschema()
        Dim openFileDlg As New Microsoft.Win32.OpenFileDialog
        openFileDlg.Filter = "XML Files|*.xml"
        openFileDlg.ShowDialog()
        Dim sBestand As String = openFileDlg.FileName
        ' An empty file name means the dialog was cancelled.
        If sBestand = "" Then Exit Sub

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        tvImportSchema.Items.Clear()
        cmdImporteerSchema.IsEnabled = False
        cmdImporteerSchemaAsDefault.IsEnabled = False
        PMmisc.DoEvents()

        Dim dt As New DataTable
        Try
            dt.ReadXml(sBestand)
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het lezen van XML-bestand. De inhoud is waarchijnlijk niet conform de normering van WelraLor." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try
        ' A file that parses but has no rows is reported as non-conforming, and the staging table
        ' is left as it was.
        If dt.Rows.Count = 0 Then
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het lezen van XML-bestand; de inhoud is niet conform de normering van WelraLor." & Environment.NewLine & Environment.NewLine & "Kies een ander XML-bestand of download geaccordeerde schema's via PM webservices.", "", Me)
            Exit Sub
        End If
        ' The staging table is only truncated once the file has been read successfully.
        Dim sSq As String = "TRUNCATE TABLE tblExplFoldersEigen3"
        PMdb.ExecSQL(sSq)

        Try
            For Each datarij As DataRow In dt.Select("")
                If Not datarij("Dossier_id").ToString = "" Then
                    Dim iNr As Integer = datarij("DirID")
                    Dim sDos As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Dossier_id").ToString)
                    Dim sSb1 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap1").ToString)
                    Dim sSb2 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap2").ToString)
                    Dim sSb3 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap3").ToString)
                    Dim sSb4 As String = ClsDocmanagement.Dossier_ASCIIconversie(datarij("Submap4").ToString)
                    sSq = " INSERT INTO tblExplFoldersEigen3 (Dir_id, Dossier_id, Submap1, Submap2, Submap3, Submap4) VALUES (" & iNr & ", '" & SqlTekst(sDos) & "', '" & SqlTekst(sSb1) & "', '" & SqlTekst(sSb2) & "', '" & SqlTekst(sSb3) & "', '" & SqlTekst(sSb4) & "')"
                    PMdb.ExecSQL(sSq)
                    If PMdb.ErrorCount > 0 Then
                        PMdb.GetErrorText(1)
                    End If
                End If
            Next
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het schrijven van gegevens uit de import datatable." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try
        ' Here the progress window covers only the preview build, because the inserts above have
        ' already run.
        Dim frm As New frmMsgBox
        frm.txtMsg.Text = "Bezig met initialisatie van importschema..."
        frm.txtProcedureInfo.Text = "De applicatie genereert de gevraagde preview..."
        frm.Show()
        PMmisc.DoEvents()

        PMtvBuilder.VulTVDossierSjabloon(PMdb, "tblExplFoldersEigen3", tvImportSchema, 0)
        frm.Close()
        'Activeer importknop
        If tvImportSchema.Items.Count > 0 Then
            cmdImporteerSchema.IsEnabled = True
            cmdImporteerSchemaAsDefault.IsEnabled = True
        End If

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Writes every folder row of the selected schema, with all its columns, to an XML file the
    ''' user chooses. The embedded schema lets ImportXMLschema read the file back.
    ''' </summary>
    Private Sub ExportSchemaNaarXML()
        'Alles ophalen
        Try
            Dim iDossierSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            Dim sSchemaNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaNaam").ToString
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            ' DataTable.WriteXml requires a table name, which is why the table is named here.
            Dim dtSchema As New DataTable("DossierSchema")
            Dim sSq As String = " SELECT * FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iDossierSchemaID & " Order BY Dossier_id, Submap1, Submap2, Submap3, Submap4"
            PMdb.GetData(sSq, dtSchema)

            'Openen SaveFileDialog en kiezen destinatie
            Dim strBestand As String = ""

            ' Builds a file name such as Export_Dossierschema_Standaard_<date>_1405.xml for 14:05.
            ' The colons in the time are removed and the slashes in the date are replaced by
            ' hyphens; the exact format follows the current culture.
            Dim sTijd As String = DateTime.Now.ToShortTimeString.Replace(":", "")
            Dim sDatum As String = DateTime.Now.ToShortDateString.Replace("/", "-").Replace("\", "-")
            Dim dlg As New Microsoft.Win32.SaveFileDialog
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            dlg.FileName = "Export_Dossierschema_" & sSchemaNaam & "_" & sDatum & "_" & sTijd & ".xml"
            dlg.DefaultExt = ".xml"
            dlg.Filter = "XML bestand (.xml)|*.xml"
            Dim Result? As Boolean = dlg.ShowDialog()
            If Result = True Then
                strBestand = dlg.FileName
            Else
                ' Cancelling the dialog leaves the Try without writing anything; the cursor is
                ' still reset below.
                Exit Try
            End If
            dtSchema.WriteXml(strBestand, XmlWriteMode.WriteSchema)
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Het exportbestand is opgeslagen op de locatie: '" & strBestand & "'." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het schrijven van gegevens naar XML-bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Moves every ticked relation to the schema chosen in cmbWijzigSchema and proceeds on any
    ''' answer other than No. For a relation that already has a dossier, the main folders of the new
    ''' schema are compared with the disk, and MaakDossier is called whenever one is missing.
    ''' Existing folder trees are not rebuilt. The first database error stops the loop, so earlier
    ''' relations remain moved.
    ''' </summary>
    Private Sub WijzigenSchematoekenning()
        If Not PMmisc.msgBoxInfo("U wilt voor een of meer relaties het gekoppelde dossierschema wijzigen." & Environment.NewLine & Environment.NewLine & "Let op: bij de wijziging zal de procedure controleren of een of meer hoofdmappen van het nieuwe schema (Algemene correspondentie, Jaar, Permanent, Post inkomend, Post uitgaand) al dan niet voorkomen in een evt. reeds bestaand relatiedossier. Zoniet, dan worden deze alsnog aangemaakt." & Environment.NewLine & Environment.NewLine & "BESTAANDE hoofdmapstructuren worden echter NIET overschreven en/of aangevuld! In de regel zal het voornaamste effect zijn, dat pas bij het genereren van nieuwe jaarmappen (zie het menu: 'Onderhoud bestaande relatiedossiers') de gewijzigde schemastructuur wordt gevolgd." & Environment.NewLine & Environment.NewLine & "Wilt u per sé voor de betreffende relatie(s) een volledig nieuwe en aangepaste structuur conform het gewijzigde schema, dan zou u eerst het bestaande dossier kunnen verwijderen en daarna opnieuw het dossier genereren. Dit is echter onwenselijk als u reeds bestanden in het bestaande dossier hebt opgeslagen en geregistreerd (deze bent u dan onherroepelijk kwijt!)." & Environment.NewLine & Environment.NewLine & "Bepaal dus voor uzelf wat u precies wilt en wat de consequenties zijn van uw handelingen. Een alternatief kan zijn, om middels het menu 'Onderhoud bestaande relatiedossiers' individuele dossiers aan te passen." & Environment.NewLine & Environment.NewLine & "Uiteraard geldt het bovenstaande niet voor relaties die nog geen dossier hebben; deze kunt u zonder meer aan een ander schema koppelen." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Try
                Dim iKlantID As Integer = 0
                Dim sZoekCode As String = ""
                Dim iOudeID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
                Dim iNieuweID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWijzigSchema), "DossierSchemaID")
                Dim sSq As String = ""

                ' Only ticked rows are processed, and the selection is taken before the loop, so
                ' the list can be reloaded afterwards without affecting it.
                Dim datarijen() As DataRow = PMdtKlanten.Select("Koppelen=True")
                'Aanpassen van tblNAW & evt. genereren hoofdmappen nieuwe schema
                frm.txtProcedureInfo.Text = "De applicatie wijzigt gekoppeld dossierschema..."
                frm.txtMsg.Text = "Bezig met controleren van dossier..."
                frm.Show()
                PMmisc.DoEvents()
                For Each datarij As DataRow In datarijen
                    iKlantID = datarij("RelatieID")
                    sZoekCode = datarij("ZoekCode").ToString
                    ' The schema link is changed before the folder check, so MaakDossier runs for
                    ' a relation already pointing at the new schema.
                    sSq = " UPDATE tblNAW Set DossierSchemaNr=" & iNieuweID & " WHERE RelatieID=" & iKlantID & ""
                    PMdb.ExecSQL(sSq)
                    If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
                    frm.txtMsg.Text = "Bezig met controleren en/of actualiseren van dossier van " & sZoekCode
                    PMmisc.DoEvents()
                    If Not datarij("DossierAanwezig").ToString = "Nee" Then 'Indien reeds gekoppeld dan kijken of structuur nieuwe schema evt. ontbrekende mappen moet worden aangevuld.
                        Dim dtDossier As New DataTable
                        ' Lists the distinct main folder names of the new schema; MaakDossier is
                        ' called once for each main folder missing under root\Zoekcode.
                        sSq = " SELECT Dossier_id AS HoofdMap FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iNieuweID & " GROUP BY Dossier_id"
                        PMdb.GetData(sSq, dtDossier)
                        For Each datarijD As DataRow In dtDossier.Rows
                            Dim sHoofdMap As String = ""
                            If Not datarijD("HoofdMap") Is DBNull.Value Then
                                sHoofdMap = datarijD("HoofdMap").ToString.Trim
                                If Not Directory.Exists(priv_sDigDos & "\" & sZoekCode & "\" & sHoofdMap) Then
                                    PMdigDos.MaakDossier(PMdb, priv_sDigDos, sZoekCode, iNieuweID, -1, False)
                                End If
                            End If
                        Next
                    End If
                Next
                ' Reloading the current schema makes the moved relations drop out of the list,
                ' because the list only shows relations linked to the schema in cmbSchemas.
                cmbSchemas_SelectionChanged(Nothing, Nothing)
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("Dossierschemakoppeling(en) succesvol aangepast!" & Environment.NewLine & Environment.NewLine & "De betreffende records zijn uit de huidige lijst verdwenen.", MessageBoxButton.OK, Me)
            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het wijzigen van dossierschemakoppeling(en)! De wijzigingen zijn niet of niet geheel opgeslagen." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
            frm.Hide()
            PopupWijzigSchema.IsOpen = False
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected schema and relinks its relations first, so no tblNAW row keeps pointing
    ''' at a removed ID. Relations without a client number go to schema 1 and clients go to schema
    ''' 2. The delete button is disabled for those two IDs, which keeps the fallback targets in
    ''' place. The admin password is asked once per application session through App.pub_bAdminPWDok.
    ''' </summary>
    Private Sub VerwijderenSchema()
        Dim sSchemaStd As String = PMdb.GetValue("DossierSchemaNaam", "tblExplFoldersParent", "DossierSchemaID=2").ToString
        Dim sSchemaOverig As String = PMdb.GetValue("DossierSchemaNaam", "tblExplFoldersParent", "DossierSchemaID=1").ToString
        If Not PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt een compleet dossierschema te verwijderen!" & Environment.NewLine & Environment.NewLine & "Eventueel aan dit schema gekoppelde klanten worden automatisch toegewezen aan het standaardschema: '" & sSchemaStd & "'." & Environment.NewLine & Environment.NewLine & "Eventueel aan dit schema gekoppelde overige relaties worden automatisch toegewezen aan het standaardschema: '" & sSchemaOverig & "'." & Environment.NewLine & Environment.NewLine & " U kunt deze handeling later niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u het schema wilt verwijderen?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            If Not App.pub_bAdminPWDok = True Then
                If Not PMmisc.CheckAdminPWD() Then Exit Sub
                App.pub_bAdminPWDok = True
            End If

            Try
                Dim sSq As String = ""
                Dim iSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
                Dim iKlantID As Integer = 0
                'Eerst een query om niet-klanten te laten overschakelen naar 'Ongeclassificeerd' (ID=1)
                Dim dtIDs As New DataTable
                ' The left join picks every relation whose KlantNr is null, including relations
                ' with no Klanten row at all; these move to schema 1 first.
                sSq = " SELECT tblNAW.RelatieID, DossierSchemaNr FROM tblNAW LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE Klanten.KlantNr Is Null AND DossierSchemaNr=" & iSchemaID & ""
                PMdb.GetData(sSq, dtIDs)
                For Each datarij As DataRow In dtIDs.Rows
                    iKlantID = datarij("RelatieID")
                    sSq = " UPDATE dbo.tblNAW SET DossierSchemaNr=1 WHERE RelatieID=" & iKlantID & ""
                    PMdb.ExecSQL(sSq)
                Next
                dtIDs = New DataTable
                ' Runs after the first pass, so it only sees the remaining relations that do have
                ' a Klanten row, and moves them to schema 2.
                sSq = " SELECT tblNAW.RelatieID, DossierSchemaNr FROM tblNAW INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE DossierSchemaNr=" & iSchemaID & ""
                PMdb.GetData(sSq, dtIDs)
                For Each datarij As DataRow In dtIDs.Rows
                    iKlantID = datarij("RelatieID")
                    sSq = " UPDATE dbo.tblNAW SET DossierSchemaNr=2 WHERE RelatieID=" & iKlantID & ""
                    PMdb.ExecSQL(sSq)
                Next

                ' The folder rows are removed before the parent row, and the combo is then
                ' refilled without the deleted schema.
                sSq = " DELETE FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=" & iSchemaID & ""
                PMdb.ExecSQL(sSq)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
                sSq = " DELETE FROM tblExplFoldersParent WHERE DossierSchemaID=" & iSchemaID & ""
                PMdb.ExecSQL(sSq)
                If PMdb.ErrorCount > 0 Then
                    PMdb.GetErrorText(1)
                End If
                VulSchemaLijst()
            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij verwijderen van dossierschema!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates a schema with three bare main folder rows (Algemene correspondentie, Jaar and
    ''' Permanent), each with only Dossier_id set. The value returned by InsertRecord on the parent
    ''' table is used as the new schema's ID.
    ''' </summary>
    Private Sub NieuwSchemaGenereren(ByVal sSchemaNaam As String)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
            Dim iSchemaID As Integer = 0
            Dim htParams = New Hashtable
            htParams("DossierSchemaNaam") = sSchemaNaam
            iSchemaID = PMdb.InsertRecord("tblExplFoldersParent", htParams)
            Dim iTeller As Integer = 1
            ' The loop runs with iTeller at 1, 2 and 3 and maps each value to one main folder name
            ' before inserting it.
            Do
                Dim sHoofdMap As String = ""
                If iTeller = 1 Then
                    sHoofdMap = "Algemene correspondentie"
                ElseIf iTeller = 2 Then
                    sHoofdMap = "Jaar"
                ElseIf iTeller = 3 Then
                    sHoofdMap = "Permanent"
                End If
                htParams = New Hashtable
                htParams("DossierSchemaID") = iSchemaID
                htParams("Dossier_id") = sHoofdMap
                PMdb.InsertRecord("tblExplFoldersDossierSchemas", htParams)
                iTeller += 1
            Loop Until iTeller > 3
            ' The list is refilled and the new schema is selected by its display text.
            VulSchemaLijst()
            cmbSchemas.Text = sSchemaNaam
            cmbSchemas.Focus()
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het toevoegen van schema! De wijzigingen zijn niet of niet geheel opgeslagen." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        PopupSchemaWijzigen.IsOpen = False
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Renames the selected schema through UpdateRecords, then refills the combo and selects the
    ''' renamed entry by its new text.
    ''' </summary>
    Private Sub WijzigenSchemaNaam(ByVal sSchemaNaam As String)
        Dim iSchemaID As Integer = 0
        Try
            iSchemaID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            Dim aWhere = New Hashtable
            aWhere("DossierSchemaID") = iSchemaID
            Dim aUpdate = New Hashtable
            aUpdate("DossierSchemaNaam") = sSchemaNaam
            PMdb.UpdateRecords("tblExplFoldersParent", aUpdate, aWhere)
            VulSchemaLijst()
            cmbSchemas.Text = sSchemaNaam
            cmbSchemas.Focus()
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij wijzigen van schemanaam!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        PopupSchemaWijzigen.IsOpen = False
    End Sub

    ''' <summary>
    ''' Copies the staged import rows into a schema. A non-empty name creates a new parent row and
    ''' uses its ID; an empty name targets schema 2, whose folder rows the caller has just deleted.
    ''' The staging table itself is left untouched.
    ''' </summary>
    Private Sub ImportSchemaOpslaan(ByVal sSchemaNaam As String)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
            Dim sSq As String = ""
            Dim iSchemaID As Integer = 0
            If sSchemaNaam <> "" Then 'Uitgangspunt= de database van PM bevat reeds alle schema's en hoofdmappen (voor nu 3 stuks. Zie table tblExplFoldersParent).
                Dim htParams = New Hashtable
                htParams("DossierSchemaNaam") = sSchemaNaam
                iSchemaID = PMdb.InsertRecord("tblExplFoldersParent", htParams)
            Else
                iSchemaID = 2
            End If
            ' Copies every staging row in a single INSERT ... SELECT with the target ID as a
            ' constant column.
            sSq = " INSERT INTO tblExplFoldersDossierSchemas (DossierSchemaID, Dossier_id, Submap1, Submap2, Submap3, Submap4) SELECT " & iSchemaID & " AS DossierSchemaID, Dossier_id, Submap1, Submap2, Submap3, Submap4 FROM tblExplFoldersEigen3"
            PMdb.ExecSQL(sSq)
            If PMdb.ErrorCount > 0 Then
                PMdb.GetErrorText(1)
            End If
            'Mocht dossierschema nieuwe aanvulling al door gebruiker hebben voorzien van hoofdmappen dan deze alsnog aanvullen op het bestaande sjabloon.
            sSq = " SELECT DossierSchemaID, Dossier_id FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID='" & iSchemaID & "' AND Dossier_id='Algemene correspondentie'"
            ' Only Algemene correspondentie is added when missing; the Jaar and Permanent main
            ' folders are not checked.
            If PMdb.GetRecord(sSq) Is Nothing Then
                sSq = " INSERT INTO tblExplFoldersDossierSchemas(DossierSchemaID, Dossier_id) VALUES (" & iSchemaID & ",'Algemene correspondentie')"
                PMdb.ExecSQL(sSq)
            End If
            ' Both trees are cleared and the import buttons disabled so the same staging set is
            ' not saved twice by accident.
            tvImportSchema.Items.Clear()
            tvDossierSchemas.Items.Clear()
            cmdImporteerSchema.IsEnabled = False
            cmdImporteerSchemaAsDefault.IsEnabled = False

            VulSchemaLijst()

            ' Switching back to tab 0 also swaps the visible buttons through
            ' tbCtrl_SelectionChanged.
            tbCtrl.SelectedIndex = 0
            If sSchemaNaam <> "" Then
                cmbSchemas.Text = sSchemaNaam
                cmbSchemas.Focus()
            End If

            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Het importeren is voltooid!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het schrijven van import-gegevens naar de database." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Starts the file behind a tree item, whose Tag is read as a full path. It only does so when
    ''' the path exists and the item is a leaf; a failed start shows an error without an owner
    ''' window.
    ''' </summary>
    Private Sub OpenFile(ByVal ti As TreeViewItem)
        If (Not ti Is Nothing) Then
            Dim fi As FileInfo = New FileInfo(ti.Tag.ToString)
            If (fi.Exists AndAlso PMTVPopUp.isLeaf(ti)) Then ' as a sanity check
                ' Starting the file path as a process lets the system open it with its associated
                ' program.
                Using p As Process = New Process
                    p.StartInfo.FileName = fi.FullName
                    Try
                        p.Start()
                    Catch exc As Exception
                        PMmisc.msgBoxError("Fout bij openen van bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & exc.Message, exc.Message, Nothing)
                    End Try
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies Src into Dest recursively, creating Dest if needed and overwriting files with the
    ''' same name. For example, Src C:\a holding x.txt and folder b, copied to D:\c, gives
    ''' D:\c\x.txt and a recursive call into D:\c\b\. Dest must not be empty because its last
    ''' character is read. The function returns True whenever it finishes; errors are thrown to the
    ''' caller.
    ''' </summary>
    Private Function CopyDirectory(ByVal Src As String, ByVal Dest As String) As Boolean
        ' Ensures Dest ends with a separator so that appending a file or folder name forms a valid
        ' path.
        If Dest.Substring(Dest.Length - 1, 1) <> Path.DirectorySeparatorChar Then Dest += Path.DirectorySeparatorChar
        If Not Directory.Exists(Dest) Then Directory.CreateDirectory(Dest)
        Dim sEnt As String
        For Each sEnt In Directory.GetFileSystemEntries(Src)
            ' Reports progress on the shared progress window, which the caller is expected to have
            ' shown.
            frm.txtMsg.Text = "Bezig met kopiëren van " & sEnt & "..."
            PMmisc.DoEvents()
            If IO.Directory.Exists(sEnt) Then
                CopyDirectory(sEnt, Dest & Path.GetFileName(sEnt))
            Else
                System.IO.File.Copy(sEnt, Dest & Path.GetFileName(sEnt), True)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Maakt een tekstwaarde geschikt voor gebruik tussen enkele aanhalingstekens in SQL.
    ''' </summary>
    Private Shared Function SqlTekst(ByVal sWaarde As String) As String
        ' Nothing yields an empty string, and each single quote is doubled, so O'Brien becomes
        ' O''Brien and stays one literal inside '...'.
        If sWaarde Is Nothing Then Return ""
        Return sWaarde.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Refreshes everything that depends on the selected schema: the folder tree, the relation
    ''' list, and the delete button. Several routines call this handler directly with Nothing
    ''' arguments as a refresh. Schemas 1 and 2 cannot be deleted because VerwijderenSchema and the
    ''' default import rely on them. Errors, such as no selection, are ignored.
    ''' </summary>
    Private Sub cmbSchemas_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            Dim iSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            PMtvBuilder.VulTVDossierSjabloon(PMdb, "tblExplFoldersDossierSchemas", tvDossierSchemas, iSchemaID)
            VulRelatieLijst(iSchemaID)
            If iSchemaID = 1 Or iSchemaID = 2 Then
                cmdVerwijderenSchema.IsEnabled = False
            Else
                cmdVerwijderenSchema.IsEnabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdToevoegenSchema_Click(sender As Object, e As RoutedEventArgs)
        DossierSchemasPopUp("Nieuw")
    End Sub
    Private Sub cmdSchemaNaamWijzigen_Click(sender As Object, e As RoutedEventArgs)
        DossierSchemasPopUp("NaamWijzigen")
    End Sub

    Private Sub cmdImporteerSchema_Click(sender As Object, e As RoutedEventArgs)
        ' The third caption mode makes the confirm button save the staged preview under the name
        ' typed in the popup.
        DossierSchemasPopUp("ImportSchemaOpslaan")
    End Sub
    ''' <summary>
    ''' Replaces the default schema 2 with the staged import after a confirmation and the admin
    ''' password. Its folder rows are deleted first, and ImportSchemaOpslaan with an empty name then
    ''' copies the staged rows under ID 2.
    ''' </summary>
    Private Sub cmdImporteerSchemaAsDefault_Click(sender As Object, e As RoutedEventArgs)
        If Not PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt een alternatief standaard-dossiersjabloon te genereren!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling later niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Houdt u er daarom rekening mee, dat hiermee het 'oude' standaardsjabloon definitief wordt verwijderd. In de toekomst zullen ook voor huidige dossiers de nieuwe jaarmappen volgens het gewijzigde schema worden aangemaakt." & Environment.NewLine & Environment.NewLine & "Wilt u het oude sjabloon toch behouden, exporteer het dan - vóórdat u deze handeling uitvoert! - naar XML (zie het tabblad 'Dossierschema's') en importeer het daarna onder een andere naam." & Environment.NewLine & Environment.NewLine & "Let op: het sjabloon dient 3 hoofdmappen te hebben: 'Algemene correspondentie', 'Jaar' en 'Permanent'." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u het standaard-dossiersjabloon nú wilt vervangen?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            If Not App.pub_bAdminPWDok = True Then
                If Not PMmisc.CheckAdminPWD() Then Exit Sub
                App.pub_bAdminPWDok = True
            End If
            Dim sSq As String = "DELETE FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID=2"
            PMdb.ExecSQL(sSq)
            If PMdb.ErrorCount > 0 Then
                PMdb.GetErrorText(1)
            End If
            ImportSchemaOpslaan("")
        End If
    End Sub

    ''' <summary>
    ''' Validates the typed schema name and dispatches on the popup caption. An empty name does
    ''' nothing. A name that fails the ASCII check, or that already exists in tblExplFoldersParent,
    ''' keeps the popup open for retyping. The existence check also applies to renames, so renaming
    ''' a schema to its own name is rejected.
    ''' </summary>
    Private Sub cmdBevestigenSchema_Click(sender As Object, e As RoutedEventArgs)
        Dim sSchemaNwe As String = txtSchemaNaam.Text.Trim
        If Not sSchemaNwe = "" Then
            If Not ClsDocmanagement.Dossier_ASCIIfout(sSchemaNwe) Then
                Dim iSchemaID As Integer = 0
                Try
                    ' If the lookup throws, for example because no row is found, iSchemaID stays 0
                    ' and the name counts as new.
                    iSchemaID = PMdb.GetValue("DossierSchemaID", "tblExplFoldersParent", "DossierSchemaNaam='" & SqlTekst(sSchemaNwe) & "'")
                Catch ex As Exception
                End Try
                If iSchemaID <> 0 Then
                    PopupSchemaWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("De door u opgegeven schemanaam bestaat reeds!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtSchemaNaam.Focus()
                    txtSchemaNaam.SelectAll()
                    PopupSchemaWijzigen.StaysOpen = False
                    Exit Sub
                End If

                If txtSchemaTxt.Text = "Nieuw dossierschema genereren" Then
                    NieuwSchemaGenereren(sSchemaNwe)
                ElseIf txtSchemaTxt.Text = "Naam dossierschema wijzigen" Then
                    WijzigenSchemaNaam(sSchemaNwe)
                Else
                    ImportSchemaOpslaan(sSchemaNwe)
                End If
            Else
                PopupSchemaWijzigen.StaysOpen = True
                PMmisc.msgBoxError("Uw invoer voldoet niet aan de z.g. ASCII-norm! Gebruik geen speciale tekens, behalve evt. liggende streepjes ( - ) of underscores ( _ )." & Environment.NewLine & Environment.NewLine & "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)
                txtSchemaNaam.Focus()
                txtSchemaNaam.SelectAll()
                PopupSchemaWijzigen.StaysOpen = False
            End If
        End If
    End Sub
    Private Sub cmdVerwijderenSchema_Click(sender As Object, e As RoutedEventArgs)
        VerwijderenSchema()
    End Sub

    Private Sub cmdVerversen_Click(sender As Object, e As RoutedEventArgs)
        ' Rebuilds the tree and list for the current schema by calling the selection handler
        ' directly.
        cmbSchemas_SelectionChanged(Nothing, Nothing)
    End Sub
    Private Sub cmdXML_Click(sender As Object, e As RoutedEventArgs)
        ExportSchemaNaarXML()
    End Sub

    ''' <summary>
    ''' Reloads the relation list for the current schema after a category box changes;
    ''' VulRelatieLijst uses the first ticked box.
    ''' </summary>
    Private Sub chkKlanten_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim iSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            VulRelatieLijst(iSchemaID)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects the item under the right mouse button, because the context menu and the add, rename
    ''' and delete routines all act on SelectedItem rather than on the click position. A click
    ''' outside any item throws, and the exception is ignored.
    ''' </summary>
    Private Sub tvDossierSchemas_MouseRightButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Try
            Dim pnt As Point = e.GetPosition(tvDossierSchemas)
            Dim tvi As New TreeViewItem
            tvi = PMtvBuilder.GetTreeViewItem(tvDossierSchemas, pnt)
            tvi.IsSelected = True
            tvi.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tvDossierSchemas_PreviewMouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
    End Sub

    ''' <summary>
    ''' Enables the tree menu entries by folder level. Level 1 main folders can only get children,
    ''' level 5 (the deepest) cannot get children, and levels 2 to 4 allow all three actions. The
    ''' menu entries sit at indexes 0, 2 and 4 of the resource menu.
    ''' </summary>
    Private Sub tvDossierSchemas_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
        Dim tvi As System.Windows.Controls.TreeViewItem = DirectCast(tvDossierSchemas.SelectedItem, System.Windows.Controls.TreeViewItem)
        Dim menu As System.Windows.Controls.ContextMenu = DirectCast(Me.FindResource("TreeViewContextMenuSchemas"), System.Windows.Controls.ContextMenu)
        Dim mnuItemToevoegen = DirectCast(menu.Items(0), MenuItem)
        Dim mnuItemWijzigen = DirectCast(menu.Items(2), MenuItem)
        Dim mnuItemVerwijderen = DirectCast(menu.Items(4), MenuItem)
        Dim sLevel As String = ""
        Try
            ' With no selected item, or an item without a Tag, reading the Tag throws; the catch
            ' then disables all three entries.
            sLevel = tvi.Tag.ToString.Substring(0, 1)
        Catch ex As Exception
            If sLevel = "" Then
                mnuItemToevoegen.IsEnabled = False
                mnuItemWijzigen.IsEnabled = False
                mnuItemVerwijderen.IsEnabled = False
                Exit Sub
            End If
        End Try

        If sLevel = "1" Then
            mnuItemToevoegen.IsEnabled = True
            mnuItemWijzigen.IsEnabled = False
            mnuItemVerwijderen.IsEnabled = False
        ElseIf sLevel = "5" Then
            mnuItemToevoegen.IsEnabled = False
            mnuItemWijzigen.IsEnabled = True
            mnuItemVerwijderen.IsEnabled = True
        Else
            mnuItemToevoegen.IsEnabled = True
            mnuItemWijzigen.IsEnabled = True
            mnuItemVerwijderen.IsEnabled = True
        End If
    End Sub
    Private Sub mnuItemToevoegen_Click(sender As Object, e As RoutedEventArgs)
        ' True opens the folder popup in add mode; the rename handler below passes False.
        SchemaFolderWijzigen(True)
    End Sub
    Private Sub mnuItemWijzigen_Click(sender As Object, e As RoutedEventArgs)
        SchemaFolderWijzigen(False)
    End Sub

    ''' <summary>
    ''' Checks the typed folder name and dispatches to rename or add based on the popup caption. An
    ''' empty caption means the popup was never opened, so nothing happens. Names that fail the
    ''' ASCII check keep the popup open, and a rename to the same trimmed name is rejected before
    ''' any database access.
    ''' </summary>
    Private Sub cmdBevestigenFolderWijzigen_Click(sender As Object, e As RoutedEventArgs)
        If Not txtMapType.Text.Trim = "" Then
            If ClsDocmanagement.Dossier_ASCIIfout(txtMapNaam.Text) Then
                PopupFoldersWijzigen.StaysOpen = True
                PMmisc.msgBoxError("Uw invoer voldoet niet aan de z.g. ASCII-norm! Gebruik geen speciale tekens, behalve evt. liggende streepjes ( - ) of underscores ( _ )." & Environment.NewLine & Environment.NewLine & "Uw wijziging(en) worden niet opgeslagen. Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine, "", Me)
                txtMapNaam.Focus()
                txtMapNaam.SelectAll()
                PopupFoldersWijzigen.StaysOpen = False
                Exit Sub
            End If
            If txtMapType.Text = "Naam map wijzigen" Then
                Dim sHuidigeMapNaam As String = ""
                sHuidigeMapNaam = DirectCast(tvDossierSchemas.SelectedItem, System.Windows.Controls.TreeViewItem).Header.ToString.Trim
                If sHuidigeMapNaam = txtMapNaam.Text.Trim Then
                    PopupFoldersWijzigen.StaysOpen = True
                    PMmisc.msgBoxInfo("U hebt de mapnaam niet gewijzigd!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                    txtMapNaam.Focus()
                    txtMapNaam.SelectAll()
                    PopupFoldersWijzigen.StaysOpen = False
                    Exit Sub
                Else
                    ItemWijzigenOpslaan()
                End If
            Else
                ItemNieuwOpslaan()
            End If
        End If
    End Sub

    Private Sub mnuItemVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        ItemVerwijderen()
    End Sub
    ''' <summary>
    ''' Moves the list selection to the relation picked in the combo and scrolls it into view.
    ''' DoEvents first lets pending UI work finish; any failure only resets the cursor.
    ''' </summary>
    Private Sub cmbRelaties_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            PMmisc.DoEvents()
        Catch ex As Exception
        End Try
        Try
            Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRelaties), "RelatieID")
            PMmisc.SelectDataRowInListView(lvwKlanten, "RelatieID", iRelatieID.ToString)
            lvwKlanten.ScrollIntoView(lvwKlanten.Items.Item(lvwKlanten.SelectedIndex))
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the list selection into the combo by RelatieID. Setting the combo to the value it
    ''' already has raises no further change, so this handler and the combo handler stop after one
    ''' round.
    ''' </summary>
    Private Sub lvwKlanten_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Try
            Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID")
            cmbRelaties.SelectedValue = iRelatieID
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Walks up the visual tree from the clicked checkbox to its ListViewItem, then to the
    ''' ListView, and selects that row. This way the context menu and info actions refer to the row
    ''' whose box was just clicked. If no ListViewItem is found, the selection step throws and is
    ''' ignored.
    ''' </summary>
    Private Sub chk1_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim DependencyObject As DependencyObject = CType(sender, DependencyObject)
            While DependencyObject IsNot Nothing AndAlso Not TypeOf DependencyObject Is ListViewItem
                DependencyObject = VisualTreeHelper.GetParent(DependencyObject)
            End While
            Dim LVI As ListViewItem = CType(DependencyObject, ListViewItem)
            While DependencyObject IsNot Nothing AndAlso Not TypeOf DependencyObject Is ListView
                DependencyObject = VisualTreeHelper.GetParent(DependencyObject)
            End While
            Dim LV As ListView = CType(DependencyObject, ListView)
            LV.SelectedItem = LVI.Content
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the relation list menu before it opens; the entries sit at even indexes 0 to 8 of
    ''' the resource menu. On an empty list the menu is suppressed through e.Handled.
    ''' </summary>
    Private Sub lvwKlanten_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        Dim menu As ContextMenu = DirectCast(Me.FindResource("ListViewContextMenuRelaties"), ContextMenu)
        Dim mnuItemExclude = DirectCast(menu.Items(0), MenuItem)
        Dim mnuItemInclude = DirectCast(menu.Items(2), MenuItem)
        Dim mnuItemSelectAll = DirectCast(menu.Items(4), MenuItem)
        Dim mnuItemDeSelectAll = DirectCast(menu.Items(6), MenuItem)
        Dim mnuItemKlantenInfo = DirectCast(menu.Items(8), MenuItem)
        If Not lvwKlanten.HasItems Then
            e.Handled = True
            Exit Sub
        End If
        Try
            'Controle of bestaande dossiers aanwezig zijn in geselecteerde recordset
            Dim iKoppelingID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID")
            Dim datarijen() As DataRow = PMdtKlanten.Select("Koppelen=True")
            ' The count equals the number of ticked rows; when there are none, mnuItemExclude,
            ' mnuItemInclude and mnuItemSelectAll stay disabled.
            Dim iTeller As Integer = 0
            For Each datarij As DataRow In datarijen
                iTeller += 1
            Next
            If iTeller <> 0 Then
                mnuItemExclude.IsEnabled = True
                mnuItemInclude.IsEnabled = True
                mnuItemSelectAll.IsEnabled = True
            Else
                mnuItemExclude.IsEnabled = False
                mnuItemInclude.IsEnabled = False
                mnuItemSelectAll.IsEnabled = False
            End If
            'Controle of dossier aanwezig is (te genereren- of verwijderen)
            Dim sAanwezig As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "DossierAanwezig").ToString

            ' mnuItemDeSelectAll depends on whether the selected row has a dossier on disk, not on
            ' the ticks.
            If sAanwezig = "Nee" Then
                mnuItemDeSelectAll.IsEnabled = False
            Else
                mnuItemDeSelectAll.IsEnabled = True
            End If
            mnuItemKlantenInfo.IsEnabled = True
        Catch ex As Exception
            mnuItemExclude.IsEnabled = False
            mnuItemInclude.IsEnabled = False
            mnuItemSelectAll.IsEnabled = False
            mnuItemDeSelectAll.IsEnabled = False
            mnuItemKlantenInfo.IsEnabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Ticks every row in PMdtKlanten; the checkboxes bound to the rows pick up the change.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            For Each datarij As DataRow In PMdtKlanten.Select
                datarij("Koppelen") = True
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdDeSelectAll_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            For Each datarij As DataRow In PMdtKlanten.Select
                datarij("Koppelen") = False
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the target combo with every schema except the current one, preselects the first, and
    ''' opens the reassignment popup at the mouse. The change itself runs only when
    ''' cmdBevestigenSchemaWijzigen_Click calls WijzigenSchematoekenning.
    ''' </summary>
    Private Sub mnuWijzigSchemaAllemaal_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            Dim iSchemaID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemas), "DossierSchemaID")
            Dim sSq As String = " SELECT DossierSchemaID, DossierSchemaNaam FROM tblExplFoldersParent WHERE DossierSchemaID<>" & iSchemaID & " ORDER BY DossierSchemaNaam"
            Dim dt As New DataTable
            PMdb.GetData(sSq, dt)
            cmbWijzigSchema.DataContext = dt
            cmbWijzigSchema.DisplayMemberPath = dt.Columns("DossierSchemaNaam").ToString
            cmbWijzigSchema.SelectedValuePath = dt.Columns("DossierSchemaID").ToString
            cmbWijzigSchema.SelectedIndex = 0

            txtAllesOfEen.Text = "Wijzigen dossierschema voor geselecteerde relatie(s)"
            PopupWijzigSchema.Placement = Primitives.PlacementMode.Mouse
            PopupWijzigSchema.IsOpen = True
            PopupWijzigSchema.StaysOpen = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdBevestigenSchemaWijzigen_Click(sender As Object, e As RoutedEventArgs)
        WijzigenSchematoekenning()
    End Sub

    ''' <summary>
    ''' Creates dossiers for ticked relations that have none yet. It proceeds on any answer other
    ''' than No. Each dossier follows the relation's own SchemaNr, and only calls where MaakDossier
    ''' returns True are counted. Errors end the loop silently, and the list is reloaded so
    ''' DossierAanwezig reflects the new folders.
    ''' </summary>
    Private Sub mnuDossierMaken_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If Not PMmisc.msgBoxInfo("U wilt voor een of meer relaties een dossier aanleggen." & Environment.NewLine & Environment.NewLine & "Let op: het dossier wordt aangelegd conform het gekoppelde schema. Eventueel aangevinkte relaties met een reeds bestaand digitaal dossier worden automatisch overgeslagen." & Environment.NewLine & Environment.NewLine & "De procedure kan enige tijd in beslag nemen, afhankelijk van het aantal betrokken relaties en de omvang van het dossierschema." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Try
                Dim iKlantID As Integer = 0
                Dim sZoekCode As String = ""
                Dim iTeller As Integer = 0
                Dim datarijen() As DataRow = PMdtKlanten.Select("Koppelen=True")
                frm.txtProcedureInfo.Text = "De applicatie legt dossiers aan..."
                frm.Show()
                PMmisc.DoEvents()
                For Each datarij As DataRow In datarijen
                    iKlantID = datarij("RelatieID")
                    sZoekCode = datarij("ZoekCode").ToString
                    frm.txtMsg.Text = "Bezig met genereren van dossier van " & sZoekCode
                    PMmisc.DoEvents()
                    ' Rows already marked 'Ja' are skipped, so existing dossiers are never
                    ' regenerated here.
                    If Not datarij("DossierAanwezig").ToString = "Ja" Then
                        If PMdigDos.MaakDossier(PMdb, priv_sDigDos, sZoekCode, datarij("SchemaNr"), -1) Then iTeller += 1
                    End If
                Next
                cmbSchemas_SelectionChanged(Nothing, Nothing)
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("De applicatie heeft " & iTeller.ToString & " dossier(s) gegenereerd!", MessageBoxButton.OK, Me)
            Catch ex As Exception
            End Try
            frm.Hide()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Deletes the dossier folder of every ticked relation that has one, together with that
    ''' relation's rows in four document and mail tables. The admin password is checked before the
    ''' confirmation, and the action proceeds on any answer other than No.
    ''' </summary>
    Private Sub mnuDossierVerwijderen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If Not App.pub_bAdminPWDok = True Then
            If Not PMmisc.CheckAdminPWD() Then Exit Sub
            App.pub_bAdminPWDok = True
        End If
        If Not PMmisc.msgBoxInfo("U wilt het digitaal dossier van een of meer relaties verwijderen." & Environment.NewLine & Environment.NewLine & "Let op: hierbij worden zowel de mappenstructuren, de daarin opgeslagen bestanden als alle gekoppelde bestandsregistraties uit de database (definitief) verwijderd!" & Environment.NewLine & Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Try
                Dim iKlantID As Integer = 0
                Dim sZoekCode As String = ""
                Dim iTeller As Integer = 0
                Dim datarijen() As DataRow = PMdtKlanten.Select("Koppelen=True")
                frm.txtProcedureInfo.Text = "De applicatie verwijdert dossiers..."
                frm.Show()
                PMmisc.DoEvents()
                Dim sSq As String = ""
                For Each datarij As DataRow In datarijen
                    iKlantID = datarij("RelatieID")
                    sZoekCode = datarij("ZoekCode").ToString
                    ' Requiring a non-empty Zoekcode matters because an empty one would make the
                    ' path the dossier root itself, which the recursive delete would then remove
                    ' entirely.
                    If Not datarij("DossierAanwezig").ToString = "Nee" AndAlso sZoekCode.Trim <> "" Then
                        frm.txtMsg.Text = "Bezig met verwijderen van dossier van " & sZoekCode
                        PMmisc.DoEvents()
                        Try
                            ' The recursive delete removes the folder with all its files. The
                            ' counter increases once the folder is gone, even if a later database
                            ' delete fails. An error shows a message and the loop continues with
                            ' the next relation.
                            Directory.Delete(priv_sDigDos & "\" & sZoekCode, True)
                            iTeller += 1
                            sSq = " DELETE FROM bb_leadsheet_documents WHERE CompanyID=" & iKlantID & ""
                            PMdb.ExecSQL(sSq)
                            sSq = " DELETE FROM tblPostInkomend WHERE Tbv=" & iKlantID & ""
                            PMdb.ExecSQL(sSq)
                            sSq = " DELETE FROM tblPostUitgaand WHERE DossierVan=" & iKlantID & ""
                            PMdb.ExecSQL(sSq)
                            sSq = " DELETE FROM tblDocs WHERE Rel_id=" & iKlantID & ""
                            PMdb.ExecSQL(sSq)
                        Catch ex As Exception
                            frm.Hide()
                            Cursor = Cursors.Arrow
                            Mouse.OverrideCursor = Nothing
                            PMmisc.msgBoxError("Er is een fout opgetreden bij het verwijderen van een dossier!" & Environment.NewLine & Environment.NewLine & "De oorzaak is wellicht een geopend bestand; hierdoor blokkeert Windows alle rechten op de bronlocatie." & Environment.NewLine & Environment.NewLine & "Het kan ook zijn, dat u via uw Windows-account geen rechten heeft om mappen te verwijderen. Neem contact op met uw systeembeheerder.", "", Me)
                        End Try
                    End If
                Next
                cmbSchemas_SelectionChanged(Nothing, Nothing)
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("De applicatie heeft " & iTeller.ToString & " dossier(s) verwijderd!", MessageBoxButton.OK, Me)
            Catch ex As Exception
            End Try
            frm.Hide()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the relation info dialog modally for the selected row's RelatieID; any failure is
    ''' ignored.
    ''' </summary>
    Private Sub mnuKlantenInfo_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            Dim iRelatieID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID")
            Dim oNawInfo As New BRANODEX.frmRelatieInfo
            oNawInfo.pub_iRelatieID = iRelatieID
            oNawInfo.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens a non-modal view of the selected relation's dossier folder, without files. The company
    ''' name for the header is looked up by Zoekcode, and nothing opens when the folder
    ''' root\Zoekcode does not exist.
    ''' </summary>
    Private Sub mnuToonBestaandDossier_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim sZoekCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "Zoekcode").ToString
        If Not Directory.Exists(priv_sDigDos & "\" & sZoekCode) Then
            PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!", MessageBoxButton.OK, Me)
            Exit Sub
        End If
        Dim sBedrijf As String = Convert.ToString(PMdb.GetValue("BedrijfsNaam", "tblNAW", "Zoekcode='" & SqlTekst(sZoekCode) & "'"))
        Dim form As New frmDossierview
        form.pub_sDialogHeader = "Dossier van " & sBedrijf
        form.pub_sDoorgegevenZoekcode = sZoekCode
        form.pub_bIncludeFiles = False
        form.Show()
    End Sub

    ''' <summary>
    ''' Fetches the list of downloadable schema files from the web service into lvwZWebFiles and
    ''' opens the selection popup. The download button then passes the chosen BestandsNaam to
    ''' ImportWebschema.
    ''' </summary>
    Private Sub cmdImportWeb_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
            Dim objServ As nl.welralor.licentieservice.Service = New nl.welralor.licentieservice.Service
            Dim dtWebXML As DataTable = objServ.GetWebXML("XMLRecord\Dossiers", "Inhoud.xml")
            lvwZWebFiles.DataContext = dtWebXML
            lvwZWebFiles.SelectedIndex = 0
            PopupTab2ImportWebService.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
            PopupTab2ImportWebService.IsOpen = True
            PopupTab2ImportWebService.StaysOpen = False
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Fout bij het genereren van de connectie met PM Webservices." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub cmdTab2DownloadWebSchema_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ImportWebschema()
    End Sub

    Private Sub cmdImportXML_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ImportXMLschema()
    End Sub

    ''' <summary>
    ''' Opens the relocation popup. The admin password is asked every time here, without checking
    ''' the session flag. A new folder tree is created on each open, and the confirm button stays
    ''' disabled until a valid choice is made.
    ''' </summary>
    Private Sub mnuLocatieDossier_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If Not PMmisc.CheckAdminPWD Then Exit Sub
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Try
            If priv_sDigDos = "" Then
                txtHuidigeLocatie.Text = "- geen"
            Else
                txtHuidigeLocatie.Text = priv_sDigDos
            End If
            PMTVSysteem = New TreeViewData(tvNweLocatie)
            cmdLocatieBevestigen.IsEnabled = False
            PopupLocatieDigitaalDossier.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
            PopupLocatieDigitaalDossier.IsOpen = True
            PopupLocatieDigitaalDossier.StaysOpen = False
        Catch ex As Exception
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' A left click on a non-leaf item fills its children on demand; a click outside any item does
    ''' nothing.
    ''' </summary>
    Private Sub tvNweLocatie_PreviewMouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        If tvNweLocatie.Items.Count = 0 Then Exit Sub
        Try
            Dim ti As System.Windows.Controls.TreeViewItem = PMTVSysteem.GetTreeViewItem(tvNweLocatie, e.GetPosition(tvNweLocatie))
            If ti Is Nothing Then Exit Sub
            If Not PMTVSysteem.isLeaf(ti) Then
                Cursor = Cursors.Wait
                Mouse.OverrideCursor = Cursor
                PMTVSysteem.FillItem(ti, True)
            End If
        Catch ex As Exception
        End Try
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Stores the right-clicked item and its position and selects that item, so the selection
    ''' handler runs for it.
    ''' </summary>
    Private Sub tvNweLocatie_PreviewMouseRightButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        If tvNweLocatie.Items.Count = 0 Then Exit Sub
        PMTVSysteem.RightButtonDown(e)
        If Not PMTVSysteem.RightClickedItem Is Nothing Then
            RightClickedItem = PMTVSysteem.RightClickedItem
            RightClickedItem.IsSelected = True
            RightButtonClickedAt = PMTVSysteem.RightButtonClickedAt
        End If
    End Sub

    ''' <summary>
    ''' Each new selection resets the choice to the drive-letter option and clears the UNC path
    ''' through optUNC_Click. Confirm is re-enabled only when the item has a Tag and is not a leaf.
    ''' </summary>
    Private Sub tvNweLocatie_SelectedItemChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        cmdLocatieBevestigen.IsEnabled = False
        optDriveLetter.IsChecked = True
        optUNC_Click(Nothing, Nothing)
        Try
            Dim sSq As String = DirectCast(tvNweLocatie.SelectedItem, System.Windows.Controls.TreeViewItem).Tag.ToString
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            Dim ti As System.Windows.Controls.TreeViewItem = CType(tvNweLocatie.SelectedItem, System.Windows.Controls.TreeViewItem)
            If ti Is Nothing Then Exit Sub
            If PMTVSysteem.isLeaf(ti) Then Exit Sub
        Catch ex As Exception
        End Try
        cmdLocatieBevestigen.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Shows the size, the number of relation dossiers (the first-level subfolders of the root),
    ''' and the total counts of folders and files. DoEvents between steps updates the status text,
    ''' and StaysOpen keeps the location popup open while the message box has focus. Nothing happens
    ''' when the root does not exist.
    ''' </summary>
    Private Sub cmdDossierAnalyse_Click(sender As Object, e As RoutedEventArgs)
        If Directory.Exists(priv_sDigDos) Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            PopupLocatieDigitaalDossier.StaysOpen = True
            txtInfoAnalyse.Text = "De applicatie berekent omvang van dossier..."
            PMmisc.DoEvents()
            Dim dblSize As Double = ClsDocmanagement.GetFolderSize(priv_sDigDos)
            Dim sSize As String = ClsDocmanagement.FormatSize(dblSize)
            Dim iRelatiedossiers As Integer = Directory.GetDirectories(priv_sDigDos).Length
            txtInfoAnalyse.Text = "De applicatie berekent aantal mappen in dossier..."
            PMmisc.DoEvents()
            Dim iMappen As Integer = Directory.GetDirectories(priv_sDigDos, "*", System.IO.SearchOption.AllDirectories).Length
            txtInfoAnalyse.Text = "De applicatie berekent aantal bestanden in dossier..."
            PMmisc.DoEvents()
            Dim iBestanden As Integer = Directory.GetFiles(priv_sDigDos, "*.*", System.IO.SearchOption.AllDirectories).Length
            txtInfoAnalyse.Text = "-"
            PMmisc.DoEvents()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo("Totale omvang digitaal dossier op locatie '" & priv_sDigDos & "': " & sSize & Environment.NewLine & Environment.NewLine & "Aantal relatiedossiers: " & iRelatiedossiers.ToString & Environment.NewLine & Environment.NewLine & "Aantal mappen: " & iMappen.ToString & Environment.NewLine & Environment.NewLine & "Aantal bestanden: " & iBestanden.ToString & "", MessageBoxButton.OK, Me)
            PopupLocatieDigitaalDossier.StaysOpen = False
        End If
    End Sub

    ''' <summary>
    ''' When UNC is ticked and no path has been typed yet, the text box is enabled and confirm stays
    ''' off until txtPad_TextChanged sees enough text. Any state other than ticked clears and
    ''' disables the text box.
    ''' </summary>
    Private Sub optUNC_Click(sender As Object, e As RoutedEventArgs)
        If (optUNC.IsChecked = True Or optUNC.IsChecked Is Nothing) Then
            If txtPad.Text = "" AndAlso optUNC.IsChecked IsNot Nothing Then
                txtPad.IsEnabled = True
                cmdLocatieBevestigen.IsEnabled = False
            End If
        End If
        If optUNC.IsChecked <> True Then
            txtPad.Text = ""
            txtPad.IsEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Three characters or more enable confirm, so "C:" keeps it disabled while "C:\" enables it.
    ''' Whether the folder exists is checked only on confirm.
    ''' </summary>
    Private Sub txtPad_TextChanged(sender As Object, e As TextChangedEventArgs)
        If txtPad.Text.Length > 2 Then
            cmdLocatieBevestigen.IsEnabled = True
        Else
            cmdLocatieBevestigen.IsEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Points the digital dossier at a new, existing folder and saves it in the user configuration.
    ''' No files are moved; the confirmation assumes they were copied already and is skipped when no
    ''' root was set. Example: old root D:\Dos with personnel D:\Dos\Personeel and new root E:\Dos
    ''' moves the personnel path to E:\Dos\Personeel, creating it when missing.
    ''' </summary>
    Private Sub cmdLocatieBevestigen_Click(sender As Object, e As RoutedEventArgs)
        Dim sVorigePad As String = ""
        Dim sNwePad As String
        Try
            ' With UNC ticked the typed path is used; otherwise the Tag of the selected tree item
            ' is used, and without a selection the method returns.
            If optUNC.IsChecked = True Then
                sNwePad = txtPad.Text
            Else
                sNwePad = DirectCast(tvNweLocatie.SelectedItem, System.Windows.Controls.TreeViewItem).Tag.ToString
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        If Not Directory.Exists(sNwePad) Then
            PMmisc.msgBoxError("De opgegeven nieuwe locatie kan niet worden gevonden!" & Environment.NewLine & Environment.NewLine & "Probeert u het opnieuw.", Me)
            Exit Sub
        End If
        If priv_sDigDos = "" OrElse PMmisc.msgBoxInfo("U wilt de huidige locatie-verwijzing van uw digitaal dossier verplaatsen naar '" & sNwePad & "'. De applicatie gaat er vanuit, dat u het fysieke dossier reeds hebt overgezet naar de nieuwe locatie; indien u hier niet zeker van bent, controleert u dit dan eerst!" & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u NU wilt doorgaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then
            ' A previous root that no longer exists is dropped, so sVorigePad stays empty and the
            ' personnel path only follows when it was exactly "\Personeel".
            If Not Directory.Exists(priv_sDigDos) Then priv_sDigDos = ""
            If priv_sDigDos <> "" Then
                sVorigePad = priv_sDigDos
            End If
            ' The in-memory root changes first, so later actions in this window use the new
            ' location right away.
            priv_sDigDos = sNwePad
            pub_sDigDosChanged = sNwePad

            BRANODEX.Configuration.ConfigService.Current.SetDossier(BRANODEX.Configuration.ConfigLevel.User, BRANODEX.Configuration.DossierType.DigitaalDossier, priv_sDigDos)

            'Wijzigen persoonlijk dossier als dat onderdeel uitmaakt van digitaal dossier
            If Not priv_sPersDos = "" Then
                If priv_sPersDos = sVorigePad & "\Personeel" Then
                    priv_sPersDos = sNwePad & "\Personeel"
                    If Not Directory.Exists(priv_sPersDos) Then
                        Directory.CreateDirectory(priv_sPersDos)
                    End If

                    BRANODEX.Configuration.ConfigService.Current.SetDossier(BRANODEX.Configuration.DossierType.Personeel, priv_sPersDos)
                End If
            End If

            PMmisc.msgBoxInfo("Procedure voltooid! De verwijzing naar de locatie van het digitaal dossier is gewijzigd in '" & priv_sDigDos & "'.", MessageBoxButton.OK, Me)
        End If
    End Sub
    ''' <summary>
    ''' Helpknop
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/record/file/handleiding-file/starten-met-file")
    End Sub
    ''' <summary>
    ''' Sluitknop
    ''' </summary>
    Private Sub frmClose()
        Close()
    End Sub
    ''' <summary>
    ''' Event voor sluiten van formulier
    ''' </summary>
    Private Sub frmDigitaalDossier_Closing(sender As Object, e As CancelEventArgs)
        Try
            ' Restores the parent window only while it is still loaded; a parent that was never
            ' set throws, and the exception is ignored.
            If parentFormRelatieDossier.IsLoaded = True Then
                parentFormRelatieDossier.ShowInTaskbar = True
                parentFormRelatieDossier.Opacity = 1
            End If
        Catch ex As Exception
        End Try
        frm.Close()
    End Sub

End Class
