<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeheer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTabel = New System.Windows.Forms.Label()
        Me.cboTabel = New System.Windows.Forms.ComboBox()
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgvTabel = New System.Windows.Forms.DataGridView()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        Me.lblTabel.Location = New System.Drawing.Point(8, 12)
        Me.lblTabel.Size = New System.Drawing.Size(50, 18)
        Me.lblTabel.Text = "Tabel"
        Me.cboTabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTabel.Location = New System.Drawing.Point(60, 9)
        Me.cboTabel.Size = New System.Drawing.Size(180, 21)
        Me.btnOpslaan.Location = New System.Drawing.Point(380, 8)
        Me.btnOpslaan.Size = New System.Drawing.Size(90, 23)
        Me.btnOpslaan.Text = "Opslaan"
        Me.btnClose.Location = New System.Drawing.Point(480, 8)
        Me.btnClose.Size = New System.Drawing.Size(90, 23)
        Me.btnClose.Text = "Sluiten"
        Me.pnlTop.Controls.Add(Me.lblTabel)
        Me.pnlTop.Controls.Add(Me.cboTabel)
        Me.pnlTop.Controls.Add(Me.btnOpslaan)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Height = 40
        Me.dgvTabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientSize = New System.Drawing.Size(580, 400)
        Me.Controls.Add(Me.dgvTabel)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmBeheer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tabellen"
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTabel As System.Windows.Forms.Label
    Friend WithEvents cboTabel As System.Windows.Forms.ComboBox
    Friend WithEvents btnOpslaan As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgvTabel As System.Windows.Forms.DataGridView
End Class
