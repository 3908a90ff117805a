Imports System.Data.OleDb

''' <summary>
''' Maintains the lookup tables of the open administration (groups, subgroups, selection codes and
''' insurers) in a grid. Opslaan writes the changes back through a command builder; frmKeuze reloads
''' the administration after the dialog closes.
''' </summary>
Public Class frmBeheer
    Private ReadOnly Tabellen() As String = {"Groep", "SubGroep", "Selectie", "Verzekermij"}
    Private daTabel As OleDbDataAdapter
    Private dtTabel As DataTable

    Private Sub frmBeheer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboTabel.Items.AddRange(Tabellen)
        cboTabel.SelectedIndex = 0
    End Sub

    Private Sub cboTabel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTabel.SelectedIndexChanged
        ' The table name comes from the fixed list above, never from typed text.
        daTabel = New OleDbDataAdapter("SELECT * FROM " & Tabellen(cboTabel.SelectedIndex), Conn1)
        Dim builder As New OleDbCommandBuilder(daTabel)
        dtTabel = New DataTable(Tabellen(cboTabel.SelectedIndex))
        Try
            daTabel.Fill(dtTabel)
        Catch ex As Exception
            Boodschap.Show(ex.Message, "Fout bij ophalen " & dtTabel.TableName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        dgvTabel.DataSource = dtTabel
    End Sub

    Private Sub btnOpslaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpslaan.Click
        dgvTabel.EndEdit()
        Try
            daTabel.Update(dtTabel)
        Catch ex As Exception
            Boodschap.Show(ex.Message, "Fout bij opslaan " & dtTabel.TableName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
