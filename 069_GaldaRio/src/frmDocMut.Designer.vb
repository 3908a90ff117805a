<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocMut
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocMut))
		Me.txtBedrijf = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtBestand = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtOmschrijving = New System.Windows.Forms.TextBox()
		Me.txtDocID = New System.Windows.Forms.TextBox()
		Me.txtSoort = New System.Windows.Forms.TextBox()
		Me.ListView1 = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.cbReplace = New System.Windows.Forms.CheckBox()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Panel22 = New System.Windows.Forms.Panel()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.Panel21 = New System.Windows.Forms.Panel()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.btnFactuur = New System.Windows.Forms.Button()
		Me.btnPolis = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnSave = New System.Windows.Forms.Button()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.Panel10 = New System.Windows.Forms.Panel()
		Me.Panel15 = New System.Windows.Forms.Panel()
		Me.Panel16 = New System.Windows.Forms.Panel()
		Me.Panel20 = New System.Windows.Forms.Panel()
		Me.dgvTallano = New System.Windows.Forms.DataGridView()
		Me.ColID = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
		Me.colSelected = CType(New System.Windows.Forms.DataGridViewCheckBoxColumn(), System.Windows.Forms.DataGridViewCheckBoxColumn)
		Me.colCode = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
		Me.colOmschrijving = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
		Me.Panel19 = New System.Windows.Forms.Panel()
		Me.Panel18 = New System.Windows.Forms.Panel()
		Me.Panel17 = New System.Windows.Forms.Panel()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Panel14 = New System.Windows.Forms.Panel()
		Me.btnOpen = New System.Windows.Forms.Button()
		Me.btnDel = New System.Windows.Forms.Button()
		Me.Panel13 = New System.Windows.Forms.Panel()
		Me.Panel12 = New System.Windows.Forms.Panel()
		Me.Panel11 = New System.Windows.Forms.Panel()
		Me.Panel7 = New System.Windows.Forms.Panel()
		Me.txtExistingFile = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Panel9 = New System.Windows.Forms.Panel()
		Me.Panel6 = New System.Windows.Forms.Panel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Panel4 = New System.Windows.Forms.Panel()
		Me.Panel5 = New System.Windows.Forms.Panel()
		Me.Panel1.SuspendLayout()
		Me.Panel22.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.Panel10.SuspendLayout()
		Me.Panel15.SuspendLayout()
		Me.Panel16.SuspendLayout()
		CType(Me.dgvTallano, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel14.SuspendLayout()
		Me.Panel13.SuspendLayout()
		Me.Panel12.SuspendLayout()
		Me.Panel11.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.Panel9.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtBedrijf
		'
		Me.txtBedrijf.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtBedrijf.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtBedrijf.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBedrijf.ForeColor = System.Drawing.Color.RoyalBlue
		Me.txtBedrijf.Location = New System.Drawing.Point(15, 15)
		Me.txtBedrijf.Name = "txtBedrijf"
		Me.txtBedrijf.Size = New System.Drawing.Size(535, 19)
		Me.txtBedrijf.TabIndex = 10
		Me.txtBedrijf.TabStop = False
		'
		'Label2
		'
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(5, 5)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(135, 23)
		Me.Label2.TabIndex = 11
		Me.Label2.Text = "Nieuwe naam bestand"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtBestand
		'
		Me.txtBestand.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtBestand.Location = New System.Drawing.Point(140, 5)
		Me.txtBestand.MaxLength = 20
		Me.txtBestand.Name = "txtBestand"
		Me.txtBestand.Size = New System.Drawing.Size(271, 21)
		Me.txtBestand.TabIndex = 0
		Me.txtBestand.TabStop = False
		'
		'Label3
		'
		Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(5, 5)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(135, 23)
		Me.Label3.TabIndex = 13
		Me.Label3.Text = "Soort"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label4
		'
		Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(5, 5)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(135, 23)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "Omschrijving"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtOmschrijving
		'
		Me.txtOmschrijving.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtOmschrijving.Location = New System.Drawing.Point(140, 5)
		Me.txtOmschrijving.Name = "txtOmschrijving"
		Me.txtOmschrijving.Size = New System.Drawing.Size(349, 21)
		Me.txtOmschrijving.TabIndex = 2
		'
		'txtDocID
		'
		Me.txtDocID.Location = New System.Drawing.Point(8, 1)
		Me.txtDocID.Name = "txtDocID"
		Me.txtDocID.Size = New System.Drawing.Size(24, 21)
		Me.txtDocID.TabIndex = 61
		Me.txtDocID.Visible = False
		'
		'txtSoort
		'
		Me.txtSoort.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtSoort.Enabled = False
		Me.txtSoort.Location = New System.Drawing.Point(140, 5)
		Me.txtSoort.Name = "txtSoort"
		Me.txtSoort.ReadOnly = True
		Me.txtSoort.Size = New System.Drawing.Size(349, 21)
		Me.txtSoort.TabIndex = 62
		Me.txtSoort.TabStop = False
		'
		'ListView1
		'
		Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
		Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ListView1.FullRowSelect = True
		Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
		Me.ListView1.HideSelection = False
		Me.ListView1.Location = New System.Drawing.Point(15, 22)
		Me.ListView1.MultiSelect = False
		Me.ListView1.Name = "ListView1"
		Me.ListView1.ShowGroups = False
		Me.ListView1.Size = New System.Drawing.Size(230, 310)
		Me.ListView1.TabIndex = 64
		Me.ListView1.UseCompatibleStateImageBehavior = False
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Width = 100
		'
		'cbReplace
		'
		Me.cbReplace.AutoSize = True
		Me.cbReplace.Dock = System.Windows.Forms.DockStyle.Right
		Me.cbReplace.Location = New System.Drawing.Point(411, 5)
		Me.cbReplace.Name = "cbReplace"
		Me.cbReplace.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
		Me.cbReplace.Size = New System.Drawing.Size(88, 23)
		Me.cbReplace.TabIndex = 65
		Me.cbReplace.Text = "Vervangen?"
		Me.cbReplace.UseVisualStyleBackColor = True
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.White
		Me.Panel1.Controls.Add(Me.Panel22)
		Me.Panel1.Controls.Add(Me.Panel21)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(754, 54)
		Me.Panel1.TabIndex = 68
		'
		'Panel22
		'
		Me.Panel22.Controls.Add(Me.PictureBox1)
		Me.Panel22.Controls.Add(Me.txtBedrijf)
		Me.Panel22.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel22.Location = New System.Drawing.Point(0, 0)
		Me.Panel22.Name = "Panel22"
		Me.Panel22.Padding = New System.Windows.Forms.Padding(15, 15, 0, 15)
		Me.Panel22.Size = New System.Drawing.Size(550, 54)
		Me.Panel22.TabIndex = 12
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = My.Resources.Resources.GaldaRio48
		Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PictureBox1.TabIndex = 71
		Me.PictureBox1.TabStop = False
		'
		'Panel21
		'
		Me.Panel21.BackgroundImage = My.Resources.Resources.WelraLor200x45
		Me.Panel21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.Panel21.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel21.Location = New System.Drawing.Point(550, 0)
		Me.Panel21.Name = "Panel21"
		Me.Panel21.Size = New System.Drawing.Size(204, 54)
		Me.Panel21.TabIndex = 11
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.White
		Me.Panel2.Controls.Add(Me.btnFactuur)
		Me.Panel2.Controls.Add(Me.btnPolis)
		Me.Panel2.Controls.Add(Me.btnClose)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel2.Location = New System.Drawing.Point(0, 391)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Padding = New System.Windows.Forms.Padding(15)
		Me.Panel2.Size = New System.Drawing.Size(754, 52)
		Me.Panel2.TabIndex = 69
		'
		'btnFactuur
		'
		Me.btnFactuur.BackColor = System.Drawing.Color.Transparent
		Me.btnFactuur.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnFactuur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnFactuur.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnFactuur.Location = New System.Drawing.Point(479, 15)
		Me.btnFactuur.Name = "btnFactuur"
		Me.btnFactuur.Size = New System.Drawing.Size(130, 22)
		Me.btnFactuur.TabIndex = 69
		Me.btnFactuur.Text = "Nieuwe factuur"
		Me.btnFactuur.UseVisualStyleBackColor = False
		'
		'btnPolis
		'
		Me.btnPolis.BackColor = System.Drawing.Color.Transparent
		Me.btnPolis.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnPolis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnPolis.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnPolis.Location = New System.Drawing.Point(609, 15)
		Me.btnPolis.Name = "btnPolis"
		Me.btnPolis.Size = New System.Drawing.Size(130, 22)
		Me.btnPolis.TabIndex = 70
		Me.btnPolis.Text = "Nieuwe polis"
		Me.btnPolis.UseVisualStyleBackColor = False
		'
		'btnClose
		'
		Me.btnClose.BackColor = System.Drawing.Color.Transparent
		Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnClose.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.Location = New System.Drawing.Point(15, 15)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(130, 22)
		Me.btnClose.TabIndex = 0
		Me.btnClose.Text = "Sluiten"
		Me.btnClose.UseVisualStyleBackColor = False
		'
		'btnSave
		'
		Me.btnSave.BackColor = System.Drawing.Color.White
		Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnSave.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSave.Location = New System.Drawing.Point(359, 5)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.Size = New System.Drawing.Size(130, 22)
		Me.btnSave.TabIndex = 68
		Me.btnSave.Text = "Document opslaan"
		Me.btnSave.UseVisualStyleBackColor = False
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.Panel10)
		Me.Panel3.Controls.Add(Me.Panel6)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel3.Location = New System.Drawing.Point(0, 54)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(754, 337)
		Me.Panel3.TabIndex = 70
		'
		'Panel10
		'
		Me.Panel10.Controls.Add(Me.Panel15)
		Me.Panel10.Controls.Add(Me.Panel14)
		Me.Panel10.Controls.Add(Me.Panel13)
		Me.Panel10.Controls.Add(Me.Panel12)
		Me.Panel10.Controls.Add(Me.Panel11)
		Me.Panel10.Controls.Add(Me.Panel7)
		Me.Panel10.Controls.Add(Me.Panel9)
		Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel10.Location = New System.Drawing.Point(250, 0)
		Me.Panel10.Name = "Panel10"
		Me.Panel10.Size = New System.Drawing.Size(504, 337)
		Me.Panel10.TabIndex = 75
		'
		'Panel15
		'
		Me.Panel15.Controls.Add(Me.Panel16)
		Me.Panel15.Controls.Add(Me.Label6)
		Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel15.Location = New System.Drawing.Point(0, 154)
		Me.Panel15.Name = "Panel15"
		Me.Panel15.Padding = New System.Windows.Forms.Padding(5, 10, 15, 5)
		Me.Panel15.Size = New System.Drawing.Size(504, 150)
		Me.Panel15.TabIndex = 81
		'
		'Panel16
		'
		Me.Panel16.Controls.Add(Me.Panel20)
		Me.Panel16.Controls.Add(Me.dgvTallano)
		Me.Panel16.Controls.Add(Me.Panel19)
		Me.Panel16.Controls.Add(Me.Panel18)
		Me.Panel16.Controls.Add(Me.Panel17)
		Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel16.Location = New System.Drawing.Point(140, 10)
		Me.Panel16.Name = "Panel16"
		Me.Panel16.Size = New System.Drawing.Size(349, 135)
		Me.Panel16.TabIndex = 18
		'
		'Panel20
		'
		Me.Panel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Panel20.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel20.Location = New System.Drawing.Point(348, 1)
		Me.Panel20.Name = "Panel20"
		Me.Panel20.Size = New System.Drawing.Size(1, 133)
		Me.Panel20.TabIndex = 4
		'
		'dgvTallano
		'
		DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
		Me.dgvTallano.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
		Me.dgvTallano.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
		Me.dgvTallano.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgvTallano.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dgvTallano.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
		Me.dgvTallano.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvTallano.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColID, Me.colSelected, Me.colCode, Me.colOmschrijving})
		Me.dgvTallano.Dock = System.Windows.Forms.DockStyle.Fill
		Me.dgvTallano.Location = New System.Drawing.Point(1, 1)
		Me.dgvTallano.Name = "dgvTallano"
		Me.dgvTallano.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.dgvTallano.RowHeadersWidth = 21
		Me.dgvTallano.RowTemplate.Height = 28
		Me.dgvTallano.Size = New System.Drawing.Size(348, 133)
		Me.dgvTallano.TabIndex = 17
		'
		'ColID
		'
		Me.ColID.HeaderText = "ID"
		Me.ColID.Name = "ColID"
		Me.ColID.ReadOnly = True
		Me.ColID.Visible = False
		'
		'colSelected
		'
		DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		DataGridViewCellStyle10.NullValue = False
		DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.colSelected.DefaultCellStyle = DataGridViewCellStyle10
		Me.colSelected.HeaderText = "Sel."
		Me.colSelected.Name = "colSelected"
		Me.colSelected.Width = 25
		'
		'colCode
		'
		DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.colCode.DefaultCellStyle = DataGridViewCellStyle11
		Me.colCode.HeaderText = "Code"
		Me.colCode.Name = "colCode"
		Me.colCode.ReadOnly = True
		Me.colCode.Width = 60
		'
		'colOmschrijving
		'
		Me.colOmschrijving.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.colOmschrijving.DefaultCellStyle = DataGridViewCellStyle14
		Me.colOmschrijving.HeaderText = "Omschrijving"
		Me.colOmschrijving.Name = "colOmschrijving"
		Me.colOmschrijving.ReadOnly = True
		'
		'Panel19
		'
		Me.Panel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Panel19.Dock = System.Windows.Forms.DockStyle.Left
		Me.Panel19.Location = New System.Drawing.Point(0, 1)
		Me.Panel19.Name = "Panel19"
		Me.Panel19.Size = New System.Drawing.Size(1, 133)
		Me.Panel19.TabIndex = 3
		'
		'Panel18
		'
		Me.Panel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Panel18.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel18.Location = New System.Drawing.Point(0, 134)
		Me.Panel18.Name = "Panel18"
		Me.Panel18.Size = New System.Drawing.Size(349, 1)
		Me.Panel18.TabIndex = 2
		'
		'Panel17
		'
		Me.Panel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel17.Location = New System.Drawing.Point(0, 0)
		Me.Panel17.Name = "Panel17"
		Me.Panel17.Size = New System.Drawing.Size(349, 1)
		Me.Panel17.TabIndex = 0
		'
		'Label6
		'
		Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(5, 10)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(135, 135)
		Me.Label6.TabIndex = 16
		Me.Label6.Text = "Gekoppelde tallano"
		'
		'Panel14
		'
		Me.Panel14.Controls.Add(Me.btnOpen)
		Me.Panel14.Controls.Add(Me.btnDel)
		Me.Panel14.Controls.Add(Me.btnSave)
		Me.Panel14.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel14.Location = New System.Drawing.Point(0, 304)
		Me.Panel14.Name = "Panel14"
		Me.Panel14.Padding = New System.Windows.Forms.Padding(20, 5, 15, 6)
		Me.Panel14.Size = New System.Drawing.Size(504, 33)
		Me.Panel14.TabIndex = 80
		'
		'btnOpen
		'
		Me.btnOpen.BackColor = System.Drawing.Color.White
		Me.btnOpen.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnOpen.Location = New System.Drawing.Point(229, 5)
		Me.btnOpen.Name = "btnOpen"
		Me.btnOpen.Size = New System.Drawing.Size(130, 22)
		Me.btnOpen.TabIndex = 70
		Me.btnOpen.Text = "Document openen"
		Me.btnOpen.UseVisualStyleBackColor = False
		'
		'btnDel
		'
		Me.btnDel.BackColor = System.Drawing.Color.White
		Me.btnDel.Dock = System.Windows.Forms.DockStyle.Left
		Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnDel.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnDel.Location = New System.Drawing.Point(20, 5)
		Me.btnDel.Name = "btnDel"
		Me.btnDel.Size = New System.Drawing.Size(130, 22)
		Me.btnDel.TabIndex = 69
		Me.btnDel.Text = "Document verwijderen"
		Me.btnDel.UseVisualStyleBackColor = False
		'
		'Panel13
		'
		Me.Panel13.Controls.Add(Me.txtOmschrijving)
		Me.Panel13.Controls.Add(Me.Label4)
		Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel13.Location = New System.Drawing.Point(0, 121)
		Me.Panel13.Name = "Panel13"
		Me.Panel13.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
		Me.Panel13.Size = New System.Drawing.Size(504, 33)
		Me.Panel13.TabIndex = 79
		'
		'Panel12
		'
		Me.Panel12.Controls.Add(Me.txtSoort)
		Me.Panel12.Controls.Add(Me.Label3)
		Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel12.Location = New System.Drawing.Point(0, 88)
		Me.Panel12.Name = "Panel12"
		Me.Panel12.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
		Me.Panel12.Size = New System.Drawing.Size(504, 33)
		Me.Panel12.TabIndex = 78
		'
		'Panel11
		'
		Me.Panel11.Controls.Add(Me.txtBestand)
		Me.Panel11.Controls.Add(Me.Label2)
		Me.Panel11.Controls.Add(Me.cbReplace)
		Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel11.Location = New System.Drawing.Point(0, 55)
		Me.Panel11.Name = "Panel11"
		Me.Panel11.Padding = New System.Windows.Forms.Padding(5)
		Me.Panel11.Size = New System.Drawing.Size(504, 33)
		Me.Panel11.TabIndex = 77
		'
		'Panel7
		'
		Me.Panel7.Controls.Add(Me.txtExistingFile)
		Me.Panel7.Controls.Add(Me.Label5)
		Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel7.Location = New System.Drawing.Point(0, 22)
		Me.Panel7.Name = "Panel7"
		Me.Panel7.Padding = New System.Windows.Forms.Padding(5, 5, 15, 5)
		Me.Panel7.Size = New System.Drawing.Size(504, 33)
		Me.Panel7.TabIndex = 76
		'
		'txtExistingFile
		'
		Me.txtExistingFile.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtExistingFile.Location = New System.Drawing.Point(140, 5)
		Me.txtExistingFile.Name = "txtExistingFile"
		Me.txtExistingFile.ReadOnly = True
		Me.txtExistingFile.Size = New System.Drawing.Size(349, 21)
		Me.txtExistingFile.TabIndex = 66
		'
		'Label5
		'
		Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
		Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(5, 5)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(135, 23)
		Me.Label5.TabIndex = 67
		Me.Label5.Text = "Huidige naam bestand"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Panel9
		'
		Me.Panel9.Controls.Add(Me.txtDocID)
		Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel9.Location = New System.Drawing.Point(0, 0)
		Me.Panel9.Name = "Panel9"
		Me.Panel9.Size = New System.Drawing.Size(504, 22)
		Me.Panel9.TabIndex = 75
		'
		'Panel6
		'
		Me.Panel6.Controls.Add(Me.ListView1)
		Me.Panel6.Controls.Add(Me.Label1)
		Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
		Me.Panel6.Location = New System.Drawing.Point(0, 0)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Padding = New System.Windows.Forms.Padding(15, 0, 5, 5)
		Me.Panel6.Size = New System.Drawing.Size(250, 337)
		Me.Panel6.TabIndex = 71
		'
		'Label1
		'
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(15, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(230, 22)
		Me.Label1.TabIndex = 72
		Me.Label1.Text = "Aanwezige documenten"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Panel4
		'
		Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel4.Location = New System.Drawing.Point(0, 390)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(754, 1)
		Me.Panel4.TabIndex = 71
		'
		'Panel5
		'
		Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel5.Location = New System.Drawing.Point(0, 54)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(754, 1)
		Me.Panel5.TabIndex = 72
		'
		'frmDocMut
		'
		Me.AcceptButton = Me.btnOpen
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(754, 443)
		Me.Controls.Add(Me.Panel5)
		Me.Controls.Add(Me.Panel4)
		Me.Controls.Add(Me.Panel3)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDocMut"
		Me.Text = "Beheren documenten"
		Me.Panel1.ResumeLayout(False)
		Me.Panel22.ResumeLayout(False)
		Me.Panel22.PerformLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.Panel10.ResumeLayout(False)
		Me.Panel15.ResumeLayout(False)
		Me.Panel16.ResumeLayout(False)
		CType(Me.dgvTallano, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel14.ResumeLayout(False)
		Me.Panel13.ResumeLayout(False)
		Me.Panel13.PerformLayout()
		Me.Panel12.ResumeLayout(False)
		Me.Panel12.PerformLayout()
		Me.Panel11.ResumeLayout(False)
		Me.Panel11.PerformLayout()
		Me.Panel7.ResumeLayout(False)
		Me.Panel7.PerformLayout()
		Me.Panel9.ResumeLayout(False)
		Me.Panel9.PerformLayout()
		Me.Panel6.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBedrijf As System.Windows.Forms.TextBox
    Friend WithEvents txtBestand As System.Windows.Forms.TextBox
    Friend WithEvents txtOmschrijving As System.Windows.Forms.TextBox
    Friend WithEvents txtSoort As System.Windows.Forms.TextBox
    Friend WithEvents txtDocID As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cbReplace As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnFactuur As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPolis As System.Windows.Forms.Button
    Friend WithEvents txtExistingFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgvTallano As System.Windows.Forms.DataGridView
    Friend WithEvents ColID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSelected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOmschrijving As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
