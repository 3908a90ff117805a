<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAfvoer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAfvoer))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpHerinvest = New System.Windows.Forms.GroupBox()
        Me.RBHerInvest = New System.Windows.Forms.RadioButton()
        Me.RBWinst = New System.Windows.Forms.RadioButton()
        Me.txtBoekWaarde = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtVerkoop = New System.Windows.Forms.TextBox()
        Me.txtEindDatum = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpAfvoer = New System.Windows.Forms.DateTimePicker()
        Me.txtOmschrijving = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboReden = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBoekWinst = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.cboTallano = New System.Windows.Forms.ComboBox()
        Me.cntxtAfvoer = New System.Windows.Forms.ContextMenu()
        Me.mnuOK2 = New System.Windows.Forms.MenuItem()
        Me.mnuCancel2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.HP1 = New System.Windows.Forms.HelpProvider()
        Me.btnAfvoer = New System.Windows.Forms.Button()
        Me.btnAnnuleer = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtBoekWaardeFisc = New System.Windows.Forms.TextBox()
        Me.txtBoekWinstFisc = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpHerinvest.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(58, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Actuele Tallano"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpHerinvest
        '
        Me.grpHerinvest.Controls.Add(Me.RBHerInvest)
        Me.grpHerinvest.Controls.Add(Me.RBWinst)
        Me.grpHerinvest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHerinvest.Location = New System.Drawing.Point(228, 187)
        Me.grpHerinvest.Name = "grpHerinvest"
        Me.grpHerinvest.Size = New System.Drawing.Size(206, 48)
        Me.grpHerinvest.TabIndex = 91
        Me.grpHerinvest.TabStop = False
        Me.grpHerinvest.Text = "evt. Boekwinst gebruiken t.b.v."
        '
        'RBHerInvest
        '
        Me.RBHerInvest.Location = New System.Drawing.Point(95, 20)
        Me.RBHerInvest.Name = "RBHerInvest"
        Me.RBHerInvest.Size = New System.Drawing.Size(109, 24)
        Me.RBHerInvest.TabIndex = 93
        Me.RBHerInvest.Text = "Herinvestering"
        '
        'RBWinst
        '
        Me.RBWinst.Checked = True
        Me.RBWinst.Location = New System.Drawing.Point(16, 20)
        Me.RBWinst.Name = "RBWinst"
        Me.RBWinst.Size = New System.Drawing.Size(90, 24)
        Me.RBWinst.TabIndex = 92
        Me.RBWinst.TabStop = True
        Me.RBWinst.Text = "Resultaat"
        '
        'txtBoekWaarde
        '
        Me.txtBoekWaarde.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekWaarde.Location = New System.Drawing.Point(142, 256)
        Me.txtBoekWaarde.Name = "txtBoekWaarde"
        Me.txtBoekWaarde.ReadOnly = True
        Me.txtBoekWaarde.Size = New System.Drawing.Size(80, 21)
        Me.txtBoekWaarde.TabIndex = 90
        Me.txtBoekWaarde.Text = "0"
        Me.txtBoekWaarde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(126, 260)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 13)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = "€"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(6, 256)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "Boekwaarde"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(128, 193)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(12, 18)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = "€"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtVerkoop
        '
        Me.txtVerkoop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerkoop.Location = New System.Drawing.Point(142, 208)
        Me.txtVerkoop.Name = "txtVerkoop"
        Me.txtVerkoop.Size = New System.Drawing.Size(80, 21)
        Me.txtVerkoop.TabIndex = 78
        Me.txtVerkoop.Text = "0"
        Me.txtVerkoop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEindDatum
        '
        Me.txtEindDatum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEindDatum.Location = New System.Drawing.Point(142, 184)
        Me.txtEindDatum.Name = "txtEindDatum"
        Me.txtEindDatum.ReadOnly = True
        Me.txtEindDatum.Size = New System.Drawing.Size(80, 21)
        Me.txtEindDatum.TabIndex = 77
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(6, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 16)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "Einddatum afschrijving"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpAfvoer
        '
        Me.dtpAfvoer.CalendarFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAfvoer.CalendarForeColor = System.Drawing.Color.RoyalBlue
        Me.dtpAfvoer.CalendarMonthBackground = System.Drawing.Color.LemonChiffon
        Me.dtpAfvoer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAfvoer.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAfvoer.Location = New System.Drawing.Point(142, 129)
        Me.dtpAfvoer.Name = "dtpAfvoer"
        Me.dtpAfvoer.Size = New System.Drawing.Size(96, 21)
        Me.dtpAfvoer.TabIndex = 75
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOmschrijving.Location = New System.Drawing.Point(142, 99)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.ReadOnly = True
        Me.txtOmschrijving.Size = New System.Drawing.Size(240, 21)
        Me.txtOmschrijving.TabIndex = 74
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(142, 69)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(96, 21)
        Me.txtCode.TabIndex = 73
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(6, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Omschrijving"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(6, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Code"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(6, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Datum afvoer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Reden afvoer"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboReden
        '
        Me.cboReden.Location = New System.Drawing.Point(142, 159)
        Me.cboReden.Name = "cboReden"
        Me.cboReden.Size = New System.Drawing.Size(192, 21)
        Me.cboReden.TabIndex = 66
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(6, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Opbrengst"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBoekWinst
        '
        Me.txtBoekWinst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekWinst.Location = New System.Drawing.Point(142, 280)
        Me.txtBoekWinst.Name = "txtBoekWinst"
        Me.txtBoekWinst.ReadOnly = True
        Me.txtBoekWinst.Size = New System.Drawing.Size(80, 21)
        Me.txtBoekWinst.TabIndex = 91
        Me.txtBoekWinst.Text = "0"
        Me.txtBoekWinst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(126, 280)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(12, 16)
        Me.Label11.TabIndex = 90
        Me.Label11.Text = "€"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResult
        '
        Me.lblResult.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.lblResult.Location = New System.Drawing.Point(6, 280)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(112, 16)
        Me.lblResult.TabIndex = 89
        Me.lblResult.Text = "Boekwinst/verlies"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTallano
        '
        Me.cboTallano.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTallano.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTallano.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.cboTallano.Location = New System.Drawing.Point(61, 22)
        Me.cboTallano.Name = "cboTallano"
        Me.cboTallano.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cboTallano.Size = New System.Drawing.Size(242, 21)
        Me.cboTallano.TabIndex = 65
        '
        'cntxtAfvoer
        '
        Me.cntxtAfvoer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOK2, Me.mnuCancel2, Me.MenuItem2})
        '
        'mnuOK2
        '
        Me.mnuOK2.Index = 0
        Me.mnuOK2.Text = "Bevestigen"
        '
        'mnuCancel2
        '
        Me.mnuCancel2.Index = 1
        Me.mnuCancel2.Text = "Annuleren"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "Helponderwerpen"
        '
        'HP1
        '
        Me.HP1.HelpNamespace = "http://help.welralor.nl/handleiding_galdario/introductie.html"
        '
        'btnAfvoer
        '
        Me.btnAfvoer.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAfvoer.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAfvoer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAfvoer.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAfvoer.Location = New System.Drawing.Point(470, 15)
        Me.btnAfvoer.Name = "btnAfvoer"
        Me.btnAfvoer.Size = New System.Drawing.Size(108, 21)
        Me.btnAfvoer.TabIndex = 66
        Me.btnAfvoer.Text = "Afvoeren"
        Me.btnAfvoer.UseVisualStyleBackColor = True
        '
        'btnAnnuleer
        '
        Me.btnAnnuleer.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnAnnuleer.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAnnuleer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnuleer.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnuleer.Location = New System.Drawing.Point(15, 15)
        Me.btnAnnuleer.Name = "btnAnnuleer"
        Me.btnAnnuleer.Size = New System.Drawing.Size(108, 21)
        Me.btnAnnuleer.TabIndex = 67
        Me.btnAnnuleer.Text = "Sluiten"
        Me.btnAnnuleer.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnAnnuleer)
        Me.Panel1.Controls.Add(Me.btnAfvoer)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 383)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel1.Size = New System.Drawing.Size(593, 51)
        Me.Panel1.TabIndex = 68
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.cboTallano)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(593, 51)
        Me.Panel2.TabIndex = 69
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = My.Resources.Resources.WelraLor200x45
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(388, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(205, 51)
        Me.Panel3.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 51)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(593, 1)
        Me.Panel4.TabIndex = 70
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 382)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(593, 1)
        Me.Panel5.TabIndex = 71
        '
        'txtBoekWaardeFisc
        '
        Me.txtBoekWaardeFisc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekWaardeFisc.Location = New System.Drawing.Point(237, 256)
        Me.txtBoekWaardeFisc.Name = "txtBoekWaardeFisc"
        Me.txtBoekWaardeFisc.ReadOnly = True
        Me.txtBoekWaardeFisc.Size = New System.Drawing.Size(80, 21)
        Me.txtBoekWaardeFisc.TabIndex = 92
        Me.txtBoekWaardeFisc.Text = "0"
        Me.txtBoekWaardeFisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBoekWinstFisc
        '
        Me.txtBoekWinstFisc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekWinstFisc.Location = New System.Drawing.Point(237, 280)
        Me.txtBoekWinstFisc.Name = "txtBoekWinstFisc"
        Me.txtBoekWinstFisc.ReadOnly = True
        Me.txtBoekWinstFisc.Size = New System.Drawing.Size(80, 21)
        Me.txtBoekWinstFisc.TabIndex = 93
        Me.txtBoekWinstFisc.Text = "0"
        Me.txtBoekWinstFisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(122, 237)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 94
        Me.Label10.Text = "Bedrijfseconomisch"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(217, 237)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 95
        Me.Label12.Text = "Fiscaal"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(4, 1)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 66
        Me.PictureBox1.TabStop = False
        '
        'frmAfvoer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(593, 434)
        Me.ContextMenu = Me.cntxtAfvoer
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtBoekWinstFisc)
        Me.Controls.Add(Me.txtBoekWaardeFisc)
        Me.Controls.Add(Me.grpHerinvest)
        Me.Controls.Add(Me.txtBoekWaarde)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtVerkoop)
        Me.Controls.Add(Me.txtEindDatum)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.dtpAfvoer)
        Me.Controls.Add(Me.txtBoekWinst)
        Me.Controls.Add(Me.txtOmschrijving)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.cboReden)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HP1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAfvoer"
        Me.HP1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Text = "Afvoeren Actief"
        Me.grpHerinvest.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTallano As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtOmschrijving As System.Windows.Forms.TextBox
    Friend WithEvents cboReden As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEindDatum As System.Windows.Forms.TextBox
    Friend WithEvents dtpAfvoer As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtVerkoop As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBoekWaarde As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBoekWinst As System.Windows.Forms.TextBox
    Friend WithEvents RBWinst As System.Windows.Forms.RadioButton
    Friend WithEvents RBHerInvest As System.Windows.Forms.RadioButton
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents grpHerinvest As System.Windows.Forms.GroupBox
    Friend WithEvents cntxtAfvoer As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuOK2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel2 As System.Windows.Forms.MenuItem
    Friend WithEvents HP1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents btnAfvoer As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleer As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtBoekWaardeFisc As System.Windows.Forms.TextBox
    Friend WithEvents txtBoekWinstFisc As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
