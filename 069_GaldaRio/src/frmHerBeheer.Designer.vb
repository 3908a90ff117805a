<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHerBeheer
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBedrag As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents txtDatumVoor As System.Windows.Forms.TextBox
    Friend WithEvents txtSaldo As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtOmschrijving As System.Windows.Forms.TextBox
    Friend WithEvents chkSaldo As System.Windows.Forms.CheckBox
    Friend WithEvents txtActID As System.Windows.Forms.TextBox
    Friend WithEvents cboTallano As System.Windows.Forms.ComboBox
    Friend WithEvents txtBedragNw As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grpHer As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnNok As System.Windows.Forms.Button
    Friend WithEvents cntxtHer As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSave2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew2 As System.Windows.Forms.MenuItem
    Friend WithEvents HP1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudJaar As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvTallano As System.Windows.Forms.DataGridView
    Friend WithEvents grdActHer As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents btnSluiten As Button
    Friend WithEvents btnNew As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel16 As Panel
    Friend WithEvents Panel15 As Panel
    Friend WithEvents Panel14 As Panel
    Friend WithEvents MenuItem1 As MenuItem
    Friend WithEvents MenuItem3 As MenuItem
    Friend WithEvents PictureBox1 As PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHerBeheer))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBedrag = New System.Windows.Forms.TextBox()
        Me.txtDatumVoor = New System.Windows.Forms.TextBox()
        Me.txtSaldo = New System.Windows.Forms.TextBox()
        Me.chkSaldo = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpButtons = New System.Windows.Forms.GroupBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtOmschrijving = New System.Windows.Forms.TextBox()
        Me.txtActID = New System.Windows.Forms.TextBox()
        Me.grpHer = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtBedragNw = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnNok = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboTallano = New System.Windows.Forms.ComboBox()
        Me.cntxtHer = New System.Windows.Forms.ContextMenu()
        Me.mnuNew2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuSave2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.HP1 = New System.Windows.Forms.HelpProvider()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudJaar = New System.Windows.Forms.NumericUpDown()
        Me.dgvTallano = New System.Windows.Forms.DataGridView()
        Me.grdActHer = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.grpButtons.SuspendLayout
        Me.grpHer.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.Panel2.SuspendLayout
        CType(Me.nudJaar,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dgvTallano,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.grdActHer,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.Panel16.SuspendLayout
        Me.Panel15.SuspendLayout
        Me.Panel14.SuspendLayout
        Me.Panel13.SuspendLayout
        Me.Panel12.SuspendLayout
        Me.Panel11.SuspendLayout
        Me.Panel10.SuspendLayout
        Me.Panel9.SuspendLayout
        Me.Panel4.SuspendLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel5.SuspendLayout
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bedrag herinvestering"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Te besteden voor"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 22)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Saldo nog toe te kennen"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBedrag
        '
        Me.txtBedrag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBedrag.Location = New System.Drawing.Point(180, 5)
        Me.txtBedrag.Name = "txtBedrag"
        Me.txtBedrag.ReadOnly = true
        Me.txtBedrag.Size = New System.Drawing.Size(268, 21)
        Me.txtBedrag.TabIndex = 3
        Me.txtBedrag.TabStop = false
        '
        'txtDatumVoor
        '
        Me.txtDatumVoor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDatumVoor.Location = New System.Drawing.Point(180, 5)
        Me.txtDatumVoor.Name = "txtDatumVoor"
        Me.txtDatumVoor.ReadOnly = true
        Me.txtDatumVoor.Size = New System.Drawing.Size(268, 21)
        Me.txtDatumVoor.TabIndex = 4
        Me.txtDatumVoor.TabStop = false
        '
        'txtSaldo
        '
        Me.txtSaldo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSaldo.Location = New System.Drawing.Point(180, 5)
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.ReadOnly = true
        Me.txtSaldo.Size = New System.Drawing.Size(268, 21)
        Me.txtSaldo.TabIndex = 5
        Me.txtSaldo.TabStop = false
        '
        'chkSaldo
        '
        Me.chkSaldo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaldo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSaldo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkSaldo.Location = New System.Drawing.Point(180, 5)
        Me.chkSaldo.Name = "chkSaldo"
        Me.chkSaldo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkSaldo.Size = New System.Drawing.Size(268, 22)
        Me.chkSaldo.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 22)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Reeds toegekende bedragen"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpButtons
        '
        Me.grpButtons.Controls.Add(Me.btnPrev)
        Me.grpButtons.Controls.Add(Me.btnFirst)
        Me.grpButtons.Controls.Add(Me.btnLast)
        Me.grpButtons.Controls.Add(Me.btnNext)
        Me.grpButtons.Controls.Add(Me.lblPosition)
        Me.grpButtons.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.grpButtons.Location = New System.Drawing.Point(49, 9)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Size = New System.Drawing.Size(280, 40)
        Me.grpButtons.TabIndex = 59
        Me.grpButtons.TabStop = false
        Me.grpButtons.Visible = false
        '
        'btnPrev
        '
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPrev.Location = New System.Drawing.Point(56, 12)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(40, 23)
        Me.btnPrev.TabIndex = 6
        Me.btnPrev.Text = "<"
        '
        'btnFirst
        '
        Me.btnFirst.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFirst.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnFirst.Location = New System.Drawing.Point(8, 12)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(40, 23)
        Me.btnFirst.TabIndex = 8
        Me.btnFirst.Text = "<<"
        '
        'btnLast
        '
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLast.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnLast.Location = New System.Drawing.Point(232, 12)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(40, 23)
        Me.btnLast.TabIndex = 7
        Me.btnLast.Text = ">>"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnNext.Location = New System.Drawing.Point(184, 12)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 23)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = ">"
        '
        'lblPosition
        '
        Me.lblPosition.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosition.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblPosition.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPosition.Location = New System.Drawing.Point(104, 12)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(70, 20)
        Me.lblPosition.TabIndex = 57
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCode
        '
        Me.txtCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCode.Location = New System.Drawing.Point(5, 5)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = true
        Me.txtCode.Size = New System.Drawing.Size(175, 21)
        Me.txtCode.TabIndex = 60
        Me.txtCode.TabStop = false
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOmschrijving.Location = New System.Drawing.Point(180, 5)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.ReadOnly = true
        Me.txtOmschrijving.Size = New System.Drawing.Size(268, 21)
        Me.txtOmschrijving.TabIndex = 61
        Me.txtOmschrijving.TabStop = false
        '
        'txtActID
        '
        Me.txtActID.Location = New System.Drawing.Point(78, 5)
        Me.txtActID.Name = "txtActID"
        Me.txtActID.Size = New System.Drawing.Size(40, 21)
        Me.txtActID.TabIndex = 62
        '
        'grpHer
        '
        Me.grpHer.Controls.Add(Me.Panel1)
        Me.grpHer.Controls.Add(Me.Panel3)
        Me.grpHer.Controls.Add(Me.Panel2)
        Me.grpHer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpHer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.grpHer.Location = New System.Drawing.Point(15, 215)
        Me.grpHer.Name = "grpHer"
        Me.grpHer.Padding = New System.Windows.Forms.Padding(5, 20, 5, 5)
        Me.grpHer.Size = New System.Drawing.Size(232, 136)
        Me.grpHer.TabIndex = 65
        Me.grpHer.TabStop = false
        Me.grpHer.Text = "Toekennen bedrag herinvestering"
        Me.grpHer.Visible = false
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtBedragNw)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(5, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(222, 31)
        Me.Panel1.TabIndex = 69
        '
        'txtBedragNw
        '
        Me.txtBedragNw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBedragNw.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtBedragNw.Location = New System.Drawing.Point(140, 5)
        Me.txtBedragNw.Name = "txtBedragNw"
        Me.txtBedragNw.Size = New System.Drawing.Size(77, 21)
        Me.txtBedragNw.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 21)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Toe te kennen bedrag:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnNok)
        Me.Panel3.Controls.Add(Me.btnOK)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(5, 99)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel3.Size = New System.Drawing.Size(222, 32)
        Me.Panel3.TabIndex = 71
        '
        'btnNok
        '
        Me.btnNok.BackColor = System.Drawing.Color.White
        Me.btnNok.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNok.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnNok.Location = New System.Drawing.Point(1, 5)
        Me.btnNok.Name = "btnNok"
        Me.btnNok.Size = New System.Drawing.Size(108, 22)
        Me.btnNok.TabIndex = 68
        Me.btnNok.Text = "Annuleren"
        Me.btnNok.UseVisualStyleBackColor = false
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnOK.Location = New System.Drawing.Point(109, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 22)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = false
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboTallano)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(5, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(222, 31)
        Me.Panel2.TabIndex = 70
        '
        'cboTallano
        '
        Me.cboTallano.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTallano.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboTallano.Location = New System.Drawing.Point(5, 5)
        Me.cboTallano.Name = "cboTallano"
        Me.cboTallano.Size = New System.Drawing.Size(212, 21)
        Me.cboTallano.TabIndex = 3
        '
        'cntxtHer
        '
        Me.cntxtHer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew2, Me.MenuItem1, Me.MenuItem3, Me.mnuSave2, Me.MenuItem2})
        '
        'mnuNew2
        '
        Me.mnuNew2.Index = 0
        Me.mnuNew2.Text = "Toekennen bedragen"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "Verwijder toekenning"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuSave2
        '
        Me.mnuSave2.Index = 3
        Me.mnuSave2.Text = "Bewaren wijzigingen"
        Me.mnuSave2.Visible = false
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "Helponderwerpen"
        '
        'HP1
        '
        Me.HP1.HelpNamespace = "http://help.example/handleiding/introductie.html"
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(175, 22)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Investeringsjaar"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudJaar
        '
        Me.nudJaar.Dock = System.Windows.Forms.DockStyle.Left
        Me.nudJaar.Location = New System.Drawing.Point(180, 5)
        Me.nudJaar.Name = "nudJaar"
        Me.nudJaar.Size = New System.Drawing.Size(72, 21)
        Me.nudJaar.TabIndex = 67
        Me.nudJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvTallano
        '
        Me.dgvTallano.AllowUserToAddRows = false
        Me.dgvTallano.AllowUserToDeleteRows = false
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(249,Byte),Integer))
        Me.dgvTallano.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTallano.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(249,Byte),Integer))
        Me.dgvTallano.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTallano.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTallano.Location = New System.Drawing.Point(15, 15)
        Me.dgvTallano.Name = "dgvTallano"
        Me.dgvTallano.ReadOnly = true
        Me.dgvTallano.RowHeadersVisible = false
        Me.dgvTallano.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTallano.Size = New System.Drawing.Size(232, 200)
        Me.dgvTallano.TabIndex = 0
        '
        'grdActHer
        '
        Me.grdActHer.AllowUserToAddRows = false
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(249,Byte),Integer))
        Me.grdActHer.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdActHer.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(249,Byte),Integer))
        Me.grdActHer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdActHer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdActHer.Location = New System.Drawing.Point(5, 5)
        Me.grdActHer.Name = "grdActHer"
        Me.grdActHer.ReadOnly = true
        Me.grdActHer.RowHeadersVisible = false
        Me.grdActHer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdActHer.Size = New System.Drawing.Size(443, 122)
        Me.grdActHer.TabIndex = 69
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 53)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvTallano)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpHer)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(15)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel16)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel15)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel14)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel13)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel12)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel11)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel9)
        Me.SplitContainer1.Size = New System.Drawing.Size(729, 366)
        Me.SplitContainer1.SplitterDistance = 262
        Me.SplitContainer1.TabIndex = 70
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.grdActHer)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(0, 224)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Padding = New System.Windows.Forms.Padding(5, 5, 15, 15)
        Me.Panel16.Size = New System.Drawing.Size(463, 142)
        Me.Panel16.TabIndex = 78
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.Label4)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 192)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel15.Size = New System.Drawing.Size(463, 32)
        Me.Panel15.TabIndex = 77
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.chkSaldo)
        Me.Panel14.Controls.Add(Me.Label7)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(0, 160)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel14.Size = New System.Drawing.Size(463, 32)
        Me.Panel14.TabIndex = 76
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(175, 22)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "Alleen tallano met saldo"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.nudJaar)
        Me.Panel13.Controls.Add(Me.Label6)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 128)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel13.Size = New System.Drawing.Size(463, 32)
        Me.Panel13.TabIndex = 74
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.txtSaldo)
        Me.Panel12.Controls.Add(Me.Label3)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 96)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel12.Size = New System.Drawing.Size(463, 32)
        Me.Panel12.TabIndex = 73
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.txtDatumVoor)
        Me.Panel11.Controls.Add(Me.Label2)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 64)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel11.Size = New System.Drawing.Size(463, 32)
        Me.Panel11.TabIndex = 72
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.txtBedrag)
        Me.Panel10.Controls.Add(Me.Label1)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 32)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel10.Size = New System.Drawing.Size(463, 32)
        Me.Panel10.TabIndex = 71
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.txtOmschrijving)
        Me.Panel9.Controls.Add(Me.txtCode)
        Me.Panel9.Controls.Add(Me.txtActID)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.Panel9.Size = New System.Drawing.Size(463, 32)
        Me.Panel9.TabIndex = 70
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.grpButtons)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(729, 52)
        Me.Panel4.TabIndex = 71
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.GaldaRio.My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(4, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = false
        '
        'Panel6
        '
        Me.Panel6.BackgroundImage = Global.GaldaRio.My.Resources.Resources.WelraLor200x45
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(523, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(206, 52)
        Me.Panel6.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.btnSluiten)
        Me.Panel5.Controls.Add(Me.btnNew)
        Me.Panel5.Controls.Add(Me.btnSave)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 420)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel5.Size = New System.Drawing.Size(729, 52)
        Me.Panel5.TabIndex = 72
        '
        'btnSluiten
        '
        Me.btnSluiten.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSluiten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSluiten.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnSluiten.Location = New System.Drawing.Point(15, 15)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(108, 22)
        Me.btnSluiten.TabIndex = 2
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = true
        '
        'btnNew
        '
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnNew.Location = New System.Drawing.Point(498, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(107, 22)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "Bedrag toekennen"
        Me.btnNew.UseVisualStyleBackColor = true
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnSave.Location = New System.Drawing.Point(605, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(109, 22)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Bewaren"
        Me.btnSave.UseVisualStyleBackColor = true
        Me.btnSave.Visible = false
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(1,Byte),Integer), CType(CType(107,Byte),Integer), CType(CType(203,Byte),Integer))
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 52)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(729, 1)
        Me.Panel7.TabIndex = 73
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(1,Byte),Integer), CType(CType(107,Byte),Integer), CType(CType(203,Byte),Integer))
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(0, 419)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(729, 1)
        Me.Panel8.TabIndex = 74
        '
        'frmHerBeheer
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(249,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(729, 472)
        Me.ContextMenu = Me.cntxtHer
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1,Byte),Integer), CType(CType(107,Byte),Integer), CType(CType(203,Byte),Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HP1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmHerBeheer"
        Me.HP1.SetShowHelp(Me, true)
        Me.Text = "Beheer herinvesteringen"
        Me.grpButtons.ResumeLayout(false)
        Me.grpHer.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        CType(Me.nudJaar,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.dgvTallano,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.grdActHer,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        Me.Panel16.ResumeLayout(false)
        Me.Panel15.ResumeLayout(false)
        Me.Panel14.ResumeLayout(false)
        Me.Panel13.ResumeLayout(false)
        Me.Panel12.ResumeLayout(false)
        Me.Panel12.PerformLayout
        Me.Panel11.ResumeLayout(false)
        Me.Panel11.PerformLayout
        Me.Panel10.ResumeLayout(false)
        Me.Panel10.PerformLayout
        Me.Panel9.ResumeLayout(false)
        Me.Panel9.PerformLayout
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel5.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
