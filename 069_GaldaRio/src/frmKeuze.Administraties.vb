' Lets the user pick, create, copy or delete an administration, each stored as a Jet .mdb file in
' a data folder, and then opens the chosen one. LoadAdmin fills cboKeuze from the folder's
' admin.xml index, and builds that index by scanning the .mdb files when it is absent; MakeAdmin
' and mnuDel_Click add or remove index entries alongside the files. Selecting an entry in cboKeuze
' makes a one-time backup, points the shared Conn1 at the file, counts its Tallano rows and
' enables menus according to pInitI and pInitG. The active folder is pSelDir when non-empty, else
' pSubDir, and most methods repeat that choice.
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmKeuze
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Starts in the default folder by clearing pSelDir, and keeps the content panel disabled until
    ''' an administration is selected; index -1 leaves nothing chosen.
    ''' </summary>
    Private Sub frmKeuze_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "GaldaRio " & TallanoVersie
        pSelDir = ""

        lblDatamap.Text = pSubDir

        ' grpNieuw is placed where grpSelecteer sits, and the two are switched by toggling
        ' Visible, so only one shows at a time.
        grpNieuw.Location = grpSelecteer.Location
        grpNieuw.Dock = DockStyle.Top
        grpNieuw.Visible = False
        LoadAdmin(pSubDir)
        ToolStripContainer1.ContentPanel.Enabled = False

        ToolTip1.SetToolTip(cboKeuze, pSubDir)

        cboKeuze.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Rebuilds Admin1 and the cboKeuze list for one folder. admin.xml acts as a cached index of
    ''' code and company name; when it is missing, each .mdb in the folder is opened once to read
    ''' its name, and the index is written so later loads skip the scan.
    ''' </summary>
    Private Sub LoadAdmin(ByVal SubDir As String)
        Admin1 = New Admin
        lblDatamap.Text = SubDir

        ' Dir returns an empty string when no file matches.
        If Dir(SubDir & "\admin.xml") <> "" Then
            Admin1.ReadXml(SubDir & "\admin.xml")
        Else
            Dim CoalescingString As String = ""
            Dim bestand As String
            Dim CoalescingCommand3 As OleDbCommand
            ' The command is bound to Conn1, so each pass of the loop only changes the connection
            ' string and reuses the same command.
            CoalescingCommand3 = New OleDbCommand("SELECT Bedrijfsnaam FROM Algemeen", Conn1)

            Cursor.Current = Cursors.WaitCursor
            ' Dir with a pattern starts the enumeration; Dir() without arguments at the end of the
            ' loop returns the next match until it yields an empty string.
            bestand = Dir(SubDir & "\*.mdb")
            While bestand <> ""
                CoalescingString = ""

                Conn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                    "Data Source=" & SubDir & "\" & bestand & ";"

                ' Open sits outside the Try, so a file that cannot be opened ends LoadAdmin with
                ' an exception; failures after opening only skip that file's row, and the Finally
                ' still closes the connection.
                Conn1.Open()
                Try
                    drAdm = Admin1.Tables(0).NewRow

                    ' Strips the extension regardless of case: for "ABC.mdb" IndexOf gives 3 and
                    ' Mid keeps the first three characters, "ABC", which becomes the code shown in
                    ' the list and the file name used elsewhere.
                    bestand = Mid$(bestand, 1, bestand.IndexOf(".mdb", StringComparison.OrdinalIgnoreCase))
                    drAdm.Item("Bestand") = bestand
                    ' ExecuteScalar returns the Bedrijfsnaam of the first row of Algemeen.
                    drAdm.Item("Administratie") = CoalescingCommand3.ExecuteScalar
                    Admin1.Tables(0).Rows.Add(drAdm)

                Catch Ex As Exception
                    Ex.ToString()
                Finally
                    Conn1.Close()
                End Try
                bestand = Dir()
            End While
            ' The index is saved so the next load of this folder reads it instead of opening every
            ' file.
            Admin1.WriteXml(SubDir & "\admin.xml")

            Admin1.AcceptChanges()
            Cursor.Current = Cursors.Default
        End If
        ' Other handlers rely on this layout: index 0 is <Bladeren>, index 1 and the last index
        ' are <Nieuw>, and entries sit from 2 to Count-2. With three administrations Count is 6,
        ' the entries are at 2, 3 and 4, and <Nieuw> is at 5.
        cboKeuze.Items.Clear()
        cboKeuze.Items.Add("<Bladeren>")
        cboKeuze.Items.Add("<Nieuw>")

        With Admin1.Tables(0).DefaultView
            ' Entries appear sorted by code, each shown as "code - name"; other methods recover
            ' the code by cutting at the first '-'.
            .Sort = "Bestand"
            For Each rowView As DataRowView In Admin1.Tables(0).DefaultView
                Dim titlestring As String = rowView.Item("Bestand") & " - " & _
                                            rowView.Item("Administratie")
                cboKeuze.Items.Add(titlestring)
            Next

        End With
        cboKeuze.Items.Add("<Nieuw>")
        ' Clears the selection so no administration opens automatically after a reload.
        cboKeuze.SelectedIndex = -1
    End Sub
    Private Sub ShowPanel()

    End Sub
    ''' <summary>
    ''' Creates a new administration from the grpNieuw inputs. The radio buttons set m_Keuze: 1 is
    ''' the standard template with subgroups, 2 the template without subgroups, 3 a copy of an
    ''' existing administration; with none checked it falls back to 1. In each confirmation Yes
    ''' proceeds, Cancel returns and keeps the typed values, and No clears the form through
    ''' CancelNew.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rbLeeg.Checked = True Then
            m_Keuze = 2

        ElseIf rbSubgroepen.Checked = True Then
            m_Keuze = 1

        ElseIf rbBestaand.Checked = True Then
            m_Keuze = 3


        Else
            m_Keuze = 1
        End If

        Try
            Select Case m_Keuze
                Case 1
                    'level 1 standaard + subgroepen
                    If Not CheckNewAdmin() Then Exit Sub
                    Result = Boodschap.Show("Nieuwe administratie (" & txtAdmin.Text & ") aanmaken voor " & txtNaam.Text & " op basis van de standaard administratie (incl. subgroepen)?", "Bevestigen nieuwe administratie?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    If Result = Windows.Forms.DialogResult.Yes Then
                        pRelatie = txtAdmin.Text
                        pBedrijf = txtNaam.Text
                        ' MakeAdmin branches on m_Keuze, not on its argument; the argument only
                        ' matters for option 3.
                        MakeAdmin(1)
                    ElseIf Result = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    Else
                        CancelNew()
                        Exit Sub
                    End If
                Case 2
                    'level 5 lege administratie
                    If Not CheckNewAdmin() Then Exit Sub
                    Result = Boodschap.Show("Nieuwe administratie (" & txtAdmin.Text & ") aanmaken voor " & txtNaam.Text & " op basis van de standaard administratie (leeg)?", "Bevestigen nieuwe administratie?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If Result = Windows.Forms.DialogResult.Yes Then
                        pRelatie = txtAdmin.Text
                        pBedrijf = txtNaam.Text
                        MakeAdmin(1)

                    ElseIf Result = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    Else
                        CancelNew()
                        Exit Sub
                    End If

                Case 3
                    'level 5 copie van bestaande administratie
                    If Not CheckNewAdmin() Then Exit Sub

                    If cboOBVBedrijf.SelectedIndex < 0 Then
                        Boodschap.Show("Eerst een administratie kiezen!", "Aanmaken nieuwe administratie")
                        cboOBVBedrijf.Focus()
                        Exit Sub
                    End If
                    ' Extracts the source code from "code - name": for "ABC - Firm" IndexOf("-")
                    ' is 4 and Mid keeps 3 characters, "ABC"; MakeAdmin then copies ABC.mdb.
                    m_OBV = cboOBVBedrijf.SelectedItem
                    m_OBV = Mid$(m_OBV, 1, m_OBV.IndexOf("-") - 1)
                    Result = Boodschap.Show("Nieuwe administratie (" & txtAdmin.Text & ") aanmaken voor " & txtNaam.Text & " op basis van " & cboOBVBedrijf.SelectedItem & "?", "Bevestigen nieuwe administratie?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If Result = Windows.Forms.DialogResult.Yes Then
                        pRelatie = txtAdmin.Text
                        pBedrijf = txtNaam.Text
                        'Leeg deze administratie?
                        Result = Boodschap.Show("Wilt u de bestaande tallano overnemen?", "Bevestiging overnemen tallano", MessageBoxButtons.YesNoCancel)
                        If Result = Windows.Forms.DialogResult.Yes Then
                            'niet leeg maken (m_Keuze 3)
                            MakeAdmin(0)
                        ElseIf Result = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        Else
                            'Activiteiten niet overnemen (tallano leeg alle restanten in Tallano niet)
                            MakeAdmin(1)
                        End If

                    ElseIf Result = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    Else
                        CancelNew()
                        Exit Sub
                    End If
            End Select

            ' After creation the form resets and reloads the list of the active folder, then
            ' selects the entry whose code equals pRelatie, which raises
            ' cboKeuze_SelectedIndexChanged and opens the new administration.
            If m_Keuze >= 1 And m_Keuze <= 3 Then
                ' Set before the selection so that the conversion notice in the selection handler
                ' is not shown for the fresh file.
                NieuweAdministratie = True
                checkDB(True, False)
                CancelNew()
                Dim SubDir As String = pSubDir
                If pSelDir <> "" Then SubDir = pSelDir

                LoadAdmin(SubDir)


                cboKeuze.SelectedIndex = -1
                Dim i As Integer
                ' Only indices 2 to Count-2 hold administrations, so <Bladeren> and both <Nieuw>
                ' items are skipped.
                For i = 2 To cboKeuze.Items.Count - 2
                    If Mid$(cboKeuze.Items(i).ToString, 1, cboKeuze.Items(i).ToString.IndexOf("-") - 1) = pRelatie Then
                        cboKeuze.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ' Exceptions rethrown by MakeAdmin end up here, after MakeAdmin has already shown its
            ' own message.
            Boodschap.Show(ex.Message, "Fout bij openen administratie")
        End Try

    End Sub
    ''' <summary>
    ''' Validates the code and company name before any file is touched. The code may not contain
    ''' '-', because list items are "code - name" and codes are recovered by cutting at the first
    ''' '-': "A-1 - Firm" gives IndexOf 1, a length of 0 and an empty code.
    ''' </summary>
    Private Function CheckNewAdmin() As Boolean
        If txtAdmin.Text = "" Or Trim$(txtNaam.Text) = "" Then
            Boodschap.Show("Beide velden invullen bij nieuwe administratie", "Melding nieuwe administratie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAdmin.Focus()
            Return False
        ElseIf Len(txtAdmin.Text.Trim) < 1 Then
            Boodschap.Show("Minimaal 1 teken invullen voor nieuwe administratie", "Melding nieuwe administratie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAdmin.Focus()
            Return False
        ElseIf txtAdmin.Text.IndexOf("-") >= 0 Then
            Boodschap.Show("Een '-' is niet toegestaan in code administratie", "Melding nieuwe administratie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAdmin.Focus()
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Creates pRelatie.mdb in pSubDir, records it in pSubDir's admin.xml and writes pBedrijf into
    ''' Algemeen. The content depends on m_Keuze: 1 copies the Init template, 2 copies it and
    ''' deletes all Subgroep rows, and 3 copies an existing administration from the active folder
    ''' and, when Leeg is True, deletes its activity, booking and document rows. An existing file is
    ''' left untouched and only reported.
    ''' </summary>
    Private Sub MakeAdmin(Optional ByVal Leeg As Boolean = True)
        Dim bestand As String
        If pRelatie <> "" Then
            bestand = "\" & pRelatie & ".mdb"
        Else
            ' Without a code there is no file name, and the application is closed.
            Application.Exit()
            Exit Sub
        End If
        ' Conn1 points at the new file before it exists; it is opened only after the copy.
        Conn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
               "Data Source=" & pSubDir & bestand & ";"

        Dim strDest As String

        If Dir(pSubDir & bestand) = "" Then
            Try

                Dim strSrce As String = pSubDir & bestand
                Dim cmdup As String

                ' A template in the data folder's Init subfolder takes precedence over the one
                ' next to the executable.
                If Dir(pSubDir & "\Init\Tallano1.mdb") = "" Then
                    strDest = Application.StartupPath & "\Init\Tallano1.mdb"
                Else
                    strDest = pSubDir & "\Init\Tallano1.mdb"
                End If

                Admin1 = New Admin
                ' admin.xml is reread from pSubDir so the new row is appended to what is on disk
                ' there, not to a list loaded from another folder.
                If Dir(pSubDir & "\admin.xml") <> "" Then
                    Admin1.ReadXml(pSubDir & "\admin.xml")
                End If

                Select Case m_Keuze
                    Case 1
                        FileSystem.FileCopy(strDest, strSrce)
                    Case 2
                        FileSystem.FileCopy(strDest, strSrce)

                        cmdup = "DELETE * FROM Subgroep"
                        Dim du As OleDbCommand = New OleDbCommand(cmdup, Conn1)
                        Conn1.Open()
                        du.ExecuteNonQuery()
                        Conn1.Close()

                    Case 3
                        Dim sBron As String = pSubDir
                        If pSelDir <> "" Then sBron = pSelDir
                        FileSystem.FileCopy(sBron & "\" & m_OBV & ".mdb", strSrce)
                        ' Leeg is True when MakeAdmin is called with 1 and False with 0, so only
                        ' the "take over" answer keeps the source's Tallano rows.
                        If Leeg = True Then
                            'tallano tabel leeg maken
                            cmdup = "DELETE * FROM Tallano"
                            Dim du As OleDbCommand = New OleDbCommand(cmdup, Conn1)

                            Conn1.Open()
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM Afschrijving"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM ActDoc"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM ActHer"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM Mutatie"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM PeriodeBoeking"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM Herinvestering"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM Investaftrek"
                            du.ExecuteNonQuery()
                            du.CommandText = "DELETE * FROM Document"
                            du.ExecuteNonQuery()

                            Conn1.Close()
                        End If
                        Conn1.Open()
                        ' Runs for both values of Leeg and sets Status to False on the Algemeen
                        ' row with ID 2 of the copy.
                        cmdup = "UPDATE Algemeen SET Status=False WHERE ID=2"
                        Dim du2 As OleDbCommand = New OleDbCommand(cmdup, Conn1)
                        du2.ExecuteNonQuery()
                        Conn1.Close()

                End Select
                drAdm = Admin1.Tables(0).NewRow
                drAdm.Item("Bestand") = pRelatie
                drAdm.Item("Administratie") = pBedrijf
                Admin1.Tables(0).Rows.Add(drAdm)
                Admin1.WriteXml(pSubDir & "\admin.xml")
                ' With no WHERE clause the new company name goes into every Algemeen row; the
                ' OleDb parameter binds by position to the '?'.
                cmdup = "UPDATE Algemeen SET Bedrijfsnaam = ?"
                Dim da As OleDbCommand = New OleDbCommand(cmdup, Conn1)
                da.Parameters.AddWithValue("@Bedrijfsnaam", pBedrijf)
                Conn1.Open()
                da.ExecuteNonQuery()
                Conn1.Close()

            Catch ex As Exception
                ' The connection is closed before rethrowing so a failed command does not leave
                ' the file open; the caller's Catch then shows the message again.
                Conn1.Close()
                Boodschap.Show("Fout opgetreden: " & ex.ToString)
                Throw
            End Try
        Else
            'Administratie bestaat al en wordt geopend
            Boodschap.Show("Administratie bestaat al!! Deze wordt nu geopend!", "Bestaande administratie")
        End If
    End Sub
    ''' <summary>
    ''' Does the same as choosing &lt;Bladeren&gt;: makes the chosen folder active and reloads the
    ''' list from it.
    ''' </summary>
    Private Sub btnZoek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fbSelDir As New FolderBrowserDialog

        fbSelDir.ShowNewFolderButton = False
        fbSelDir.SelectedPath = Application.StartupPath
        If fbSelDir.ShowDialog = Windows.Forms.DialogResult.OK Then
            pSelDir = fbSelDir.SelectedPath

            LoadAdmin(pSelDir)
        End If
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SluitenToolStripMenuItem.Click, btnClose.Click
        Application.Exit()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CancelNew()
    End Sub
    ''' <summary>
    ''' Returns the form to selection mode and clears the inputs; when the index actually changes,
    ''' setting it to -1 raises the selection handler, which disables the menus and panels again.
    ''' </summary>
    Private Sub CancelNew()
        grpSelecteer.Visible = True
        grpNieuw.Visible = False

        txtAdmin.Text = ""
        txtNaam.Text = ""

        m_Keuze = 0
        cboKeuze.SelectedIndex = -1
    End Sub

    Private Sub mnuReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegistreerGaldaRioToolStripMenuItem.Click, RegistreerGaldaRioToolStripMenuItem1.Click

    End Sub

    ''' <summary>
    ''' btnOK_Click recomputes m_Keuze from the radio buttons, so this value only lasts until OK is
    ''' pressed.
    ''' </summary>
    Private Sub mnuStandaard1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_Keuze = 1
        txtAdmin.Focus()
    End Sub

    Private Sub mnuStandaardLeeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_Keuze = 2
        txtAdmin.Focus()
    End Sub

    Private Sub mnuBestaand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_Keuze = 3
        LoadAdmin(pSubDir)
        txtAdmin.Focus()
    End Sub

    ''' <summary>
    ''' Central handler for the list. Each change first disables the menus, panels and delete
    ''' button. An administration entry is then opened, index 0 browses for another folder, and
    ''' either &lt;Nieuw&gt; item shows grpNieuw. SuspendLayout is paired with ResumeLayout on every
    ''' exit, including the two error exits.
    ''' </summary>
    Private Sub cboKeuze_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKeuze.SelectedIndexChanged
        Me.SuspendLayout()
        ClearSettings()
        MenuStrip1.Enabled = False
        grpNieuw.Visible = False
        grpSelecteer.Visible = True
        lblBedrijf.Text = ""
        ToolStripContainer1.LeftToolStripPanel.Enabled = False
        ToolStripContainer1.ContentPanel.Enabled = False
        btnDelete.Enabled = False

        If cboKeuze.SelectedIndex > 1 And cboKeuze.SelectedIndex < cboKeuze.Items.Count - 1 Then
            btnDelete.Enabled = True
            Cursor.Current = Cursors.WaitCursor
            m_Keuze = 0

            Dim RelBedrijf As String = cboKeuze.SelectedItem
            ' Cuts at " - " so the code keeps everything before the separator: "ABC - Firm" gives
            ' "ABC".
            pRelatie = Mid$(RelBedrijf, 1, RelBedrijf.IndexOf(" - "))

            Dim bestand As String
            Dim msbackup As String
            Dim backupmap As String = ""
            Dim msstring As String
            Dim CoalescingRow As DataRow
            msstring = "--------------------------------------------------"
            bestand = pSubDir & "\" & pRelatie & ".mdb"
            msbackup = pSubDir & "\Backup\" & pRelatie & ".mdb"
            backupmap = pSubDir & "\Backup"

            If pSelDir <> "" Then
                bestand = pSelDir & "\" & pRelatie & ".mdb"
                msbackup = pSelDir & "\Backup\" & pRelatie & ".mdb"
                backupmap = pSelDir & "\Backup"
            End If

            ' The backup is made once per administration: only when Backup\code.mdb is absent is
            ' the current file copied, so later openings keep the first copy. If either the folder
            ' or the copy cannot be made, the administration is not opened.
            If Not Directory.Exists(backupmap) Then
                Try
                    Directory.CreateDirectory(backupmap)
                Catch exc As Exception
                    Boodschap.Show("Er is een fout opgetreden bij het aanmaken van een backupmap. Deze map is noodzakelijk. Neem contact op met uw systeembeheerder." & Environment.NewLine & Environment.NewLine & "Mapnaam:" & Environment.NewLine & msstring & Environment.NewLine & backupmap & Environment.NewLine & Environment.NewLine & "Foutmelding:" & Environment.NewLine & msstring & Environment.NewLine & exc.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Cursor.Current = Cursors.Default
                    Me.ResumeLayout()
                    Exit Sub
                End Try
            End If
            If Not File.Exists(msbackup) Then
                Try
                    File.Copy(bestand, msbackup)
                    ' New administrations skip the conversion notice; NieuweAdministratie is set
                    ' by btnOK_Click.
                    If Not NieuweAdministratie Then

                        Boodschap.Show("Deze administratie wordt nu geconverteerd naar de nieuwste versie van GaldaRio, er is een reservekopie geplaatst in de backupmap (" & backupmap & ").", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Catch exc As Exception
                    Boodschap.Show("Er is een fout opgetreden bij het aanmaken van een reservekopie. Deze kopie is noodzakelijk om naar de nieuwe versie over te gaan. Neem contact op met uw systeembeheerder." & Environment.NewLine & Environment.NewLine & "Bronbestand:" & Environment.NewLine & msstring & Environment.NewLine & bestand & Environment.NewLine & Environment.NewLine & "Doelbestand:" & Environment.NewLine & msstring & Environment.NewLine & msbackup & Environment.NewLine & Environment.NewLine & "Foutmelding:" & Environment.NewLine & msstring & Environment.NewLine & exc.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Cursor.Current = Cursors.Default
                    Me.ResumeLayout()
                    Exit Sub
                End Try
            End If


            ToolTip1.SetToolTip(cboKeuze, "Bestand: " & pSubDir & "\\" & Mid$(RelBedrijf, 1, RelBedrijf.IndexOf("-") - 1) & ".mdb")

            If pSelDir <> "" Then
                Conn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & pSelDir & "\" & pRelatie & ".mdb;"
            Else
                Conn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & pSubDir & "\" & pRelatie & ".mdb;"

            End If

            ' Reads only the three columns needed for the counts; Fill opens and closes Conn1
            ' itself when it is closed.
            DA2 = New OleDbDataAdapter("Select TallanoID,Akkoord,Afgevoerd from Tallano", Conn1)
            CntTable = New DataTable
            DA2.Fill(CntTable)

            DA2.Dispose()

            Dim nTotAct As Integer = 0
            Dim nTotActAkk As Integer = 0
            Dim nTotActAfv As Integer = 0

            ' A row counts as approved only if Akkoord is True and it is not disposed of; disposed
            ' rows are counted apart whatever Akkoord holds, so "not approved" is the remainder.
            ' With 10 rows, 6 approved and not disposed, and 2 disposed, the fields show 10, 6, 2
            ' and 2.
            For Each CoalescingRow In CntTable.Rows
                nTotAct = nTotAct + 1
                If CoalescingRow("Akkoord") = True And CoalescingRow("Afgevoerd") = False Then
                    nTotActAkk = nTotActAkk + 1
                End If
                If CoalescingRow("Afgevoerd") = True Then
                    nTotActAfv = nTotActAfv + 1
                End If
            Next
            CntTable.Dispose()
            txtTotTallano.Text = nTotAct
            txtActAkk.Text = nTotActAkk
            txtActNietAkk.Text = nTotAct - nTotActAkk - nTotActAfv
            txtAfvoer.Text = nTotActAfv

            ToolStripContainer1.LeftToolStripPanel.Enabled = True

            ToolStripContainer1.ContentPanel.Enabled = True
            MenuStrip1.Enabled = True

            ''Nu in het geval van een Online werkplaats databases klaarmaken voor gebruik
            checkDB(False, False)
            InitDB()
            ' The two check marks mirror pInitI and pInitG as read after InitDB.
            If pInitI = True Then
                mnuSet.Checked = True
            End If
            If pInitG = True Then
                mnuTable.Checked = True
            End If

            ' When either flag is False, only the master data menu stays enabled and its drop-down
            ' is opened, while the activity, report, booking, tax and document menus and
            ' recalculation stay off.
            If pInitI = False Or pInitG = False Then

                mnuActivum.Enabled = False
                mnuOverzichten.Enabled = False
                mnuOpmerking.Enabled = False
                mnuBoekingen.Enabled = False
                mnuFiscaal.Enabled = False
                mnuDocs.Enabled = False
                StamgegevensToolStripMenuItem.Enabled = True
                StamgegevensToolStripMenuItem.ShowDropDown()
                HerberekenenToolStripMenuItem.Enabled = False
            Else
                mnuActivum.Enabled = True
                mnuOverzichten.Enabled = True
                mnuOpmerking.Enabled = True
                mnuBoekingen.Enabled = True
                mnuFiscaal.Enabled = True
                mnuDocs.Enabled = True
                StamgegevensToolStripMenuItem.Enabled = True
                HerberekenenToolStripMenuItem.Enabled = True
            End If

            DoSettings()

            Cursor.Current = Cursors.Default
        ElseIf cboKeuze.SelectedIndex = 0 Then
            ' Index 0 is <Bladeren>: a chosen folder becomes pSelDir and its list replaces the
            ' current one; cancelling the dialog changes nothing.
            Dim fbSelDir As New FolderBrowserDialog
            fbSelDir.ShowNewFolderButton = False
            fbSelDir.SelectedPath = Application.StartupPath
            If fbSelDir.ShowDialog = Windows.Forms.DialogResult.OK Then
                pSelDir = fbSelDir.SelectedPath
                LoadAdmin(pSelDir)
            End If

        ElseIf cboKeuze.SelectedIndex = cboKeuze.Items.Count - 1 Or _
            cboKeuze.SelectedIndex = 1 Then
            ' Both <Nieuw> items, index 1 and the last, switch the form to creation mode.
            grpSelecteer.Visible = False
            grpNieuw.Visible = True
        End If
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Returns to the default folder by clearing pSelDir, which the other methods use to decide the
    ''' active folder.
    ''' </summary>
    Private Sub mnuStandaard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandaardMapToolStripMenuItem.Click, StandaardMapToolStripMenuItem1.Click
        pSelDir = ""
        LoadAdmin(pSubDir)
    End Sub

    ''' <summary>
    ''' Deletes the selected file from the active folder, then removes its admin.xml entry and
    ''' reloads the list. If the file cannot be deleted, the index is left unchanged. The selection
    ''' handler enables btnDelete only for administration entries, so SelectedItem here reads "code
    ''' - name".
    ''' </summary>
    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If cboKeuze.SelectedIndex > -1 Then

            Dim DelRecord As String = cboKeuze.SelectedItem
            Result = Boodschap.Show("Weet u zeker dat u de administratie " & cboKeuze.SelectedItem & " wilt verwijderen?", "Bevestigen nieuwe administratie?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If Result = Windows.Forms.DialogResult.Yes Then
                Dim sCode As String = Mid$(DelRecord, 1, DelRecord.IndexOf("-") - 1)
                Dim bestand As String = "\" & sCode & ".mdb"
                If pSelDir <> "" Then
                    bestand = pSelDir & bestand
                Else
                    bestand = pSubDir & bestand
                End If
                Try
                    File.Delete(bestand)
                Catch ex As Exception
                    Boodschap.Show(ex.Message, "Fout bij verwijderen")
                    Exit Sub
                End Try
                cboKeuze.Text = ""
                ' The entry is removed from admin.xml in the active folder. WriteXml writes only current
                ' rows, so the deleted row disappears from the file.
                Dim sMap As String = pSubDir
                If pSelDir <> "" Then sMap = pSelDir
                Admin1 = New Admin
                If Dir(sMap & "\admin.xml") <> "" Then
                    Admin1.ReadXml(sMap & "\admin.xml")
                End If
                ' The shared drAdm field serves as the loop variable, and the loop stops at the
                ' first row whose code matches.
                For Each drAdm In Admin1.Tables(0).Rows
                    If drAdm.Item("Bestand") = sCode Then
                        drAdm.Delete()
                        Exit For
                    End If
                Next
                Admin1.WriteXml(sMap & "\admin.xml")
                Me.Refresh()
                Dim SubDir As String = pSubDir
                If pSelDir <> "" Then SubDir = pSelDir

                LoadAdmin(SubDir)

                Boodschap.Show("De administratie " & bestand & " is verwijderd!", "Bevestiging verwijdering administratie")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills the source list each time it gets focus with the administration entries of cboKeuze
    ''' (indices 2 to Count-2), so it follows whichever folder is loaded.
    ''' </summary>
    Private Sub cboOBVBedrijf_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOBVBedrijf.Enter
        cboOBVBedrijf.Items.Clear()

        Dim i As Integer
        For i = 2 To cboKeuze.Items.Count - 2
            cboOBVBedrijf.Items.Add(cboKeuze.Items(i)).ToString()
        Next
    End Sub

    ''' <summary>
    ''' Options 1 and 2 start from the template, so the list of source administrations is disabled.
    ''' </summary>
    Private Sub rbSubgroepen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSubgroepen.CheckedChanged
        If rbSubgroepen.Checked = True Then
            m_Keuze = 1
            cboOBVBedrijf.Enabled = False
        End If
    End Sub

    Private Sub rbLeeg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbLeeg.CheckedChanged
        If rbLeeg.Checked = True Then
            m_Keuze = 2
            cboOBVBedrijf.Enabled = False
        End If
    End Sub

End Class
