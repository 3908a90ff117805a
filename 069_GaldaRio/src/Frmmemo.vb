''' <summary>
''' Edits a single note stored in the table aanteken, together with the text it replaced. On load,
''' the first row fills the edit box, a baseline copy of the loaded text and the prior version, and
''' records the row's key and whether a row exists. SaveOpm updates that row, or inserts one when
''' none existed, through the shared Conn1. After each successful save, the old baseline becomes the
''' prior version and the saved text becomes the new baseline. Closing compares the edit box against
''' this baseline to decide whether to offer saving.
''' </summary>
Public Class frmMemo
    Public Property pMemoID() As Integer
        Get
            Return mMemoID
        End Get
        Set(ByVal Value As Integer)
            mMemoID = Value
        End Set
    End Property
    ''' <summary>
    ''' Key of the stored row; only meaningful once mOpm is True.
    ''' </summary>
    Private mMemoID As Integer
    Public Property pOpm() As Boolean
        Get
            Return mOpm
        End Get
        Set(ByVal Value As Boolean)
            mOpm = Value
        End Set
    End Property
    ''' <summary>
    ''' True once a row exists, whether loaded or just inserted; SaveOpm uses it to choose between
    ''' UPDATE and INSERT.
    ''' </summary>
    Private mOpm As Boolean

    Private Sub frmMemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = Text + " " + pBedrijf
        'Laden eerdere opmerkingen
        DA1 = New OleDb.OleDbDataAdapter("SELECT * FROM aanteken", Conn1)
        Dim DTa As New DataTable
        DA1.Fill(DTa)
        ' Only the first row is used; any other rows are ignored.
        If DTa.Rows.Count > 0 Then
            txtOpmerking.Text = CType(DTa.Rows(0).Item("Aantekening"), String)
            txtOrigineel.Text = CType(DTa.Rows(0).Item("Aantekening"), String)
            txtVorige.Text = CType(DTa.Rows(0).Item("Vorige"), String)
            pOpm = True
            pMemoID = CType(DTa.Rows(0).Item("MemoID"), Integer)
        Else
            txtOpmerking.Text = ""
            pOpm = False
        End If
        DA1.Dispose()
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Compares against the last loaded or saved text. If "abc" was loaded and the box holds
        ' "abcd", the user is asked; answering No closes without saving.
        If txtOpmerking.Text <> txtOrigineel.Text Then
            If Boodschap.Show("Wilt u de wijzigingen bewaren?", _
                            "Bevestiging bewaren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                            = Windows.Forms.DialogResult.Yes Then
                SaveOpm()
            End If
        End If
        Me.Close()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBewaar.Click
        SaveOpm()
    End Sub
    Private Sub SaveOpm()
        If pOpm = True Then
            Dim cmd As OleDb.OleDbCommand =
                New OleDb.OleDbCommand( _
                    "UPDATE aanteken SET " _
                    & "aantekening=?, " _
                    & "vorige=? " _
                    & "WHERE MemoID = ?", Conn1)
            ' OleDb binds parameters by position, so the Add order must match the order of the ?
            ' marks; the names are not used.
            cmd.Parameters.AddWithValue("Aantekening", txtOpmerking.Text)
            cmd.Parameters.AddWithValue("Vorige", txtOrigineel.Text)
            cmd.Parameters.AddWithValue("MemoID", pMemoID)
            Try
                Conn1.Open()
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Boodschap.Show(ex.ToString, "Fout bij bewaren", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Leaves the text boxes unchanged and skips the success message; Finally still
                ' closes the connection.
                Exit Sub
            Finally
                Conn1.Close()
            End Try
            ' Order matters here. With baseline "A" and edit "B", the prior version becomes "A"
            ' before the baseline becomes "B".
            txtVorige.Text = txtOrigineel.Text
            txtOrigineel.Text = txtOpmerking.Text
        Else
            ' With no row and an empty box, nothing is inserted, but the success message below
            ' still appears.
            If txtOpmerking.Text <> "" Then
                'Nieuwe opmerkingen
                Dim cmd As OleDb.OleDbCommand =
                    New OleDb.OleDbCommand( _
                    "INSERT INTO aanteken " _
                    & "(aantekening, vorige) " _
                    & "VALUES (?,?)", Conn1)
                cmd.Parameters.AddWithValue("Aantekening", txtOpmerking.Text)
                ' A new row stores the same text as both current and previous.
                cmd.Parameters.AddWithValue("Vorige", txtOpmerking.Text)
                Try
                    Conn1.Open()
                    cmd.ExecuteNonQuery()
                    ' Runs on the still-open connection right after the insert, so it returns the
                    ' key generated by that insert.
                    Dim idCmd As New OleDb.OleDbCommand("SELECT @@IDENTITY", Conn1)
                    pMemoID = CType(idCmd.ExecuteScalar(), Integer)
                Catch ex As Exception
                    Boodschap.Show(ex.ToString, "Fout bij bewaren", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Finally
                    Conn1.Close()
                End Try
                pOpm = True
                txtOrigineel.Text = txtOpmerking.Text
                txtVorige.Text = txtOpmerking.Text
            End If
        End If
        Boodschap.Show("De Wijzigingen zijn bewaard.", "Bewaren wijzigingen", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub mnuEmpty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmpty.Click
        If Boodschap.Show("Weet u zeker dat u alle aantekeningen wilt wissen?", _
                            "Bevestiging verwijderen aantekeningen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                            = Windows.Forms.DialogResult.Yes Then
            ' Only clears the box; nothing is stored until a save.
            txtOpmerking.Text = ""
        End If
    End Sub

    Private Sub mnuVorige_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviuos.Click
        ' Puts the prior version into the edit box without saving it.
        If pOpm = True Then
            txtOpmerking.Text = txtVorige.Text
        End If
    End Sub

End Class
