' Finds which relation dossiers on disk would be changed by adding or removing a layer of folders,
' and lets the user act on them. MappenAnalyse queries the relations of the chosen type and keeps
' only dossiers where the action would change something. It shows them in a preview popup, with
' execute disabled. Ticked rows (the Uitvoeren column) enable the execute button through
' CheckNumberOfItemsChecked, and CreeerMappen or DELETEmappen then work on those ticked rows of
' the shared _resultTable. Every dossier path is priv_sDigDos, then the relation's ZoekCode, then
' either a path built from a virtualFILEdt row or the class field sHoofdPadGewijzigdeStructuur.
' The year-folder tab handlers at the end only route clicks to layout and analysis routines.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Partial Public Class FolderStructureWindow
    Inherits Window

#Region " Class variables "

#End Region

#Region " Controls "
#End Region

    ''' <summary>
    ''' Builds the preview for "aanvullen" or for any other value, which is treated as removal. It
    ''' fills _resultTable with the relations whose dossier would be affected, sets the popup texts,
    ''' and opens PopupPreview, or shows a message when nothing qualifies.
    ''' </summary>
    Private Sub MappenAnalyse(ByVal sMappenAanvullenVerwijderen As String)
        Dim iControleerAantalMagOpHoofdniveau As Integer = 0 ' Variable controleren in verband met voorkomen 'spontaan' verwijderen van hoofdmap indien alleen bovenliggende niveaus verwijderden c.q. aangevuld dienen te worden. 

        ' Builds each virtual folder path as Hoofdmap[\Jaar]\Submap1..4. The two Replace calls and
        ' the trailing-slash trim strip separators left by empty trailing submaps: "H" & "\" &
        ' "S1" & "\\\" (S2 to S4 empty) becomes "H\S1\\\", and removing "\\\" leaves "H\S1".
        For Each vfRow As DataRow In virtualFILEdt.Rows
            Dim sVirtualFullName As String = ""
            If sCurrentJaar <> "" Then
                sVirtualFullName = vfRow("Hoofdmap").ToString & "\" & vfRow("Jaar").ToString
            Else
                sVirtualFullName = vfRow("Hoofdmap").ToString
            End If
            sVirtualFullName = sVirtualFullName & "\" & vfRow("Submap1").ToString & "\" & vfRow("Submap2").ToString & "\" & vfRow("Submap3").ToString & "\" & vfRow("Submap4").ToString
            sVirtualFullName = sVirtualFullName.Replace("\\\", "")
            sVirtualFullName = sVirtualFullName.Replace("\\", "")
            If sVirtualFullName.Substring(sVirtualFullName.Length - 1) = "\" Then
                sVirtualFullName = sVirtualFullName.Substring(0, sVirtualFullName.Length - 1)
            End If
            If sCurrentJaar <> "" Then
                ' A row counts only if its path goes deeper than the top folder, or deeper than
                ' top folder plus year when a year is active.
                If sVirtualFullName <> vfRow("Hoofdmap").ToString & "\" & vfRow("Jaar").ToString Then iControleerAantalMagOpHoofdniveau = iControleerAantalMagOpHoofdniveau + 1
            Else
                If sVirtualFullName <> vfRow("Hoofdmap").ToString Then iControleerAantalMagOpHoofdniveau = iControleerAantalMagOpHoofdniveau + 1
            End If
        Next

        ' Zero means every virtual row is only the top level (or top plus year). Acting on that
        ' alone would create or remove a whole top folder, so the analysis stops here.
        If iControleerAantalMagOpHoofdniveau = 0 Then
            PMmisc.msgBoxInfo("U kunt niet zomaar een hoofdmap zonder verdere inhoud aanleggen of verwijderen! In het geval van een jaarmap: ga naar het tabblad 'Jaarmappen' en voer daar de gewenste actie uit. De analyse wordt niet uitgevoerd!", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        Dim iGekozenSchemaID As Integer = 0
        Dim sGekozenSchemaNaam As String = ""
        ' When the specific-schema option is off, iGekozenSchemaID stays 0, and that value is what
        ' later means "any schema".
        If optSpecifiekSchemaTab3.IsChecked Then
            Try
                ' If reading the combo fails, the analysis is not run.
                iGekozenSchemaID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemasTab3_2), "DossierSchemaID")
                sGekozenSchemaNaam = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSchemasTab3_2), "DossierSchemaNaam").ToString()
            Catch ex As Exception
                PMmisc.msgBoxInfo("Het gekozen dossierschema kon niet worden gelezen. De analyse wordt niet uitgevoerd!", MessageBoxButton.OK, Me)
                Exit Sub
            End Try
        End If
        Dim sReportName As String = "Analyse: mappen " & sMappenAanvullenVerwijderen & ""
        ' A wait cursor and DoEvents let the message form paint before the long query and disk
        ' scan start.
        Me.Cursor = Cursors.Wait : Mouse.OverrideCursor = Me.Cursor
        _messageForm.txtProcedureInfo.Text = "De applicatie zoekt relatiegegevens en dossiers..."
        _messageForm.txtMsg.Text = "Bezig met verzamelen van relatiegegevens..."
        _messageForm.Show()
        PMmisc.DoEvents()

        ' The constant columns are placeholders for later code. Uitvoeren holds the user's tick
        ' that CreeerMappen and DELETEmappen filter on, and PadBevatBestandenJN and
        ' BottomMapAanmaakDatum are filled only in the removal branch.
        Dim sBeginSelectStatement As String = " SELECT 'False' AS Uitvoeren, '' AS BottomMapAanmaakDatum, 'Nee' AS PadBevatBestandenJN, " &
                                              "tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, tblNAW.DossierSchemaNr AS SchemaNr, " &
                                              "dbo.tblExplFoldersParent.DossierSchemaNaam"
        Dim sOrderByStatement As String = " ORDER BY tblNAW.ZoekCode"
        Dim sBeginFromStatement As String
        Dim sBeginWhereStatement As String

        ' Each relation type inner-joins its own role table and keeps only rows whose Vervallen is
        ' 0. Every type except Klanten also left-joins Klanten, which adds no filter.
        If optKlantenTab3.IsChecked Then
            sReportName = sReportName & " t.b.v. alle klanten"
            sBeginFromStatement = " FROM  dbo.tblNAW INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "INNER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sBeginWhereStatement = " WHERE (Klanten.Vervallen=0)"
        ElseIf optLeveranciersTab3.IsChecked Then
            sReportName = sReportName & " t.b.v. alle leveranciers"
            sBeginFromStatement = " FROM dbo.tblNAW " &
                                  "INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "INNER JOIN dbo.Leveranciers ON dbo.tblNAW.RelatieID = dbo.Leveranciers.RelatieID " &
                                  "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sBeginWhereStatement = " WHERE (Leveranciers.Vervallen=0)"
        ElseIf optAdviseursTab3.IsChecked Then
            sReportName = sReportName & " t.b.v. alle adviseurs"
            sBeginFromStatement = " FROM dbo.tblNAW " &
                                  "INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "INNER JOIN dbo.Adviseurs ON dbo.tblNAW.RelatieID = dbo.Adviseurs.RelatieID " &
                                  "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sBeginWhereStatement = " WHERE (Adviseurs.Vervallen=0)"
        ElseIf optKvKsTab3.IsChecked Then
            sReportName = sReportName & " t.b.v. alle KvK's"
            sBeginFromStatement = " FROM dbo.tblNAW " &
                                  "INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "INNER JOIN dbo.tblKvK ON dbo.tblNAW.RelatieID = dbo.tblKvK.RelatieID " &
                                  "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sBeginWhereStatement = " WHERE (tblKvK.Vervallen=0)"
        ElseIf optUWVsTab3.IsChecked Then
            sReportName = sReportName & " t.b.v. alle UWV's"
            sBeginFromStatement = " FROM dbo.tblNAW " &
                                  "INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "INNER JOIN dbo.tblBedrijfsverenigingen ON dbo.tblNAW.RelatieID = dbo.tblBedrijfsverenigingen.RelatieID " &
                                  "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sBeginWhereStatement = " WHERE (tblBedrijfsverenigingen.Vervallen=0)"
        ElseIf optInspectiesTab3.IsChecked Then
            sReportName = sReportName & " t.b.v. alle belastinginspecties"
            sBeginFromStatement = " FROM dbo.tblNAW " &
                                  "INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "INNER JOIN dbo.tblInspectie ON dbo.tblNAW.RelatieID = dbo.tblInspectie.RelatieID " &
                                  "LEFT OUTER JOIN dbo.Klanten ON dbo.tblNAW.RelatieID = dbo.Klanten.RelatieID"
            sBeginWhereStatement = " WHERE (tblInspectie.Vervallen=0)"
        Else
            ' "Overige" relations are found by left-joining every role table and keeping rows with
            ' no match in any of them.
            sReportName = sReportName & " t.b.v. alle 'overige' relaties"
            sBeginFromStatement = " FROM dbo.tblNAW " &
                                  "INNER JOIN dbo.tblExplFoldersParent ON dbo.tblNAW.DossierSchemaNr = dbo.tblExplFoldersParent.DossierSchemaID " &
                                  "left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID " &
                                  "left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID " &
                                  "left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID " &
                                  "left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID " &
                                  "left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID " &
                                  "left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
            sBeginWhereStatement = " WHERE (tblNAW.OverigeVervallen=0 AND Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND " &
                                   "Adviseurs.RelatieID Is Null AND tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null)"
        End If

        ' The schema filter is appended only for a nonzero ID. The ID is an Integer, so
        ' concatenating it needs no quoting.
        If iGekozenSchemaID <> 0 Then
            sReportName = sReportName & ", gekoppeld aan dossierschema '" & sGekozenSchemaNaam & "'."
            sBeginWhereStatement = sBeginWhereStatement & " AND (tblNAW.DossierSchemaNr=" & iGekozenSchemaID & ")"
        Else
            sReportName = sReportName & " en ongeacht het aan die relaties gekoppelde dossierschema."
        End If
        txtPopUpActieType.Text = "Mappen " & sMappenAanvullenVerwijderen
        txtPopUpSelectieInfo.Text = sReportName

        Dim sSelectStatement As String = sBeginSelectStatement & sBeginFromStatement & sBeginWhereStatement & sOrderByStatement

        ' _resultTable is a field, so the ticked rows stay available to CreeerMappen, DELETEmappen
        ' and CheckNumberOfItemsChecked after this method returns.
        _resultTable = New DataTable
        _database.GetData(sSelectStatement, _resultTable)

#Region " AANVULLEN/VERWIJDEREN van mappen "

        Dim sVolgensMappenstructuurVerwijderenPad As String = ""

        Try
            Dim PMdossierMapPad As String = ""

#Region " VOORCONTROLE: op basis van het bij het PM-relatie-id behorende ('rootmap')-pad en de virtuele mappenstructuur of het nog een bestaand dossier betreft. "

            ' Select() returns an array snapshot, so calling Delete inside the loop does not
            ' disturb the iteration. Deleted rows are removed for good by AcceptChanges after the
            ' loop.
            For Each dr As DataRow In _resultTable.Select()
                _messageForm.txtMsg.Text = "Bezig met voorcontrole..."
                PMmisc.DoEvents()
                ' First check: the relation folder itself must exist. Continue For skips the
                ' second check, because the row is already deleted and its fields can no longer be
                ' read.
                PMdossierMapPad = priv_sDigDos & "\" & dr("ZoekCode").ToString

                ' Eerste hoofdniveau-check: staat within de digidos-hoofdmap überhaupt een mapje met het bewuste relatienummer?:
                If Not System.IO.Directory.Exists(PMdossierMapPad) Then dr.Delete() : Continue For

                ' Second check: with a year active the dossier needs "Jaar\<year>", otherwise it
                ' needs the top folder taken from the chosen tree.
                If sCurrentJaar <> "" Then
                    PMdossierMapPad = priv_sDigDos & "\" & dr("ZoekCode").ToString & "\" & "Jaar\" & sCurrentJaar
                Else
                    Dim sHoofdmap As String = SjonnieFindHoofdmapNode(tvGekozenStructuur)    ' Als geen jaarmap: het hoogste niveau moet ook in het pad voorkomen, blijkens de claim 'Conform de gekozen dossiermappenstructuur'. 
                    PMdossierMapPad = priv_sDigDos & "\" & dr("ZoekCode").ToString & "\" & sHoofdmap
                End If

                If Not System.IO.Directory.Exists(PMdossierMapPad) Then dr.Delete()

            Next
            ' Removes the rows deleted above, so the main loop sees only dossiers that passed the
            ' precheck.
            _resultTable.AcceptChanges()
#End Region

            For Each dr As DataRow In _resultTable.Select()
                _messageForm.txtMsg.Text = "Bezig met controleren van dossier van " & dr("ZoekCode").ToString
                PMmisc.DoEvents()

                Dim iControleren As Integer = 0

                ' Adding: a dossier stays in the list only if at least one target folder from
                ' virtualFILEdt is missing. iControleren counts the missing ones for this dossier
                ' only.
                If sMappenAanvullenVerwijderen = "aanvullen" Then

                    For Each vfRow As DataRow In virtualFILEdt.Rows
                        Dim sVirtualFullName As String = ""
                        If sCurrentJaar <> "" Then
                            sVirtualFullName = vfRow("Hoofdmap").ToString & "\" & vfRow("Jaar").ToString
                        Else
                            sVirtualFullName = vfRow("Hoofdmap").ToString
                        End If
                        sVirtualFullName = sVirtualFullName & "\" & vfRow("Submap1").ToString & "\" & vfRow("Submap2").ToString & "\" & vfRow("Submap3").ToString & "\" & vfRow("Submap4").ToString
                        sVirtualFullName = sVirtualFullName.Replace("\\\", "")
                        sVirtualFullName = sVirtualFullName.Replace("\\", "")
                        If sVirtualFullName.Substring(sVirtualFullName.Length - 1) = "\" Then
                            sVirtualFullName = sVirtualFullName.Substring(0, sVirtualFullName.Length - 1)
                        End If
                        ' This is overwritten for each virtual row, so the path shown in the
                        ' report is that of the last virtual row.
                        sVolgensMappenstructuurVerwijderenPad = sVirtualFullName
                        ' Controleren indien de uiteindelijke submap niet voorkomt:
                        PMdossierMapPad = priv_sDigDos & "\" & dr("ZoekCode").ToString & "\" & sVirtualFullName

                        If Not System.IO.Directory.Exists(PMdossierMapPad) Then
                            iControleren = iControleren + 1
                        End If
                    Next
                    ' Indien alle aan te vullen mappen al voorkomen: verwijderen van de relatie uit de dataset.
                    If iControleren = 0 Then dr.Delete()

                Else

                    ' hoofdniveau globale correctie terugzetten:
                    If sHoofdPadGewijzigdeStructuur.Contains("Jaar") AndAlso sHoofdPadGewijzigdeStructuur.Substring(5, 4) <> sCurrentJaar Then
                        ' sHoofdPadGewijzigdeStructuur is a class field, and this rewrite persists
                        ' for DELETEmappen. Substring(5, 4) is the four characters after "Jaar\".
                        ' When they differ from sCurrentJaar, they are replaced by it, and
                        ' everything from index 9 on, including its leading backslash, is kept.
                        sHoofdPadGewijzigdeStructuur = "Jaar\" & sCurrentJaar & sHoofdPadGewijzigdeStructuur.Substring(9)
                    End If
                    sVolgensMappenstructuurVerwijderenPad = sHoofdPadGewijzigdeStructuur

                    ' Indien de volgens de mappenstructuur te verwijderen mappen niet voorkomen: verwijderen van het bewuste dossier uit de dataset:
                    PMdossierMapPad = priv_sDigDos & "\" & dr("ZoekCode").ToString & "\" & sHoofdPadGewijzigdeStructuur
                    ' Removal: dossiers without the folder to remove are dropped. For the rest,
                    ' the counter is reset and the recursive scan counts the files under that
                    ' folder.
                    If Not System.IO.Directory.Exists(PMdossierMapPad) Then
                        dr.Delete()
                    Else
                        priv_iAantalFiles = 0
                        ControleerMappenstructuurOpInhoud(PMdossierMapPad)
                        If priv_iAantalFiles <> 0 Then
                            dr("ZoekCode").ToString()
                            dr("PadBevatBestandenJN") = "Ja"
                        End If

                        ' File.GetCreationTime also accepts a directory path. This is the creation
                        ' time of the bottom folder itself, not of deeper folders, as the tooltip
                        ' warns.
                        Dim creatiedatum_bottom As Date = System.IO.File.GetCreationTime(PMdossierMapPad)
                        dr("BottomMapAanmaakDatum") = creatiedatum_bottom
                    End If

                End If
            Next
        Catch ex As Exception
            ' Any failure in the scan restores the cursor and hides the message form before
            ' reporting, so the window is not left in its busy state.
            Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
            _messageForm.Hide()
            PMmisc.msgBoxInfo("De analyse kon niet worden voltooid: " & ex.Message, MessageBoxButton.OK, Me)
            Exit Sub
        End Try

        _resultTable.AcceptChanges()

        Me.Cursor = Cursors.Arrow : Mouse.OverrideCursor = Nothing
        _messageForm.Hide()

        ' De scope van de te weergeven mapla(a)g(en) duidelijk maken:
        sReportName = sReportName & Environment.NewLine & Environment.NewLine & "Pad: '" & sVolgensMappenstructuurVerwijderenPad & "'" & Environment.NewLine & Environment.NewLine
        ' Picks the singular or plural wording from the number of dossiers that remain after both
        ' filters.
        If _resultTable.Rows.Count <> 0 Then
            If _resultTable.Rows.Count = 1 Then
                sReportName = sReportName & "Onderstaande lijst toont 1 in aanmerking komend dossier."
            Else
                sReportName = sReportName & "Onderstaande lijst toont " & _resultTable.Rows.Count.ToString & " in aanmerking komende dossiers."
            End If
            txtPopUpSelectieInfo.Text = sReportName

            ' Execute stays disabled until rows are ticked. CheckNumberOfItemsChecked re-enables
            ' it.
            cmdUitvoeren.IsEnabled = False ' Aangezien dit om een 'preview'-actie gaat. 
            lvwZoekResultaten.DataContext = _resultTable

            Dim gvwTemp As GridView = TryCast(lvwZoekResultaten.View, GridView)
            ' The file and bottom-folder columns are filled only when removing. For adding they
            ' are hidden with width 0, and for removal they are shown at 120.
            Dim iColumnWidth As Integer = 120
            If sMappenAanvullenVerwijderen = "aanvullen" Then
                iColumnWidth = 0
                lvwZoekResultaten.ToolTip = PMfuncties.SplitToolTip("Lijst met relatiedossiers die in aanmerking komen voor de door u gekozen aanvulling.")
            Else
                lvwZoekResultaten.ToolTip = PMfuncties.SplitToolTip("Lijst met relatiedossiers die in aanmerking komen voor de door u gekozen verwijdering." & Environment.NewLine &
                                                                                      "De kolom 'Datum bodemmap' staat voor de aanmaakdatum van de laatste/onderste submap uit de door u gekozen mappenlaag. Let u wel op: ónder deze bodemmap kunnen in de praktijk nog extra submappen staan met een meer recente aanmaakdatum. Ook deze zullen worden verwijderd!")
            End If
            ' Columns are found by their header text, so renaming these headers would stop the
            ' width change.
            For Each Column As GridViewColumn In gvwTemp.Columns
                If Column.Header.ToString = "Bestanden in pad?" OrElse Column.Header.ToString = "Datum bodemmap" Then Column.Width = iColumnWidth
            Next
            ' The popup opens at the mouse, and StaysOpen False closes it on a click outside.
            PopupPreview.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
            PopupPreview.IsOpen = True : PopupPreview.StaysOpen = False
        Else
            PMmisc.msgBoxInfo("Er zijn geen relevante dossiers aangetroffen; de actie mappen " & sMappenAanvullenVerwijderen & " hoeft niet te worden uitgevoerd!", MessageBoxButton.OK, Me)
        End If

#End Region

    End Sub

    ''' <summary>
    ''' Recursively adds the number of files under sourcePath to priv_iAantalFiles, and the caller
    ''' resets that field first. Errors inside a subfolder are swallowed, so that subtree adds only
    ''' what was counted before the failure. An error listing sourcePath itself reaches the caller.
    ''' </summary>
    Private Sub ControleerMappenstructuurOpInhoud(ByVal sourcePath As String)
        Dim massage_file As String
        Dim massage_folder As String
        Dim aEntries() As String = System.IO.Directory.GetFileSystemEntries(sourcePath)

        For Each fileSystemEntry As String In aEntries
            If IO.Directory.Exists(fileSystemEntry) Then
                Try
                    ControleerMappenstructuurOpInhoud(fileSystemEntry)
                Catch ex As Exception
                End Try

            Else
                PMmisc.DoEvents()
                massage_folder = System.IO.Path.GetDirectoryName(fileSystemEntry) ' Geeft het huidige pad, zonder tevens 'de gevonden subdir' te tonen..
                massage_file = System.IO.Path.GetFileName(fileSystemEntry)
                priv_iAantalFiles = priv_iAantalFiles + 1 ' deze teller dient als extra verificatie om 'neppe' mappen te vinden
            End If
        Next
    End Sub

    ''' <summary>
    ''' For every ticked dossier, creates each folder from virtualFILEdt that does not exist yet.
    ''' The paths are built the same way as in MappenAnalyse, so the folders the preview counted as
    ''' missing are the ones created.
    ''' </summary>
    Private Sub CreeerMappen()
        Dim sMislukt As String = ""
        Try
            ' CreateDirectory also creates missing intermediate levels. A failure on one folder is
            ' reported, and the other folders are still created. An exception outside the inner
            ' Try stops the remaining dossiers.
            For Each dr As DataRow In _resultTable.Select("Uitvoeren=True")
                _messageForm.txtMsg.Text = "Bezig met genereren van mappen in dossier van " & dr("ZoekCode").ToString
                PMmisc.DoEvents()

                Dim sCG As String = ""

                For Each vfRow As DataRow In virtualFILEdt.Select
                    Dim sVirtualFullName As String = ""
                    If sCurrentJaar <> "" Then
                        sVirtualFullName = vfRow("Hoofdmap").ToString & "\" & vfRow("Jaar").ToString
                    Else
                        sVirtualFullName = vfRow("Hoofdmap").ToString
                    End If
                    sVirtualFullName = sVirtualFullName & "\" & vfRow("Submap1").ToString & "\" & vfRow("Submap2").ToString & "\" & vfRow("Submap3").ToString & "\" & vfRow("Submap4").ToString
                    sVirtualFullName = sVirtualFullName.Replace("\\\", "")
                    sVirtualFullName = sVirtualFullName.Replace("\\", "")
                    If sVirtualFullName.Substring(sVirtualFullName.Length - 1) = "\" Then
                        sVirtualFullName = sVirtualFullName.Substring(0, sVirtualFullName.Length - 1)
                    End If
                    sCG = priv_sDigDos & "\" & dr("ZoekCode").ToString & "\" & sVirtualFullName

                    If Not System.IO.Directory.Exists(sCG) Then
                        Try
                            System.IO.Directory.CreateDirectory(sCG)
                        Catch ex As Exception
                            sMislukt = sMislukt & Environment.NewLine & sCG & ": " & ex.Message
                        End Try
                    End If

                Next
            Next
        Catch ex As Exception
        End Try
        ' All failures are collected and reported in one message after the loops, one line per
        ' folder.
        If sMislukt <> "" Then PMmisc.msgBoxInfo("De volgende mappen konden niet worden aangemaakt:" & sMislukt, MessageBoxButton.OK, Me)
    End Sub

    ''' <summary>
    ''' For every ticked dossier, deletes the folder at sHoofdPadGewijzigdeStructuur with everything
    ''' under it, then removes the matching tblDocs registrations. Deletion runs only when that
    ''' folder still exists.
    ''' </summary>
    Private Sub DELETEmappen()
        Try
            For Each dr As DataRow In _resultTable.Select("Uitvoeren=True")
                _messageForm.txtMsg.Text = "Bezig met verwijderen van map in dossier van " & dr("ZoekCode").ToString
                PMmisc.DoEvents()

                Dim sVD As String = priv_sDigDos & "\" & dr("ZoekCode").ToString & "\" & sHoofdPadGewijzigdeStructuur
                If System.IO.Directory.Exists(sVD) Then
                    ' The relation ID is read before deleting, because the tblDocs query needs it
                    ' afterwards.
                    Dim iRelID As Integer = dr("RelatieID")
                    System.IO.Directory.Delete(sVD, True)

                    ' verwijderingsactie van de bijbehorende digidos-records
                    If sVD.Contains(priv_sDigDos) Then sVD = PMmisc.SStripFilePath(sVD)
                    ' Matches the folder itself and every deeper path, and doubled quotes keep
                    ' names with apostrophes valid in the SQL. For example, Pad "Jaar\X\Fin"
                    ' matches both 'Jaar\X\Fin' and 'Jaar\X\Fin\Sub\a' through LIKE
                    ' 'Jaar\X\Fin\%'.
                    Dim sSelectStatement As String = " SELECT * FROM tblDocs WHERE Rel_id=" & iRelID & " AND (Pad = '" & Replace(sVD, "'", "''") & "' OR Pad Like '" & Replace(sVD, "'", "''") & "\%')"
                    Dim VerwijderDT As New DataTable
                    _database.GetData(sSelectStatement, VerwijderDT)
                    For Each row As DataRow In VerwijderDT.Select()
                        Dim iDocid As Integer = row("Doc_id")
                        ' Records are removed one at a time through ClsDocmanagement, with the
                        ' same _database connection.
                        ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(iDocid, _database)
                    Next
                End If
            Next
        Catch ex As Exception
            PMmisc.msgBoxInfo("Het verwijderen van mappen is afgebroken; de overige dossiers zijn niet verwerkt: " & ex.Message, MessageBoxButton.OK, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Enables execute only when at least one row in _resultTable has Uitvoeren ticked.
    ''' </summary>
    Private Sub CheckNumberOfItemsChecked()
        Dim selectedRows() As DataRow
        selectedRows = _resultTable.Select("Uitvoeren=True")
        Dim iAantalChecked As Integer = 0

        For Each row As DataRow In selectedRows
            iAantalChecked = iAantalChecked + 1
        Next
        If iAantalChecked <> 0 Then
            cmdUitvoeren.IsEnabled = True
        Else
            cmdUitvoeren.IsEnabled = False
        End If
    End Sub

    Private Sub optJaarNieuw_Click(sender As Object, e As RoutedEventArgs)
        ConfigureTabLayOut()

    End Sub

    Private Sub lvwJaarmappenLijst_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulJaarTeksten()

    End Sub

    ''' <summary>
    ''' "All schemas" clears and locks the schema combo. Otherwise the combo is unlocked and its
    ''' first entry is selected, so a schema is always chosen, and then the button state is
    ''' refreshed.
    ''' </summary>
    Private Sub optAlleSchemasTab1_Click(sender As Object, e As RoutedEventArgs)
        If optAlleSchemasTab1.IsChecked = True Then
            cmbSchemasTab1.SelectedIndex = -1
            cmbSchemasTab1.IsEnabled = False
        Else
            cmbSchemasTab1.IsEnabled = True
            cmbSchemasTab1.SelectedIndex = 0
        End If
        ConfigureTabLayOut_Button()

    End Sub

    Private Sub optAlleTab1_Click(sender As Object, e As RoutedEventArgs)
        ConfigureTabLayOut_Button()

    End Sub

    ''' <summary>
    ''' Only new year folders for all schemas and all relations run directly. Every other choice
    ''' goes through JaarmappenAnalyse with the action name as its argument.
    ''' </summary>
    Private Sub cmdUitvoerenJaarmappen_Click(sender As Object, e As RoutedEventArgs)
        If NewYearRadio.IsChecked Then                          ' Genereren alle nieuwe jaarmappen
            If optAlleSchemasTab1.IsChecked = True AndAlso optAlleTab1.IsChecked = True Then
                NieuweJaarmappenGenereren() ' Directe actie, niet PopupPreview.
            Else
                JaarmappenAnalyse("genereren")
            End If
        ElseIf optJaarAanvullen.IsChecked Then                  ' Aanvullen per dossier
            JaarmappenAnalyse("aanvullen")
        ElseIf optJaarVerwijderen.IsChecked Then                ' Verwijderen per dossier
            JaarmappenAnalyse("verwijderen")
        End If

    End Sub
End Class
