<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMut
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtTallano As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSoort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpMut As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBedrag As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRestwaardeBE As System.Windows.Forms.TextBox
    Friend WithEvents grpButtons As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents txtMutID As System.Windows.Forms.TextBox
    Friend WithEvents cntxtMut As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuNew2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDel2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRestwaardeFisc As System.Windows.Forms.TextBox
    Friend WithEvents grpMutatie As System.Windows.Forms.GroupBox
    Friend WithEvents mnuCancel2 As System.Windows.Forms.MenuItem
    Friend WithEvents HP1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMut))
        Me.txtTallano = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSoort = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpMut = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBedrag = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRestwaardeBE = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.grpButtons = New System.Windows.Forms.GroupBox
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnFirst = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblPosition = New System.Windows.Forms.Label
        Me.txtMutID = New System.Windows.Forms.TextBox
        Me.cntxtMut = New System.Windows.Forms.ContextMenu
        Me.mnuNew2 = New System.Windows.Forms.MenuItem
        Me.mnuSave2 = New System.Windows.Forms.MenuItem
        Me.mnuCancel2 = New System.Windows.Forms.MenuItem
        Me.mnuDel2 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRestwaardeFisc = New System.Windows.Forms.TextBox
        Me.grpMutatie = New System.Windows.Forms.GroupBox
        Me.lblRestwaarde = New System.Windows.Forms.Label
        Me.txtBoekwaardeFisc = New System.Windows.Forms.TextBox
        Me.chkRestwaarde = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkEenmalig = New System.Windows.Forms.CheckBox
        Me.chkWOZ = New System.Windows.Forms.CheckBox
        Me.chkFisc = New System.Windows.Forms.CheckBox
        Me.chkBE = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBoekwaardeBE = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.HP1 = New System.Windows.Forms.HelpProvider
        Me.dgvMutaties = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpButtons.SuspendLayout()
        Me.grpMutatie.SuspendLayout()
        CType(Me.dgvMutaties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel14.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTallano
        '
        Me.txtTallano.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtTallano.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTallano.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTallano.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtTallano.Location = New System.Drawing.Point(10, 10)
        Me.txtTallano.Name = "txtTallano"
        Me.txtTallano.Size = New System.Drawing.Size(608, 20)
        Me.txtTallano.TabIndex = 10
        Me.txtTallano.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 23)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Beschrijving"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSoort
        '
        Me.txtSoort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoort.Location = New System.Drawing.Point(129, 16)
        Me.txtSoort.MaxLength = 20
        Me.txtSoort.Name = "txtSoort"
        Me.txtSoort.Size = New System.Drawing.Size(234, 21)
        Me.txtSoort.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 23)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Datum"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpMut
        '
        Me.dtpMut.CalendarForeColor = System.Drawing.Color.RoyalBlue
        Me.dtpMut.CalendarMonthBackground = System.Drawing.Color.LemonChiffon
        Me.dtpMut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMut.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMut.Location = New System.Drawing.Point(129, 46)
        Me.dtpMut.Name = "dtpMut"
        Me.dtpMut.Size = New System.Drawing.Size(89, 21)
        Me.dtpMut.TabIndex = 1
        Me.dtpMut.Value = New Date(2003, 4, 10, 14, 28, 0, 0)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(219, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 23)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Bedrag"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBedrag
        '
        Me.txtBedrag.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBedrag.Location = New System.Drawing.Point(275, 46)
        Me.txtBedrag.Name = "txtBedrag"
        Me.txtBedrag.Size = New System.Drawing.Size(88, 21)
        Me.txtBedrag.TabIndex = 2
        Me.txtBedrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(259, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 21)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Restwaarde"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRestwaardeBE
        '
        Me.txtRestwaardeBE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRestwaardeBE.Location = New System.Drawing.Point(259, 195)
        Me.txtRestwaardeBE.Name = "txtRestwaardeBE"
        Me.txtRestwaardeBE.ReadOnly = True
        Me.txtRestwaardeBE.Size = New System.Drawing.Size(104, 21)
        Me.txtRestwaardeBE.TabIndex = 18
        Me.txtRestwaardeBE.TabStop = False
        Me.txtRestwaardeBE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(263, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 23)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "€"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpButtons
        '
        Me.grpButtons.Controls.Add(Me.btnPrev)
        Me.grpButtons.Controls.Add(Me.btnFirst)
        Me.grpButtons.Controls.Add(Me.btnLast)
        Me.grpButtons.Controls.Add(Me.btnNext)
        Me.grpButtons.Controls.Add(Me.lblPosition)
        Me.grpButtons.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpButtons.Location = New System.Drawing.Point(65, 15)
        Me.grpButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Padding = New System.Windows.Forms.Padding(0)
        Me.grpButtons.Size = New System.Drawing.Size(352, 42)
        Me.grpButtons.TabIndex = 58
        Me.grpButtons.TabStop = False
        Me.grpButtons.Visible = False
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.Location = New System.Drawing.Point(95, 13)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(40, 23)
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.Text = "<"
        '
        'btnFirst
        '
        Me.btnFirst.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFirst.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFirst.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFirst.Location = New System.Drawing.Point(49, 13)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(40, 23)
        Me.btnFirst.TabIndex = 2
        Me.btnFirst.Text = "<<"
        '
        'btnLast
        '
        Me.btnLast.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLast.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLast.Location = New System.Drawing.Point(263, 13)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(40, 23)
        Me.btnLast.TabIndex = 3
        Me.btnLast.Text = ">>"
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(217, 13)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 23)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = ">"
        '
        'lblPosition
        '
        Me.lblPosition.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPosition.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosition.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosition.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPosition.Location = New System.Drawing.Point(141, 15)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(70, 20)
        Me.lblPosition.TabIndex = 57
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMutID
        '
        Me.txtMutID.Location = New System.Drawing.Point(157, 16)
        Me.txtMutID.Name = "txtMutID"
        Me.txtMutID.Size = New System.Drawing.Size(36, 21)
        Me.txtMutID.TabIndex = 61
        '
        'cntxtMut
        '
        Me.cntxtMut.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew2, Me.mnuSave2, Me.mnuCancel2, Me.mnuDel2, Me.MenuItem2})
        '
        'mnuNew2
        '
        Me.mnuNew2.Index = 0
        Me.mnuNew2.Text = "Nieuwe mutatie"
        '
        'mnuSave2
        '
        Me.mnuSave2.Index = 1
        Me.mnuSave2.Text = "Bewaren mutatie"
        '
        'mnuCancel2
        '
        Me.mnuCancel2.Index = 2
        Me.mnuCancel2.Text = "Annuleren nieuw"
        Me.mnuCancel2.Visible = False
        '
        'mnuDel2
        '
        Me.mnuDel2.Index = 3
        Me.mnuDel2.Text = "Verwijderen mutatie"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "Helponderwerpen"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(129, 171)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 21)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Boekwaarde"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRestwaardeFisc
        '
        Me.txtRestwaardeFisc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRestwaardeFisc.Location = New System.Drawing.Point(259, 221)
        Me.txtRestwaardeFisc.Name = "txtRestwaardeFisc"
        Me.txtRestwaardeFisc.ReadOnly = True
        Me.txtRestwaardeFisc.Size = New System.Drawing.Size(104, 21)
        Me.txtRestwaardeFisc.TabIndex = 63
        Me.txtRestwaardeFisc.TabStop = False
        Me.txtRestwaardeFisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpMutatie
        '
        Me.grpMutatie.Controls.Add(Me.lblRestwaarde)
        Me.grpMutatie.Controls.Add(Me.txtBoekwaardeFisc)
        Me.grpMutatie.Controls.Add(Me.chkRestwaarde)
        Me.grpMutatie.Controls.Add(Me.Label17)
        Me.grpMutatie.Controls.Add(Me.chkEenmalig)
        Me.grpMutatie.Controls.Add(Me.chkWOZ)
        Me.grpMutatie.Controls.Add(Me.chkFisc)
        Me.grpMutatie.Controls.Add(Me.chkBE)
        Me.grpMutatie.Controls.Add(Me.Label14)
        Me.grpMutatie.Controls.Add(Me.Label13)
        Me.grpMutatie.Controls.Add(Me.Label12)
        Me.grpMutatie.Controls.Add(Me.Label11)
        Me.grpMutatie.Controls.Add(Me.txtBoekwaardeBE)
        Me.grpMutatie.Controls.Add(Me.Label10)
        Me.grpMutatie.Controls.Add(Me.Label3)
        Me.grpMutatie.Controls.Add(Me.txtBedrag)
        Me.grpMutatie.Controls.Add(Me.txtRestwaardeFisc)
        Me.grpMutatie.Controls.Add(Me.dtpMut)
        Me.grpMutatie.Controls.Add(Me.Label7)
        Me.grpMutatie.Controls.Add(Me.Label5)
        Me.grpMutatie.Controls.Add(Me.Label2)
        Me.grpMutatie.Controls.Add(Me.Label4)
        Me.grpMutatie.Controls.Add(Me.txtRestwaardeBE)
        Me.grpMutatie.Controls.Add(Me.txtSoort)
        Me.grpMutatie.Controls.Add(Me.Label1)
        Me.grpMutatie.Controls.Add(Me.txtMutID)
        Me.grpMutatie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMutatie.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMutatie.Location = New System.Drawing.Point(10, 10)
        Me.grpMutatie.Name = "grpMutatie"
        Me.grpMutatie.Size = New System.Drawing.Size(369, 282)
        Me.grpMutatie.TabIndex = 64
        Me.grpMutatie.TabStop = False
        Me.grpMutatie.Text = "Mutatie"
        '
        'lblRestwaarde
        '
        Me.lblRestwaarde.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRestwaarde.ForeColor = System.Drawing.Color.Red
        Me.lblRestwaarde.Location = New System.Drawing.Point(6, 141)
        Me.lblRestwaarde.Name = "lblRestwaarde"
        Me.lblRestwaarde.Size = New System.Drawing.Size(360, 20)
        Me.lblRestwaarde.TabIndex = 79
        Me.lblRestwaarde.Text = "Aanpassing restwaarde kan alleen aan het begin van een periode"
        Me.lblRestwaarde.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRestwaarde.Visible = False
        '
        'txtBoekwaardeFisc
        '
        Me.txtBoekwaardeFisc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekwaardeFisc.Location = New System.Drawing.Point(129, 221)
        Me.txtBoekwaardeFisc.Name = "txtBoekwaardeFisc"
        Me.txtBoekwaardeFisc.ReadOnly = True
        Me.txtBoekwaardeFisc.Size = New System.Drawing.Size(104, 21)
        Me.txtBoekwaardeFisc.TabIndex = 68
        Me.txtBoekwaardeFisc.TabStop = False
        Me.txtBoekwaardeFisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkRestwaarde
        '
        Me.chkRestwaarde.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRestwaarde.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRestwaarde.Location = New System.Drawing.Point(222, 82)
        Me.chkRestwaarde.Name = "chkRestwaarde"
        Me.chkRestwaarde.Size = New System.Drawing.Size(141, 17)
        Me.chkRestwaarde.TabIndex = 78
        Me.chkRestwaarde.Text = "Restwaarde aanpassing"
        Me.chkRestwaarde.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRestwaarde.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 63)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 23)
        Me.Label17.TabIndex = 77
        Me.Label17.Text = "Soort"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEenmalig
        '
        Me.chkEenmalig.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEenmalig.Enabled = False
        Me.chkEenmalig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEenmalig.Location = New System.Drawing.Point(104, 121)
        Me.chkEenmalig.Name = "chkEenmalig"
        Me.chkEenmalig.Size = New System.Drawing.Size(259, 17)
        Me.chkEenmalig.TabIndex = 75
        Me.chkEenmalig.Text = "In mutatiejaar gehele aanpassing verwerken"
        Me.chkEenmalig.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEenmalig.UseVisualStyleBackColor = True
        '
        'chkWOZ
        '
        Me.chkWOZ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWOZ.Enabled = False
        Me.chkWOZ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWOZ.Location = New System.Drawing.Point(251, 101)
        Me.chkWOZ.Name = "chkWOZ"
        Me.chkWOZ.Size = New System.Drawing.Size(112, 17)
        Me.chkWOZ.TabIndex = 73
        Me.chkWOZ.Text = "WOZ aanpassing"
        Me.chkWOZ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWOZ.UseVisualStyleBackColor = True
        '
        'chkFisc
        '
        Me.chkFisc.AutoSize = True
        Me.chkFisc.Location = New System.Drawing.Point(203, 83)
        Me.chkFisc.Name = "chkFisc"
        Me.chkFisc.Size = New System.Drawing.Size(15, 14)
        Me.chkFisc.TabIndex = 72
        Me.chkFisc.UseVisualStyleBackColor = True
        '
        'chkBE
        '
        Me.chkBE.AutoSize = True
        Me.chkBE.Location = New System.Drawing.Point(129, 83)
        Me.chkBE.Name = "chkBE"
        Me.chkBE.Size = New System.Drawing.Size(15, 14)
        Me.chkBE.TabIndex = 71
        Me.chkBE.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(144, 82)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 17)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Fiscaal"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(118, 17)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Bedrijfseconomisch"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 223)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 17)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "Fiscaal"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 197)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(105, 17)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "Bedrijfseconomisch"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBoekwaardeBE
        '
        Me.txtBoekwaardeBE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekwaardeBE.Location = New System.Drawing.Point(129, 195)
        Me.txtBoekwaardeBE.Name = "txtBoekwaardeBE"
        Me.txtBoekwaardeBE.ReadOnly = True
        Me.txtBoekwaardeBE.Size = New System.Drawing.Size(104, 21)
        Me.txtBoekwaardeBE.TabIndex = 65
        Me.txtBoekwaardeBE.TabStop = False
        Me.txtBoekwaardeBE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 154)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(300, 23)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "De aan het begin van deze periode geldende:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HP1
        '
        Me.HP1.HelpNamespace = "http://help.vendor.example/handleiding/introductie.html"
        '
        'dgvMutaties
        '
        Me.dgvMutaties.AllowUserToAddRows = False
        Me.dgvMutaties.AllowUserToDeleteRows = False
        Me.dgvMutaties.AllowUserToOrderColumns = True
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.dgvMutaties.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvMutaties.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.dgvMutaties.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMutaties.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMutaties.ColumnHeadersHeight = 18
        Me.dgvMutaties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMutaties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMutaties.Location = New System.Drawing.Point(1, 11)
        Me.dgvMutaties.MultiSelect = False
        Me.dgvMutaties.Name = "dgvMutaties"
        Me.dgvMutaties.ReadOnly = True
        Me.dgvMutaties.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgvMutaties.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMutaties.RowTemplate.Height = 18
        Me.dgvMutaties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMutaties.Size = New System.Drawing.Size(207, 281)
        Me.dgvMutaties.TabIndex = 65
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtTallano)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 53)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(628, 42)
        Me.Panel1.TabIndex = 66
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grpMutatie)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(234, 15)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.Panel2.Size = New System.Drawing.Size(379, 302)
        Me.Panel2.TabIndex = 67
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dgvMutaties)
        Me.Panel3.Controls.Add(Me.Panel13)
        Me.Panel3.Controls.Add(Me.Panel12)
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(15, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 10, 10, 10)
        Me.Panel3.Size = New System.Drawing.Size(219, 302)
        Me.Panel3.TabIndex = 68
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel13.Location = New System.Drawing.Point(208, 11)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1, 281)
        Me.Panel13.TabIndex = 69
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel12.Location = New System.Drawing.Point(0, 11)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(1, 281)
        Me.Panel12.TabIndex = 68
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 10)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(209, 1)
        Me.Panel11.TabIndex = 67
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 292)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(209, 0)
        Me.Panel10.TabIndex = 66
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.btnDel)
        Me.Panel4.Controls.Add(Me.btnNew)
        Me.Panel4.Controls.Add(Me.btnClose)
        Me.Panel4.Controls.Add(Me.btnSave)
        Me.Panel4.Controls.Add(Me.grpButtons)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 494)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel4.Size = New System.Drawing.Size(628, 52)
        Me.Panel4.TabIndex = 69
        '
        'btnDel
        '
        Me.btnDel.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDel.Location = New System.Drawing.Point(289, 15)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(108, 22)
        Me.btnDel.TabIndex = 1
        Me.btnDel.Text = "Verwijderen"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(397, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(108, 22)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "Nieuw"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(15, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 22)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(505, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(108, 22)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Bewaren"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(628, 52)
        Me.Panel5.TabIndex = 70
        '
        'Panel7
        '
        Me.Panel7.BackgroundImage = My.Resources.Resources.WelraLor200x45
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(422, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(206, 52)
        Me.Panel7.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Controls.Add(Me.Panel2)
        Me.Panel6.Controls.Add(Me.Panel14)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 95)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel6.Size = New System.Drawing.Size(628, 398)
        Me.Panel6.TabIndex = 71
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.Label9)
        Me.Panel14.Controls.Add(Me.Label8)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel14.Location = New System.Drawing.Point(15, 317)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(598, 66)
        Me.Panel14.TabIndex = 69
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(82, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(516, 66)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = resources.GetString("Label9.Text")
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 66)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "LET OP!!"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(0, 493)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(628, 1)
        Me.Panel8.TabIndex = 72
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 52)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(628, 1)
        Me.Panel9.TabIndex = 73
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
        'frmMut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(628, 546)
        Me.ContextMenu = Me.cntxtMut
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMut"
        Me.ShowInTaskbar = False
        Me.Text = "Beheren mutaties"
        Me.grpButtons.ResumeLayout(False)
        Me.grpMutatie.ResumeLayout(False)
        Me.grpMutatie.PerformLayout()
        CType(Me.dgvMutaties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMutaties As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBoekwaardeBE As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBoekwaardeFisc As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkFisc As System.Windows.Forms.CheckBox
    Friend WithEvents chkBE As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkWOZ As System.Windows.Forms.CheckBox
    Friend WithEvents chkEenmalig As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkRestwaarde As System.Windows.Forms.CheckBox
    Friend WithEvents lblRestwaarde As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
