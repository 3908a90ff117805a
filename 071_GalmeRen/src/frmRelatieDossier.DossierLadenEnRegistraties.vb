' Loads a relation's digital dossier into this window and keeps its parts in step. LoadDossier
' builds the header from the relation's roles and company data, then fills the treeview and the
' list of registrations. The repair routines rename files whose names fail the ASCII check, both
' on disk and in tblDocs, and delete duplicate registrations. They report progress through the
' priv_frm form and collect their results in priv_sInfoTextRepareerbestandsNamen and
' priv_iFileCounter. Selecting in the registration list selects the matching file in the treeview,
' with that tree's handler detached so the two controls do not trigger each other.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports SortableWPFGridView
Imports BRANODEX
Imports BRANODEX.File.DocMaker
Imports BRANODEX.File.Registration.SchemaDefinition
Imports System.ComponentModel

Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Builds the "Type relatie" line from one query: each role table is left-joined on RelatieID
    ''' and gives a 1/0 flag, and the inner join on tblExplFoldersParent supplies the schema name,
    ''' so a relation whose DossierSchemaNr has no match returns no rows.
    ''' </summary>
    Private Sub getKlantTypeInfo(sRootFolder As String)
        'bepaalt of het een klant of een overige relatie betreft
        'tevens ophalen van dossierschema
        Dim sSQL As String = " SELECT tblExplFoldersParent.DossierSchemaNaam, " _
                & "case when Klanten.RelatieID is not null then 1 else 0 end as JNKlant, " _
                & "case when Adviseurs.RelatieID is not null then 1 else 0 end as JNAdviseur, " _
                & "case when Leveranciers.RelatieID is not null then 1 else 0 end as JNLeverancier, " _
                & "case when tblKvK.RelatieID is not null then 1 else 0 end as JNKvK, " _
                & "case when tblInspectie.RelatieID is not null then 1 else 0 end as JNInspectie, " _
                & "case when tblBedrijfsverenigingen.RelatieID is not null then 1 else 0 end as JNBedrVer, " _
                & "case when  Klanten.RelatieID is null and Leveranciers.RelatieID is null and Adviseurs.RelatieID is null and tblKvK.RelatieID is null and tblInspectie.RelatieID is null and tblBedrijfsverenigingen.RelatieID is null " _
                & "then 1 else 0 end as JNOverig " _
                & "FROM tblNAW INNER JOIN tblExplFoldersParent ON tblNAW.DossierSchemaNr = tblExplFoldersParent.DossierSchemaID " _
                & "left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID " _
                & "left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID " _
                & "left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID " _
                & "left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID " _
                & "left outer join tblInspectie  on tblInspectie .RelatieID = tblNAW.RelatieID " _
                & "left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen .RelatieID = tblNAW.RelatieID " _
                & "WHERE tblNAW.RelatieID=" & pub_iRelatieID & ""

        ' Stays empty when the query returns no rows, so the label then reads just "Type relatie:
        ' " followed by nothing.
        Dim sRelatieType As String = ""

        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)

        ' Labels are appended in a fixed order with ", " between them, e.g. klant and leverancier
        ' flags of 1 give "klant, leverancier - gekoppeld dossierschema: " plus the schema name;
        ' the text is not reset between rows, so any extra row extends the same string.
        For Each dr As DataRow In dt.Select
            If Convert.ToBoolean(dr.Item("JNKlant")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "klant"
                Else
                    sRelatieType = sRelatieType & ", klant"
                End If
            End If
            If Convert.ToBoolean(dr.Item("JNAdviseur")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "adviseur"
                Else
                    sRelatieType = sRelatieType & ", adviseur"
                End If
            End If
            If Convert.ToBoolean(dr.Item("JNLeverancier")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "leverancier"
                Else
                    sRelatieType = sRelatieType & ", leverancier"
                End If
            End If
            If Convert.ToBoolean(dr.Item("JNKvK")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "KvK"
                Else
                    sRelatieType = sRelatieType & ", KvK"
                End If
            End If
            If Convert.ToBoolean(dr.Item("JNInspectie")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "belastinginspectie"
                Else
                    sRelatieType = sRelatieType & ", belastinginspectie"
                End If
            End If
            If Convert.ToBoolean(dr.Item("JNBedrVer")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "UWV"
                Else
                    sRelatieType = sRelatieType & ", UWV"
                End If
            End If
            If Convert.ToBoolean(dr.Item("JNOverig")) = True Then
                If sRelatieType = "" Then
                    sRelatieType = "overige"
                Else
                    sRelatieType = sRelatieType & ", overige"
                End If
            End If

            ' Fallback label used only when no flag in the row was 1.
            If sRelatieType = "" Then
                sRelatieType = "gedeactiveerde relatie"
            End If

            sRelatieType = sRelatieType & " - gekoppeld dossierschema: " & dr.Item("DossierSchemaNaam").ToString
        Next

        sRelatieType = "Type relatie: " & sRelatieType

        ' Klant status is taken by substring search on the finished text, and the flag is only
        ' ever set to True here, never cleared.
        If sRelatieType.Contains("klant") = True Then
            priv_bKlantJN = True
        End If

        txtRelatieInfo.Text = sRelatieType
    End Sub

    Private Sub VulTrefwoordenLijst()
        ' Distinct keyword names, already ordered by name in SQL and sorted again on the view the
        ' combobox binds to.
        Dim sSQL As String = " SELECT Distinct Naam AS Trefwoord " _
            & "FROM tblDocTrefwoorden " _
            & "ORDER BY Naam"
        Try
            Dim dt As New DataTable
            PMdb.GetData(sSQL, dt)
            dt.DefaultView.Sort = "Trefwoord"
            'Deselecteren van combobox
            RemoveHandler cmbZoekTrefwoord.SelectionChanged, AddressOf cmbZoekTrefwoord_SelectionChanged
            ' The SelectionChanged handler is detached first, so binding the list and clearing the
            ' selection to -1 does not fire a keyword search.
            cmbZoekTrefwoord.DataContext = dt
            cmbZoekTrefwoord.DisplayMemberPath = dt.Columns("Trefwoord").ToString
            cmbZoekTrefwoord.SelectedValuePath = dt.Columns("Trefwoord").ToString
            cmbZoekTrefwoord.SelectedIndex = -1
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van trefwoorden." & Environment.NewLine & Environment.NewLine & _
                ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try
        ' Reattached outside the Try, so the handler is restored even when loading fails; removing
        ' before adding keeps repeated calls from subscribing twice.
        AddHandler cmbZoekTrefwoord.SelectionChanged, AddressOf cmbZoekTrefwoord_SelectionChanged
    End Sub

    ''' <summary>
    ''' Order matters: the relation type is set first because priv_bKlantJN decides the subtitle,
    ''' then fields are cleared and the counter reset before the tree and list are filled again.
    ''' </summary>
    Public Sub LoadDossier()
        ' Root folder of the dossier is the digital-dossier base path plus the relation's search
        ' code.
        priv_sRootFolder = priv_sDigDos & "\" & priv_sZoekCode
        Me.Title = priv_sZoekCode & ": dossier"
        'header
        PMHeader.Title = priv_sZoekCode

        'bepalen of het een klant betreft
        getKlantTypeInfo(priv_sDigDos & "\" & priv_sZoekCode)

        ' Subtitle is the company name, followed by " - " and the customer number only for klant
        ' relations with a non-empty KlantNr, e.g. name "Bakkerij" and number 1042 give "Bakkerij
        ' - 1042".
        Dim sBedrijfsNaam As String = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID & "", "").ToString
        If priv_bKlantJN = True Then
            Dim sKlantnr As String = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID & "", "").ToString
            If Not sKlantnr = "" Then
                sBedrijfsNaam = sBedrijfsNaam & " - " & sKlantnr
            End If
        End If
        PMHeader.SubTitle = sBedrijfsNaam

        'Leeghalen van gevulde velden
        lvwRegistratiesCorrect.DataContext = Nothing
        txtZoekTekst.Text = ""
        tvOpslagLocatie.Items.Clear()

        'Reset van variabelen
        priv_iAantalGeregistreerdeBestanden = 0

        'INLAADTEKST
        txtInlaadTekst.Text = "Bezig met verzamelen van correcte bestandsregistraties..."
        ' The loading text stays visible until VulLijstCorrecteRegistraties hides it after the
        ' list is filled.
        txtInlaadTekst.Visibility = Visibility.Visible
        ' Only the window cursor shows the wait state; the application-wide override is cleared so
        ' it does not hide it.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        'VULKNOPPEN
        VulTVDossier()
        ' Runs after the tree is filled, since list selection later looks files up in that tree.
        VulLijstCorrecteRegistraties()


        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Fills the registration list in two steps, data first and then the list view, and hides the
    ''' loading text when done.
    ''' </summary>
    Private Sub VulLijstCorrecteRegistraties()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        ' Lets the wait cursor and loading text render before the blocking database work starts.
        PMmisc.DoEvents()
        VulDataTableBestandsregistraties()
        VulListviewRegistraties()
        txtInlaadTekst.Visibility = Visibility.Hidden

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub VulKlembord()
        ' Address comes from a subquery limited to AdresTypeID 2, left-joined to tblNAW so a
        ' relation without such an address still gives a row, with "-" as address and empty
        ' postcode, place and country.
        Dim sSql As String = "SELECT tblNAW.BedrijfsNaam, " _
            & "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand " _
            & "FROM (tblNAW " _
            & "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS varAdres, " _
            & "tblAdressen.Postcode AS varPostcode, tblAdressen.Plaats AS varPlaats, tblIsoLanden.Naam AS varLand " _
            & "FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) " _
            & "INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " _
            & "WHERE AdresTypeID=2) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID) " _
            & "WHERE tblNAW.RelatieID=" & pub_iRelatieID & ""

        ' Street, house number and suffix are joined with one space before the number, e.g.
        ' "Kerkweg", "12", "a" gives "Kerkweg 12a".
        Dim dr As DataRow = PMdb.GetRecord(sSql)
        Dim sFactuurgegevens As String
        If Not dr Is Nothing Then
            ' Four-line block: name, address, upper-cased postcode and place separated by two
            ' spaces, then the upper-cased country; null fields format as empty text.
            sFactuurgegevens = String.Format("{0}{1}", dr.Field(Of String)("BedrijfsNaam"), Environment.NewLine) & _
            String.Format("{0}{1}", dr.Field(Of String)("varAdres"), Environment.NewLine) & _
            String.Format("{0}", dr.Field(Of String)("varPostcode")).ToUpper & "  " & String.Format("{0}{1}", dr.Field(Of String)("varPlaats"), Environment.NewLine) & _
            String.Format("{0}", dr.Field(Of String)("varLand")).ToUpper
        Else
            sFactuurgegevens = "Geen gegevens"
        End If
        ' Overwrites the clipboard even when no record was found, in that case with "Geen
        ' gegevens".
        Clipboard.SetData(DataFormats.Text, sFactuurgegevens)
    End Sub

    ''' <summary>
    ''' Functie die loopt door de fysieke file-structuur op het netwerk en bij ieder bestand de bestandsnaam ASCII compliant
    ''' maakt.
    ''' </summary>
    ''' <revisions>
    ''' 20110214        Toevoeging foutafhandeling in geval van weigeren van hernoemen van Windows zijde.
    ''' </revisions>
    Private Function RepareerBestandsNamenInWindows(ByVal Src As String) As Boolean
        ' Walks the folder tree depth-first, recursing into each subfolder and checking each file;
        ' the recursive call's result is ignored, so False is returned only when this level's own
        ' listing or loop throws.
        Try
            Dim sRoot As String = ""
            Dim sWorking As String
            For Each sWorking In Directory.GetFileSystemEntries(Src)
                If Directory.Exists(sWorking) Then
                    RepareerBestandsNamenInWindows(sWorking)
                Else
                    priv_frm.txtMsg.Text = "Bezig met controleren van bestand: " & sWorking & "..."
                    PMmisc.DoEvents()
                    ' Kept so the new name is built in the same folder as the old file.
                    sRoot = Path.GetDirectoryName(sWorking)                 'bv: E:\InstallatiesSTORM

                    Dim sFileName As String = Path.GetFileName(sWorking)    'bv: sFileName.txt
                    Dim sExtension As String = Path.GetExtension(sFileName)    'bv: .txt
                    Dim sFileNameZonderExtensie As String = Path.GetFileNameWithoutExtension(sFileName) 'bv: sFileName
                    Dim sFileNaamNieuw As String = ""

                    ' Only the name without extension is checked and converted; the original
                    ' extension is put back unchanged.
                    If ClsDocmanagement.Dossier_ASCIIfout(sFileNameZonderExtensie) = True Then
                        sFileNaamNieuw = ClsDocmanagement.Dossier_ASCIIconversie(sFileNameZonderExtensie)

                        'Windows: hernoemen van bestand
                        Dim sSourceFile As String = sWorking
                        Dim sDestFile As String = sRoot & "\" & sFileNaamNieuw & sExtension

                        Dim bHernoemd As Boolean = False
                        Try
                            ' Directory.Move also moves files; a refused rename is logged and the
                            ' loop goes on with the next entry.
                            System.IO.Directory.Move(sSourceFile, sDestFile)
                            bHernoemd = True
                        Catch ex As Exception
                            priv_sInfoTextRepareerbestandsNamen = priv_sInfoTextRepareerbestandsNamen & Environment.NewLine & "- Naamswijziging geweigerd door Windows: " & sSourceFile
                        End Try

                        ' The success line and counter depend on the move itself having
                        ' succeeded.
                        If bHernoemd = True Then
                            priv_iFileCounter += 1
                            priv_sInfoTextRepareerbestandsNamen = priv_sInfoTextRepareerbestandsNamen & Environment.NewLine & "- Naamswijziging doorgevoerd in Windows: '" & sSourceFile & "' naar '" & sFileNaamNieuw & "'"
                        End If

                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Applies the same ASCII check and conversion to the Naam column of every tblDocs row of the
    ''' relation; only Naam is updated, Pad is left as is, and it always returns True, with database
    ''' errors passed to the caller.
    ''' </summary>
    Private Function RepareerBestandsNamenInDataBase(iRelatieID As Integer) As Boolean
        Dim sSQL As String = " SELECT * FROM tblDocs WHERE rel_id=" & iRelatieID & ""
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)

        Dim iDoc_ID As Integer
        For Each dr As DataRow In dt.Rows
            Dim sFileName As String = dr.Item("Naam").ToString  'bv: sFileName.txt
            ' CType throws when Doc_id is DBNull, which ends the whole run.
            iDoc_ID = CType(dr.Item("Doc_id"), Integer)
            Dim sExtension As String = Path.GetExtension(sFileName)    'bv: .txt
            Dim sFileNameZonderExtensie As String = Path.GetFileNameWithoutExtension(sFileName) 'bv: sFileName
            Dim sFileNaamNieuw As String = ""

            If ClsDocmanagement.Dossier_ASCIIfout(sFileNameZonderExtensie) = True Then
                sFileNaamNieuw = ClsDocmanagement.Dossier_ASCIIconversie(sFileNameZonderExtensie)

                'Vervangen van bestandsnaam in tblDocs
                If iDoc_ID <> 0 Then
                    'definitie voor WHERE
                    Dim dhWhere As New Hashtable
                    dhWhere.Add("Doc_id", iDoc_ID)
                    '----------------------------------
                    'definitie om UPDATE uit te voeren
                    Dim dhUpdate As New Hashtable
                    dhUpdate.Add("Naam", sFileNaamNieuw & sExtension)
                    PMdb.UpdateRecords("tblDocs", dhUpdate, dhWhere)
                    '-------------------------------
                    'toevoegen van text aan lijst
                    priv_iFileCounter += 1
                    priv_sInfoTextRepareerbestandsNamen = priv_sInfoTextRepareerbestandsNamen & Environment.NewLine & "- Naamswijziging doorgevoerd in database: '" & sFileName & "' naar '" & sFileNaamNieuw & "'"
                End If
            End If

        Next

        Return True
    End Function

    ''' <summary>
    ''' Method that deletes multiple file registrations from the database that belong to one document in Windows
    ''' </summary>
    ''' <returns>
    ''' True: deleting action is finished
    ''' </returns>
    Private Function VerwijderDubbeleRegistratiesInDataBase(iRelatieID As Integer) As Boolean

        ' The progress form stays visible for the whole run and is hidden at the end.
        priv_frm.txtProcedureInfo.Text = "Verwijderen meervoudige registraties"
        priv_frm.txtMsg.Text = "De applicatie is aan het zoeken..."
        priv_frm.Show()
        PMmisc.DoEvents()

        ' Cleared here, unlike the rename routines which only append, so this run's report stands
        ' alone.
        priv_sInfoTextRepareerbestandsNamen = ""

        ' Picks every registration of the relation whose Naam occurs more than once for that
        ' relation, ordered by Doc_id; the path is checked later, per row.
        Dim sSQL As String = " SELECT tblDocs.Naam, tblDocs.Pad, tblDocs.Rel_id, tblDocs.Doc_id, tblDocs.DatumImport " _
                & "FROM tblDocs " _
                & "WHERE (((tblDocs.Naam) In (SELECT [Naam] " _
                & "FROM [tblDocs] As Tmp GROUP BY [Naam],[Rel_id] HAVING Count(*)>1  And [Rel_id] = [tblDocs].[Rel_id])) " _
                & "AND (tblDocs.Rel_id=" & iRelatieID & ")) ORDER BY tblDocs.Doc_id ASC"

        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)

        Dim iVerwijderdeRegistraties As Integer = 0
        For Each dr As DataRow In dt.Rows
            Dim sNaam As String = dr.Item("Naam").ToString
            Dim sPad As String = dr.Item("Pad").ToString
            Dim iDocID As Integer = 0
            Dim iAndereDocID As Integer = 0

            ' Real duplicates need the same name and the same path; Pad is converted to
            ' varchar(255) so it can be compared as text, and rows linked to DigiRecordDocumentID
            ' are never treated as duplicates.
            sSQL = " SELECT * FROM tblDocs" & Environment.NewLine & _
                   " WHERE Rel_id=" & iRelatieID & " And Naam='" & sNaam.Replace("'", "''") & "' AND CONVERT(Varchar(255), Pad)='" & sPad.Replace("'", "''") & "'" & Environment.NewLine & _
                   " And DigiRecordDocumentID Is Null " & Environment.NewLine & _
                   " ORDER BY Doc_id"

            Dim dtDoc As New DataTable
            PMdb.GetData(sSQL, dtDoc)
            ' The first row, the lowest Doc_id, is kept and every higher id is deleted, e.g. ids
            ' 5, 9 and 12 keep 5 and remove 9 and 12; later outer rows with the same name and path
            ' run the query again and then find only one row.
            If dtDoc.Rows.Count > 1 Then                                                                      'double file registrations
                For Each drDoc As DataRow In dtDoc.Rows
                    Try
                        iAndereDocID = CType(drDoc.Item("Doc_id"), Integer)

                        If iDocID = 0 Then
                            iDocID = CType(drDoc.Item("Doc_id"), Integer)
                        Else
                            If iAndereDocID > iDocID Then
                                If ClsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(iAndereDocID, PMdb) = True Then
                                    ' The visible count of registered files is lowered to match
                                    ' each deletion, without reloading the list.
                                    priv_iAantalGeregistreerdeBestanden -= 1
                                    txtAantalGeregistreerdeBestanden.Text = "Aantal geregistreerde bestanden: " & priv_iAantalGeregistreerdeBestanden.ToString
                                    iVerwijderdeRegistraties += 1
                                    priv_frm.txtMsg.Text = "Bezig met verwijderen bestandsregistratie: " & iVerwijderdeRegistraties.ToString & "..."
                                    PMmisc.DoEvents()

                                    'toevoegen van text aan lijst
                                    priv_iFileCounter += 1
                                    priv_sInfoTextRepareerbestandsNamen = priv_sInfoTextRepareerbestandsNamen & Environment.NewLine & "- Meervoudige bestandsregistratie verwijderd uit database: '" & sNaam & "(" & iAndereDocID.ToString & "')"
                                End If
                            End If
                        End If
                    Catch
                    End Try
                Next
            End If

        Next

        ' Summary line and refresh hint are placed in front of the per-file lines gathered above.
        priv_sInfoTextRepareerbestandsNamen = "Aantal meervoudige bestandsregistraties verwijderd uit database: " & iVerwijderdeRegistraties.ToString & "." & Environment.NewLine & Environment.NewLine & _
            "Indien u terugkeert naar de klantenkaart van deze relatie, vergeet u dan niet het venster te verversen." & Environment.NewLine & _
            priv_sInfoTextRepareerbestandsNamen

        priv_frm.Hide()
        Return True
    End Function

    Private Sub lvwRegistratiesCorrect_SelectionChanged(sender As Object, eventArgs As SelectionChangedEventArgs)
        ' The null-conditional calls give Nothing when no row is selected, and in VB Nothing
        ' compares equal to "", so the check below then skips the tree selection.
        Dim sDocumentPad As String = lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("DocumentPad", CType(Nothing, String))
        Dim sDocumentNaam As String = lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("DocumentNaam", CType(Nothing, String))
        Try
            'Selecteer bestand in Treeview
            Me.Cursor = Cursors.Wait
            ' Wait cursor is set application-wide as well and reset in Finally, whatever happens.
            Mouse.OverrideCursor = Me.Cursor

            If sDocumentPad <> "" And sDocumentNaam <> "" Then
                ' Detached so selecting the file in the tree does not run the tree's own selection
                ' handler back into this list; Finally reattaches it even when the selection
                ' throws.
                RemoveHandler tvOpslagLocatie.SelectedItemChanged, AddressOf tvOpslagLocatie_SelectedItemChanged
                Try
                    SelecteerBestandInTV(sDocumentPad, sDocumentNaam, True)
                Finally
                    AddHandler tvOpslagLocatie.SelectedItemChanged, AddressOf tvOpslagLocatie_SelectedItemChanged
                End Try
                ' Puts focus back on the list after the tree selection, so keyboard navigation
                ' continues there.
                lvwRegistratiesCorrect.Focus()
            End If

        Catch

        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    Private Sub lvwRegistratiesCorrect_MouseDoubleClick(sender As Object, eventArgs As MouseButtonEventArgs)
        Try
            ' Opening works on the tree selection that the list's SelectionChanged already made; a
            ' failed cast or open is swallowed, so a double-click may do nothing.
            Dim tvItem As TreeViewItem = CType(tvOpslagLocatie.SelectedItem, TreeViewItem)
            SelectFileAndOpen()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With an empty list, Handled stops the menu from opening; the enable states below are still
    ''' set.
    ''' </summary>
    Private Sub lvwRegistratiesCorrect_ContextMenuOpening(sender As Object, eventArgs As ContextMenuEventArgs)
        If lvwRegistratiesCorrect.HasItems = False Then
            'contextmenu alleen tonen als er items beschikbaar zijn
            eventArgs.Handled = True
        End If

        Dim cmRegistraties As ContextMenu = FindResource("ContextMenu_lvwRegistratiesCorrect")
        Dim menuItemVerwijderen As MenuItem = cmRegistraties.Items(0)
        ' The menu comes from the window resources; only entries 0 and 2 are switched, any other
        ' entries stay as they are.
        Dim menuItemRepareer As MenuItem = cmRegistraties.Items(2)

        ' Delete and repair are enabled only when the selected registration's file was not found
        ' in the dossier ("Nee"); with no selection the comparison is False and both stay
        ' disabled.
        If lvwRegistratiesCorrect.SelectedDataRow()?.ValueOf(Of String)("BestandGevondenInDossier", CType(Nothing, String)) = "Nee" Then
            menuItemVerwijderen.IsEnabled = True
            menuItemRepareer.IsEnabled = True
        Else
            menuItemVerwijderen.IsEnabled = False
            menuItemRepareer.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clicking into a text box inside a list row would otherwise not select that row, so this
    ''' walks up the visual tree to the ListViewItem and then to its ListView and selects the item's
    ''' content.
    ''' </summary>
    Private Sub txtColBestandsNaamOverzichten_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            'Visual Tree Helper
            Dim d As DependencyObject = CType(sender, DependencyObject)
            While d IsNot Nothing AndAlso Not (TypeOf (d) Is ListViewItem)
                d = VisualTreeHelper.GetParent(d)
            End While

            Dim lvi As ListViewItem = CType(d, ListViewItem)

            ' Continues upward from the item found, so the nearest enclosing ListView is used; if
            ' no ancestor exists, lv stays Nothing and the resulting exception is swallowed.
            While d IsNot Nothing AndAlso Not (TypeOf (d) Is ListView)
                d = VisualTreeHelper.GetParent(d)
            End While

            Dim lv As ListView = CType(d, ListView)
            lv.SelectedItem = lvi.Content

        Catch ex As Exception
        End Try
    End Sub

End Class
