<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvestAftrek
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
    Friend WithEvents cboBoekJaar As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdInvest As System.Windows.Forms.DataGrid
    Friend WithEvents txtTotAftrek As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents grpInvest As System.Windows.Forms.GroupBox
    Friend WithEvents cntxtInvest As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCalc2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOK2 As System.Windows.Forms.MenuItem
    Friend WithEvents rbNieuw As System.Windows.Forms.RadioButton
    Friend WithEvents rbWijzig As System.Windows.Forms.RadioButton
    Friend WithEvents HP1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnTreat As System.Windows.Forms.Button
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvestAftrek))
        Me.cboBoekJaar = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdInvest = New System.Windows.Forms.DataGrid()
        Me.txtTotAftrek = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpInvest = New System.Windows.Forms.GroupBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cntxtInvest = New System.Windows.Forms.ContextMenu()
        Me.mnuCalc2 = New System.Windows.Forms.MenuItem()
        Me.mnuOK2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.rbNieuw = New System.Windows.Forms.RadioButton()
        Me.rbWijzig = New System.Windows.Forms.RadioButton()
        Me.HP1 = New System.Windows.Forms.HelpProvider()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnTreat = New System.Windows.Forms.Button()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        CType(Me.grdInvest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInvest.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboBoekJaar
        '
        Me.cboBoekJaar.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboBoekJaar.Location = New System.Drawing.Point(10, 37)
        Me.cboBoekJaar.Name = "cboBoekJaar"
        Me.cboBoekJaar.Size = New System.Drawing.Size(135, 21)
        Me.cboBoekJaar.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 27)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Boekjaar"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'grdInvest
        '
        Me.grdInvest.AllowSorting = False
        Me.grdInvest.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grdInvest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdInvest.DataMember = ""
        Me.grdInvest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInvest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.grdInvest.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInvest.Location = New System.Drawing.Point(15, 15)
        Me.grdInvest.Name = "grdInvest"
        Me.grdInvest.PreferredRowHeight = 30
        Me.grdInvest.Size = New System.Drawing.Size(714, 258)
        Me.grdInvest.TabIndex = 3
        Me.grdInvest.Visible = False
        '
        'txtTotAftrek
        '
        Me.txtTotAftrek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotAftrek.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotAftrek.Location = New System.Drawing.Point(171, 0)
        Me.txtTotAftrek.MaxLength = 20
        Me.txtTotAftrek.Name = "txtTotAftrek"
        Me.txtTotAftrek.ReadOnly = True
        Me.txtTotAftrek.Size = New System.Drawing.Size(147, 21)
        Me.txtTotAftrek.TabIndex = 4
        Me.txtTotAftrek.Text = "0"
        Me.txtTotAftrek.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 22)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Totale investering voor aftrek"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(171, 22)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Percentage investeringsaftrek"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPercent
        '
        Me.txtPercent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercent.Location = New System.Drawing.Point(171, 0)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(147, 21)
        Me.txtPercent.TabIndex = 8
        Me.txtPercent.Text = "0"
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(318, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "%"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpInvest
        '
        Me.grpInvest.Controls.Add(Me.Panel11)
        Me.grpInvest.Controls.Add(Me.Panel10)
        Me.grpInvest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpInvest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpInvest.Location = New System.Drawing.Point(0, 0)
        Me.grpInvest.Name = "grpInvest"
        Me.grpInvest.Size = New System.Drawing.Size(347, 86)
        Me.grpInvest.TabIndex = 12
        Me.grpInvest.TabStop = False
        Me.grpInvest.Visible = False
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.txtPercent)
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.Label3)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel11.Location = New System.Drawing.Point(3, 61)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(341, 22)
        Me.Panel11.TabIndex = 13
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.txtTotAftrek)
        Me.Panel10.Controls.Add(Me.Label5)
        Me.Panel10.Controls.Add(Me.Label2)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(3, 17)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(341, 22)
        Me.Panel10.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(318, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 22)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "€"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cntxtInvest
        '
        Me.cntxtInvest.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCalc2, Me.mnuOK2, Me.MenuItem2})
        '
        'mnuCalc2
        '
        Me.mnuCalc2.Index = 0
        Me.mnuCalc2.Text = "Berekenen"
        '
        'mnuOK2
        '
        Me.mnuOK2.Index = 1
        Me.mnuOK2.Text = "Verwerken"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "Helponderwerpen"
        '
        'rbNieuw
        '
        Me.rbNieuw.Checked = True
        Me.rbNieuw.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbNieuw.Location = New System.Drawing.Point(10, 10)
        Me.rbNieuw.Name = "rbNieuw"
        Me.rbNieuw.Size = New System.Drawing.Size(192, 37)
        Me.rbNieuw.TabIndex = 13
        Me.rbNieuw.TabStop = True
        Me.rbNieuw.Text = "Nog niet verwerkte jaren"
        '
        'rbWijzig
        '
        Me.rbWijzig.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rbWijzig.Location = New System.Drawing.Point(10, 42)
        Me.rbWijzig.Name = "rbWijzig"
        Me.rbWijzig.Size = New System.Drawing.Size(192, 34)
        Me.rbWijzig.TabIndex = 14
        Me.rbWijzig.Text = "Reeds verwerkte jaren"
        '
        'HP1
        '
        Me.HP1.HelpNamespace = "http://help.example/handleiding_galdario/introductie.html"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Panel12)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(744, 52)
        Me.Panel1.TabIndex = 15
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.GaldaRio.My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(4, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'Panel12
        '
        Me.Panel12.BackgroundImage = Global.GaldaRio.My.Resources.Resources.WelraLor200x45
        Me.Panel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel12.Location = New System.Drawing.Point(539, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(205, 52)
        Me.Panel12.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnTreat)
        Me.Panel2.Controls.Add(Me.btnCalc)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 458)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel2.Size = New System.Drawing.Size(744, 53)
        Me.Panel2.TabIndex = 16
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(15, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnTreat
        '
        Me.btnTreat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnTreat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTreat.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTreat.Location = New System.Drawing.Point(512, 15)
        Me.btnTreat.Name = "btnTreat"
        Me.btnTreat.Size = New System.Drawing.Size(108, 23)
        Me.btnTreat.TabIndex = 1
        Me.btnTreat.Text = "Verwerken"
        Me.btnTreat.UseVisualStyleBackColor = True
        '
        'btnCalc
        '
        Me.btnCalc.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCalc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalc.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.Location = New System.Drawing.Point(620, 15)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(109, 23)
        Me.btnCalc.TabIndex = 0
        Me.btnCalc.Text = "Berekenen"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel9)
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Controls.Add(Me.Panel3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 53)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel4.Size = New System.Drawing.Size(744, 116)
        Me.Panel4.TabIndex = 15
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.grpInvest)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(170, 15)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(347, 86)
        Me.Panel9.TabIndex = 17
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.rbNieuw)
        Me.Panel8.Controls.Add(Me.rbWijzig)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(517, 15)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel8.Size = New System.Drawing.Size(212, 86)
        Me.Panel8.TabIndex = 16
        Me.Panel8.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cboBoekJaar)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(15, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel3.Size = New System.Drawing.Size(155, 86)
        Me.Panel3.TabIndex = 15
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.grdInvest)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 169)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel5.Size = New System.Drawing.Size(744, 288)
        Me.Panel5.TabIndex = 16
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 52)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(744, 1)
        Me.Panel6.TabIndex = 18
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 457)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(744, 1)
        Me.Panel7.TabIndex = 19
        '
        'frmInvestAftrek
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(744, 511)
        Me.ContextMenu = Me.cntxtInvest
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvestAftrek"
        Me.ShowInTaskbar = False
        Me.Text = "Beheer investeringsaftrek"
        CType(Me.grdInvest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInvest.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
