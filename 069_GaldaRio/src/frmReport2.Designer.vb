<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport2))
        Me.lblJaar = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.cmbJaar = New System.Windows.Forms.ComboBox()
        Me.lblCmbJaar = New System.Windows.Forms.Label()
        Me.rbVolgendJaar = New System.Windows.Forms.RadioButton()
        Me.rbHuidigJaar = New System.Windows.Forms.RadioButton()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.rbFiscaal = New System.Windows.Forms.RadioButton()
        Me.rbBedrijfsEconomisch = New System.Windows.Forms.RadioButton()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblJaar
        '
        Me.lblJaar.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJaar.ForeColor = System.Drawing.Color.Red
        Me.lblJaar.Location = New System.Drawing.Point(60, 15)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Size = New System.Drawing.Size(92, 22)
        Me.lblJaar.TabIndex = 2
        Me.lblJaar.Text = "Jaar"
        Me.lblJaar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.lblJaar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(952, 52)
        Me.Panel1.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(My.Resources.Resources.GaldaRio48, System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = CType(My.Resources.Resources.WelraLor200x45, System.Drawing.Image)
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(746, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(206, 52)
        Me.Panel4.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 521)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel2.Size = New System.Drawing.Size(952, 52)
        Me.Panel2.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(15, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Sluiten"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 81)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel3.Size = New System.Drawing.Size(952, 438)
        Me.Panel3.TabIndex = 5
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(15, 15)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(921, 1)
        Me.Panel8.TabIndex = 4
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(15, 422)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(921, 1)
        Me.Panel7.TabIndex = 3
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(15, 15)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(0, 408)
        Me.Panel6.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(936, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1, 408)
        Me.Panel5.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Panel12)
        Me.Panel9.Controls.Add(Me.Panel13)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 53)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(952, 28)
        Me.Panel9.TabIndex = 4
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.cmbJaar)
        Me.Panel12.Controls.Add(Me.lblCmbJaar)
        Me.Panel12.Controls.Add(Me.rbVolgendJaar)
        Me.Panel12.Controls.Add(Me.rbHuidigJaar)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel12.Location = New System.Drawing.Point(196, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.Panel12.Size = New System.Drawing.Size(356, 28)
        Me.Panel12.TabIndex = 4
        '
        'cmbJaar
        '
        Me.cmbJaar.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbJaar.FormattingEnabled = True
        Me.cmbJaar.Location = New System.Drawing.Point(38, 3)
        Me.cmbJaar.Name = "cmbJaar"
        Me.cmbJaar.Size = New System.Drawing.Size(121, 21)
        Me.cmbJaar.TabIndex = 8
        '
        'lblCmbJaar
        '
        Me.lblCmbJaar.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblCmbJaar.Location = New System.Drawing.Point(10, 3)
        Me.lblCmbJaar.Name = "lblCmbJaar"
        Me.lblCmbJaar.Size = New System.Drawing.Size(28, 22)
        Me.lblCmbJaar.TabIndex = 7
        Me.lblCmbJaar.Text = "Jaar"
        Me.lblCmbJaar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbVolgendJaar
        '
        Me.rbVolgendJaar.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbVolgendJaar.AutoSize = True
        Me.rbVolgendJaar.Dock = System.Windows.Forms.DockStyle.Right
        Me.rbVolgendJaar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbVolgendJaar.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbVolgendJaar.Location = New System.Drawing.Point(245, 3)
        Me.rbVolgendJaar.Name = "rbVolgendJaar"
        Me.rbVolgendJaar.Size = New System.Drawing.Size(74, 22)
        Me.rbVolgendJaar.TabIndex = 4
        Me.rbVolgendJaar.Text = "Volgend jaar"
        Me.rbVolgendJaar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbVolgendJaar.UseVisualStyleBackColor = True
        Me.rbVolgendJaar.Visible = False
        '
        'rbHuidigJaar
        '
        Me.rbHuidigJaar.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbHuidigJaar.AutoSize = True
        Me.rbHuidigJaar.Checked = True
        Me.rbHuidigJaar.Dock = System.Windows.Forms.DockStyle.Right
        Me.rbHuidigJaar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbHuidigJaar.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHuidigJaar.Location = New System.Drawing.Point(319, 3)
        Me.rbHuidigJaar.Name = "rbHuidigJaar"
        Me.rbHuidigJaar.Size = New System.Drawing.Size(34, 22)
        Me.rbHuidigJaar.TabIndex = 4
        Me.rbHuidigJaar.TabStop = True
        Me.rbHuidigJaar.Text = "jaar"
        Me.rbHuidigJaar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbHuidigJaar.UseVisualStyleBackColor = True
        Me.rbHuidigJaar.Visible = False
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.rbFiscaal)
        Me.Panel13.Controls.Add(Me.rbBedrijfsEconomisch)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.Panel13.Size = New System.Drawing.Size(196, 28)
        Me.Panel13.TabIndex = 4
        '
        'rbFiscaal
        '
        Me.rbFiscaal.AutoSize = True
        Me.rbFiscaal.Checked = True
        Me.rbFiscaal.Dock = System.Windows.Forms.DockStyle.Left
        Me.rbFiscaal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbFiscaal.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFiscaal.Location = New System.Drawing.Point(10, 3)
        Me.rbFiscaal.Name = "rbFiscaal"
        Me.rbFiscaal.Size = New System.Drawing.Size(51, 22)
        Me.rbFiscaal.TabIndex = 4
        Me.rbFiscaal.TabStop = True
        Me.rbFiscaal.Text = "Fiscaal"
        Me.rbFiscaal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbFiscaal.UseVisualStyleBackColor = True
        '
        'rbBedrijfsEconomisch
        '
        Me.rbBedrijfsEconomisch.AutoSize = True
        Me.rbBedrijfsEconomisch.Dock = System.Windows.Forms.DockStyle.Right
        Me.rbBedrijfsEconomisch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbBedrijfsEconomisch.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBedrijfsEconomisch.Location = New System.Drawing.Point(85, 3)
        Me.rbBedrijfsEconomisch.Name = "rbBedrijfsEconomisch"
        Me.rbBedrijfsEconomisch.Size = New System.Drawing.Size(108, 22)
        Me.rbBedrijfsEconomisch.TabIndex = 4
        Me.rbBedrijfsEconomisch.Text = "Bedrijfseconomisch"
        Me.rbBedrijfsEconomisch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbBedrijfsEconomisch.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 52)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(952, 1)
        Me.Panel10.TabIndex = 6
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel11.Location = New System.Drawing.Point(0, 519)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(952, 2)
        Me.Panel11.TabIndex = 7
        '
        'frmReport2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.ClientSize = New System.Drawing.Size(952, 573)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReport2"
        Me.Text = "bedrijfseconomische afschrijvingen"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Public WithEvents lblJaar As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents rbHuidigJaar As System.Windows.Forms.RadioButton
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents rbVolgendJaar As System.Windows.Forms.RadioButton
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents rbFiscaal As System.Windows.Forms.RadioButton
    Friend WithEvents rbBedrijfsEconomisch As System.Windows.Forms.RadioButton
    Dim DA1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents cmbJaar As System.Windows.Forms.ComboBox
    Friend WithEvents lblCmbJaar As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
