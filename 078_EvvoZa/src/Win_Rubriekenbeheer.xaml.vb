' Code-behind for a window that manages rubric schemas: it imports a node picked in a preview tree
' into tblRubrieken, opens or closes tree paths, keeps list selection in step with a focused text
' box, writes a schema listing to XML and runs database maintenance. An import reads the selected
' node's level from the first character of its Tag and its number and description from its Header,
' and takes the target schema, rubric and subrubric from three combo boxes. It then cleans
' tblRubriekenTemp, checks for a duplicate and copies rows with INSERT ... SELECT. Last, it
' reloads the saved-schema tree and combo. State shared across handlers is pub_sImportNiveau, the
' PMdb/PMdb2 connections and the window's controls; every SQL statement is built by concatenation,
' with text values passed through SqlTekst.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports forms = System.Windows.Forms

Partial Public Class RubriekenBeheerWindow
    Inherits System.Windows.Window

#Region "Onderhoud data"
#End Region

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a '...' SQL literal, e.g. "d'Hondt"
    ''' becomes "d''Hondt". Nothing becomes "", so the callers' concatenations never meet a null.
    ''' </summary>
    Private Shared Function SqlTekst(ByVal sWaarde As String) As String
        If sWaarde Is Nothing Then Return ""
        Return sWaarde.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs only the branch whose import level matches the node's level digit: "Rubriek" with 2,
    ''' "Subrubriek" with 3, "Instructie" with 4. When neither matches, nothing is inserted, but the
    ''' tree is still reloaded and the completion message still shows.
    ''' </summary>
    Private Sub cmdTab2Importeer_Click(ByVal sender As System.Object, _
                                        ByVal e As System.Windows.RoutedEventArgs)
        Dim sSQL As String = ""
        Dim tvi As TreeViewItem
        Dim sTekst As String
        ' With no selection CType yields Nothing, so the Header read below throws and the catch
        ' ends the handler.
        tvi = CType(tvRubriekenImportPreview.SelectedItem, TreeViewItem)
        sTekst = ""
        Dim sNiveau As String = ""
        Dim sRubriekNummer As String = ""
        Dim sRubriekOmschrijving As String = ""
        Dim sSubrubriekNummer As String = ""
        Dim sSubrubriekOmschrijving As String = ""
        Dim sSubsubrubriek As String = ""

        Try
            ' If Header or Tag is missing, or Tag is an empty string, an exception leaves sNiveau
            ' as "" and the catch exits. Once the level digit has been read, nothing after it in
            ' this block can throw, so the handler only goes on with a known level.
            sTekst = tvi.Header.ToString
            sNiveau = tvi.Tag.ToString.Substring(0, 1)
        Catch skip As Exception
            If sNiveau = "" Then
                Exit Sub
            End If

        End Try

        Dim sSchemaNaam As String
        Dim sRubriekNummerX As String
        Dim sRubriekOmschrijvingX As String
        Dim sSubRubriekNummerX As String
        Dim sSubRubriekOmschrijvingX As String

        ' The "X" values describe where imported rows must land. The subrubric and instruction
        ' branches write them into the new rows in place of the parent columns that come from
        ' tblRubriekenTemp, while the rubric branch uses only the schema name.
        sSchemaNaam = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(CType(Me.cmbImportSchema, ComboBox)), "SjabloonID").ToString
        sRubriekNummerX = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(CType(Me.cmbImportRubriek, ComboBox)), "RubriekID").ToString
        sRubriekOmschrijvingX = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(CType(Me.cmbImportRubriek, ComboBox)), "RubriekOmschrijving").ToString
        sSubRubriekNummerX = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(CType(Me.cmbImportSubrubriek, ComboBox)), "SubRubriekID").ToString
        sSubRubriekOmschrijvingX = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(CType(Me.cmbImportSubrubriek, ComboBox)), "SubRubriekOmschrijving").ToString

        ' The temp table goes through the same clean-up routine that maintenance runs on
        ' tblRubrieken, before any row is read from it.
        PMOnderhoud.OpschonenRubriekenSchema(PMdb, PMdb2, "tblRubriekenTemp")

        ' A rubric import copies every temp row of that rubric, so its subrubrics and instructions
        ' come along with it, each stamped with the target schema.
        If pub_sImportNiveau = "Rubriek" AndAlso sNiveau = "2" Then
            Try
                ' The header is read as "number - description". The number ends one character
                ' before the dash and the description starts two after it. For example, "1000 -
                ' Vaste tallano" has its dash at 5, giving "1000" and "Vaste tallano". Without a
                ' dash, Substring throws and both values stay empty.
                Dim iSpie As Integer = sTekst.IndexOf("-")
                sRubriekNummer = sTekst.Substring(0, iSpie - 1).Trim
                sRubriekOmschrijving = sTekst.Substring(iSpie + 2).Trim
            Catch skip As Exception
                sRubriekOmschrijving = ""
            End Try

            ' Abort when the target schema already holds this number with this exact description.
            ' The match needs both, so the same number under a different description is still
            ' imported.
            If PMdb.GetCount("tblRubrieken", "RubriekSjabloon='" & SqlTekst(sSchemaNaam) & "' AND RubriekID='" & SqlTekst(sRubriekNummer) & "' AND RubriekOmschrijving='" & SqlTekst(sRubriekOmschrijving) & "'") <> 0 Then
                PMmisc.msgBoxInfo("De door u gekozen rubriek + omschrijving komt reeds voor in het gekozen schema! De importactie wordt NIET uitgevoerd." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' All columns except RubriekSjabloon come straight from tblRubriekenTemp; the schema
            ' column is replaced by the target schema name given as a literal.
            sSQL = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon) SELECT RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, '" & SqlTekst(sSchemaNaam) & "' AS RubriekSjabloon FROM tblRubriekenTemp WHERE RubriekID='" & SqlTekst(sRubriekNummer) & "' AND RubriekOmschrijving='" & SqlTekst(sRubriekOmschrijving) & "'"
            PMdb.ExecSQL(sSQL)

        ElseIf pub_sImportNiveau = "Subrubriek" AndAlso sNiveau = "3" Then
            Try
                ' The header is read as "number (description)". For example, "A10 (Vaste tallano)"
                ' has its "(" at 4, giving "A10". The text after the bracket loses its last
                ' character, which gives "Vaste tallano". If that text holds another "(", only the
                ' part after it is kept. A header with no "(" or one starting with "(" makes
                ' Substring throw, and the catch leaves the description empty.
                Dim iSpie As Integer = sTekst.IndexOf("(")
                sSubrubriekNummer = sTekst.Substring(0, iSpie - 1).Trim
                If iSpie >= 0 Then
                    sSubrubriekOmschrijving = sTekst.Substring(iSpie + 1)
                    Dim iLen As Integer = sSubrubriekOmschrijving.Length
                    sSubrubriekOmschrijving = sSubrubriekOmschrijving.Substring(0, iLen - 1)
                    iSpie = sSubrubriekOmschrijving.IndexOf("(")
                    If iSpie >= 0 Then
                        sSubrubriekOmschrijving = sSubrubriekOmschrijving.Substring(iSpie + 1)
                    End If
                Else
                    sSubrubriekOmschrijving = ""
                End If

            Catch skip As Exception
                sSubrubriekOmschrijving = ""
            End Try

            ' The duplicate check uses the chosen target rubric number (sRubriekNummerX), not the
            ' rubric the subrubric had in the temp table.
            If PMdb.GetCount("tblRubrieken", "RubriekSjabloon='" & SqlTekst(sSchemaNaam) & "' AND RubriekID='" & SqlTekst(sRubriekNummerX) & "' AND SubRubriekID='" & SqlTekst(sSubrubriekNummer) & "' AND SubRubriekOmschrijving='" & SqlTekst(sSubrubriekOmschrijving) & "'") <> 0 Then
                PMmisc.msgBoxInfo("De door u gekozen subrubriek + omschrijving komt reeds voor in de gekozen rubriek! De importactie wordt NIET uitgevoerd." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                Exit Sub
            End If
            ' The WHERE filters on subrubric number and description only, so matching rows under
            ' any temp rubric are copied; each copy gets the target rubric number and description
            ' from the combo.
            sSQL = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon) SELECT '" & SqlTekst(sRubriekNummerX) & "' AS RubriekID, '" & SqlTekst(sRubriekOmschrijvingX) & "' AS RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, '" & SqlTekst(sSchemaNaam) & "' AS RubriekSjabloon FROM tblRubriekenTemp WHERE SubRubriekID='" & SqlTekst(sSubrubriekNummer) & "' AND SubRubriekOmschrijving='" & SqlTekst(sSubrubriekOmschrijving) & "'"
            PMdb.ExecSQL(sSQL)

        ElseIf pub_sImportNiveau = "Instructie" AndAlso sNiveau = "4" Then
            ' At instruction level the whole trimmed header is the SubSubRubriekID; no
            ' number/description split is done.
            sSubsubrubriek = sTekst.Trim

            ' The check leaves out the subrubric description, so an instruction already present
            ' under the same subrubric number blocks the import even when that description
            ' differs, as the message says.
            If PMdb.GetCount("tblRubrieken", "RubriekSjabloon='" & SqlTekst(sSchemaNaam) & "' AND RubriekID='" & SqlTekst(sRubriekNummerX) & "' AND SubRubriekID='" & SqlTekst(sSubRubriekNummerX) & "' AND SubSubRubriekID='" & SqlTekst(sSubsubrubriek) & "'") <> 0 Then
                PMmisc.msgBoxInfo("De door u gekozen instructie komt reeds voor in de gekozen subrubriek (óók al verschilt wellicht de omschrijving van de subrubriek)! De importactie wordt NIET uitgevoerd." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
                Exit Sub
            End If

            ' The lead-sheet flag is read from rows already in the target subrubric before the
            ' insert, so the new rows can be given the same setting afterwards.
            Dim bBBLeadSheetJN As Boolean = CBool(PMdb.GetValue("BBLeadSheetJN", "tblRubrieken", "RubriekSjabloon='" & SqlTekst(sSchemaNaam) & "' AND RubriekID='" & SqlTekst(sRubriekNummerX) & "' AND SubRubriekID='" & SqlTekst(sSubRubriekNummerX) & "' AND SubRubriekOmschrijving='" & SqlTekst(sSubRubriekOmschrijvingX) & "'"))

            ' Rubric and subrubric columns come from the combo selections; only the instruction
            ' columns come from the temp rows matching the header.
            sSQL = " INSERT INTO tblRubrieken (RubriekID, RubriekOmschrijving, SubRubriekID, SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, RubriekSjabloon) SELECT '" & SqlTekst(sRubriekNummerX) & "' AS RubriekID, '" & SqlTekst(sRubriekOmschrijvingX) & "' AS RubriekOmschrijving, '" & SqlTekst(sSubRubriekNummerX) & "' AS SubRubriekID, '" & SqlTekst(sSubRubriekOmschrijvingX) & "' AS SubRubriekOmschrijving, SubSubRubriekID, SubSubOmschrijving, '" & SqlTekst(sSchemaNaam) & "' AS RubriekSjabloon FROM tblRubriekenTemp WHERE SubSubRubriekID='" & SqlTekst(sSubsubrubriek) & "'"
            PMdb.ExecSQL(sSQL)

            ' The inserted rows do not set BBLeadSheetJN, so when the subrubric has the flag it is
            ' switched on afterwards for the rows with this schema, rubric, subrubric and
            ' instruction.
            If bBBLeadSheetJN Then
                sSQL = " UPDATE tblRubrieken SET BBLeadSheetJN=-1 WHERE RubriekSjabloon='" & SqlTekst(sSchemaNaam) & "' AND RubriekID='" & SqlTekst(sRubriekNummerX) & "' AND SubRubriekID='" & SqlTekst(sSubRubriekNummerX) & "' AND SubRubriekOmschrijving='" & SqlTekst(sSubRubriekOmschrijvingX) & "' AND SubSubRubriekID='" & SqlTekst(sSubsubrubriek) & "'"
                PMdb.ExecSQL(sSQL)
            End If
        End If

        ' The tree is cleared and the schema combo refilled first; the selection handler is then
        ' called directly so the tree is rebuilt with the imported rows, and only then is it
        ' attached to SelectionChanged with AddHandler.
        tvRubrieken.Items.Clear()
        VulComboRubriekenschemaas()
        cmbRubriekenschema_SelectionChanged(Nothing, Nothing)
        AddHandler cmbRubriekenschema.SelectionChanged, AddressOf cmbRubriekenschema_SelectionChanged
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
        PMmisc.msgBoxInfo("Het importeren is voltooid! U vindt de nieuwe instructies in de lijst met opgeslagen rubriekenschema's." & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)
    End Sub

    ''' <summary>
    ''' Walks up the Parent chain and returns the Header of the topmost TreeViewItem above the given
    ''' node. The walk ends by exception: casting the TreeView to TreeViewItem throws, or a Nothing
    ''' parent makes the Header read throw, and sResult keeps the last header read. For a node three
    ''' deep with parents P2 and P1 (root), the result is P1's header; for a root node the first
    ''' cast throws and the result is "".
    ''' </summary>
    Private Function getSjabloonID(ByVal tvi As TreeViewItem) As String
        Dim sResult As String = ""
        If Not tvi Is Nothing Then
            Try
                Do Until tvi Is Nothing
                    tvi = CType(tvi.Parent, TreeViewItem)
                    sResult = tvi.Header.ToString
                Loop
            Catch skip As Exception

            End Try
        End If
        Return sResult
    End Function

    ''' <summary>
    ''' Collects the node and all its TreeViewItem ancestors, then collapses each one. The loop
    ''' stops at a Nothing parent or when the cast of the TreeView parent throws, which the empty
    ''' catch absorbs.
    ''' </summary>
    Public Sub CloseToTop(ByVal tvi As TreeViewItem)
        If Not tvi Is Nothing Then
            Dim aList As New ArrayList
            aList.Add(tvi)

            Try
                Do Until tvi Is Nothing OrElse tvi.Parent Is Nothing
                    tvi = CType(tvi.Parent, TreeViewItem)
                    aList.Add(tvi)
                Loop
            Catch skip As Exception

            End Try

            ' The list was filled bottom-up, so walking it backwards handles the topmost item
            ' first and the given node last.
            For x As Integer = aList.Count - 1 To 0 Step -1
                Dim t As TreeViewItem = CType(aList(x), TreeViewItem)
                If Not t Is Nothing Then
                    t.IsExpanded = False
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Same ancestor walk as CloseToTop, but each item is expanded, so every level above the node
    ''' is open and the node itself is expanded too.
    ''' </summary>
    Public Sub ExpandToTop(ByVal tvi As TreeViewItem)
        If Not tvi Is Nothing Then
            Dim aList As New ArrayList
            aList.Add(tvi)

            Try
                Do Until tvi Is Nothing OrElse tvi.Parent Is Nothing
                    tvi = CType(tvi.Parent, TreeViewItem)
                    aList.Add(tvi)
                Loop
            Catch skip As Exception

            End Try

            ' Expands from the root downward, ending with the node passed in.
            For x As Integer = aList.Count - 1 To 0 Step -1
                Dim t As TreeViewItem = CType(aList(x), TreeViewItem)
                If Not t Is Nothing Then
                    t.IsExpanded = True
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' When a text box inside a ListView row gets focus, that row becomes the ListView's selection.
    ''' The visual tree is searched upward twice: first for the ListViewItem container, then from
    ''' there for the ListView. If either is not found, the cast or property access that follows
    ''' throws and the empty catch leaves the selection as it was.
    ''' </summary>
    Private Sub txtColInstructie_GotFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim wpfTextBox As DependencyObject = CType(sender, DependencyObject)

            ' Stops at the first ListViewItem; with no such ancestor the walk ends at Nothing.
            Do Until wpfTextBox Is Nothing OrElse TypeOf wpfTextBox Is ListViewItem
                wpfTextBox = VisualTreeHelper.GetParent(wpfTextBox)
            Loop

            Dim myItem As ListViewItem = CType(wpfTextBox, ListViewItem)

            ' The second search continues upward from the row container found above.
            Do Until wpfTextBox Is Nothing OrElse TypeOf wpfTextBox Is ListView
                wpfTextBox = VisualTreeHelper.GetParent(wpfTextBox)
            Loop

            Dim lvw As ListView = CType(wpfTextBox, ListView)

            ' SelectedItem takes the bound data object, so the container's Content is used, not
            ' the ListViewItem itself.
            lvw.SelectedItem = myItem.Content
        Catch skip As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Focusing the tab moves focus straight to the web-schema download button.
    ''' </summary>
    Private Sub TabItem_GotFocus(sender As Object, e As RoutedEventArgs)
        cmdTab2DownloadWebSchema.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds tblSchemaInhoud from a fixed list of schema entries and exports it to an XML file.
    ''' The table is created with its primary key when missing, emptied, filled and read back in
    ''' name order.
    ''' </summary>
    Private Sub cmdInhoudXML_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strSQL As String = ""

        ' The table is created without a key; the clustered primary key on ID is added by a
        ' separate ALTER.
        If Not (PMdb.TableExists("tblSchemaInhoud")) Then
            strSQL = " CREATE TABLE [dbo].[tblSchemaInhoud] ( " & _
                      "[ID] [int] IDENTITY(1,1) NOT NULL, " &
                      "[SchemaNaam] [nvarchar](255) NULL, " &
                      "[SchemaOmschrijving] [nvarchar](500) NULL, " &
                      "[BestandsNaam] [nvarchar](255) NULL, " &
                      ") ON [PRIMARY]"
            PMdb.ExecSQL(strSQL)

            strSQL = " ALTER TABLE [dbo].[tblSchemaInhoud] ADD CONSTRAINT [PK_tblSchemaInhoud] PRIMARY KEY CLUSTERED " &
                    "([ID]) ON [PRIMARY]"
            PMdb.ExecSQL(strSQL)
        End If

        ' TRUNCATE also resets the IDENTITY seed, so the entries below get IDs from 1 upward on
        ' every run.
        strSQL = "TRUNCATE TABLE tblSchemaInhoud"
        PMdb.ExecSQL(strSQL)

        ' ACCOUNTANT XML SAMENSTELLEN
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('01 PM Werkprogramma', 'Standaard werkprogramma van WelraLor', 'PMRubriekenschema.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('02 NOAB Werkprogramma', 'Werkprogramma vlgs normering NOAB (vóór 2024)', 'NOAB_Rubriekenschema.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('03 NOW 01 Derdenverklaring', 'Werkprogramma NOW 01 Derdenverklaring (2021)', 'NOW 01 Derdenverklaring.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('04 NOW 3.1-WP derdenverklaring 4400N', 'Werkprogramma NOW 3.1-WP derdenverklaring 4400N (2021)', 'NOW 3.1-WP derdenverklaring 4400N 2021.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('05 Werkprogramma Samenstellen', 'Werkprogramma samenstellen algemeen (rubriek V)', 'ChecklistWerkprogrammaSamenstellen.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('06 Werkprogramma samenstellen (commercieel en fiscaal)', 'Werkprogramma samenstellen (commercieel en fiscaal) (FKS/FKK/NKS 2024)', 'Werkprogramma samenstellen commercieel en fiscaal 2024.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('07 Werkprogramma risicogericht samenstellen (commercieel en fiscaal)', 'Werkprogramma risicogericht samenstellen (commercieel en fiscaal) (FKS/FKK/NKS 2024)', 'Werkprogramma risicogericht samenstellen 2024.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('08 Samenstellingsopdracht BV Klein Commercieel', 'Samenstellingsopdracht BV Klein Commercieel (2019)', 'Samenstellingsopdracht BV Klein Commercieel 2019.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('09 Samenstellingsopdracht EZ Klein Commercieel', 'Samenstellingsopdracht EZ Klein Commercieel (2019)', 'Samenstellingsopdracht EZ Klein Commercieel 2019.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('10 Samenstellingsopdracht BV Klein Fiscale Grondslag', 'Samenstellingsopdracht BV Klein - Fiscale Grondslag (2019)', 'SamenstellingsopdrachtBVKleinFiscaleGrondslag2019.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('11 Verslag opdrachtgerichte kwaliteitscontrole OKB', 'Werkprogramma Verslag OKB samenstelopdracht (FKS 2024)', 'Verslag opdrachtgerichte kwaliteitscontrole OKB_2024.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('12 Werkprogramma uitwerken saldibalans', 'Werkprogramma uitwerken saldibalans (FKS 2024)', 'Werkprogramma uitwerken saldibalans 2024.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('13 Werkprogramma jaarafsluiting', 'Werkprogramma jaarafsluiting (inzending collega-kantoor 2024)', 'Werkprogramma jaarafsluiting 2024.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('14 Werkprogramma IB plus', 'Werkprogramma checklist IB plus (herziene versie 2024)', 'Werkprogramma checklist IB plus.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('15 Werkprogramma OB', 'Werkprogramma checklist OB (herziene versie 2024)', 'Werkprogramma checklist OB.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('16 Werkprogramma checklist loonheffing en sociale wetten', 'Werkprogramma checklist loonheffing en sociale wetten (herziene versie 2024)', 'Werkprogramma checklist loonheffing en sociale wetten.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('17 Werkprogramma Lang volgens NKS', 'Uitgebreid rubriekenschema werkprogramma NKS', 'Werkprogramma Lang volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('18 Werkprogramma Kort volgens NKS', 'Verkort rubriekenschema werkprogramma NKS', 'Werkprogramma Kort volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('19 Checklist bedrijfsverkenning samenstelopdracht volgens NKS', 'Checklist voor actualisatie en inventarisatie huishouding cliënt', 'Checklist bedrijfsverkenning samenstelopdracht volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('20 Checklist Inkomstenbelasting volgens NKS', 'Checklist voor afwikkeling aangifte en aanslag inkomstenbelasting', 'Checklist Inkomstenbelasting volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('21 Checklist Loonheffing volgens NKS', 'Checklist voor afwikkeling aangifte en aanslag loonheffing', 'Checklist Loonheffing volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('22 Checklist nieuwe cliënt volgens NKS', 'Checklist voor acceptatie nieuwe cliënten', 'Checklist nieuwe cliënt volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('23 Checklist Omzetbelasting volgens NKS', 'Checklist voor afwikkeling aangifte en aanslag omzetbelasting', 'Checklist Omzetbelasting volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('24 Checklist rapportbespreking volgens NKS', 'Checklist ter voorbereiding op bespreking met cliënt', 'Checklist rapportbespreking volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)
        strSQL = " INSERT INTO tblSchemaInhoud (SchemaNaam, SchemaOmschrijving, BestandsNaam) VALUES ('25 Checklist Vennootschapsbelasting volgens NKS', 'Checklist voor afwikkeling aangifte en aanslag vennootschapsbelasting', 'Checklist Vennootschapsbelasting volgens NKS.xml')"
        PMdb.ExecSQL(strSQL)

        ' The DataTable name becomes the element name of each row in the written XML.
        Dim dt As New DataTable("Inhoud")

        ' Every SchemaNaam starts with a two-digit number, so a text sort keeps the numbered
        ' order: "09 ..." sorts before "10 ...".
        strSQL = " SELECT * FROM tblSchemaInhoud Order BY SchemaNaam"

        PMdb.GetData(strSQL, dt)

        ' WriteSchema puts the table's XSD in the file, so a reader gets the column names and
        ' types along with the rows.
        dt.WriteXml("D:\PM Diversen\Werkprogrammas\Opgenomen\Inhoud.xml", XmlWriteMode.WriteSchema)

    End Sub

    ''' <summary>
    ''' Maintenance: after confirmation it makes a series of schema changes, each guarded by an
    ''' existence check so repeated runs skip what is already there. It then runs the PMOnderhoud
    ''' data routines and clean-ups, and reloads the schema tree and combo.
    ''' </summary>
    Private Sub mnuOnderhoud_Click(sender As Object, e As RoutedEventArgs)
        ' Only an explicit No stops the run; any other result of the dialog goes ahead.
        If PMmisc.msgBoxInfo("Waarschuwing: u staat op het punt onderhoudswerkzaamheden uit te voeren!" & Environment.NewLine & Environment.NewLine &
                          "Dit proces kan, afhankelijk van de hoeveelheid gegevens in uw database, enige tijd in beslag nemen. " &
                          "Misschien is het raadzaam om dit proces pas na werktijd of in de 'rustige uurtjes' op te starten." &
                          Environment.NewLine & Environment.NewLine &
                          "Weet u zeker dat u de werkzaamheden toch nú wilt uitvoeren?", MessageBoxButton.YesNo, Me) = forms.DialogResult.No Then
            Exit Sub
        End If

        Dim strSQL As String = ""
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        ' The column is added before KoppelAlleAantekeningen and VoltooiJuisteInstructies run.
        If Not PMdb.ColumnExists("tblAandachtspunten", "GekoppeldeInstructieID") Then
            strSQL = " ALTER TABLE dbo.tblAandachtspunten ADD [GekoppeldeInstructieID] [int] NULL"
            PMdb.ExecSQL(strSQL)
        End If

        PMOnderhoud.KoppelAlleAantekeningen(PMdb, PMdb2)
        PMOnderhoud.VoltooiJuisteInstructies(PMdb, PMdb2)

        ' Only Uitvoerder is checked, and all three role columns are added together, so its
        ' presence stands for all three.
        If Not PMdb.ColumnExists("tblGeleideAccControle", "Uitvoerder") Then
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [Uitvoerder] [int] NULL"
            PMdb.ExecSQL(strSQL)
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [Controleur] [int] NULL"
            PMdb.ExecSQL(strSQL)
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [Afwikkelaar] [int] NULL"
            PMdb.ExecSQL(strSQL)
        End If

        If Not PMdb.ColumnExists("tblWerkcodes", "AuditPlan") Then
            ' Because of DEFAULT 0, existing rows get 0 when this NOT NULL column is added, and
            ' the ALTER does not fail on a filled table.
            strSQL = " ALTER TABLE dbo.tblWerkcodes ADD [AuditPlan] [bit] DEFAULT 0 NOT NULL"
            PMdb.ExecSQL(strSQL)
        End If

        If Not PMdb.ColumnExists("tblGeleideAccContrRubrieken", "RubriekSjabloon") Then
            strSQL = " ALTER TABLE dbo.tblGeleideAccContrRubrieken ADD [RubriekSjabloon] [nvarchar] (255) NULL"
            PMdb.ExecSQL(strSQL)
        End If

        ' The key covers company, year, period, RBE, reporting code and document; RubriekSjabloon
        ' is created as a nullable column outside the key.
        If Not PMdb.TableExists("bb_leadsheet_documents") Then
            strSQL = " CREATE TABLE [dbo].[bb_leadsheet_documents] ( " &
                    "[CompanyID] [int] NOT NULL, " &
                    "[Year] [int] NOT NULL, " &
                    "[Period] [int] NOT NULL, " &
                    "[RBE] [char](1) NOT NULL, " &
                    "[ReportingCode] [nvarchar](50) NOT NULL, " &
                    "[doc_id] [int] NOT NULL, " &
                    "[RubriekSjabloon] [nvarchar](255) NULL " &
                    ") ON [PRIMARY]"
            PMdb.ExecSQL(strSQL)
            strSQL = " ALTER TABLE dbo.bb_leadsheet_documents ADD constraint leadsheet_docs_PK primary key clustered (companyID, [year], period, RBE, ReportingCode, doc_id)"
            PMdb.ExecSQL(strSQL)
        End If

        ' Covers a bb_leadsheet_documents table that exists without the RubriekSjabloon column;
        ' for one created just above, the check finds the column and skips.
        If Not PMdb.ColumnExists("bb_leadsheet_documents", "RubriekSjabloon") Then
            strSQL = " ALTER TABLE dbo.bb_leadsheet_documents ADD [RubriekSjabloon] [nvarchar] (255) NULL"
            PMdb.ExecSQL(strSQL)
        End If

        If Not PMdb.ColumnExists("tblDocs", "Registrant") Then
            strSQL = " ALTER TABLE dbo.tblDocs ADD [Registrant] int NULL"
            PMdb.ExecSQL(strSQL)
        End If

        ' Each status column combines a completion flag with whether a comment exists: "x" done,
        ' "xx" done with comment, "-" open, "--" open with comment. For example, ControleAfgerond
        ' = 0 with a non-empty CommentaarGecontroleerd gives "--". GroupItem joins the subrubric
        ' ID and the schema name, e.g. "A10  (schema: Basis )".
        If Not PMdb.ViewExists("vwAuditPlanInstructies") Then
            strSQL = " CREATE VIEW [dbo].[vwAuditPlanInstructies] AS " &
                "SELECT dbo.tblGeleideAccContrRubrieken.SubRubriekId + '  (schema: ' + dbo.tblGeleideAccContrRubrieken.RubriekSjabloon + ' )' AS GroupItem, " &
                "dbo.tblGeleideAccContrRubrieken.RubriekSjabloon, " &
                "dbo.tblGeleideAccContrRubrieken.IDRubr, " &
                "dbo.tblGeleideAccContrRubrieken.SubSubRubriekId, " &
                "dbo.tblGeleideAccContrRubrieken.Instructie, " &
                "dbo.tblGeleideAccContrRubrieken.SubRubriekId AS LeadSheetCode, " &
                "(CASE WHEN UitvoerAfgerond <> 0 THEN (CASE WHEN CONVERT(VarChar, CommentaarUitgevoerd) <> '' THEN 'xx' ELSE 'x' END) " &
                    "ELSE (CASE WHEN CONVERT(VarChar, CommentaarUitgevoerd) <> '' THEN '--' ELSE '-' END) END) AS Uitgevoerd, " &
                "(CASE WHEN ControleAfgerond <> 0 THEN (CASE WHEN CONVERT(VarChar, CommentaarGecontroleerd) <> '' THEN 'xx' ELSE 'x' END) " &
                    "ELSE (CASE WHEN CONVERT(VarChar, CommentaarGecontroleerd) <> '' THEN '--' ELSE '-' END) END) AS Gecontroleerd, " &
                "(CASE WHEN Afgerond <> 0 THEN (CASE WHEN CONVERT(VarChar, CommentaarAfgewikkeld) <> '' THEN 'xx' ELSE 'x' END) " &
                    "ELSE (CASE WHEN CONVERT(VarChar, CommentaarAfgewikkeld) <> '' THEN '--' ELSE '-' END) END) AS Afgewikkeld, " &
                "dbo.tblGeleideAccControle.ID, " &
                "dbo.tblGeleideAccControle.RelatieID, " &
                "dbo.tblGeleideAccControle.Jaar, " &
                "dbo.tblGeleideAccContrRubrieken.HoofdRubriekOmschrijving, " &
                "dbo.tblGeleideAccContrRubrieken.SubRubriekOmschrijving, " &
                "dbo.tblGeleideAccContrRubrieken.SubSubRubriekOmschrijving " &
                "FROM dbo.tblGeleideAccControle " &
                "INNER JOIN dbo.tblGeleideAccContrRubrieken ON dbo.tblGeleideAccControle.ID = dbo.tblGeleideAccContrRubrieken.ID"
            PMdb.ExecSQL(strSQL)
        End If

        ' The clean-ups run after all schema changes; the rubric routine is applied to the saved
        ' schemas and to the per-check copies in tblGeleideAccContrRubrieken alike.
        PMOnderhoud.Fatsoeneer_tblDocs(PMdb)
        PMOnderhoud.OpschonenKlantenSchema(PMdb, PMdb2)
        PMOnderhoud.OpschonenRubriekenSchema(PMdb, PMdb2, "tblRubrieken")
        PMOnderhoud.OpschonenRubriekenSchema(PMdb, PMdb2, "tblGeleideAccContrRubrieken")
        ' The wait cursor is set again around the reload of the tree and combo, then both cursors
        ' are put back before the final message.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        tvRubrieken.Items.Clear()
        VulComboRubriekenschemaas()
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

        PMmisc.msgBoxInfo("Onderhoudswerkzaamheden zijn uitgevoerd!" & Environment.NewLine & Environment.NewLine, MessageBoxButton.OK, Me)

    End Sub

#Region "Menubalk- en ToolBalk events"
    ''' <summary>
    ''' Opens this window's help topic through PMmisc.PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp(ByVal sender As Object, _
                         ByVal eventArgs As System.Windows.RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.welralor.nl/pm-record/audit-plan/handleiding-auditplan/werkprogrammas/rubriekenbeheer")
    End Sub

    ''' <summary>
    ''' Closes the window.
    ''' </summary>
    Private Sub frmClose(ByVal sender As Object, _
                        ByVal eventArgs As System.Windows.RoutedEventArgs)
        Close()
    End Sub
#End Region

End Class
