' Creates, analyses and deletes per-year folders under each relation's digital dossier root
' (priv_sDigDos\ZoekCode\Jaar\year), and opens the popups used to name or rename folders in a
' schema tree. NieuweJaarmappenGenereren works out the next year, queries relations one category
' at a time, drops rows whose dossier on disk needs no work, and hands the rest to
' CreeerJaarmappen before recording the year. JaarmappenAnalyse fills the shared _resultTable with
' candidates for a chosen year and shows them in a preview popup. CreeerJaarmappen and
' DELETEJaarmappen act only on rows of that same _resultTable marked Uitvoeren=True, so they work
' on whatever the last query left there. _messageForm shows progress, with PMmisc.DoEvents keeping
' it repainted during the long loops.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Services
Imports PM.Base
Imports BRANODEX.File.Registration
Imports BRANODEX.File.DocMaker
Imports BRANODEX.Configuration
Imports BRANODEX.File.DigiRecord

Partial Public Class FolderStructureWindow
    Inherits Window

#Region "jaarmappen genereren/aanvullen/verwijderen"

    ''' <summary>
    ''' Generates the folder for the year after the highest one in tblExplJaren, for every active
    ''' relation whose dossier folder exists and whose schema uses a Jaar folder, and then records
    ''' that year so the next run moves on by one.
    ''' </summary>
    Private Sub NieuweJaarmappenGenereren()

        ' If the highest stored year is N, this run creates folders named N+1, and InsertNieuwJaar
        ' later stores N+1.
        Dim iJaar As Integer = CInt(_database.GetMax("Jaar", "tblExplJaren")) + 1
        ' Answering No leaves the disk, the database and the cursor untouched, because this check
        ' comes before any other work.
        If PMmisc.msgBoxInfo("De applicatie staat op het punt jaarmappen '" & iJaar.ToString & "' aan te maken voor alle " & _
                       "relaties met een digitaal dossier (mits deze zijn gekoppeld aan een jaarschema)." & Environment.NewLine & Environment.NewLine & _
                       "Indien u over een aanzienlijk aantal relatiedossiers beschikt is dit een zwaar proces " & _
                                            "(mogelijk dienen honderden tot duizenden folders ineens te worden aangemaakt)." & Environment.NewLine & Environment.NewLine & _
                       "Zorg, dat u deze functionaliteit uitvoert op een goed onderhouden, moderne pc met voldoende capaciteit. " & _
                       "Sluit alle overige processen en taken en laat uw pc tijdens de procedure met rust. " & _
                       "Zorg er tevens voor, dat er géén gebruikers actief zijn in het digitaal dossier! Voer de procedure bij " & _
                       "voorkeur uit in de 'rustige uurtjes', dus na kantoortijd of in het weekend." & Environment.NewLine & Environment.NewLine & _
                       "Weet u zeker dat u nú door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub

        ' The wait cursor is set on the window and also through Mouse.OverrideCursor, so it shows
        ' over every control until both are reset at the end.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        _messageForm.txtProcedureInfo.Text = "De applicatie zoekt relatiegegevens en dossiers..."
        _messageForm.txtMsg.Text = "Bezig met verzamelen van relatiegegevens..."
        _messageForm.Show()
        ' Lets the progress form paint before the first, possibly slow, query blocks the UI
        ' thread.
        PMmisc.DoEvents()

        Dim sFrom As String = ""
        Dim sWhere As String = ""
        ' Every row comes back with Uitvoeren 'True', so CreeerJaarmappen processes every row that
        ' survives the disk checks below, with no user selection.
        Dim sSelect As String = " SELECT 'True' AS Uitvoeren, tblNAW.RelatieID, tblNAW.ZoekCode, dbo.tblNAW.DossierSchemaNr AS SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
        Dim sOrderBy As String = " ORDER BY tblNAW.ZoekCode"

        ' Seven passes: klanten, leveranciers, adviseurs, KvK, bedrijfsverenigingen, inspecties,
        ' and finally relations found in none of those six tables.
        For i As Integer = 1 To 7

            If i = 1 Then
                ' The INNER JOIN on tblExplFoldersParent leaves out relations without a dossier
                ' schema, so only relations tied to a schema get a year folder.
                sFrom = " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (Klanten.Vervallen=0)"
            ElseIf i = 2 Then
                ' A relation listed in several category tables comes back in several passes; after
                ' the first pass has made its year folder, the check below removes it from the
                ' later passes.
                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.Leveranciers ON dbo.tblNAW.RelatieID = dbo.Leveranciers.RelatieID" & _
                              " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (Leveranciers.Vervallen=0)"
            ElseIf i = 3 Then
                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.Adviseurs ON dbo.tblNAW.RelatieID = dbo.Adviseurs.RelatieID" & _
                              " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (Adviseurs.Vervallen=0)"
            ElseIf i = 4 Then
                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.tblKvK ON dbo.tblNAW.RelatieID = dbo.tblKvK.RelatieID" & _
                              " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (tblKvK.Vervallen=0)"
            ElseIf i = 5 Then
                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.tblBedrijfsverenigingen ON dbo.tblNAW.RelatieID = dbo.tblBedrijfsverenigingen.RelatieID" & _
                              " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (tblBedrijfsverenigingen.Vervallen=0)"
            ElseIf i = 6 Then
                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.tblInspectie ON dbo.tblNAW.RelatieID = dbo.tblInspectie.RelatieID" & _
                              " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
                sWhere = " WHERE (tblInspectie.Vervallen=0)"
            ElseIf i = 7 Then
                '(als deze tekenreeks wordt gewijzigd dient tevens bovenstaand deel analyseertekst worden aangepast!)
                sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID" & _
                " left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID" & _
                " left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID" & _
                " left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID" & _
                " left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
                ' The left joins paired with all six "RelatieID Is Null" tests keep only relations
                ' missing from every category table, and OverigeVervallen=0 drops the ones marked
                ' as lapsed.
                sWhere = " WHERE (tblNAW.OverigeVervallen=0 AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null" & _
                                     " AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null" & _
                                     " AND tblBedrijfsverenigingen.RelatieID Is Null)"
            End If

            Dim sSQL As String = sSelect & sFrom & sWhere & sOrderBy
            ' A fresh table for each pass, so CreeerJaarmappen sees only this category's rows.
            _resultTable = New DataTable
            _database.GetData(sSQL, _resultTable)

            ' An exception anywhere in this scan ends the scan for this pass without a message;
            ' rows not yet examined stay in the table and still reach CreeerJaarmappen.
            Try
                ' Select() returns an array, so the loop does not walk the Rows collection while
                ' rows in it are being deleted.
                Dim RowsFolders() As DataRow = _resultTable.Select()
                For Each rowFolder As DataRow In RowsFolders
                    ' No dossier folder on disk for this ZoekCode means there is nothing to add a
                    ' year folder to, so the relation is dropped.
                    If Not Directory.Exists(Path.Combine(priv_sDigDos, rowFolder("ZoekCode").ToString)) Then
                        rowFolder.Delete()
                        Continue For
                    Else
                        ' A missing Jaar subfolder is only acceptable when the relation's schema
                        ' has a 'Jaar' entry; then MaakDossier is expected to build it along with
                        ' the year folder.
                        If Not Directory.Exists(Path.Combine(priv_sDigDos, rowFolder("ZoekCode").ToString, "Jaar")) Then
                            Dim iAantalMappenInSchema As Integer = 0
                            Try
                                ' A failed lookup or a missing record leaves the value at 0, which
                                ' counts the same as a schema without a Jaar folder.
                                iAantalMappenInSchema = CInt(_database.GetValue("DirID", "tblExplFoldersDossierSchemas", _
                                                                           "DossierSchemaID=" & CInt(rowFolder("SchemaNr")) & " AND Dossier_id='Jaar'"))
                            Catch ex As Exception
                            End Try
                            If iAantalMappenInSchema = 0 Then   'de submap Jaar is niet aanwezig: klant van deze map geen jaarmap laten aanmaken!
                                rowFolder.Delete()
                                Continue For
                            End If
                        End If
                        ' A year folder that already exists needs no work. Example: with ZoekCode
                        ' ABC and year N+1, an existing priv_sDigDos\ABC\Jaar\N+1 removes the row.
                        If Directory.Exists(Path.Combine(priv_sDigDos, rowFolder("ZoekCode").ToString, "Jaar", iJaar.ToString)) Then rowFolder.Delete()
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Commits the deletions, so the deleted rows leave the table; reading a column of a
            ' row still marked Deleted would throw in CreeerJaarmappen.
            _resultTable.AcceptChanges()

            'bij een dossier waarvan een eventuele jaarmap al bestaat volgt geen actie;
            'bij niet bestaande dossiers wordt het dossier ingeregeld (inclusief de nieuwe jaarmap) middels de applicatieprocedure
            CreeerJaarmappen(iJaar)

        Next

        'tot slot het nieuwe jaar toevoegen aan de tabel met jaren
        InsertNieuwJaar(iJaar)
        ' Refreshes the list of existing years and reruns the selection handler, so the window
        ' reflects the year just added.
        VulBestaandeJaarmappenLijst()
        lvwKlanten_SelectionChanged(Nothing, Nothing)

        ' The cursor is restored before the final message box, but the progress form stays visible
        ' until the user closes that box.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        PMmisc.msgBoxInfo("Procedure voltooid!", MessageBoxButton.OK, Me)
        _messageForm.Hide()
    End Sub

    ''' <summary>
    ''' Adds one row to tblExplJaren; the year is an Integer, so it is concatenated into the SQL
    ''' without quotes.
    ''' </summary>
    Private Sub InsertNieuwJaar(ByVal Ijaar As Integer)

        Dim sSQL As String = " INSERT INTO tblExplJaren (Jaar) VALUES (" & Ijaar & ")"
        _database.ExecSQL(sSQL)
    End Sub

    ''' <summary>
    ''' Builds the preview for adding or deleting year folders. The values "aanvullen" and
    ''' "genereren" select the add checks, and any other value selects the delete checks. The result
    ''' stays in _resultTable for the later action.
    ''' </summary>
    Private Sub JaarmappenAnalyse(ByVal sJaarMappenAanvullenVerwijderen As String)

        Dim iJaar As Integer = 0
        Try
            ' With NewYearRadio checked the year is max+1, as in NieuweJaarmappenGenereren;
            ' otherwise it is taken from the row selected in lvwJaarmappenLijst.
            If NewYearRadio.IsChecked Then
                iJaar = CInt(_database.GetMax("Jaar", "tblExplJaren")) + 1
            Else
                iJaar = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwJaarmappenLijst), "Jaar"))
            End If
        Catch ex As Exception
        End Try
        ' A year still at 0 means the lookup threw or there was no selection; the method then
        ' stops without any message.
        If iJaar = 0 Then Exit Sub

        Dim iSchemaNr As Integer = 0
        Dim sSchemaNaam As String = ""
        ' If the combo read fails, the analysis is not run.
        If optSpecifiekSchemaTab1.IsChecked Then
            Try
                iSchemaNr = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemasTab1), "DossierSchemaID"))
                sSchemaNaam = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemasTab1), "DossierSchemaNaam").ToString
            Catch ex As Exception
                PMmisc.msgBoxInfo("Het gekozen dossierschema kon niet worden gelezen. De analyse wordt niet uitgevoerd!", MessageBoxButton.OK, Me)
                Exit Sub
            End Try
        End If

        Dim sPopUpInfo As String = "Analyse: jaarmappen " & sJaarMappenAanvullenVerwijderen & " voor het jaar " & iJaar.ToString & ""

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        _messageForm.txtProcedureInfo.Text = "De applicatie zoekt relatiegegevens en dossiers..."
        _messageForm.txtMsg.Text = "Bezig met verzamelen van relatiegegevens..."
        _messageForm.Show()
        PMmisc.DoEvents()

        Dim sFrom As String = ""
        Dim sWhere As String = ""
        ' Uitvoeren starts as 'False' here, so nothing is acted on until rows are marked.
        ' BottomMapAanmaakDatum and PadBevatBestandenJN are placeholder columns, filled in only by
        ' the delete checks.
        Dim sSelect As String = " SELECT 'False' AS Uitvoeren, '' AS BottomMapAanmaakDatum, 'Nee' AS PadBevatBestandenJN," & vbCrLf & _
                                "                                                 tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, dbo.tblNAW.DossierSchemaNr As SchemaNr, dbo.tblExplFoldersParent.DossierSchemaNaam"
        Dim sOrderBy As String = " ORDER BY tblNAW.ZoekCode"

        ' The option buttons are tested in order, and the first checked one decides the category;
        ' if none of the listed ones is checked, the 'overige' query in the Else branch is used.
        If optAlleTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle relaties"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                    " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID" & _
                    " left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID" & _
                    " left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID" & _
                    " left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID" & _
                    " left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
            ' For "alle relaties" the only filter is RelatieID <> 0; the left joins are not used
            ' in the WHERE, so the Vervallen flags play no part here.
            sWhere = " WHERE (tblNAW.RelatieID <> 0)"

        ElseIf optKlantenTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle klanten"
            sFrom = " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent On dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                    " INNER JOIN dbo.Klanten On dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sWhere = " WHERE (Klanten.Vervallen=0)"

        ElseIf optLeveranciersTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle leveranciers"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent On dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                          " INNER JOIN dbo.Leveranciers On dbo.tblNAW.RelatieID = dbo.Leveranciers.RelatieID" & _
                          " LEFT OUTER JOIN dbo.Klanten On dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sWhere = " WHERE (Leveranciers.Vervallen=0)"

        ElseIf optAdviseursTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle adviseurs"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent On dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                          " INNER JOIN dbo.Adviseurs On dbo.tblNAW.RelatieID = dbo.Adviseurs.RelatieID" & _
                          " LEFT OUTER JOIN dbo.Klanten On dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sWhere = " WHERE (Adviseurs.Vervallen=0)"

        ElseIf optKvKsTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle KvK's"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                          " INNER JOIN dbo.tblKvK ON dbo.tblNAW.RelatieID = dbo.tblKvK.RelatieID" & _
                          " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sWhere = " WHERE (tblKvK.Vervallen=0)"

        ElseIf optUWVsTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle UWV's"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                          " INNER JOIN dbo.tblBedrijfsverenigingen ON dbo.tblNAW.RelatieID = dbo.tblBedrijfsverenigingen.RelatieID" & _
                          " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sWhere = " WHERE (tblBedrijfsverenigingen.Vervallen=0)"

        ElseIf optInspectiesTab1.IsChecked Then
            sPopUpInfo = sPopUpInfo & " t.b.v. alle belastinginspecties"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
                              " INNER JOIN dbo.tblInspectie ON dbo.tblNAW.RelatieID = dbo.tblInspectie.RelatieID" & _
                              " LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sWhere = " WHERE (tblInspectie.Vervallen=0)"

        Else    '(als hier wijzigingen worden aangebracht dient tevens bovenstaand deel record verwerken t.b.v. jaarmappen-analyse msgInfo te worden aangepast!)
            sPopUpInfo = sPopUpInfo & " t.b.v. alle 'overige' relaties"
            sFrom = " FROM dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID" & _
            " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID" & _
            " left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID" & _
            " left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID" & _
            " left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID" & _
            " left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
            sWhere = " WHERE (tblNAW.OverigeVervallen=0 AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null" & _
                                     " AND Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null" & _
                                     " AND tblBedrijfsverenigingen.RelatieID Is Null)"
        End If

        ' sWhere always ends in a closing parenthesis, so the schema filter is added as a separate
        ' AND group. Example: schema 5 with klanten gives "WHERE (Klanten.Vervallen=0) AND
        ' (tblNAW.DossierSchemaNr=5)".
        If iSchemaNr <> 0 Then
            sPopUpInfo = sPopUpInfo & ", gekoppeld aan dossierschema '" + sSchemaNaam + "'."
            sWhere = sWhere & " AND (tblNAW.DossierSchemaNr=" & iSchemaNr & ")"
        Else
            sPopUpInfo = sPopUpInfo & " en ongeacht het aan die relaties gekoppelde dossierschema."
        End If

        ' The popup texts are set before the query, so the title and selection description match
        ' the choices made even if nothing is found.
        txtPopUpActieType.Text = "Jaarmappen " & sJaarMappenAanvullenVerwijderen
        txtPopUpSelectieInfo.Text = sPopUpInfo
        Dim sSQL As String = sSelect & sFrom & sWhere & sOrderBy
        _resultTable = New DataTable
        _database.GetData(sSQL, _resultTable)

        Try
            For Each rowRelatie As DataRow In _resultTable.Rows
                _messageForm.txtMsg.Text = "Bezig met controleren van dossier van " + rowRelatie("ZoekCode").ToString
                PMmisc.DoEvents()
                Dim sDossierFolder As String = ""   'tijdelijke waarde
                sDossierFolder = Path.Combine(priv_sDigDos, rowRelatie("ZoekCode").ToString)
                ' A relation without a dossier folder on disk is left out in both modes.
                If Not Directory.Exists(sDossierFolder) Then
                    rowRelatie.Delete()
                    Continue For
                End If
                ' The add checks match those in NieuweJaarmappenGenereren: keep a row only if a
                ' year folder can be made and does not exist yet.
                If sJaarMappenAanvullenVerwijderen = "aanvullen" OrElse _
                   sJaarMappenAanvullenVerwijderen = "genereren" Then
                    sDossierFolder = Path.Combine(priv_sDigDos, rowRelatie("ZoekCode").ToString, "Jaar")
                    If Not Directory.Exists(sDossierFolder) Then
                        Dim iAantalMappenInSchema As Integer = 0
                        Try
                            iAantalMappenInSchema = CInt(_database.GetValue("DirID", "tblExplFoldersDossierSchemas", _
                                                                       "DossierSchemaID=" & CInt(rowRelatie("SchemaNr")) & " AND Dossier_id='Jaar'"))
                        Catch ex As Exception
                        End Try
                        If iAantalMappenInSchema = 0 Then   'de submap Jaar is niet aanwezig: klant van dit dossier hoeft geen jaarmap te hebben!
                            rowRelatie.Delete()
                            Continue For
                        End If
                    End If
                    sDossierFolder = Path.Combine(priv_sDigDos, rowRelatie("ZoekCode").ToString, "Jaar", iJaar.ToString)
                    If Directory.Exists(sDossierFolder) Then rowRelatie.Delete() : Continue For
                Else
                    ' The delete checks keep only dossiers that really have this year's folder,
                    ' since there is nothing to delete otherwise.
                    sDossierFolder = priv_sDigDos + "\" + rowRelatie("ZoekCode").ToString + "\Jaar\" + iJaar.ToString
                    If Not Directory.Exists(sDossierFolder) Then rowRelatie.Delete() : Continue For
                    ' ControleerMappenstructuurOpInhoud leaves its result in the shared field
                    ' priv_iAantalFiles, so it is zeroed before each dossier to stop counts
                    ' carrying over from the previous one.
                    priv_iAantalFiles = 0
                    ControleerMappenstructuurOpInhoud(sDossierFolder)
                    If priv_iAantalFiles <> 0 Then
                        Dim sDebug As String = rowRelatie("ZoekCode").ToString
                        ' Marks dossiers whose year folder holds files, so the preview shows which
                        ' deletions would also remove documents.
                        rowRelatie("PadBevatBestandenJN") = "Ja"
                    End If
                    'tevens aanmaakdatum van bottommap in overzicht toevoegen
                    Dim iBottomMapAanmaakDatum As Date = File.GetCreationTime(sDossierFolder)
                    rowRelatie("BottomMapAanmaakDatum") = iBottomMapAanmaakDatum
                End If
            Next
        Catch ex As Exception
        End Try
        ' Removes the rows deleted above and commits the filled-in columns, so Rows.Count below
        ' counts only the candidates.
        _resultTable.AcceptChanges()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        _messageForm.Hide()

        ' With 0 rows the user gets a notice and no popup; 1 row gives the singular text;
        ' otherwise the count is written in, e.g. 12 gives "toont 12 in aanmerking komende
        ' dossiers".
        If _resultTable.Rows.Count = 0 Then
            PMmisc.msgBoxInfo("Er zijn geen relevante dossiers aangetroffen; de actie jaarmappen " & sJaarMappenAanvullenVerwijderen & " hoeft niet te worden uitgevoerd!", MessageBoxButton.OK, Me)
            Exit Sub
        ElseIf _resultTable.Rows.Count = 1 Then
            sPopUpInfo = sPopUpInfo & " Onderstaande lijst toont 1 in aanmerking komend dossier."
            txtPopUpSelectieInfo.Text = sPopUpInfo
        Else
            sPopUpInfo = sPopUpInfo & " Onderstaande lijst toont " & _resultTable.Rows.Count.ToString & " in aanmerking komende dossiers."
            txtPopUpSelectieInfo.Text = sPopUpInfo
        End If
        ' The execute button starts disabled every time a new preview is shown.
        cmdUitvoeren.IsEnabled = False

        ' Binds the list to the same _resultTable that CreeerJaarmappen and DELETEJaarmappen later
        ' filter on Uitvoeren=True.
        lvwZoekResultaten.DataContext = _resultTable
        PopupPreview.Placement = Primitives.PlacementMode.Mouse
        PopupPreview.IsOpen = True
        ' StaysOpen False closes the preview when the user clicks outside it.
        PopupPreview.StaysOpen = False

    End Sub

    ''' <summary>
    ''' Only rows of _resultTable with Uitvoeren=True are processed. The catch is per dossier, so an
    ''' exception in one dossier is reported at the end and the remaining ones are still processed.
    ''' </summary>
    Private Sub CreeerJaarmappen(ByVal iJaar As Integer)

        Dim iSchemaNr As Integer = 0
        Dim sMislukt As String = ""

        For Each rowRelatie As DataRow In _resultTable.Select("Uitvoeren=True")
            Try
                _messageForm.txtMsg.Text = "Bezig met controleren van dossier van " + rowRelatie("ZoekCode").ToString
                PMmisc.DoEvents()
                ' The existence check is done again just before creating, because a relation that
                ' came up in an earlier pass or run may already have the folder.
                If Directory.Exists(priv_sDigDos + "\" + rowRelatie("ZoekCode").ToString + "\Jaar\" + iJaar.ToString) Then Continue For
                _messageForm.txtMsg.Text = "Bezig met genereren van jaarmap in dossier van " + rowRelatie("ZoekCode").ToString
                PMmisc.DoEvents()
                ' A SchemaNr that cannot be converted throws here, and that dossier ends up in the
                ' failure list like any other error.
                iSchemaNr = CInt(rowRelatie("SchemaNr"))
                ' The relation's schema number and the year are passed on, so MaakDossier builds
                ' the folder according to the schema linked to that relation.
                PMdigDos.MaakDossier(_database, priv_sDigDos, rowRelatie("ZoekCode").ToString, iSchemaNr, iJaar, True)
            Catch ex As Exception
                ' Each failure adds its own line, e.g. a newline followed by "ABC: <message>", so
                ' the final box lists every failed dossier once.
                sMislukt = sMislukt & Environment.NewLine & rowRelatie("ZoekCode").ToString & ": " & ex.Message
            End Try
        Next
        If sMislukt <> "" Then PMmisc.msgBoxInfo("De jaarmap kon niet worden aangemaakt in de volgende dossiers:" & sMislukt, MessageBoxButton.OK, Me)
    End Sub

    ''' <summary>
    ''' The year folder is deleted recursively, including any files, and then the tblDocs
    ''' registrations under that path are removed. The catch is per dossier: a failed delete is
    ''' reported at the end, the other dossiers continue, and that dossier's registrations stay.
    ''' </summary>
    Private Sub DELETEJaarmappen(ByVal iJaar As Integer)

        Dim iSchemaNr As Integer = 0
        Dim sMislukt As String = ""

        For Each rowRelatie As DataRow In _resultTable.Select("Uitvoeren=True")
            Try
                _messageForm.txtMsg.Text = "Bezig met analyse van dossier van " + rowRelatie("ZoekCode").ToString
                PMmisc.DoEvents()
                ' The dossier, its Jaar folder and the year folder are checked one level at a
                ' time; if any of them is missing the dossier is skipped with no message.
                Dim sDossierFolder As String = priv_sDigDos + "\" + rowRelatie("ZoekCode").ToString
                If Not Directory.Exists(sDossierFolder) Then Continue For
                sDossierFolder = priv_sDigDos + "\" + rowRelatie("ZoekCode").ToString + "\Jaar"
                If Not Directory.Exists(sDossierFolder) Then Continue For
                sDossierFolder = priv_sDigDos + "\" + rowRelatie("ZoekCode").ToString + "\Jaar\" + iJaar.ToString
                If Not Directory.Exists(sDossierFolder) Then Continue For
                _messageForm.txtMsg.Text = "Bezig met verwijderen van jaarmap in dossier van " + rowRelatie("ZoekCode").ToString
                PMmisc.DoEvents()
                iSchemaNr = CInt(rowRelatie("SchemaNr"))
                Dim iRelID As Integer = CInt(rowRelatie("RelatieID"))
                ' The True argument makes the delete recursive, so subfolders and files go too;
                ' without it a non-empty year folder would throw.
                Directory.Delete(sDossierFolder, True)
                'bij omgeving met dossier op sd-schijf (of netwerk) een deel van hoofdpad verwijderen; nodig ivm Pad-kolom in tbldocs
                If sDossierFolder.Contains(priv_sDigDos) Then sDossierFolder = PMmisc.SStripFilePath(sDossierFolder)
                ' Matches the year folder itself and anything below it. Example: for ABC\Jaar\11
                ' the test matches ABC\Jaar\11 and ABC\Jaar\11\Stukken but not ABC\Jaar\110,
                ' because the LIKE pattern needs the backslash. Single quotes are doubled to fit
                ' the SQL literal.
                Dim sSQL As String = " SELECT * FROM tblDocs WHERE Rel_id=" & iRelID & _
                                      " AND (Pad = '" & sDossierFolder.Replace("'", "''") & "' OR Pad Like '" & sDossierFolder.Replace("'", "''") & "\%')"
                Dim dtDocIDs As New DataTable
                _database.GetData(sSQL, dtDocIDs)
                ' Each matching document is unregistered one at a time by its Doc_id through
                ' ClsDocmanagement.
                For Each rowDoc As DataRow In dtDocIDs.Select
                    Dim iDocID As Integer = CInt(rowDoc("Doc_id"))
                    ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(iDocID, _database)
                Next
            Catch ex As Exception
                sMislukt = sMislukt & Environment.NewLine & rowRelatie("ZoekCode").ToString & ": " & ex.Message
            End Try
        Next
        If sMislukt <> "" Then PMmisc.msgBoxInfo("De jaarmap kon niet (volledig) worden verwijderd in de volgende dossiers:" & sMislukt, MessageBoxButton.OK, Me)

    End Sub

#End Region

#Region "eigen mappenstructuur instellen"

    ''' <summary>
    ''' Opens the popup for a folder in tvOpslagLocatie; bNieuw True asks for a new subfolder name,
    ''' False pre-fills the name of the selected tree item.
    ''' </summary>
    Private Sub SchemaFolderWijzigen(ByVal bNieuw As Boolean)
        ' The box is cleared first, so a new folder starts empty and a failed read of the selected
        ' name leaves nothing stale behind.
        txtMapNaam.Text = ""

        Try
            If bNieuw Then
                txtMapType.Text = "Nieuwe submap aanmaken"
            Else
                txtMapType.Text = "Naam map wijzigen"
                Dim sFolderNaam As String = ""
                ' With no selected item, or one that is not a TreeViewItem, this line throws; the
                ' catch then skips opening the popup, without a message.
                sFolderNaam = CType(tvOpslagLocatie.SelectedItem, TreeViewItem).Header.ToString
                txtMapNaam.Text = sFolderNaam
            End If
            PopupFoldersWijzigen.Placement = Primitives.PlacementMode.Mouse
            PopupFoldersWijzigen.IsOpen = True
            PopupFoldersWijzigen.StaysOpen = False
            ' Focus plus SelectAll lets the user overwrite the proposed name by just typing.
            txtMapNaam.Focus()
            txtMapNaam.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as SchemaFolderWijzigen, but for the tab 3 tree tvGekozenStructuur and its own
    ''' popup and text boxes.
    ''' </summary>
    Private Sub SchemaNweStructuurWijzigen(ByVal bNieuw As Boolean)
        txtMapNaamTab3.Text = ""

        Try
            If bNieuw Then
                txtMapTypeTab3.Text = "Nieuwe submap aanmaken"
            Else
                txtMapTypeTab3.Text = "Naam map wijzigen"
                Dim sFolderNaam As String = ""
                ' As on the other tab, an empty or non-TreeViewItem selection throws here and the
                ' catch leaves the popup closed.
                sFolderNaam = CType(tvGekozenStructuur.SelectedItem, TreeViewItem).Header.ToString
                txtMapNaamTab3.Text = sFolderNaam
            End If
            PopupMappenNweStructuurWijzigen.Placement = Primitives.PlacementMode.Mouse
            PopupMappenNweStructuurWijzigen.IsOpen = True
            PopupMappenNweStructuurWijzigen.StaysOpen = False
            txtMapNaamTab3.Focus()
            txtMapNaamTab3.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
