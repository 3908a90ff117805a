' Maintains a list of invoice ("Factuur") and policy ("Polis") documents and their links to
' Tallano rows, keeping the files under per-relation folders named after pRelId. On load the
' invoice and policy folders are created, and FillDoc reloads the document table into the list and
' a lookup keyed by the list text, then fills a checkbox grid of Tallano rows. Selecting a list
' item copies that record into the text boxes and ticks the grid rows linked to it through ActDoc.
' NieuwBestand stages a newly picked file, BewaarDocument copies or moves the file and writes the
' document record and its links, and closing the form offers to save pending edits. facturenDir
' and polissenDir are only set in Load, so the other handlers depend on Load having run first.
Imports System.IO
Imports System.Data.OleDb
Public Class frmDocMut
    Inherits System.Windows.Forms.Form
    Public pRelId As String
    Dim origineelOmschrijving As String
    Dim mDoc As DataTable
    Dim mActRow As DataRow
    Dim DA1 As OleDbDataAdapter
    ''' <summary>
    ''' Default base folder; Load replaces it with pSelDir whenever that is non-empty.
    ''' </summary>
    Dim workingDir As String = TallanoMain.pSubDir
    ''' <summary>
    ''' Maps each list item's text ("DocNaam - Soort") to its DataRow, so a selection can be
    ''' resolved back to its record.
    ''' </summary>
    Dim htDocumenten As New Hashtable

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmDocMut_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The list has one column, stretched to the full control width each time the form is
        ' activated.
        ListView1.Columns.Item(0).Width = ListView1.Width
    End Sub

    Private Sub frmDocMut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not TallanoMain.pSelDir = "" Then
            workingDir = TallanoMain.pSelDir
        Else : workingDir = TallanoMain.pSubDir
        End If
        ' Each relation gets its own subfolder, e.g. base\Facturen\<pRelId>. FillDoc,
        ' NieuwBestand, BewaarDocument, btnDel and btnOpen all build paths from these two fields.
        facturenDir = workingDir & "\Facturen\" & pRelId
        polissenDir = workingDir & "\Polissen\" & pRelId
        If Not Directory.Exists(facturenDir) Then
            Directory.CreateDirectory(facturenDir)
        End If
        If Not Directory.Exists(polissenDir) Then
            Directory.CreateDirectory(polissenDir)
        End If
        ' The list must be filled before the first item is selected below, because selecting
        ' raises SelectedIndexChanged, which reads htDocumenten.
        FillDoc()
        txtBestand.Enabled = True
        txtSoort.Enabled = True
        txtOmschrijving.Enabled = True
        If ListView1.Items.Count > 0 Then
            ListView1.Items.Item(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both the document list and the Tallano grid from the database and resets the lookup
    ''' and the remembered description. Every save and delete ends by calling it.
    ''' </summary>
    Private Sub FillDoc()
        Dim dt As New DataTable
        ' The query has no WHERE clause, so every document row is listed whatever pRelId is.
        DA1 = New OleDbDataAdapter("SELECT * FROM document ORDER BY DocNaam,Soort", TallanoMain.Conn1)
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(DA1)
        ListView1.Items.Clear()
        htDocumenten.Clear()
        origineelOmschrijving = ""
        ' On the first call pDoc is still Nothing; the empty Catch absorbs the resulting
        ' exception.
        Try : pDoc.Dispose() : Catch : End Try
        Try
            Dim nieuweDoc As New DataTable
            DA1.FillSchema(nieuweDoc, SchemaType.Source)
            DA1.Fill(nieuweDoc)
            ' pDoc is only replaced once both calls succeed; on failure the list stays empty and
            ' the Tallano grid is not refilled.
            pDoc = nieuweDoc
        Catch ex As Exception
            Boodschap.Show("Fout opgetreden:" & vbLf & ex.ToString)
            Exit Sub
        End Try
        Dim row As DataRow
        For Each row In pDoc.Rows
            ListView1.Items.Add(row("DocNaam") + " - " + row("Soort"))
            ' Any Soort other than exactly "Factuur" is treated as a policy.
            If row("Soort") = "Factuur" Then
                ' Copies a file found in the shared Facturen folder into the relation folder, but
                ' only when no file of that name is there yet, so a copy already in the relation
                ' folder is never overwritten.
                If File.Exists(workingDir + "\Facturen\" + row("DocNaam")) And Not _
                    File.Exists(facturenDir + "\" + row("DocNaam")) Then
                    File.Copy(workingDir + "\Facturen\" + row("DocNaam"), facturenDir + "\" + row("DocNaam"))
                End If
            Else
                If File.Exists(workingDir + "\Polissen\" + row("DocNaam")) And Not _
                    File.Exists(polissenDir + "\" + row("DocNaam")) Then
                    File.Copy(workingDir + "\Polissen\" + row("DocNaam"), polissenDir + "\" + row("DocNaam"))
                End If
            End If
            Try
                ' A duplicate "DocNaam - Soort" key makes Add throw, and the exception is
                ' swallowed. The first row keeps the key, while the list still shows both entries,
                ' and either of them resolves to that first row.
                htDocumenten.Add(row("DocNaam") + " - " + row("Soort"), row)
            Catch exc As Exception
            End Try
        Next
        dgvTallano.Rows.Clear()
        Dim d2 As New DataTable
        Dim da2 As New OleDbDataAdapter("SELECT TallanoID, Code, Omschrijving FROM Tallano ORDER BY Code,Omschrijving", TallanoMain.Conn1)
        Dim cb2 As OleDbCommandBuilder = New OleDbCommandBuilder(da2)
        Try
            da2.FillSchema(d2, SchemaType.Source)
            da2.Fill(d2)
            For Each row2 As DataRow In d2.Rows
                ' Values fill the grid columns in order: ID, an unticked selection box, code,
                ' description.
                Dim rw() As Object = {row2("TallanoID"), False, row2("Code"), row2("Omschrijving")}
                dgvTallano.Rows.Add(rw)
            Next
        Catch ex As Exception
            Boodschap.Show("Fout opgetreden:" & vbLf & ex.ToString)
        End Try

    End Sub

    Public Property pDoc() As DataTable
        Get
            Return mDoc
        End Get
        Set(ByVal Value As DataTable)
            mDoc = Value
        End Set
    End Property

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuNew1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub SaveDoc()
    End Sub

    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub mnuNew2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Also fires when the selection is cleared, so the fields and all ticks are reset first and
    ''' the method stops when nothing is selected.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        For Each dr1 As DataGridViewRow In dgvTallano.Rows
            dr1.Cells("colSelected").Value = False
        Next
        Me.txtDocID.Text = ""
        Me.txtBestand.Text = ""
        Me.txtExistingFile.Text = ""
        Me.txtSoort.Text = ""
        Me.txtOmschrijving.Text = ""
        origineelOmschrijving = ""
        If Me.ListView1.SelectedIndices.Count = 0 Then Exit Sub
        Dim i As Int32 = Me.ListView1.SelectedIndices.Item(0)
        Dim d As String = Me.ListView1.SelectedItems.Item(0).Text
        Dim row As DataRow = htDocumenten(d)
        Me.txtDocID.Text = row("Docid")
        Me.txtBestand.Text = row("DocNaam")
        ' For a listed record, txtExistingFile holds only the bare file name. BewaarDocument and
        ' FormClosing prepend the folder themselves.
        Me.txtExistingFile.Text = row("DocNaam")
        Me.txtSoort.Text = row("Soort")
        Me.txtOmschrijving.Text = row("Omschrijving")
        ' Remembered so FormClosing can tell whether the description was edited.
        origineelOmschrijving = row("Omschrijving")
        Dim dt As New DataTable
        Dim da1 As New OleDbDataAdapter("SELECT TallanoID, DocID FROM ActDoc WHERE DocID = " & txtDocID.Text, TallanoMain.Conn1)
        Dim cb1 As OleDbCommandBuilder = New OleDbCommandBuilder(da1)
        Dim dr2 As DataRow
        Try
            da1.FillSchema(dt, SchemaType.Source)
            da1.Fill(dt)
            For Each dr2 In dt.Rows
                For Each dr3 As DataGridViewRow In dgvTallano.Rows
                    If dr3.Cells("colID").Value.ToString = dr2("TallanoID").ToString Then
                        dr3.Cells("colSelected").Value = True
                        ' Exit For leaves only the inner grid loop, so each ActDoc link ticks at
                        ' most the first grid row with a matching ID before the next link is
                        ' checked.
                        Exit For
                    End If
                Next
            Next
        Catch exc As Exception
            Boodschap.Show("Fout opgetreden:" & vbLf & exc.ToString)
        End Try
    End Sub
    Dim facturenDir As String
    Dim polissenDir As String
    ''' <summary>
    ''' Stages a new file without saving it. Deselecting first raises SelectedIndexChanged, which
    ''' clears the fields, and the empty txtDocID then marks the document as new for BewaarDocument.
    ''' </summary>
    Private Sub NieuwBestand(ByVal soort As String)
        If ListView1.SelectedItems.Count > 0 Then
            ListView1.SelectedItems.Item(0).Selected = False
        End If
        Dim dlg As New OpenFileDialog
        Dim workingDir As String = facturenDir
        If soort = "Polis" Then
            workingDir = polissenDir
        End If
        dlg.Filter = "Acrobat documenten (*.pdf)|*.pdf|" & _
                     "Word-documenten (*.doc)|*.doc|" & _
                     "Microsoft Office Imaging (*.tif)|*.tif|" & _
                     "Excel werkladen (*.xls)|*.xls"
        ' pFormaat is used as the filter index; the filter has four entries, numbered from 1.
        dlg.FilterIndex = pFormaat
        dlg.ShowDialog()
        ' A cancelled dialog leaves FileName empty, and the fields stay as the deselection cleared
        ' them.
        If Len(dlg.FileName) > 0 Then
            If Not Directory.Exists(workingDir) Then
                Directory.CreateDirectory(workingDir)
            End If
            txtDocID.Text = ""
            Dim myFI As New FileInfo(dlg.FileName)
            txtBestand.Text = myFI.Name
            ' Unlike a listed record, a staged file stores its full source path here. For example,
            ' C:\scan\a.pdf gives Bestand "a.pdf" and ExistingFile "C:\scan\a.pdf".
            txtExistingFile.Text = myFI.FullName
            txtSoort.Text = soort
            txtOmschrijving.Text = ""
        End If
    End Sub

    Private Sub btnFactuur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFactuur.Click
        NieuwBestand("Factuur")
    End Sub

    Private Sub btnPolis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPolis.Click
        NieuwBestand("Polis")
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If txtDocID.Text.Trim.Length = 0 Then
            Boodschap.Show("U heeft nog geen bestand geselecteerd.", "GaldaRio - Beheer documenten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Boodschap.Show("Ook alle koppelingen met de tallano worden verwijderd. Wilt u doorgaan?", _
        "GaldaRio - Beheer documenten", _
        MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Link rows are removed before the document row. The file is then looked up in the
            ' folder chosen by the current Soort text.
            ExecSQL("DELETE FROM ActDoc WHERE DocID = " + txtDocID.Text)
            ExecSQL("DELETE FROM Document WHERE DocID = " + txtDocID.Text)
            Dim workingDir As String = facturenDir
            If txtSoort.Text = "Polis" Then workingDir = polissenDir
            Dim fi As New FileInfo(workingDir + "\" + txtExistingFile.Text)
            If fi.Exists Then fi.Delete()
            FillDoc()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        BewaarDocument()
    End Sub

    ''' <summary>
    ''' Builds the source path from txtExistingFile and the target path from txtBestand, moving or
    ''' copying the file when they differ. It then inserts or updates the document row and replaces
    ''' its ActDoc links with the ticked grid rows.
    ''' </summary>
    Private Sub BewaarDocument()
        Dim docID As Int32
        Dim nieuw As Boolean = False
        Dim verwijderBronBestand As Boolean = False
        Dim target As String = ""
        Dim workingDir As String = facturenDir
        If txtExistingFile.Text.Trim.Length = 0 Then
            Boodschap.Show("U heeft nog geen bestand geselecteerd.", "GaldaRio - Beheer documenten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If txtSoort.Text = "Polis" Then
            workingDir = polissenDir
        End If
        'Is het een bestand dat al in de documentendatabase staat of niet?
        If txtDocID.Text.Trim.Length = 0 Then
            nieuw = True
            target = ""
        Else
            nieuw = False
            ' An existing record keeps a bare name in txtExistingFile, so the folder is prepended.
            ' For a new file the full path is already there.
            target = workingDir & "\"
        End If
        Dim fBron As New FileInfo(target + txtExistingFile.Text)
        Dim fDest As New FileInfo(workingDir & "\" & txtBestand.Text)
        'Bestaat het neuwe document al in de bestandsmap?
        If Not fBron.Exists Then
            Boodschap.Show("Bronbestand niet gevonden. Document NIET opgeslagen.", "GaldaRio - Beheer documenten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        'als fbron en fdest zijn niet hetzelfde, moet een bestand verwijderd/vervangen of gekopieerd worden.
        If Not fBron.FullName = fDest.FullName Then
            'als fdest bestaat, en mogen we niet vervangen, dan is-ie niet nieuw :-)
            If fDest.Exists And Not cbReplace.Checked Then
                Boodschap.Show("Doelbestand bestaat al en mag niet vervangen worden. Bestand NIET gekopieerd.", "GaldaRio - Beheer documenten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                'als-ie nieuw is, kan er ook een document gewijzigd zijn.
                If nieuw Then
                    If Boodschap.Show("BronBestand bewaren?", "GaldaRio - Beheer documenten", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        verwijderBronBestand = False
                    Else : verwijderBronBestand = True
                    End If
                    ' New files are copied with overwrite allowed, since the check above already
                    ' returned when the target exists and replacing is not ticked. The source is
                    ' deleted only if the user answers No.
                    fBron.CopyTo(fDest.FullName, True)
                    If verwijderBronBestand Then fBron.Delete()
                Else
                    ' On this branch the target either does not exist or replacing is ticked, so
                    ' an existing record's file is renamed within its folder.
                    If cbReplace.Checked Or Not fDest.Exists Then
                        If fDest.Exists Then fDest.Delete()
                        fBron.MoveTo(fDest.FullName)
                    End If
                End If
            End If
        End If
        Dim retCode As Int32 = 0
        If nieuw Then
            'Bestand is nog niet eerder toegevoegd aan de documentendatabase.
            retCode = ExecSQL("INSERT INTO document (Docnaam, Soort, Omschrijving) VALUES ('" & txtBestand.Text.Replace("'", "''") & "','" & txtSoort.Text.Replace("'", "''") & "','" & txtOmschrijving.Text.Replace("'", "''") & "')")
            ' The new DocID comes from insertedIdentity straight after the INSERT and is shown in
            ' txtDocID, so later saves take the update path.
            docID = insertedIdentity
            txtDocID.Text = docID
        Else
            'oude naam en oude omschrijving weg uit record.
            retCode = ExecSQL("UPDATE document set Docnaam = '" & txtBestand.Text.Trim.Replace("'", "''") & "' , Omschrijving = '" & _
                                  txtOmschrijving.Text.Trim.Replace("'", "''") & "' WHERE DocID = " & txtDocID.Text.Trim)
            docID = txtDocID.Text
        End If
        ' A return of -1 from the document write skips the link rewrite. The list is still
        ' refreshed afterwards.
        If Not retCode = -1 Then
            'Alle oude aan tallano gekoppelde documenten verwijderen.
            retCode = ExecSQL("DELETE FROM ActDoc WHERE DocID = " & docID.ToString)
            ' All geselecteerde links opnieuw koppelen.
            For Each dr2 As DataGridViewRow In dgvTallano.Rows
                ' FormattedValue gives the checkbox's displayed state as a Boolean.
                If dr2.Cells("colSelected").FormattedValue Then
                    ExecSQL("INSERT INTO ActDoc (TallanoID, DocID, Soort) Values( " + dr2.Cells("colID").Value.ToString + ", " + docID.ToString + ",'" + txtSoort.Text.Trim.Replace("'", "''") + "')")
                End If
            Next
        End If
        'Vernieuwen van de lijst van documenten en alles erop en eraan.
        origineelOmschrijving = txtOmschrijving.Text
        ' The record now refers to the file by its bare name in the folder, matching how listed
        ' records are shown.
        txtExistingFile.Text = txtBestand.Text
        FillDoc()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' Opens the file from the relation folder for the current Soort, so a staged file that has
        ' not yet been saved into that folder is reported as missing.
        Dim workingDir As String = facturenDir.Trim
        If txtBestand.Text.Trim.Length = 0 Then
            Boodschap.Show("U heeft nog geen bestand geselecteerd.", "GaldaRio - Beheer documenten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If txtSoort.Text = "Polis" Then
            workingDir = polissenDir.Trim
        End If
        Dim fname As String
        fname = workingDir & "\" & txtBestand.Text
        If File.Exists(fname) Then
            ' Process.Start with a file path opens it in whatever program the system associates
            ' with its extension.
            System.Diagnostics.Process.Start(fname)
        Else
            Boodschap.Show("Het bestand " + fname + " bestaat niet. Eerst kiezen of het een polis of factuur is, " + _
            "vervolgens een bestand ophalen en dan pas kan dat bestand geopend worden. " + _
            "Ook kunt u een bestand uit de linkerlijst selecteren om te openen.", _
            "GaldaRio - Beheer documenten", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Stop)
        End If
    End Sub

    ''' <summary>
    ''' Asks to save when a file is staged and either the description differs from the remembered
    ''' one or ExistingFile no longer equals the folder-adjusted Bestand. The close is never
    ''' cancelled, so when BewaarDocument stops early, or the user answers No, the edits are lost.
    ''' </summary>
    Private Sub frmDocMut_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim nieuw As Boolean = False
        Dim target As String = ""
        Dim workingDir As String = facturenDir
        If txtSoort.Text = "Polis" Then
            workingDir = polissenDir
        End If
        'Is het een bestand dat al in de documentendatabase staat of niet?
        If txtDocID.Text.Trim.Length > 0 Then
            nieuw = False
            target = ""
        Else
            nieuw = True
            target = workingDir & "\"
        End If
        If txtExistingFile.Text.Trim.Length > 0 AndAlso (origineelOmschrijving <> Me.txtOmschrijving.Text Or txtExistingFile.Text <> target + txtBestand.Text) Then
            If Boodschap.Show("Wijzigingen opslaan?", "GaldaRio - Beheer documenten", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = DialogResult.Yes Then
                BewaarDocument()
            End If
        End If
    End Sub

End Class
