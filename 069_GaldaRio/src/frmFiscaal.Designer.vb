<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFiscaal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiscaal))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiscTot = New System.Windows.Forms.TextBox()
        Me.txtFiscHer = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCommTot = New System.Windows.Forms.TextBox()
        Me.txtCommHer = New System.Windows.Forms.TextBox()
        Me.txtVersTot = New System.Windows.Forms.TextBox()
        Me.txtVersHer = New System.Windows.Forms.TextBox()
        Me.cntxtFisc = New System.Windows.Forms.ContextMenu()
        Me.mnuCalc2 = New System.Windows.Forms.MenuItem()
        Me.mnuSave2 = New System.Windows.Forms.MenuItem()
        Me.txtVATot = New System.Windows.Forms.TextBox()
        Me.lblVA = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTallano = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlFiscaal = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlFiscaal.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Jaar"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(119, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Financieel"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(199, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Fiscaal"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(279, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Verschil"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFiscTot
        '
        Me.txtFiscTot.Location = New System.Drawing.Point(207, 45)
        Me.txtFiscTot.Name = "txtFiscTot"
        Me.txtFiscTot.ReadOnly = True
        Me.txtFiscTot.Size = New System.Drawing.Size(64, 21)
        Me.txtFiscTot.TabIndex = 4
        Me.txtFiscTot.TabStop = False
        Me.txtFiscTot.Text = "0"
        Me.txtFiscTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFiscHer
        '
        Me.txtFiscHer.Location = New System.Drawing.Point(207, 69)
        Me.txtFiscHer.Name = "txtFiscHer"
        Me.txtFiscHer.ReadOnly = True
        Me.txtFiscHer.Size = New System.Drawing.Size(64, 21)
        Me.txtFiscHer.TabIndex = 5
        Me.txtFiscHer.TabStop = False
        Me.txtFiscHer.Text = "0"
        Me.txtFiscHer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(23, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 23)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Totaal"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(23, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 23)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Herinvesterings reserve"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCommTot
        '
        Me.txtCommTot.Location = New System.Drawing.Point(127, 45)
        Me.txtCommTot.Name = "txtCommTot"
        Me.txtCommTot.ReadOnly = True
        Me.txtCommTot.Size = New System.Drawing.Size(64, 21)
        Me.txtCommTot.TabIndex = 9
        Me.txtCommTot.TabStop = False
        Me.txtCommTot.Text = "0"
        Me.txtCommTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCommHer
        '
        Me.txtCommHer.Location = New System.Drawing.Point(127, 69)
        Me.txtCommHer.Name = "txtCommHer"
        Me.txtCommHer.ReadOnly = True
        Me.txtCommHer.Size = New System.Drawing.Size(64, 21)
        Me.txtCommHer.TabIndex = 10
        Me.txtCommHer.TabStop = False
        Me.txtCommHer.Text = "0"
        Me.txtCommHer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommHer.Visible = False
        '
        'txtVersTot
        '
        Me.txtVersTot.Location = New System.Drawing.Point(287, 45)
        Me.txtVersTot.Name = "txtVersTot"
        Me.txtVersTot.ReadOnly = True
        Me.txtVersTot.Size = New System.Drawing.Size(64, 21)
        Me.txtVersTot.TabIndex = 11
        Me.txtVersTot.TabStop = False
        Me.txtVersTot.Text = "0"
        Me.txtVersTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVersHer
        '
        Me.txtVersHer.Location = New System.Drawing.Point(287, 69)
        Me.txtVersHer.Name = "txtVersHer"
        Me.txtVersHer.ReadOnly = True
        Me.txtVersHer.Size = New System.Drawing.Size(64, 21)
        Me.txtVersHer.TabIndex = 12
        Me.txtVersHer.TabStop = False
        Me.txtVersHer.Text = "0"
        Me.txtVersHer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cntxtFisc
        '
        Me.cntxtFisc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCalc2, Me.mnuSave2})
        '
        'mnuCalc2
        '
        Me.mnuCalc2.Index = 0
        Me.mnuCalc2.Text = "Berekenen"
        '
        'mnuSave2
        '
        Me.mnuSave2.Index = 1
        Me.mnuSave2.Text = "Bewaren"
        '
        'txtVATot
        '
        Me.txtVATot.Location = New System.Drawing.Point(367, 45)
        Me.txtVATot.Name = "txtVATot"
        Me.txtVATot.ReadOnly = True
        Me.txtVATot.Size = New System.Drawing.Size(64, 21)
        Me.txtVATot.TabIndex = 14
        Me.txtVATot.TabStop = False
        Me.txtVATot.Text = "0"
        Me.txtVATot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVATot.Visible = False
        '
        'lblVA
        '
        Me.lblVA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVA.Location = New System.Drawing.Point(359, 13)
        Me.lblVA.Name = "lblVA"
        Me.lblVA.Size = New System.Drawing.Size(80, 23)
        Me.lblVA.TabIndex = 13
        Me.lblVA.Text = "VA (Max = "
        Me.lblVA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblVA.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btnCalc)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 502)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel1.Size = New System.Drawing.Size(649, 51)
        Me.Panel1.TabIndex = 15
        '
        'btnCalc
        '
        Me.btnCalc.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCalc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalc.Location = New System.Drawing.Point(418, 15)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(108, 21)
        Me.btnCalc.TabIndex = 1
        Me.btnCalc.Text = "Berekenen"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(526, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(108, 21)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Bewaren"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(15, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 21)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.lblTallano)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(649, 52)
        Me.Panel2.TabIndex = 16
        '
        'lblTallano
        '
        Me.lblTallano.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTallano.Location = New System.Drawing.Point(60, 17)
        Me.lblTallano.Name = "lblTallano"
        Me.lblTallano.Size = New System.Drawing.Size(371, 21)
        Me.lblTallano.TabIndex = 0
        Me.lblTallano.Text = "-"
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = My.Resources.Resources.WelraLor200x45
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(440, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(209, 52)
        Me.Panel3.TabIndex = 0
        '
        'pnlFiscaal
        '
        Me.pnlFiscaal.AutoScroll = True
        Me.pnlFiscaal.Controls.Add(Me.Label1)
        Me.pnlFiscaal.Controls.Add(Me.Label2)
        Me.pnlFiscaal.Controls.Add(Me.Label3)
        Me.pnlFiscaal.Controls.Add(Me.txtVATot)
        Me.pnlFiscaal.Controls.Add(Me.Label4)
        Me.pnlFiscaal.Controls.Add(Me.lblVA)
        Me.pnlFiscaal.Controls.Add(Me.txtFiscTot)
        Me.pnlFiscaal.Controls.Add(Me.txtVersHer)
        Me.pnlFiscaal.Controls.Add(Me.txtFiscHer)
        Me.pnlFiscaal.Controls.Add(Me.txtVersTot)
        Me.pnlFiscaal.Controls.Add(Me.Label5)
        Me.pnlFiscaal.Controls.Add(Me.txtCommHer)
        Me.pnlFiscaal.Controls.Add(Me.Label7)
        Me.pnlFiscaal.Controls.Add(Me.txtCommTot)
        Me.pnlFiscaal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFiscaal.Location = New System.Drawing.Point(0, 53)
        Me.pnlFiscaal.Name = "pnlFiscaal"
        Me.pnlFiscaal.Size = New System.Drawing.Size(649, 448)
        Me.pnlFiscaal.TabIndex = 17
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 501)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(649, 1)
        Me.Panel6.TabIndex = 22
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 52)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(649, 1)
        Me.Panel5.TabIndex = 23
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'frmFiscaal
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.ClientSize = New System.Drawing.Size(649, 553)
        Me.ContextMenu = Me.cntxtFisc
        Me.Controls.Add(Me.pnlFiscaal)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFiscaal"
        Me.Text = "Fiscale afschrijfstaat"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlFiscaal.ResumeLayout(False)
        Me.pnlFiscaal.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiscTot As System.Windows.Forms.TextBox
    Friend WithEvents txtFiscHer As System.Windows.Forms.TextBox
    Friend WithEvents txtCommTot As System.Windows.Forms.TextBox
    Friend WithEvents txtCommHer As System.Windows.Forms.TextBox
    Friend WithEvents txtVersTot As System.Windows.Forms.TextBox
    Friend WithEvents txtVersHer As System.Windows.Forms.TextBox
    Friend WithEvents cntxtFisc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCalc2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave2 As System.Windows.Forms.MenuItem
    Friend WithEvents txtVATot As System.Windows.Forms.TextBox
    Friend WithEvents lblVA As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlFiscaal As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Public WithEvents lblTallano As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
