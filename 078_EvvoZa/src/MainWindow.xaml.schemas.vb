Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class RubriekenBeheerWindow
    Inherits Window

    ' tab 2
    ' tab 1
    ' tab 2

#Region "GEDEELTE 2"

#Region "Download Online Template"

    ''' <summary>
    ''' Fills the import preview from an online schema. It reads the file name of the selected list
    ''' row, fetches that schema as a DataTable from the web service, and empties tblRubriekenTemp.
    ''' It then copies every row into that table and hands over to VulRubriekenLijstPreview, which
    ''' reads the temp table back and builds the tree. Every exit after the cursor change goes
    ''' through Afsluiten, so the wait cursor and the message window are always reset.
    ''' </summary>
    Private Sub cmdTab2DownloadWebSchema_Click(sender As Object, e As RoutedEventArgs)

        ' An empty list ends the click here, before the cursor or the preview texts are touched.
        If lvwZWebFiles.Items.Count = 0 Then Exit Sub

        Dim sTask As String = ""

        ' controleren van selectie structuur
        Try
            ' If no row is selected or the row has no BestandsNaam value, the call throws and the
            ' click returns silently, with no feedback.
            sTask = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwZWebFiles), "BestandsNaam").ToString
        Catch ex As Exception
            Return
        End Try

        ' The wait cursor is set on the window and also as Mouse.OverrideCursor, so it shows over
        ' the whole application. Both are restored on each error path and at Afsluiten.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' vooraf oproepen preview
        txtPreview.Text = "Preview van online rubriekenschema: '" & sTask & "'"
        txtPreview.ToolTip = "Preview van online rubriekenschema: '" & sTask & "'"

        ' intialisaties
        tvRubriekenImportPreview.Items.Clear()
        ' Closes the web-file popup so it does not stay over the preview while the long operations
        ' run.
        PopupTab2ImportWebService.IsOpen = False

        ' Initialisatie applicatie messagebox 
        Dim oApp As New frmMsgBox
        oApp.txtMsg.Text = "Bezig met initialisatie van importschema..."
        oApp.txtProcedureInfo.Text = "De applicatie genereert de gevraagde preview..."
        ' The message window is shown without blocking. DoEvents lets it paint before the
        ' synchronous web call below freezes the UI thread.
        oApp.Show()
        PMmisc.DoEvents()

        Dim dtWebRubrieken As DataTable

        Try
            ' XML ophalen op basis van bestandsnaam
            With New BRANODEX.File.DocMaker.nl.welralor.licentieservice.Service
                ' The first argument is the folder inside the service and sTask is the file name.
                ' The returned table must contain the six columns read in the loop below.
                dtWebRubrieken = .GetWebXML("XMLRecord\Rubrieken", sTask)
                ' Disposes the service proxy inside the With block, so it is released right after
                ' the single call.
                .Dispose()
            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' vooraf oproepen preview
            txtPreview.Text = "Preview"
            txtPreview.ToolTip = "Preview"

            PMmisc.msgBoxError("Fout bij het genereren van de connectie met PM Webservices." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
            ' Jumps past the truncate, so a failed download leaves the rows of an earlier preview
            ' in tblRubriekenTemp while the tree stays empty.
            GoTo Afsluiten
        End Try

        ' de temp-database leegmaken
        Dim sSQL = "TRUNCATE TABLE tblRubriekenTemp"
        ' The temp table is emptied only after a successful download. Each preview therefore
        ' starts from a clean table and holds rows of one schema only.
        PMdb.ExecSQL(sSQL)

        Try
            ' Select("") returns all rows of the table, in no filtered order.
            For Each Row As DataRow In dtWebRubrieken.Select("")
                ' rubrieken
                Dim sRubriekID As String = FunctiesLocal.AP_ASCIIconversie(Row("RubriekID").ToString, True)
                Dim sRubriekOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(Row("RubriekOmschrijving").ToString, True)
                Dim sSubRubriekID As String = FunctiesLocal.AP_ASCIIconversie(Row("SubRubriekID").ToString, True)
                Dim sSubRubriekOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(Row("SubRubriekOmschrijving").ToString, True)
                Dim sSubSubRubriekID As String = FunctiesLocal.AP_ASCIIconversie(Row("SubSubRubriekID").ToString, True)
                Dim sSubSubOmschrijving As String = FunctiesLocal.AP_ASCIIconversie(Row("SubSubOmschrijving").ToString, False)

                ' de databases vullen
                sSQL = " INSERT INTO tblRubriekenTemp (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving)" &
                                    " VALUES ('" & sRubriekID & "', '" & sRubriekOmschrijving & "', '" & sSubRubriekID & "', '" & sSubRubriekOmschrijving & "', '" & sSubSubRubriekID & "', '" & sSubSubOmschrijving & "')"
                ' One INSERT runs per row. If a later row fails, the rows already inserted stay in
                ' the temp table and the catch below skips the preview.
                PMdb.ExecSQL(sSQL)
            Next
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' vooraf oproepen preview
            txtPreview.Text = "Preview"
            txtPreview.ToolTip = "Preview"

            PMmisc.msgBoxError("Fout bij het schrijven van gegevens uit de import datatable." & Environment.NewLine & Environment.NewLine &
                                   ".NET foutmelding: " & ex.Message, ex.Message, Me)
            ' Like the download error, this skips the preview, so the tree stays cleared.
            GoTo Afsluiten
        End Try

        ' oproepen preview
        oApp.Close()
        ' The preview reads only from tblRubriekenTemp, so it must run after the insert loop has
        ' finished.
        VulRubriekenLijstPreview()

' Reached both after a successful preview and from the two error paths, so the cleanup below runs
' once for each click.
Afsluiten:
        ' Afhandeling applicatie messagebox 
        oApp.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#Region "Preview"
    ' procedure om rubriekenlijst te vullen
    Private Sub VulRubriekenLijstPreview()


        ' Initialisatie applicatie messagebox 
        Dim oApp As New frmMsgBox
        ' A second progress window is shown. It stays open while the tree is built and reports the
        ' rubriek counter on each pass.
        oApp.txtMsg.Text = "Bezig met initialisatie van importschema..."
        oApp.txtProcedureInfo.Text = "De applicatie genereert de gevraagde preview..."
        oApp.Show()
        PMmisc.DoEvents()

        ' opschonen procedure
        PMOnderhoud.OpschonenRubriekenSchema(PMdb, PMdb2, "tblRubriekenTemp")

        ' data ophalen uit temp-database
        Dim sSQL = " SELECT RubriekID, RubriekOmschrijving" &
                        " FROM tblRubriekenTemp" &
                        " GROUP BY RubriekID, RubriekOmschrijving" &
                        " ORDER BY RubriekID"
        ' The DataTable names matter: the loop below looks up the table "Rubrieken" by name, and
        ' the whole DataSet is passed on with these four names.
        Dim TabRubrieken = New DataTable("Rubrieken")
        ' Grouping on ID and description gives one row per distinct rubriek, sorted by RubriekID.
        ' This table drives the top level of the tree.
        PMdb.GetData(sSQL, TabRubrieken)

        ' A null sub-ID becomes '' and a null description becomes ''. When the sub-ID is filled,
        ' the description is wrapped as ' (text)' so that it can follow the ID: sub-ID '01' with
        ' description 'Kas' gives ' (Kas)'.
        sSQL = " SELECT RubriekID, RubriekOmschrijving," &
                      " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                      " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving" &
                    " FROM tblRubriekenTemp" &
                    " GROUP BY RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving" &
                    " ORDER BY SubRubriekID"
        ' One row per distinct rubriek and subrubriek pair. Unlike the first table, it is ordered
        ' by SubRubriekID.
        Dim TabSubRubrieken = New DataTable("SubRubrieken")
        PMdb.GetData(sSQL, TabSubRubrieken)

        ' Uses the same null and bracket rules as the previous query, so the subrubriek values in
        ' both tables match exactly when rows are compared.
        sSQL = " SELECT CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                      " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving, SubSubRubriekID" &
                    " FROM tblRubriekenTemp" &
                    " GROUP BY SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID" &
                    " ORDER BY SubSubRubriekID"
        Dim TabSubSubRubrieken = New DataTable("SubSubRubrieken")
        PMdb.GetData(sSQL, TabSubSubRubrieken)

        ' No GROUP BY here, so every temp row comes back, duplicates included, with the
        ' instruction text SubSubOmschrijving.
        sSQL = " SELECT SubSubOmschrijving," &
                      " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                      " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijving," &
                      " SubSubRubriekID" &
                    " FROM tblRubriekenTemp"
        Dim TabSubSubOmschrijving = New DataTable("SubSubOmschrijving")
        PMdb.GetData(sSQL, TabSubSubOmschrijving)

        ' vullen van de dataset
        Dim DsBronRubrieken As New DataSet
        ' All four tables go into one DataSet so that the tree-building routine gets every level
        ' in a single argument.
        DsBronRubrieken.Tables.Add(TabRubrieken)
        DsBronRubrieken.Tables.Add(TabSubRubrieken)
        DsBronRubrieken.Tables.Add(TabSubSubRubrieken)
        DsBronRubrieken.Tables.Add(TabSubSubOmschrijving)

        ' de bomenstructuur opbouwen
        Dim iRubriekTeller As Integer = 0

        ' An exception while building stops the loop. Items already added stay in the tree and
        ' only the preview caption is reset.
        Try
            ' loopen door de datatable
            For Each Row As DataRow In DsBronRubrieken.Tables("Rubrieken").Rows

                ' The counter counts every row, including ones skipped below for a null RubriekID.
                iRubriekTeller += 1
                oApp.txtMsg.Text = "Bezig met samenstellen van boomstructuur: rubriek " & iRubriekTeller.ToString & "..."
                ' DoEvents lets the progress text repaint between rubrieken.
                PMmisc.DoEvents()

                ' Rows whose RubriekID is null are left out of the tree.
                If Row("RubriekId") IsNot System.DBNull.Value Then
                    Dim childItem As New TreeViewItem
                    childItem.Header = Row("RubriekID").ToString & " - " & Row("RubriekOmschrijving").ToString
                    ' Tag "2" marks a top-level rubriek node. The context menu reads the first
                    ' character of Tag to decide which items to enable.
                    childItem.Tag = "2"
                    childItem.IsExpanded = False

                    Dim iedID As String = Row("RubriekID").ToString
                    Dim iedSubID As String = ""
                    ' The rubriek description is passed in the parameter slot named for the
                    ' sub-sub ID, while the sub ID starts empty for this top level.
                    Dim iedSubSubID As String = Row("RubriekOmschrijving").ToString

                    ' FindResource throws when the style key is missing. That would end in the
                    ' catch below after this node's header was set but before it was added.
                    childItem.Style = FindResource("PMTreeViewItemRubrieken_RubriekStyle")
                    tvRubriekenImportPreview.Items.Add(childItem)

                    ' The node is added to the tree first, then handed to the shared routine along
                    ' with the DataSet and the current row.
                    PMtvRubrieken.PopulateTreeSubRubrieken(tvRubriekenImportPreview, DsBronRubrieken, Row, childItem, iedID, iedSubSubID, iedSubID, False, 0, "")
                End If
            Next
        Catch ex As Exception
            txtPreview.Text = "Preview"
            txtPreview.ToolTip = "Preview"
        End Try

        ' The tooltip shows whether the preview has content, and it points to the right-click menu
        ' either way.
        If tvRubriekenImportPreview.HasItems = True Then
            tvRubriekenImportPreview.ToolTip = "Preview van geïmporteerd rubriekenschema: gebruik uw rechtermuisknop voor een contextmenu."
        Else
            tvRubriekenImportPreview.ToolTip = "Importeer een rubriekenschema en gebruik daarna uw rechtermuisknop voor een contextmenu."
        End If

        oApp.Close()

    End Sub

    ''' <summary>
    ''' Enables the context menu items according to the level of the selected node: "2" allows
    ''' deleting, "3" importing into an existing schema and "4" importing as an existing
    ''' instruction. A new schema can be made in every case.
    ''' </summary>
    Private Sub tvRubriekenImportPreview_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        ' indien geen items, dan verlaten
        If tvRubriekenImportPreview.HasItems = False Then
            ' Setting Handled stops the menu from opening at all when the preview tree is empty.
            e.Handled = True
            Return
        End If

        ' selected item selecteren
        Dim oTVA1 As TreeViewItem = tvRubriekenImportPreview.SelectedItem

        ' contextmenu
        Dim oContextMenu As ContextMenu = Me.FindResource("TreeViewContextMenuTab2")
        ' de menu opties naar divers
        Dim itemNieuwSchema As MenuItem = oContextMenu.Items(0)
        ' Items are fetched by position, so the menu resource must keep this order. Index 1 is not
        ' touched here.
        Dim itemVerwijderen As MenuItem = oContextMenu.Items(2)
        Dim itemImportMetBestaandSchema As MenuItem = oContextMenu.Items(3)
        Dim itemImportMetBestaandeInstructie As MenuItem = oContextMenu.Items(4)

        Dim sNiveau As String = ""
        ' With no node selected, oTVA1 is Nothing and reading Tag throws. sNiveau then stays ""
        ' and only the new-schema item stays enabled.
        Try
            ' niveau (type)
            sNiveau = oTVA1.Tag.ToString.Substring(0, 1)
        Catch ex As Exception
            ' indien fout ergens in het scheme zit, dan alles opsplitsen
            If sNiveau = "" Then
                itemNieuwSchema.IsEnabled = True

                itemVerwijderen.IsEnabled = False

                itemImportMetBestaandSchema.IsEnabled = False
                itemImportMetBestaandeInstructie.IsEnabled = False
                Return
            End If
        End Try


        ' A Tag whose first character is not 2, 3 or 4 changes no item, so the menu keeps the
        ' states set when it last opened.
        If sNiveau = "2" Then

            itemNieuwSchema.IsEnabled = True

            itemVerwijderen.IsEnabled = True

            itemImportMetBestaandSchema.IsEnabled = False
            itemImportMetBestaandeInstructie.IsEnabled = False

        ElseIf sNiveau = "3" Then

            itemNieuwSchema.IsEnabled = True

            itemVerwijderen.IsEnabled = False

            itemImportMetBestaandSchema.IsEnabled = True
            itemImportMetBestaandeInstructie.IsEnabled = False

        ElseIf sNiveau = "4" Then

            itemNieuwSchema.IsEnabled = True

            itemVerwijderen.IsEnabled = False

            itemImportMetBestaandSchema.IsEnabled = False
            itemImportMetBestaandeInstructie.IsEnabled = True
        End If

    End Sub

#End Region

#Region "Import-opslag en -verwijdering"

    ' Event wanneer men een nieuw template wil aanmaken
    Private Sub mnuSchemaOpslaan_Click(sender As Object, e As RoutedEventArgs)
        ' txtStam Initialisaties
        txtTab2ImportOpslaan.Text = ""

        ' Popup oproepen in MousePoint Positie
        PopupTab2Import.Placement = Primitives.PlacementMode.MousePoint
        ' The popup opens at the mouse position. With StaysOpen False it closes when the user
        ' clicks outside it.
        PopupTab2Import.IsOpen = True
        PopupTab2Import.StaysOpen = False
        txtTab2ImportOpslaan.Focus()
    End Sub

    ''' <summary>
    ''' Saves the previewed schema under a new name. The name must be non-empty and must not occur
    ''' in tblRubrieken or in tblGeleideAccContrRubrieken. The cleaned temp rows are then stamped
    ''' with the name and copied into tblRubrieken, after which both tabs are refreshed.
    ''' </summary>
    Private Sub cmdTab2ImportOpslaan_Click(sender As Object, e As RoutedEventArgs)

        If txtTab2ImportOpslaan.Text = "" Then
            PMmisc.msgBoxInfo("Geef een unieke naam aan het import rubriekenschema!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
            Return
        End If

        ' The name is converted before the uniqueness checks, so the checks compare the same form
        ' that gets stored.
        Dim Sjabloonnaam As String = FunctiesLocal.AP_ASCIIconversie(txtTab2ImportOpslaan.Text, True)

        ' Any existing row with this name in the live schema table blocks the save.
        If PMdb.GetCount("tblRubrieken", "RubriekSjabloon='" & Sjabloonnaam & "'") <> 0 Then
            PMmisc.msgBoxInfo("De door u gekozen schemanaam komt reeds voor! Geef een unieke naam aan het import rubriekenschema!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
            Return
        End If

        ' A name that still appears in the werkprogramma table is also refused, even when no
        ' schema with that name exists anymore.
        If PMdb.GetCount("tblGeleideAccContrRubrieken", "RubriekSjabloon='" & Sjabloonnaam & "'") <> 0 Then
            PMmisc.msgBoxInfo("De door u gekozen schemanaam is reeds eerder gebruikt in een bestaand werkprogramma! Waarschijnlijk is het schema daarna verwijderd, maar u kunt deze benaming desondanks niet meer toepassen. Geef een unieke naam aan het import rubriekenschema!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
            Return
        End If

        ' popup verbergen
        PopupTab2Import.IsOpen = False

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Try
            ' opschonen procedure
            Dim sSQL As String = ""
            ' The same cleanup as in the preview runs again, so the saved rows match what the user
            ' saw.
            PMOnderhoud.OpschonenRubriekenSchema(PMdb, PMdb2, "tblRubriekenTemp")

            ' het opgegeven sjabloon toewijzen
            sSQL = " UPDATE tblRubriekenTemp SET RubriekSjabloon ='" & Sjabloonnaam & "'"
            ' This UPDATE has no WHERE, so every temp row gets the chosen schema name before the
            ' copy.
            PMdb.ExecSQL(sSQL)

            ' opslaan
            sSQL = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon)" &
                        " SELECT RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon" &
                        " FROM tblRubriekenTemp"
            ' Copies all temp rows in one statement. If this fails, the temp rows keep the new
            ' name and the catch only reports the error.
            PMdb.ExecSQL(sSQL)

            tvRubriekenImportPreview.Items.Clear()
            tvRubriekenImportPreview.ToolTip = "Importeer een rubriekenschema en gebruik daarna uw rechtermuisknop voor een contextmenu."

            tvRubrieken.Items.Clear()
            txtPreview.Text = "Preview"
            txtPreview.ToolTip = "Preview"

            ' schema en instructie vullen
            tvRubrieken.Items.Clear()
            ' The schema combo is refreshed before switching to tab 1, so the new schema is
            ' selectable there.
            VulComboRubriekenschemaas()

            ' naar tab 1 gaan
            tbCtrl.SelectedIndex = 0

            ' exportsjabloon lijst opvullen
            VulComboExportSjablonen()

            ' schema en instructie vullen
            cmbRubriekenschema_SelectionChanged(Nothing, Nothing)

            AddHandler cmbRubriekenschema.SelectionChanged, AddressOf cmbRubriekenschema_SelectionChanged

            ' The cursor is reset before the blocking message box, so the user sees a normal
            ' cursor while reading it.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxInfo("Het importeren is voltooid! U vindt de nieuwe instructies in de lijst met opgeslagen rubriekenschema's." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
        Catch ex As Exception
            ' After an error the previews are not cleared, so the user can try again.
            PMmisc.msgBoxError("Fout bij het schrijven van import-gegevens naar de database." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Resets the cursor again, which also covers the error path.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

#Region "Onderliggende rubrieken"

    ' procedure om rubriede toe te voegen in bestaand schema
    Private Sub mnuRubriekNaarSchema_Click(sender As Object, e As RoutedEventArgs)
        ' pub_sImportNiveau records which level the selection popup is importing. The combo
        ' SelectionChanged handlers read it to decide which lower combos to refill.
        pub_sImportNiveau = "Rubriek"

        ' objecten instellen
        PopupTab2ImportSelectie.Placement = Primitives.PlacementMode.MousePoint
        PopupTab2ImportSelectie.IsOpen = True
        PopupTab2ImportSelectie.StaysOpen = False

        ' textbox settings
        txtImportInfo.Text = "Importeren van rubriek in bestaand schema"

        ' os opnieuw instellen
        cmbImportRubriek.SelectedIndex = -1
        ' At rubriek level only a schema has to be chosen, so both lower combos are cleared and
        ' disabled.
        cmbImportRubriek.IsEnabled = False

        cmbImportSubrubriek.SelectedIndex = -1
        cmbImportSubrubriek.IsEnabled = False
        cmbImportSchema.Focus()

        cmdTab2Importeer.IsEnabled = True
    End Sub

    ' procedure om subrubriede toe te voegen in bestaand schema
    Private Sub mnuSubRubriekNaarSchema_Click(sender As Object, e As RoutedEventArgs)
        ' At subrubriek level a schema and a rubriek are needed, so the rubriek combo is filled
        ' from the schema selected now.
        pub_sImportNiveau = "Subrubriek"

        ' objecten instellen
        PopupTab2ImportSelectie.Placement = Primitives.PlacementMode.MousePoint
        PopupTab2ImportSelectie.IsOpen = True
        PopupTab2ImportSelectie.StaysOpen = False

        ' textbox settings
        txtImportInfo.Text = "Importeren van subrubriek in bestaand schema\rubriek"

        ' rubrieken vullen
        VulRubriekenCombo()

        ' os opnieuw instellen
        cmbImportRubriek.IsEnabled = True

        cmbImportSubrubriek.SelectedIndex = -1
        cmbImportSubrubriek.IsEnabled = False
        ' Focus goes to the rubriek combo, since the subrubriek combo stays disabled at this
        ' level.
        cmbImportRubriek.Focus()

        cmdTab2Importeer.IsEnabled = True

    End Sub

    ' procedure om instructie toe te voegen in bestaand schema
    Private Sub mnuInstructieNaarSchema_Click(sender As Object, e As RoutedEventArgs)
        ' An instruction needs schema, rubriek and subrubriek. The rubriek combo is filled first
        ' because the subrubriek query reads the selected rubriek.
        pub_sImportNiveau = "Instructie"

        ' objecten instellen
        PopupTab2ImportSelectie.Placement = Primitives.PlacementMode.MousePoint
        PopupTab2ImportSelectie.IsOpen = True
        PopupTab2ImportSelectie.StaysOpen = False

        ' textbox settings
        txtImportInfo.Text = "Importeren van instructie in bestaand schema\rubriek\subrubriek"

        ' rubrieken vullen
        VulRubriekenCombo()

        ' os opnieuw instellen
        cmbImportRubriek.IsEnabled = True

        ' subrubrieken vullen
        VulSubrubriekenCombo()

        ' combo instellen
        cmbImportSubrubriek.IsEnabled = True
        cmbImportSubrubriek.Focus()

        cmdTab2Importeer.IsEnabled = True

    End Sub

    ' procedure als het rubriekenschema gewijzigd wordt
    Private Sub cmbImportSchema_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' At rubriek level, and before any menu item has set the level, a schema change refills
        ' nothing.
        If pub_sImportNiveau = "Rubriek" Then Return
        If pub_sImportNiveau = "" Then Return

        ' rubrieken vullen
        VulRubriekenCombo()

        ' At instruction level the subrubriek combo is not refilled here. A new rubriek selection
        ' made by VulRubriekenCombo can refill it through cmbImportRubriek_SelectionChanged.
        If pub_sImportNiveau = "Instructie" Then Return

        ' subrubrieken vullen
        VulSubrubriekenCombo()
    End Sub

    ' prcedure als de rubriek gewijzigd wordt
    Private Sub cmbImportRubriek_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Only the instruction level shows the subrubriek combo, so only then does a rubriek
        ' change refill it.
        If pub_sImportNiveau = "Instructie" Then VulSubrubriekenCombo()
    End Sub

    ' procedure om de rubriekencombo te vullen
    Private Sub VulRubriekenCombo()

        ' vullen combo
        Dim iedSchema = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbImportSchema), "SjabloonID").ToString

        ' Grouping gives distinct rubrieken, and HAVING keeps only those of the selected schema.
        ' Quotes in the ID are doubled before they go into the SQL literal.
        Dim sSQl As String = " SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving " &
                      " FROM tblRubrieken " &
                      " GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving " &
                      " HAVING RubriekSjabloon='" & iedSchema.Replace("'", "''") & "' " &
                      " ORDER BY RubriekID"

        Dim dtRub As New DataTable
        PMdb.GetData(sSQl, dtRub)
        ' The table is set as DataContext and the combo shows its rows through that context.
        cmbImportRubriek.DataContext = dtRub
        ' DataColumn.ToString returns the column name, so the selected value path becomes
        ' "RubriekID".
        cmbImportRubriek.SelectedValuePath = dtRub.Columns("RubriekID").ToString
        ' Selects the first rubriek, or none when the schema has no rows. A changed selection
        ' raises cmbImportRubriek_SelectionChanged.
        cmbImportRubriek.SelectedIndex = 0
    End Sub

    ' procedure om de subrubriekencombo te vullen
    Private Sub VulSubrubriekenCombo()

        ' vullen combo
        Dim iedSchema = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbImportSchema), "SjabloonID").ToString

        ' The rubriek ID and its description both come from the selected combo row. Both are used
        ' in the filter, so rubrieken with the same ID and different descriptions stay apart.
        Dim iedRubriek = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbImportRubriek), "RubriekID").ToString
        Dim iedRubriekOms = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbImportRubriek), "RubriekOmschrijving").ToString

        ' SubRubriekOmschrijvingCombined joins ID and description: '01' with 'Kas' gives '01
        ' (Kas)', an empty ID with 'Kas' gives 'Kas', and '01' with no description gives '01'.
        Dim sSQL As String = " SELECT RubriekSjabloon, RubriekID, RubriekOmschrijving," &
                                    " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END AS SubRubriekID," &
                                    " CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE SubRubriekOmschrijving END AS SubRubriekOmschrijving," &
                                    " CASE WHEN SubRubriekID Is Null THEN '' ELSE SubRubriekID END + CASE WHEN SubRubriekOmschrijving Is Null THEN '' ELSE (CASE WHEN SubRubriekID Is Null OR SubRubriekID='' THEN SubRubriekOmschrijving ELSE ' (' + SubRubriekOmschrijving + ')' END) END AS SubRubriekOmschrijvingCombined" &
                                " FROM tblRubrieken" &
                                " GROUP BY RubriekSjabloon, RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving" &
                                " HAVING RubriekSjabloon='" & iedSchema.Replace("'", "''") & "' AND RubriekID='" & iedRubriek.Replace("'", "''") & "' AND  RubriekOmschrijving='" & iedRubriekOms.Replace("'", "''") & "'" &
                                " ORDER BY SubRubriekID"
        Dim dtSubRub As New DataTable
        PMdb.GetData(sSQL, dtSubRub)
        cmbImportSubrubriek.DataContext = dtSubRub
        cmbImportSubrubriek.SelectedValuePath = dtSubRub.Columns("SubRubriekID").ToString
        ' Preselects the first subrubriek so the import button has a value to work with without
        ' further user input.
        cmbImportSubrubriek.SelectedIndex = 0

    End Sub

#End Region

#End Region
End Class
