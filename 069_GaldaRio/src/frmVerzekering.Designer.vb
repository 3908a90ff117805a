<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerzekering
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvVerzekering = New System.Windows.Forms.DataGridView()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblTotaal = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        Me.dgvVerzekering.AutoGenerateColumns = False
        Me.dgvVerzekering.ReadOnly = True
        Me.dgvVerzekering.AllowUserToAddRows = False
        Me.dgvVerzekering.Dock = System.Windows.Forms.DockStyle.Fill
        For Each kolom As String() In New String()() {New String() {"Code", "Code"}, New String() {"Omschrijving", "Omschrijving"}, _
                New String() {"Groep", "Groep"}, New String() {"SubGroep", "Subgroep"}, New String() {"DatumIngebruik", "In gebruik"}, _
                New String() {"VerzekerMij", "Verzekeraar"}, New String() {"PolisNr", "Polisnummer"}, New String() {"VerzekerdBedrag", "Verzekerd bedrag"}}
            Dim col As New System.Windows.Forms.DataGridViewTextBoxColumn()
            col.DataPropertyName = kolom(0)
            col.Name = kolom(0)
            col.HeaderText = kolom(1)
            Me.dgvVerzekering.Columns.Add(col)
        Next
        Me.dgvVerzekering.Columns("VerzekerdBedrag").DefaultCellStyle.Format = "n2"
        Me.lblTotaal.Location = New System.Drawing.Point(8, 12)
        Me.lblTotaal.Size = New System.Drawing.Size(400, 18)
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.Location = New System.Drawing.Point(690, 8)
        Me.btnClose.Size = New System.Drawing.Size(90, 23)
        Me.btnClose.Text = "Sluiten"
        Me.pnlBottom.Controls.Add(Me.lblTotaal)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Height = 40
        Me.ClientSize = New System.Drawing.Size(790, 450)
        Me.Controls.Add(Me.dgvVerzekering)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmVerzekering"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verzekeringen"
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgvVerzekering As System.Windows.Forms.DataGridView
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblTotaal As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
