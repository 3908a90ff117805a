' Loads a relation's file registrations from the database into a DataTable, checks whether each
' file exists on disk, and binds them to a list view sorted by document date. The search boxes and
' three type checkboxes are turned into a DataView RowFilter on a copy of that table, and the
' search text is then highlighted in the rows on screen. VulDataTableBestandsregistraties must
' fill priv_PMdtCorrecteRegistraties before VulListviewRegistraties or a search can use it.
' VulTVDossier builds priv_PMTVDossier, which CmdDocMaker_Click later uses to open a newly made
' document. The document generator and the unregistered-files window are opened from here as modal
' dialogs.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.IO
Imports System.Windows.Documents
Imports System.Data.Common
Imports BRANODEX
Imports PM.TreeViewData
Imports System.Text.RegularExpressions
Imports BRANODEX.File.DocMaker
Imports System.ComponentModel
Imports BRANODEX.Domain
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.ServiceModel
Imports BRANODEX.File.Registration

Partial Public Class frmRelatieDossier
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Private variabelen"


#End Region

#Region "Public variabelen"

#End Region


#Region "Private variabelen"

#End Region

#Region "Recordset variabelen"
#End Region


    ''' <summary>
    ''' Holds the last highlight pattern; HighlightTextZoekTekst rebuilds it for each TextBlock it
    ''' reaches, so no other code relies on it.
    ''' </summary>
    Private zoekRegex As Regex

#Region "Controls"

#End Region

#Region "Form interactie"


    ''' <summary>
    ''' Builds a filter from the search inputs and type checkboxes and rebinds
    ''' lvwRegistratiesCorrect to the result. It does nothing until the registrations table has been
    ''' loaded.
    ''' </summary>
    Private Sub txtZoekTekst_Zoeken()

        If Not priv_PMdtCorrecteRegistraties Is Nothing Then

            Try

                ' True only when all five search inputs are empty and "In" is checked; any search
                ' input forces False, so the shortcut below is never taken while searching.
                Dim bPostInGeselecteerd =
                        If((txtZoekTekst.Text.Trim <> "" OrElse txtZoekJaarcode.Text.Trim <> "" OrElse cmbZoekTrefwoord.SelectedIndex <> -1 OrElse txtZoekReferentie.Text.Trim <> "" OrElse txtZoekDossierMap.Text.Trim <> ""), False, chkPostIn.IsChecked = True)

                ' With no search terms and all three types checked, every row qualifies, so the
                ' full table is shown without copying or filtering.
                If bPostInGeselecteerd AndAlso chkPostUit.IsChecked = True AndAlso chkOverigeBestanden.IsChecked = True Then
                    priv_PMdtCorrecteRegistraties.DefaultView.Sort = "DocumentDatum DESC"

                    lvwRegistratiesCorrect.DataContext = priv_PMdtCorrecteRegistraties.DefaultView

                    lvwRegistratiesCorrect.SelectedIndex = -1
                    Exit Sub
                End If
            Catch ex As Exception
                Exit Sub
            End Try


            ' A lone dot is rejected: the box gets an error text, selected so the next keystroke
            ' replaces it.
            If txtZoekTekst.Text.Trim = "." Then
                txtZoekTekst.Text = "Foute invoer; begin niet met een punt in uw zoektekst..."
                txtZoekTekst.SelectAll()
                Exit Sub
            End If

            Dim sFilter As String = ""

            Dim strZoekInDocNaam As String = ""
            Dim strZoekInJaar As String = ""
            Dim strZoekInTrefwoord As String = ""
            Dim strZoekInReferentie As String = ""
            Dim strZoekInPad As String = ""

            ' Each checkbox combination maps to a Type condition. When all three are checked and
            ' search terms exist, no branch matches and sFilter stays empty, so Type is not
            ' filtered.
            If chkPostIn.IsChecked = True AndAlso chkPostUit.IsChecked = False AndAlso chkOverigeBestanden.IsChecked = False Then
                sFilter = "(Type ='In')"
            ElseIf chkPostIn.IsChecked = False AndAlso chkPostUit.IsChecked = True AndAlso chkOverigeBestanden.IsChecked = False Then
                sFilter = "(Type ='Uit')"
            ElseIf chkPostIn.IsChecked = False AndAlso chkPostUit.IsChecked = False AndAlso chkOverigeBestanden.IsChecked = True Then
                sFilter = "(Type ='-')"
            ElseIf chkPostIn.IsChecked = True AndAlso chkPostUit.IsChecked = True AndAlso chkOverigeBestanden.IsChecked = False Then
                sFilter = "(Type ='In' OR Type='Uit')"
            ElseIf chkPostIn.IsChecked = True AndAlso chkPostUit.IsChecked = False AndAlso chkOverigeBestanden.IsChecked = True Then
                sFilter = "(Type ='In' OR Type='-')"
            ElseIf chkPostIn.IsChecked = False AndAlso chkPostUit.IsChecked = True AndAlso chkOverigeBestanden.IsChecked = True Then
                sFilter = "(Type ='Uit' OR Type='-')"
            ElseIf chkPostIn.IsChecked = False AndAlso chkPostUit.IsChecked = False AndAlso chkOverigeBestanden.IsChecked = False Then
                lvwRegistratiesCorrect.DataContext = Nothing
                txtZoekTekst.SelectAll()
                Exit Sub
            End If


            Try
                ' The free text is matched as a substring against eight columns joined by OR;
                ' FilterTekst escapes it for each LIKE literal.
                If txtZoekTekst.Text.Trim <> "" Then
                    strZoekInDocNaam = "((DocumentNaam LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (DocumentOmschrijving LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (DocumentOnderwerp LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (Doc_id LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (RegistrantPersoneelsID LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (Datum LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (DocumentTrefwoorden LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%') OR (Postnr LIKE '%" + FilterTekst(txtZoekTekst.Text.Trim) +
                                    "%'))"
                End If
                If txtZoekJaarcode.Text.Trim <> "" Then strZoekInJaar = "(Jaarcode LIKE '%" + FilterTekst(txtZoekJaarcode.Text.Trim) + "%')"

                Dim sZoekTrefwoord = ""
                If cmbZoekTrefwoord.SelectedIndex <> -1 Then
                    ' The keyword is read from the data row behind the combo selection, not from
                    ' the displayed text.
                    sZoekTrefwoord = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbZoekTrefwoord), "Trefwoord").ToString()
                End If
                If sZoekTrefwoord <> "" Then strZoekInTrefwoord = "(DocumentTrefwoorden LIKE '%" + FilterTekst(sZoekTrefwoord.Trim()) + "%')"

                If txtZoekReferentie.Text.Trim <> "" Then strZoekInReferentie = "(DocumentReferentie LIKE '%" + FilterTekst(txtZoekReferentie.Text.Trim) + "%')"

                If txtZoekDossierMap.Text.Trim <> "" Then strZoekInPad = "(DocumentPad LIKE '%" + FilterTekst(txtZoekDossierMap.Text.Trim) + "%')"


                ' Every non-empty part is wrapped in its own parentheses, so parts sit side by
                ' side as ")(". For example "(Type ='In')(Jaarcode LIKE '%21%')" becomes "(Type
                ' ='In') AND (Jaarcode LIKE '%21%')".
                Dim strFilterString As String = sFilter + strZoekInDocNaam + strZoekInJaar + strZoekInTrefwoord + strZoekInReferentie + strZoekInPad
                'De losse filterdelen worden met AND aan elkaar gekoppeld.
                strFilterString = strFilterString.Replace(")(", ") AND (")

                priv_PMdtGefilterd = New DataTable

                ' The filter is applied to a copy, so the full table keeps its unfiltered default
                ' view for the no-search shortcut and for VulListviewRegistraties.
                priv_PMdtGefilterd = priv_PMdtCorrecteRegistraties.Copy

                priv_PMdtGefilterd.DefaultView.RowFilter = strFilterString


                priv_PMdtGefilterd.DefaultView.Sort = "DocumentDatum DESC"

                lvwRegistratiesCorrect.DataContext = priv_PMdtGefilterd.DefaultView

                ' Pending UI work runs before the visual tree is walked, so the rows bound just
                ' above can be reached for highlighting.
                PMmisc.DoEvents()

                FindListViewItem(lvwRegistratiesCorrect, txtZoekTekst)

            Catch ex As Exception
                ' An invalid filter expression throws here; the list is emptied rather than left
                ' showing stale rows.
                lvwRegistratiesCorrect.DataContext = Nothing
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Brackets LIKE wildcards and brackets, and doubles single quotes for a RowFilter string literal, e.g. it's becomes it''s.
    ''' </summary>
    Private Shared Function FilterTekst(sTekst As String) As String
        Return Regex.Replace(sTekst, "[\[\]*%]", "[$0]").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Walks the visual tree depth-first from obj and hands every ListViewItem it reaches to
    ''' HighlightTextZoekTekst; a node with no visual children ends the recursion.
    ''' </summary>
    Public Sub FindListViewItem(obj As DependencyObject, myTxtBox As TextBox)
        Dim lvi As ListViewItem
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(obj) - 1
            lvi = TryCast(obj, ListViewItem)
            If Not lvi Is Nothing Then

                HighlightTextZoekTekst(lvi, myTxtBox)

            End If
            'recursive
            FindListViewItem(VisualTreeHelper.GetChild(obj, i), myTxtBox)
        Next
        Return
    End Sub

    ''' <summary>
    ''' Recurses through the visual children of itx until it reaches TextBlocks, then rebuilds each
    ''' TextBlock's inlines so parts matching the search text are coloured dark red.
    ''' </summary>
    Private Sub HighlightTextZoekTekst(itx As Object, myTxtBox As TextBox)
        If itx IsNot Nothing Then
            If TypeOf itx Is TextBlock Then

                ' The escaped text is wrapped in a capturing group so Regex.Split keeps the
                ' matches in its result; matching ignores case.
                zoekRegex = New Regex("(" + Regex.Escape(myTxtBox.Text) + ")", RegexOptions.IgnoreCase)

                Dim txt As TextBlock = TryCast(itx, TextBlock)
                Dim s1 As String

                ' An empty search text rebuilds the TextBlock as one plain inline, removing
                ' highlights from an earlier search.
                If myTxtBox.Text.Length = 0 Then
                    s1 = txt.Text
                    txt.Inlines.Clear()
                    txt.Inlines.Add(s1)
                Else
                    ' For "Factuur 2021" and search "2021", Split gives "Factuur ", "2021" and "";
                    ' only "2021" matches again and becomes a dark red Run, while the empty piece
                    ' is added as plain text.
                    Dim subs As String() = zoekRegex.Split(txt.Text)
                    txt.Inlines.Clear()
                    For Each sub1 As String In subs
                        Dim r1 As Match = zoekRegex.Match(sub1)
                        If r1.Success Then
                            Dim r As New Run(sub1)
                            r.Foreground = Brushes.DarkRed

                            txt.Inlines.Add(r)
                        Else
                            txt.Inlines.Add(sub1)
                        End If
                    Next
                End If
            Else
                For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(TryCast(itx, DependencyObject)) - 1
                    HighlightTextZoekTekst(VisualTreeHelper.GetChild(TryCast(itx, DependencyObject), i), myTxtBox)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the five search inputs read by txtZoekTekst_Zoeken; it does not run a search itself.
    ''' </summary>
    Private Sub cmdFilterResetten_Click(sender As Object, e As RoutedEventArgs)
        txtZoekTekst.Text = ""
        txtZoekJaarcode.Text = ""
        cmbZoekTrefwoord.SelectedIndex = -1
        txtZoekReferentie.Text = ""
        txtZoekDossierMap.Text = ""
    End Sub

    ''' <summary>
    ''' Each checkbox click reruns the search, so the type filter takes effect at once.
    ''' </summary>
    Private Sub chkPostIn_Click(sender As Object, e As RoutedEventArgs)
        txtZoekTekst_Zoeken()
    End Sub

    ''' <summary>
    ''' Opens the unregistered-files window modally for this relation, passing this window, the
    ''' relation ID, search code and dossier path; the wait cursor is restored when the dialog
    ''' closes.
    ''' </summary>
    Private Sub btnOngeregistreerd_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim f As New UnregisteredFilesWindow
        f.parentFormRelatieDossier = Me

        f.pub_iRelatieID = pub_iRelatieID
        f.pub_sZoekCode = priv_sZoekCode
        f.pub_sDigDos = priv_sDigDos

        Me.Opacity = 0.5

        f.ShowInTaskbar = True
        f.ShowDialog()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub CmdClipboard_Click(sender As Object, e As RoutedEventArgs)
        VulKlembord()
    End Sub


    ''' <summary>
    ''' Opens the template chooser for this relation and, when it reports a new document, reloads
    ''' the registrations and selects that document.
    ''' </summary>
    Private Sub CmdDocMaker_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Me.Opacity = 0.8

        Dim frmSK As New frmSjabloonKiezer
        frmSK.doc_iRelatieID = pub_iRelatieID

        ' The header shows the company name, followed by the customer number when the relation is
        ' a customer and has one, e.g. "Name - 1234".
        Dim klantnaam As String = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & pub_iRelatieID, "").ToString
        If priv_bKlantJN = True Then
            Dim KlantNr = PMdb.GetValue("KlantNr", "Klanten", "RelatieID=" & pub_iRelatieID, "").ToString
            If KlantNr <> "" Then
                klantnaam = klantnaam & " - " & KlantNr
            End If
        End If
        frmSK.doc_sHeader = "Documentgenerator t.b.v. " & klantnaam


        frmSK.ShowDialog()

        Dim iNieuweDocID As Integer = frmSK.doc_iNieuweDocID    '0 = Niks gedaan

        ' A new document requires a fresh load from the database; VulListviewRegistraties then
        ' rebinds the full table and clears the search inputs.
        If iNieuweDocID <> 0 Then

            Call VulDataTableBestandsregistraties()
            txtZoekTekst.Text = ""
            Call VulListviewRegistraties()
            Try
                If lvwRegistratiesCorrect.Items.Count > 0 Then

                    ' If the new Doc_id is not found and no row is selected, Items(-1) throws in
                    ' the next line and the empty Catch skips opening the file.
                    PMmisc.SelectDataRowInListView(lvwRegistratiesCorrect, "Doc_id", iNieuweDocID.ToString)

                    lvwRegistratiesCorrect.ScrollIntoView(lvwRegistratiesCorrect.Items(lvwRegistratiesCorrect.SelectedIndex))

                    ' When the generator did not register the document itself, the file for the
                    ' item selected in the storage tree is opened through the tree data built by
                    ' VulTVDossier.
                    If frmSK.doc_boolDRregistratieJN = False Then
                        Dim ti = CType(tvOpslagLocatie.SelectedItem, TreeViewItem)
                        ClsDocmanagement.OpenBestand(ti, priv_PMTVDossier)

                    End If

                End If
            Catch ex As Exception

            End Try

        End If


        Me.Opacity = 1
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
#End Region

#Region "VulDatatable Bestandsregistraties en Treeview"


    ''' <summary>
    ''' Queries the relation's registrations that have a path and an import date, marks each file's
    ''' presence on disk, and stores the row count.
    ''' </summary>
    Private Sub VulDataTableBestandsregistraties()

        Dim mystring = ""

        Dim sWhere As String = " WHERE tblDocs.Pad Is Not Null AND tblDocs.DatumImport Is Not Null AND tblDocs.Rel_id=" & pub_iRelatieID

        If priv_iAantalDagenTerug <> 0 Then
            'Last x days

            Dim nu As DateTime = DateTime.Today

            ' The setting is added to today, so only a negative value gives a past cutoff: with
            ' -30, rows imported on or after the date 30 days before today are kept.
            sWhere += " AND (CAST(DatumImport AS DATE) >= '" & String.Format("{0:yyyy-MM-dd}", nu.AddDays(priv_iAantalDagenTerug)) & "')"

        End If

        ' App.bHideAPDocs is read only after this call; when set, documents linked in
        ' bb_leadsheet_documents or tblGeleideJRData are excluded, which needs those tables in
        ' priv_strSQLFROM.
        PMmisc.Bool_Hide_AP_DocsJN()
        If App.bHideAPDocs = True Then sWhere += " AND (bb_leadsheet_documents.doc_id Is Null AND tblGeleideJRData.DocID Is Null)"


        Dim cmdText As String = priv_strSQLSELECT + priv_strSQLFROM + sWhere + priv_strSQLORDERBY

        Try

            priv_frm.txtProcedureInfo.Text = "De applicatie zoekt geregistreerde bestanden"
            priv_frm.txtMsg.Text = "Bezig met ophalen van gegevens, even geduld a.u.b..."

            priv_frm.Show()
            PMmisc.DoEvents()

            priv_PMdtCorrecteRegistraties = New DataTable
            PMdb.GetData(cmdText, priv_PMdtCorrecteRegistraties)

            If priv_PMdtCorrecteRegistraties.Rows.Count > 0 Then

                Dim Aantalbestanden As Integer = priv_PMdtCorrecteRegistraties.Rows.Count

                Dim i As Integer = 0

                ' An exception on one row skips the disk check for that row only, and
                ' AcceptChanges and the count below still run.
                Try


                    For Each rij As DataRow In priv_PMdtCorrecteRegistraties.Rows
                        i = i + 1

                        priv_frm.txtMsg.Text = "Bezig met controleren van fysieke aanwezigheid in dossier: bestand " & i.ToString & " van " &
                                               Aantalbestanden.ToString & "..."
                        PMmisc.DoEvents()


                        Dim strPadComplete As String = rij("DocumentPad").ToString

                        ' A stored path that includes the dossier path is stripped before use, and
                        ' a one-time warning is queued to show after the progress window closes.
                        If rij("DocumentPad").ToString.Contains(priv_sDigDos) Then
                            strPadComplete = PMmisc.SStripFilePath(strPadComplete)
                            mystring = "Er zijn bestandsregistraties gevonden waarin het dossierpad  is opgenomen. Laat de tabel controleren."

                        End If

                        Try
                            ' Only registrations without a DigiRecordDocumentID are checked on
                            ' disk; other rows keep whatever the query returned in the two
                            ' presence columns.
                            If rij("DigiRecordDocumentID") Is System.DBNull.Value Then

                                Dim sFullFilePath = PMmisc.SCreateFullFilePath(strPadComplete, rij("DocumentNaam").ToString)

                                ' The two columns are set independently, so a row can have its
                                ' folder found while its file is not.
                                If IO.Directory.Exists(IO.Path.GetDirectoryName(sFullFilePath).ToLower) = True Then
                                    rij("PadGevondenInDossier") = "Ja"
                                End If

                                If IO.File.Exists(sFullFilePath) = True Then
                                    rij("BestandGevondenInDossier") = "Ja"
                                End If

                            End If
                        Catch exRij As Exception

                        End Try

                    Next
                Catch ex As Exception

                End Try

                ' The "Ja" markings are committed so the table carries no pending row changes.
                priv_PMdtCorrecteRegistraties.AcceptChanges()

                ' The count is set to the rows found, and to zero for an empty result.
                priv_iAantalGeregistreerdeBestanden = Aantalbestanden
            Else
                priv_iAantalGeregistreerdeBestanden = 0
            End If
            ' GetData reports a failed query only through DbError, with an empty table.
            If PMdb.DbError() Then Throw New DataException(PMdb.GetErrorText(1))

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het ophalen van bestandsregistraties." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " &
                               ex.Message, ex.Message, Me)
        End Try

        ' The progress window is hidden on both success and failure, and the stripped-path warning
        ' is shown once at most.
        priv_frm.Hide()
        If mystring <> "" Then
            PMmisc.msgBoxInfo(mystring, MessageBoxButton.OK, Me)
        End If


    End Sub

    ''' <summary>
    ''' Binds the full, unfiltered registrations table, clears the selection and search inputs,
    ''' shows the stored count and focuses the search box.
    ''' </summary>
    Private Sub VulListviewRegistraties()

        priv_PMdtCorrecteRegistraties.DefaultView.Sort = "DocumentDatum DESC"


        lvwRegistratiesCorrect.DataContext = priv_PMdtCorrecteRegistraties.DefaultView

        lvwRegistratiesCorrect.SelectedIndex = -1

        cmdFilterResetten_Click(Nothing, Nothing)
        txtAantalGeregistreerdeBestanden.Text = "Aantal bestandsregistraties in dossier: " & priv_iAantalGeregistreerdeBestanden.ToString

        txtZoekTekst.Focus()
    End Sub

    ''' <summary>
    ''' Builds the storage-location tree for this relation's dossier and expands its first root
    ''' item.
    ''' </summary>
    Private Sub VulTVDossier()

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        priv_frm.txtProcedureInfo.Text = "De applicatie zoekt bestanden, mappen en registraties"
        priv_frm.txtMsg.Text = "Bezig met genereren van boomstructuur van dit dossier..."

        priv_frm.Show()
        PMmisc.DoEvents()

        ' The current user's login and password are read from tblPersoneelEigen before the Try, so
        ' a failure here is not caught by this method.
        Dim sInlognaam = PMdb.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID =" & App.PersoonID).ToString
        Dim sPassword = PMdb.GetValue("password", "tblPersoneelEigen", "PersoonID =" & App.PersoonID).ToString

        Try

            Dim credentials = New PMRecordCredentials With {
                .connection = BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString,
                .username = sInlognaam,
                .password = sPassword
            }

            ' The tree is bound to tvOpslagLocatie and uses the same day window as the
            ' registration list; it includes inactive customers and unregistered documents.
            priv_PMTVDossier = New TreeViewData(tvOpslagLocatie, credentials)

            priv_PMTVDossier.bAlleenActieveKlanten = False

            priv_PMTVDossier.AantalDagenTerug = priv_iAantalDagenTerug

            priv_PMTVDossier.ShowUnregisteredDocs = True

            priv_PMTVDossier.FillItem(priv_sZoekCode)

            ' If FillItem adds no items, Items(0) throws and the error is reported through the
            ' message box below.
            priv_PMTVDossier.ExpandItem(CType(tvOpslagLocatie.Items(0), TreeViewItem))
            PMmisc.DoEvents()

        Catch ex As Exception

            PMmisc.msgBoxError("Fout bij het ophalen van bestanden." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " &
                               ex.Message, ex.Message, Me)

        End Try

        priv_frm.Hide()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

#End Region

End Class
