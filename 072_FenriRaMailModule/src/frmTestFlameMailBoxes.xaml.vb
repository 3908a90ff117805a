' Option Strict Off lets values read from data rows as Object be assigned straight to Long and
' Integer variables, which the filter and open routines rely on. The window builds a filtered
' overview of document registrations. VulRememberVariabelen copies the combo selections into the
' priv_sRemember fields, and VulOverzichtsLijst uses them to refuse open-ended searches.
' VulOverzichtsLijst then joins WHERE fragments for the chosen category, status and search text
' onto the SQL pieces held in priv_strSQLSELECT, priv_strSQLFROM, priv_strWHEREtijdvak and
' priv_strSQLORDERBY, which must be set first, and binds the result to the list view. The
' remaining routines open the selected registration as a DigiRecord document or as a file, show
' relation or dossier windows, and fill the network tree view.
Option Strict Off
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.File.DocMaker
Imports PM.TreeViewData
Imports PMScanService
Imports System.Windows.Input
Imports System.ComponentModel
Imports BRANODEX.File.DigiRecord.Entities
Imports System.Windows.Markup


Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window

    ''' <summary>
    ''' Stores, for each filter combo, one column of its selected row as text, or an empty string
    ''' when nothing is selected. Staff combos use PersoneelsId, relation combos use Zoekcode, the
    ''' contact combo uses CPNaam and the mail code combo uses Omschrijving. VulOverzichtsLijst
    ''' calls this first and checks the resulting fields to decide whether any criterion was
    ''' entered.
    ''' </summary>
    Private Sub VulRememberVariabelen()
        If cmbRegistrantAlle.SelectedIndex <> -1 Then
            priv_sRememberRegistrantAlle = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRegistrantAlle), "PersoneelsId").ToString
        Else
            priv_sRememberRegistrantAlle = ""
        End If

        If cmbOntvangerPostIn.SelectedIndex <> -1 Then
            priv_sRememberOntvangerPostIn = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbOntvangerPostIn), "PersoneelsId").ToString
        Else
            priv_sRememberOntvangerPostIn = ""
        End If

        If cmbVanPostIn.SelectedIndex <> -1 Then
            priv_sRememberAfzenderPostIn = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVanPostIn), "Zoekcode").ToString
        Else
            priv_sRememberAfzenderPostIn = ""
        End If

        If cmbVerzenderPostUit.SelectedIndex <> -1 Then
            priv_sRememberVerzenderPostuit = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerzenderPostUit), "PersoneelsId").ToString
        Else
            priv_sRememberVerzenderPostuit = ""
        End If

        If cmbAanPostUit.SelectedIndex <> -1 Then
            priv_sRememberGeadresseerdePostuit = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAanPostUit), "Zoekcode").ToString
        Else
            priv_sRememberGeadresseerdePostuit = ""
        End If

        If cmbGekoppeldeRelatie.SelectedIndex <> -1 Then
            priv_sRememberGekoppeldeRelatie = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbGekoppeldeRelatie), "Zoekcode").ToString
        Else
            priv_sRememberGekoppeldeRelatie = ""
        End If

        If cmbCP.SelectedIndex <> -1 Then
            priv_sRememberGekoppeldeCP = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbCP), "CPNaam").ToString
        Else
            priv_sRememberGekoppeldeCP = ""
        End If

        If cmbMailcode.SelectedIndex <> -1 Then
            priv_sRememberGekoppeldeMailcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbMailcode), "Omschrijving").ToString
        Else
            priv_sRememberGekoppeldeMailcode = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs the query into a new DataTable, makes it the combo's DataContext, and uses the given
    ''' column names as display and value paths. Columns(name).ToString yields the column's name. An
    ''' unknown name gives Nothing, so the ToString call throws. Every exception is swallowed, which
    ''' can leave the DataContext set but the paths unchanged.
    ''' </summary>
    Private Sub VulComboBox_with_DT(ByVal cmb As ComboBox, ByVal sSQL As String, ByVal sDisplayValue As String, ByVal sSelectedValue As String)
        Try
            '********************************************************************************
            '**	Vul combobox met constante data en kol(om)waarden volgens parameters
            '**
            Dim dt As New DataTable
            DatabaseHelper.GetData(sSQL, dt)
            cmb.DataContext = dt

            ' With no display column given, the DisplayMemberPath the combo already had is kept.
            If sDisplayValue IsNot Nothing Then
                cmb.DisplayMemberPath = dt.Columns(If(sDisplayValue, "")).ToString 'Path to Description
            End If
            cmb.SelectedValuePath = dt.Columns(If(sSelectedValue, "")).ToString 'Path to PK
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' First selects the row whose PersoneelsId equals App.PersoneelsID. The selection is kept only
    ''' when the combo's SelectedValue, read through its SelectedValuePath, matches App.PersoonID as
    ''' text. Otherwise it is cleared to -1. When nothing was selected, SelectedValue is Nothing and
    ''' the combo is left as it is.
    ''' </summary>
    Private Sub SelectDefaultValueInComboBox(ByVal comboBox As ComboBox)
        PMmisc.SelectDataRowInComboBox(comboBox, "PersoneelsId", App.PersoneelsID)

        If comboBox.SelectedValue IsNot Nothing Then
            If comboBox.SelectedValue.ToString <> App.PersoonID.ToString Then
                comboBox.SelectedIndex = -1
            End If
        End If
    End Sub

    Private Sub VulOverzichtsLijst()

        'reset list first
        lvwOverzichtBestandsRegistraties.DataContext = Nothing
        ' Must run before the guard below, which reads only the remembered fields and the search
        ' text.
        VulRememberVariabelen()

        Dim strWhereClause As String
        Dim strWhereClauseCategorie As String
        Dim strWhereClauseRegistrant As String
        Dim strWhereClauseOntvangerPostIn As String
        Dim strWhereClauseAfzenderPostIn As String
        Dim strWhereClauseStatus As String
        Dim strWhereClauseVerzenderPostuit As String
        Dim strWhereClauseGeadresseerdePostUit As String
        Dim strWhereClauseGekoppeldeRelatie As String
        Dim strWhereClauseGekoppeldeCP As String
        Dim strWhereClauseGekoppeldeMailcode As String
        Dim strWhereClauseZoekTekst As String
        Dim strWhereLeadsheetDocuments As String

        ' A period limit further back than 200 days (for example -365), or the unlimited option,
        ' needs at least one criterion. A value of exactly -200 does not trigger the check.
        ' Returning here happens before the wait cursor and progress window are shown, so nothing
        ' needs restoring.
        If optShowOnbeperkt.IsChecked = True OrElse priv_iAantalDagenTerug < -200 Then
            If priv_sRememberRegistrantAlle = "" AndAlso
               priv_sRememberOntvangerPostIn = "" AndAlso
               priv_sRememberAfzenderPostIn = "" AndAlso
               priv_sRememberVerzenderPostuit = "" AndAlso
               priv_sRememberGeadresseerdePostuit = "" AndAlso
               priv_sRememberGekoppeldeRelatie = "" AndAlso
               priv_sRememberGekoppeldeCP = "" AndAlso
               priv_sRememberGekoppeldeMailcode = "" AndAlso
               txtZoekTekst.Text = "" Then
                PMmisc.msgBoxInfo("Indien u géén of een zeer beperkte limiet aan de zoekperiode verbindt (tijdvak = 'onbeperkt' of langer dan 200 dagen terug) dient u een of meer filtercriteria in te voeren.", MessageBoxButton.OK, Me)
                Exit Sub
            End If
        End If

        ' Every fragment starts empty, so filters that do not apply add nothing when all fragments
        ' are joined into the query.
        strWhereClause = ""
        strWhereClauseCategorie = ""
        strWhereClauseRegistrant = ""
        strWhereClauseOntvangerPostIn = ""
        strWhereClauseAfzenderPostIn = ""
        strWhereClauseStatus = ""
        strWhereClauseVerzenderPostuit = ""
        strWhereClauseGeadresseerdePostUit = ""
        strWhereClauseGekoppeldeRelatie = ""
        strWhereClauseGekoppeldeCP = ""
        strWhereClauseGekoppeldeMailcode = ""
        strWhereClauseZoekTekst = ""
        strWhereLeadsheetDocuments = ""

        ' The wait cursor is set globally and DoEvents lets the progress window paint before the
        ' blocking query runs; ExitSelectCommand undoes both.
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        frm.txtProcedureInfo.Text = "Zoeken naar documentregistraties"
        frm.txtMsg.Text = "Bezig met vullen van de lijst. Een ogenblik geduld s.v.p..."
        frm.Show()
        PMmisc.DoEvents()

        ' In the all-categories mode only the registrant filter applies. It compares on the
        ' PersoonID column, while the remembered value uses PersoneelsId.
        If optAlleCategorieen.IsChecked Then
            If priv_sRememberRegistrantAlle <> "" Then
                strWhereClauseRegistrant = " AND (Registrant=" & CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbRegistrantAlle), "PersoonID")) & ")"
            End If
        Else
            ' The incoming-post branch limits rows to those with an incoming post number. It then
            ' adds optional recipient, sender and status filters.
            If optPostIn.IsChecked = True Then
                'ontvangen post
                strWhereClauseCategorie = " AND (PostNrIn Is Not Null)"

                'ontvanger
                Dim sOntvanger As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbOntvangerPostIn), "PersoneelsID").ToString
                ' Doubling single quotes keeps the value a valid SQL string literal.
                If sOntvanger <> "" Then
                    strWhereClauseOntvangerPostIn = " AND (PostInBestemdVoor='" & sOntvanger.Replace("'", "''") & "')"
                Else
                    strWhereClauseOntvangerPostIn = ""
                End If

                'afkomstig van
                Try
                    ' If reading or converting RelatieID fails, for example with no sender
                    ' selected, the catch leaves the sender filter out.
                    Dim iAfzender As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVanPostIn), "RelatieID")
                    strWhereClauseAfzenderPostIn = " AND (PostInAfkomstigVanRelatieID=" & iAfzender & ")"
                Catch ex As Exception
                    strWhereClauseAfzenderPostIn = ""
                End Try

                'status
                If optAlleIn.IsChecked = False Then
                    ' This status filter is only added when the "all" option is off. Handled means
                    ' PostInVoldaan is nonzero, and open means it is zero.
                    If optAfgehandeldIn.IsChecked Then
                        strWhereClauseStatus = " AND PostInVoldaan<>0"
                    Else
                        strWhereClauseStatus = " AND PostInVoldaan=0"
                    End If
                End If
            ElseIf optPostUit.IsChecked = True Then
                'verzonden post
                strWhereClauseCategorie = " AND (PostNrUit Is Not Null)"

                'verzender
                Dim sVerzender As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerzenderPostUit), "PersoneelsID").ToString
                ' Same pattern as the incoming branch, applied to the sender staff member of
                ' outgoing post.
                If sVerzender <> "" Then
                    strWhereClauseVerzenderPostuit = " AND (PostUitVerzondenDoorPersoneelsID='" & sVerzender.Replace("'", "''") & "')"
                Else
                    strWhereClauseVerzenderPostuit = ""
                End If

                'geadresseerd aan
                Try
                    ' Any failure reading the addressee's RelatieID drops that filter instead of
                    ' aborting the search.
                    Dim iAdressaat As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbAanPostUit), "RelatieID")
                    strWhereClauseGeadresseerdePostUit = " AND (PostUitVerzondenAanRelatieID=" & iAdressaat & ")"
                Catch ex As Exception
                    strWhereClauseGeadresseerdePostUit = ""
                End Try

                'status
                If optAlleUit.IsChecked = False Then
                    ' Outgoing status works the same way, using PostUitVoldaan.
                    If optAfgehandeldUit.IsChecked Then
                        strWhereClauseStatus = " AND PostUitVoldaan<>0"
                    Else
                        strWhereClauseStatus = " AND PostUitVoldaan=0"
                    End If
                End If
            ElseIf optGekoppeldeRelatie.IsChecked Then
                'gekoppelde relatie
                Try
                    ' Filters on the relation linked to the document in tblDocs. With no usable
                    ' selection the catch drops the filter.
                    Dim iRelation As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbGekoppeldeRelatie), "RelatieID")
                    strWhereClauseGekoppeldeRelatie = " AND (tblDocs.Rel_id=" & iRelation & ")"
                Catch ex As Exception
                    strWhereClauseGekoppeldeRelatie = ""
                End Try
            ElseIf optGekoppeldeCP.IsChecked Then
                'gekoppelde contactpersoon
                Try
                    ' Filters on the linked contact person's CPID, with the same fallback to no
                    ' filter.
                    Dim iCP As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbCP), "CPID")
                    strWhereClauseGekoppeldeCP = " AND (tblDocs.GekoppeldeCPID=" & iCP & ")"
                Catch ex As Exception
                    strWhereClauseGekoppeldeCP = ""
                End Try
            ElseIf optGekoppeldeMailcode.IsChecked Then
                'gekoppelde mailcode
                Dim sMailcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbMailcode), "Mailcode").ToString
                ' Uses the Mailcode column for the filter, while VulRememberVariabelen remembered
                ' Omschrijving for this combo.
                If sMailcode <> "" Then
                    strWhereClauseGekoppeldeMailcode = " AND (tblDocs.GekoppeldeMailcode='" & sMailcode.Replace("'", "''") & "')"
                Else
                    strWhereClauseGekoppeldeMailcode = ""
                End If
            End If
        End If

        ' Each search option has a minimum length: 2 characters for document and post numbers, 3
        ' for the others. Empty text adds no filter. For example, "ab" with the keyword option
        ' fails the 3-character check, gets a hint appended, and jumps past the query, so the list
        ' stays cleared.
        If optDocPostNr.IsChecked AndAlso txtZoekTekst.Text.Length >= 2 Then
            ' The text is matched as a substring of the document id and both post numbers.
            strWhereClauseZoekTekst = " AND ( Doc_id Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%' OR PostNrIn Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%' OR PostNrUit Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%')"
        ElseIf optDocPostNr.IsChecked AndAlso txtZoekTekst.Text.Length = 1 Then
            txtZoekTekst.Text &= " - voer minimaal 2 tekens in!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
            ' Jumping to ExitSelectCommand skips the query but still hides the progress window and
            ' restores the cursor.
            GoTo ExitSelectCommand
        End If

        If optTrefwoord.IsChecked AndAlso txtZoekTekst.Text.Length >= 3 Then
            strWhereClauseZoekTekst = " AND ( tblDocs.Tref Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%')"
        ElseIf optTrefwoord.IsChecked AndAlso (txtZoekTekst.Text.Length = 1 Or txtZoekTekst.Text.Length = 2) Then
            txtZoekTekst.Text &= " - voer minimaal 3 tekens in!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
            GoTo ExitSelectCommand
        End If

        If optReferentie.IsChecked AndAlso txtZoekTekst.Text.Length >= 3 Then
            strWhereClauseZoekTekst = " AND ( tblDocs.Ref Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%')"
        ElseIf optReferentie.IsChecked AndAlso (txtZoekTekst.Text.Length = 1 Or txtZoekTekst.Text.Length = 2) Then
            txtZoekTekst.Text &= " - voer minimaal 3 tekens in!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
            GoTo ExitSelectCommand
        End If

        If optOnderwerp.IsChecked AndAlso txtZoekTekst.Text.Length >= 3 Then
            strWhereClauseZoekTekst = " AND ( tblDocs.Ond Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%')"
        ElseIf optOnderwerp.IsChecked AndAlso (txtZoekTekst.Text.Length = 1 Or txtZoekTekst.Text.Length = 2) Then
            txtZoekTekst.Text &= " - voer minimaal 3 tekens in!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
            GoTo ExitSelectCommand
        End If

        If optBestandsNaam.IsChecked AndAlso txtZoekTekst.Text.Length >= 3 Then
            strWhereClauseZoekTekst = " AND (Naam Like '%" & txtZoekTekst.Text.Replace("'", "''") & "%')"
        ElseIf optBestandsNaam.IsChecked AndAlso (txtZoekTekst.Text.Length = 1 Or txtZoekTekst.Text.Length = 2) Then
            txtZoekTekst.Text &= " - voer minimaal 3 tekens in!"
            txtZoekTekst.Focus()
            txtZoekTekst.SelectAll()
            GoTo ExitSelectCommand
        End If

        ' This fragment refers to bb_leadsheet_documents and tblGeleideJRData, so priv_strSQLFROM
        ' has to join those tables. Documents with a match in either table are left out.
        If App.bHideAPDocs Then
            strWhereLeadsheetDocuments = " AND (bb_leadsheet_documents.doc_id Is Null AND tblGeleideJRData.DocID Is Null)"
        End If

        ' Every fragment begins with AND, so priv_strSQLFROM must already end in a WHERE
        ' condition. Replace turns each uppercase WHERE in the period clause into AND so the
        ' period clause can be appended after it.
        strWhereClause = priv_strWHEREtijdvak.Replace("WHERE", "AND")

        ' Fragments are appended in a fixed order, and ORDER BY goes last so all conditions stay
        ' inside the WHERE part.
        Dim strQuery As String = priv_strSQLSELECT & priv_strSQLFROM & strWhereClause & strWhereClauseCategorie & strWhereClauseRegistrant & strWhereClauseOntvangerPostIn & strWhereClauseAfzenderPostIn & strWhereClauseStatus & strWhereClauseVerzenderPostuit & strWhereClauseGeadresseerdePostUit & strWhereClauseGekoppeldeRelatie & strWhereClauseGekoppeldeCP & strWhereClauseGekoppeldeMailcode & strWhereClauseZoekTekst & strWhereLeadsheetDocuments & priv_strSQLORDERBY

        Try
            PMdtOverzicht = New DataTable
            DatabaseHelper.GetData(strQuery, PMdtOverzicht)
            ' DatabaseHelper reports query errors through its error count. Throwing here routes
            ' them to the catch, which shows the message.
            If DatabaseHelper.ErrorCount > 0 Then Throw New Exception(DatabaseHelper.GetErrorText(1))
            ' The view's own sort by ID descending decides the display order, whatever ORDER BY
            ' the SQL used.
            PMdtOverzicht.DefaultView.Sort = "ID DESC"
            lvwOverzichtBestandsRegistraties.DataContext = PMdtOverzicht.DefaultView
            lvwOverzichtBestandsRegistraties.ToolTip = priv_sSelectie

            ' The count is taken from the bound list view. For example, 0 gives the "none found"
            ' text, 1 the singular text, and 37 gives "37 bestandsregistraties gevonden".
            Dim iAantalItemsGevonden As Long = lvwOverzichtBestandsRegistraties.Items.Count
            If iAantalItemsGevonden = 0 Then
                lblZoekResultaat.Text = "Geen bestandsregistraties gevonden"
            ElseIf iAantalItemsGevonden = 1 Then
                lblZoekResultaat.Text = "1 bestandsregistratie gevonden"
            Else
                lblZoekResultaat.Text = iAantalItemsGevonden.ToString & " bestandsregistraties gevonden"
            End If

        Catch ex As Exception
            lblZoekResultaat.Text = "Geen bestandsregistraties gevonden"
            PMmisc.msgBoxError("Fout bij het ophalen van de bestandsregistraties!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

' Reached by both the normal path and the length checks; always hides the progress form and
' restores the cursor. A failed query clears lblZoekResultaat's count and reports the error.
ExitSelectCommand:
        frm.Hide()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' An empty search code opens nothing. Otherwise the relation info dialog is shown modally.
    ''' </summary>
    Private Sub getKlantGegevens(ByVal sZoekcode As String)
        If sZoekcode <> "" Then
            Dim dlg As New BRANODEX.frmRelatieInfo
            dlg.pub_sZoekcode = sZoekcode
            dlg.ShowDialog()
        End If
    End Sub

    Private Sub SelectFileAndOpen()

        ' Path and file name are read from the selected row before the id. They serve as the
        ' fallback when no DigiRecord document is linked.
        Dim strOriginalPath = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "DocumentPad").ToString
        Dim strOriginalFilename = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "DocumentNaam").ToString
        Dim iDocID As Integer = 0

        Try
            ' If no row is selected or Doc_id cannot be read as an Integer, nothing is opened.
            iDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "Doc_id")
        Catch ex As Exception
            Exit Sub
        End Try

        Dim DigiRecordDocumentID As Guid?
        Try
            ' The lookup or cast fails when the column holds no Guid. The catch then leaves
            ' DigiRecordDocumentID as Nothing, so the file on disk is opened instead.
            DigiRecordDocumentID = CType(DatabaseHelper.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocID), Guid)
        Catch ex As Exception
        End Try

        ' The DigiRecord document is preferred whenever one is linked. Otherwise the file is
        ' opened from its stored path and name.
        If iDocID <> 0 AndAlso DigiRecordDocumentID.HasValue Then
            'Open de DigiRecord-file
            ClsPMDocMakerGeneral.OpenDigiRecordFile(DigiRecordDocumentID)
        Else
            ClsPMDocMakerGeneral.OpenBestand(strOriginalPath, strOriginalFilename)
        End If
    End Sub

    Private Sub OpenDigiRecord()
        Dim iDocID As Integer = 0

        Try
            ' A failed read leaves iDocID at 0. The lookup then still runs, but the check below
            ' stops anything from opening.
            iDocID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "Doc_id")
        Catch ex As Exception
        End Try

        Dim DigiRecordDocumentID As Guid?
        Try
            DigiRecordDocumentID = CType(DatabaseHelper.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" & iDocID), Guid)
        Catch ex As Exception
        End Try

        ' Unlike SelectFileAndOpen, there is no file fallback. Only the DigiRecord page is opened,
        ' and only when a linked id exists.
        If iDocID <> 0 AndAlso DigiRecordDocumentID.HasValue Then
            'Open de DigiRecord-file
            ClsPMDocMakerGeneral.OpenDigiRecordPage(DigiRecordDocumentID)
        End If
    End Sub

    Private Sub OpenLocatieInDossier(iRelatieID As Integer, sZoekcode As String, sBestandspad As String)
        Dim frmDV As New frmDossierview
        ' The app-wide window counter goes up before the dossier window is shown without blocking.
        App.app_iNumberOfOpenedWindows += 1

        ' The company name for the header is looked up by RelatieID. The search code and file path
        ' are passed on for the dossier window to use.
        Dim sBedrijfsNaam As String = CStr(DatabaseHelper.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iRelatieID))
        frmDV.pub_sDialogHeader = "Dossier van " & sBedrijfsNaam
        frmDV.pub_sDoorgegevenZoekcode = sZoekcode
        frmDV.pub_sDoorgegevenBestandspad = sBestandspad
        frmDV.Show()
        ' The cursor is reset here because a caller may have set the wait cursor before opening
        ' the dossier.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub VulNetwerkTV()

        ' A new tree data wrapper is built over FileSystemTreeView each time, replacing any
        ' earlier one in PMTVNetwerk.
        PMTVNetwerk = New BRANODEX.TreeViewData(FileSystemTreeView)

        Dim sStartPad As String = ""
        Try
            ' A missing or unreadable setting leaves the start path empty, so no node is
            ' preselected.
            sStartPad = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-FlameMailModule", "frmMyMail", "DefaultBestandsSourcePad", "").ToString
        Catch ex As Exception

        End Try

        If sStartPad <> "" Then
            Try
                ' Any failure to find, select or scroll to the configured node is ignored, and the
                ' tree is left as built.
                Dim TVItem As System.Windows.Controls.TreeViewItem = PMTVNetwerk.GetNodeByName(sStartPad)
                TVItem.IsSelected = True
                TVItem.BringIntoView()
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
