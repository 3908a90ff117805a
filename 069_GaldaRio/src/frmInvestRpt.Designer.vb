<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvestRpt
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblJaar = New System.Windows.Forms.Label()
        Me.cboJaar = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTotaal = New System.Windows.Forms.Label()
        Me.dgvInvest = New System.Windows.Forms.DataGridView()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        Me.lblJaar.Location = New System.Drawing.Point(8, 12)
        Me.lblJaar.Size = New System.Drawing.Size(60, 18)
        Me.lblJaar.Text = "Boekjaar"
        Me.cboJaar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJaar.Location = New System.Drawing.Point(70, 9)
        Me.cboJaar.Size = New System.Drawing.Size(90, 21)
        Me.btnClose.Location = New System.Drawing.Point(580, 8)
        Me.btnClose.Size = New System.Drawing.Size(90, 23)
        Me.btnClose.Text = "Sluiten"
        Me.pnlTop.Controls.Add(Me.lblJaar)
        Me.pnlTop.Controls.Add(Me.cboJaar)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Height = 40
        Me.lblTotaal.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblTotaal.Height = 24
        Me.dgvInvest.ReadOnly = True
        Me.dgvInvest.AllowUserToAddRows = False
        Me.dgvInvest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientSize = New System.Drawing.Size(680, 420)
        Me.Controls.Add(Me.dgvInvest)
        Me.Controls.Add(Me.lblTotaal)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmInvestRpt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Investeringsaftrek per jaar"
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblJaar As System.Windows.Forms.Label
    Friend WithEvents cboJaar As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTotaal As System.Windows.Forms.Label
    Friend WithEvents dgvInvest As System.Windows.Forms.DataGridView
End Class
