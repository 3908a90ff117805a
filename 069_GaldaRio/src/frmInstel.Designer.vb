<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstel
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

    Friend WithEvents rbAfschrijf1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAfschrijf2 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpList1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbGroepeer1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGroepeer2 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents rbAfschrijf3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAfschrijf4 As System.Windows.Forms.RadioButton
    Friend WithEvents chkAfwijking As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbFormaat2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbFormaat1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbFormaat3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBoekPeriode As System.Windows.Forms.TextBox
    Friend WithEvents chkMelding As System.Windows.Forms.CheckBox
    Friend WithEvents rbFormaat4 As System.Windows.Forms.RadioButton
    Friend WithEvents grpDoc As System.Windows.Forms.GroupBox
    Friend WithEvents grpAfrond As System.Windows.Forms.GroupBox
    Friend WithEvents rbAfrond4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAfrond3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAfrond2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAfrond1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cntxtInstel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSave2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefault2 As System.Windows.Forms.MenuItem
    Friend WithEvents grpPeriode As System.Windows.Forms.GroupBox
    Friend WithEvents rbPeriode1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeriode2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeriode3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeriode4 As System.Windows.Forms.RadioButton
    Friend WithEvents grpCalc As System.Windows.Forms.GroupBox
    Friend WithEvents rbCalc1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbCalc2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents grpBoekJaar As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoekJaar As System.Windows.Forms.CheckBox
    Friend WithEvents nudBeginDag As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBeginMnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEindDag As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEindMnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents grpMethode As System.Windows.Forms.GroupBox
    Friend WithEvents HP1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNaam As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents txtMaxBedrag As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents rbAfrond0 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkVA As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstel))
        Me.rbAfschrijf1 = New System.Windows.Forms.RadioButton()
        Me.rbAfschrijf2 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpPeriode = New System.Windows.Forms.GroupBox()
        Me.rbPeriode1 = New System.Windows.Forms.RadioButton()
        Me.rbPeriode2 = New System.Windows.Forms.RadioButton()
        Me.rbPeriode3 = New System.Windows.Forms.RadioButton()
        Me.rbPeriode4 = New System.Windows.Forms.RadioButton()
        Me.grpCalc = New System.Windows.Forms.GroupBox()
        Me.rbCalc1 = New System.Windows.Forms.RadioButton()
        Me.rbCalc2 = New System.Windows.Forms.RadioButton()
        Me.grpList1 = New System.Windows.Forms.GroupBox()
        Me.rbGroepeer2 = New System.Windows.Forms.RadioButton()
        Me.rbGroepeer1 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.grpMethode = New System.Windows.Forms.GroupBox()
        Me.rbAfschrijf3 = New System.Windows.Forms.RadioButton()
        Me.rbAfschrijf4 = New System.Windows.Forms.RadioButton()
        Me.chkAfwijking = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grpDoc = New System.Windows.Forms.GroupBox()
        Me.rbFormaat4 = New System.Windows.Forms.RadioButton()
        Me.rbFormaat3 = New System.Windows.Forms.RadioButton()
        Me.rbFormaat2 = New System.Windows.Forms.RadioButton()
        Me.rbFormaat1 = New System.Windows.Forms.RadioButton()
        Me.grpAfrond = New System.Windows.Forms.GroupBox()
        Me.rbAfrond0 = New System.Windows.Forms.RadioButton()
        Me.rbAfrond4 = New System.Windows.Forms.RadioButton()
        Me.rbAfrond3 = New System.Windows.Forms.RadioButton()
        Me.rbAfrond2 = New System.Windows.Forms.RadioButton()
        Me.rbAfrond1 = New System.Windows.Forms.RadioButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtMaxBedrag = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkVA = New System.Windows.Forms.CheckBox()
        Me.txtNaam = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpBoekJaar = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.nudEindMnd = New System.Windows.Forms.NumericUpDown()
        Me.nudEindDag = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudBeginDag = New System.Windows.Forms.NumericUpDown()
        Me.nudBeginMnd = New System.Windows.Forms.NumericUpDown()
        Me.chkBoekJaar = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkMelding = New System.Windows.Forms.CheckBox()
        Me.txtBoekPeriode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cntxtInstel = New System.Windows.Forms.ContextMenu()
        Me.mnuSave2 = New System.Windows.Forms.MenuItem()
        Me.mnuDefault2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.HP1 = New System.Windows.Forms.HelpProvider()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.grpPeriode.SuspendLayout()
        Me.grpCalc.SuspendLayout()
        Me.grpList1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpMethode.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpDoc.SuspendLayout()
        Me.grpAfrond.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.grpBoekJaar.SuspendLayout()
        CType(Me.nudEindMnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEindDag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBeginDag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBeginMnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbAfschrijf1
        '
        Me.rbAfschrijf1.Checked = True
        Me.rbAfschrijf1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfschrijf1.Location = New System.Drawing.Point(16, 24)
        Me.rbAfschrijf1.Name = "rbAfschrijf1"
        Me.rbAfschrijf1.Size = New System.Drawing.Size(328, 20)
        Me.rbAfschrijf1.TabIndex = 3
        Me.rbAfschrijf1.TabStop = True
        Me.rbAfschrijf1.Text = "Vast percentage van de aanschafwaarde (lineair)"
        '
        'rbAfschrijf2
        '
        Me.rbAfschrijf2.Enabled = False
        Me.rbAfschrijf2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfschrijf2.Location = New System.Drawing.Point(16, 48)
        Me.rbAfschrijf2.Name = "rbAfschrijf2"
        Me.rbAfschrijf2.Size = New System.Drawing.Size(328, 20)
        Me.rbAfschrijf2.TabIndex = 4
        Me.rbAfschrijf2.Text = "Vast percentage van de boekwaarde 1 (degressief)"
        Me.rbAfschrijf2.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        '
        'grpPeriode
        '
        Me.grpPeriode.Controls.Add(Me.rbPeriode1)
        Me.grpPeriode.Controls.Add(Me.rbPeriode2)
        Me.grpPeriode.Controls.Add(Me.rbPeriode3)
        Me.grpPeriode.Controls.Add(Me.rbPeriode4)
        Me.grpPeriode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPeriode.Location = New System.Drawing.Point(8, 168)
        Me.grpPeriode.Name = "grpPeriode"
        Me.grpPeriode.Size = New System.Drawing.Size(376, 48)
        Me.grpPeriode.TabIndex = 9
        Me.grpPeriode.TabStop = False
        Me.grpPeriode.Text = "Lengte afschrijvingsperiode"
        Me.ToolTip1.SetToolTip(Me.grpPeriode, "De lengte van de periode waarover een afschrijvingstermijn wordt berekend")
        '
        'rbPeriode1
        '
        Me.rbPeriode1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPeriode1.Location = New System.Drawing.Point(8, 24)
        Me.rbPeriode1.Name = "rbPeriode1"
        Me.rbPeriode1.Size = New System.Drawing.Size(96, 20)
        Me.rbPeriode1.TabIndex = 7
        Me.rbPeriode1.Text = "per vier weken"
        '
        'rbPeriode2
        '
        Me.rbPeriode2.Checked = True
        Me.rbPeriode2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPeriode2.Location = New System.Drawing.Point(104, 24)
        Me.rbPeriode2.Name = "rbPeriode2"
        Me.rbPeriode2.Size = New System.Drawing.Size(80, 20)
        Me.rbPeriode2.TabIndex = 6
        Me.rbPeriode2.TabStop = True
        Me.rbPeriode2.Text = "per maand"
        '
        'rbPeriode3
        '
        Me.rbPeriode3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPeriode3.Location = New System.Drawing.Point(192, 24)
        Me.rbPeriode3.Name = "rbPeriode3"
        Me.rbPeriode3.Size = New System.Drawing.Size(96, 20)
        Me.rbPeriode3.TabIndex = 4
        Me.rbPeriode3.Text = "per kwartaal"
        '
        'rbPeriode4
        '
        Me.rbPeriode4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPeriode4.Location = New System.Drawing.Point(296, 24)
        Me.rbPeriode4.Name = "rbPeriode4"
        Me.rbPeriode4.Size = New System.Drawing.Size(64, 20)
        Me.rbPeriode4.TabIndex = 5
        Me.rbPeriode4.Text = "per jaar"
        '
        'grpCalc
        '
        Me.grpCalc.Controls.Add(Me.rbCalc1)
        Me.grpCalc.Controls.Add(Me.rbCalc2)
        Me.grpCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCalc.Location = New System.Drawing.Point(8, 224)
        Me.grpCalc.Name = "grpCalc"
        Me.grpCalc.Size = New System.Drawing.Size(376, 72)
        Me.grpCalc.TabIndex = 23
        Me.grpCalc.TabStop = False
        Me.grpCalc.Text = "Uitgangspunt afschrijvingen"
        Me.ToolTip1.SetToolTip(Me.grpCalc, resources.GetString("grpCalc.ToolTip"))
        '
        'rbCalc1
        '
        Me.rbCalc1.Checked = True
        Me.rbCalc1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCalc1.Location = New System.Drawing.Point(8, 24)
        Me.rbCalc1.Name = "rbCalc1"
        Me.rbCalc1.Size = New System.Drawing.Size(284, 20)
        Me.rbCalc1.TabIndex = 3
        Me.rbCalc1.TabStop = True
        Me.rbCalc1.Text = "Periodes berekenen o.b.v. afschrijvings percentage"
        '
        'rbCalc2
        '
        Me.rbCalc2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCalc2.Location = New System.Drawing.Point(8, 48)
        Me.rbCalc2.Name = "rbCalc2"
        Me.rbCalc2.Size = New System.Drawing.Size(275, 20)
        Me.rbCalc2.TabIndex = 4
        Me.rbCalc2.Text = "Afschrijvingspercentage berekenen o.b.v. periodes"
        '
        'grpList1
        '
        Me.grpList1.Controls.Add(Me.rbGroepeer2)
        Me.grpList1.Controls.Add(Me.rbGroepeer1)
        Me.grpList1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpList1.Location = New System.Drawing.Point(16, 16)
        Me.grpList1.Name = "grpList1"
        Me.grpList1.Size = New System.Drawing.Size(456, 56)
        Me.grpList1.TabIndex = 24
        Me.grpList1.TabStop = False
        Me.grpList1.Text = "Standaard groeperen op"
        '
        'rbGroepeer2
        '
        Me.rbGroepeer2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbGroepeer2.Location = New System.Drawing.Point(228, 24)
        Me.rbGroepeer2.Name = "rbGroepeer2"
        Me.rbGroepeer2.Size = New System.Drawing.Size(200, 24)
        Me.rbGroepeer2.TabIndex = 1
        Me.rbGroepeer2.Text = "Standaard groeperen op groep"
        '
        'rbGroepeer1
        '
        Me.rbGroepeer1.Checked = True
        Me.rbGroepeer1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbGroepeer1.Location = New System.Drawing.Point(8, 24)
        Me.rbGroepeer1.Name = "rbGroepeer1"
        Me.rbGroepeer1.Size = New System.Drawing.Size(220, 24)
        Me.rbGroepeer1.TabIndex = 0
        Me.rbGroepeer1.TabStop = True
        Me.rbGroepeer1.Text = "Standaard groeperen op subgroep"
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(15, 15)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1151, 428)
        Me.TabControl1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1143, 399)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Afschrijvingsmethode"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grpMethode)
        Me.Panel2.Controls.Add(Me.grpCalc)
        Me.Panel2.Controls.Add(Me.grpPeriode)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(384, 302)
        Me.Panel2.TabIndex = 191
        '
        'grpMethode
        '
        Me.grpMethode.Controls.Add(Me.rbAfschrijf1)
        Me.grpMethode.Controls.Add(Me.rbAfschrijf2)
        Me.grpMethode.Controls.Add(Me.rbAfschrijf3)
        Me.grpMethode.Controls.Add(Me.rbAfschrijf4)
        Me.grpMethode.Controls.Add(Me.chkAfwijking)
        Me.grpMethode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMethode.Location = New System.Drawing.Point(8, 8)
        Me.grpMethode.Name = "grpMethode"
        Me.grpMethode.Size = New System.Drawing.Size(376, 152)
        Me.grpMethode.TabIndex = 24
        Me.grpMethode.TabStop = False
        Me.grpMethode.Text = "Standaard afschrijvingsmethode"
        '
        'rbAfschrijf3
        '
        Me.rbAfschrijf3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfschrijf3.Location = New System.Drawing.Point(16, 72)
        Me.rbAfschrijf3.Name = "rbAfschrijf3"
        Me.rbAfschrijf3.Size = New System.Drawing.Size(328, 20)
        Me.rbAfschrijf3.TabIndex = 5
        Me.rbAfschrijf3.Text = "Vast percentage van de boekwaarde 2 (degressief) "
        Me.rbAfschrijf3.Visible = False
        '
        'rbAfschrijf4
        '
        Me.rbAfschrijf4.Enabled = False
        Me.rbAfschrijf4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfschrijf4.Location = New System.Drawing.Point(16, 96)
        Me.rbAfschrijf4.Name = "rbAfschrijf4"
        Me.rbAfschrijf4.Size = New System.Drawing.Size(328, 20)
        Me.rbAfschrijf4.TabIndex = 7
        Me.rbAfschrijf4.Text = "Sum-of-the-years-digits (degressief)"
        Me.rbAfschrijf4.Visible = False
        '
        'chkAfwijking
        '
        Me.chkAfwijking.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAfwijking.Checked = True
        Me.chkAfwijking.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAfwijking.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAfwijking.Location = New System.Drawing.Point(32, 120)
        Me.chkAfwijking.Name = "chkAfwijking"
        Me.chkAfwijking.Size = New System.Drawing.Size(296, 24)
        Me.chkAfwijking.TabIndex = 8
        Me.chkAfwijking.Text = "Afwijkende afschrijvingsmethode per actief toestaan"
        Me.chkAfwijking.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(719, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(424, 399)
        Me.Panel1.TabIndex = 190
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 228)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(396, 44)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Welke periode wordt in de boekhouding aangehouden? Let op! De eenmaal ingegeven periode kan niet meer worden gewijzigd."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(396, 60)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(396, 60)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(396, 60)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Toelichting afschrijvingsmethode"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.grpDoc)
        Me.TabPage3.Controls.Add(Me.grpList1)
        Me.TabPage3.Controls.Add(Me.grpAfrond)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1143, 399)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Overzichten"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(808, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(335, 399)
        Me.Panel3.TabIndex = 191
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(316, 40)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "De standaard afronding die in de overzichten wordt gebruikt. In sommige overzichten kunt u de afronding kiezen."
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(320, 56)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Tijdens het selecteren van de documenten waarin de gescande facturen en polissen zijn bewaard kan uit alle hier vermelde formaten worden gekozen. Hier stelt u het standaard formaat in."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(316, 48)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "De jaarstaten kunnen op diverse manieren worden gegroepeerd. Hier kunt u de standaard wijze van groepren bepalen."
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Toelichting overzichten"
        '
        'grpDoc
        '
        Me.grpDoc.Controls.Add(Me.rbFormaat4)
        Me.grpDoc.Controls.Add(Me.rbFormaat3)
        Me.grpDoc.Controls.Add(Me.rbFormaat2)
        Me.grpDoc.Controls.Add(Me.rbFormaat1)
        Me.grpDoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDoc.Location = New System.Drawing.Point(16, 88)
        Me.grpDoc.Name = "grpDoc"
        Me.grpDoc.Size = New System.Drawing.Size(456, 94)
        Me.grpDoc.TabIndex = 27
        Me.grpDoc.TabStop = False
        Me.grpDoc.Text = "Standaard formaat documenten"
        Me.grpDoc.Visible = False
        '
        'rbFormaat4
        '
        Me.rbFormaat4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFormaat4.Location = New System.Drawing.Point(228, 54)
        Me.rbFormaat4.Name = "rbFormaat4"
        Me.rbFormaat4.Size = New System.Drawing.Size(84, 24)
        Me.rbFormaat4.TabIndex = 3
        Me.rbFormaat4.Text = "Excel"
        '
        'rbFormaat3
        '
        Me.rbFormaat3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFormaat3.Location = New System.Drawing.Point(228, 24)
        Me.rbFormaat3.Name = "rbFormaat3"
        Me.rbFormaat3.Size = New System.Drawing.Size(84, 24)
        Me.rbFormaat3.TabIndex = 2
        Me.rbFormaat3.Text = "Tif"
        '
        'rbFormaat2
        '
        Me.rbFormaat2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFormaat2.Location = New System.Drawing.Point(8, 54)
        Me.rbFormaat2.Name = "rbFormaat2"
        Me.rbFormaat2.Size = New System.Drawing.Size(84, 24)
        Me.rbFormaat2.TabIndex = 1
        Me.rbFormaat2.Text = "Word"
        '
        'rbFormaat1
        '
        Me.rbFormaat1.Checked = True
        Me.rbFormaat1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFormaat1.Location = New System.Drawing.Point(8, 24)
        Me.rbFormaat1.Name = "rbFormaat1"
        Me.rbFormaat1.Size = New System.Drawing.Size(92, 24)
        Me.rbFormaat1.TabIndex = 0
        Me.rbFormaat1.TabStop = True
        Me.rbFormaat1.Text = "Acrobat"
        '
        'grpAfrond
        '
        Me.grpAfrond.Controls.Add(Me.rbAfrond0)
        Me.grpAfrond.Controls.Add(Me.rbAfrond4)
        Me.grpAfrond.Controls.Add(Me.rbAfrond3)
        Me.grpAfrond.Controls.Add(Me.rbAfrond2)
        Me.grpAfrond.Controls.Add(Me.rbAfrond1)
        Me.grpAfrond.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAfrond.Location = New System.Drawing.Point(16, 188)
        Me.grpAfrond.Name = "grpAfrond"
        Me.grpAfrond.Size = New System.Drawing.Size(456, 124)
        Me.grpAfrond.TabIndex = 28
        Me.grpAfrond.TabStop = False
        Me.grpAfrond.Text = "Standaard afronding bedragen"
        '
        'rbAfrond0
        '
        Me.rbAfrond0.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfrond0.Location = New System.Drawing.Point(8, 54)
        Me.rbAfrond0.Name = "rbAfrond0"
        Me.rbAfrond0.Size = New System.Drawing.Size(104, 24)
        Me.rbAfrond0.TabIndex = 4
        Me.rbAfrond0.Text = "Op hele euro"
        '
        'rbAfrond4
        '
        Me.rbAfrond4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfrond4.Location = New System.Drawing.Point(228, 84)
        Me.rbAfrond4.Name = "rbAfrond4"
        Me.rbAfrond4.Size = New System.Drawing.Size(119, 24)
        Me.rbAfrond4.TabIndex = 3
        Me.rbAfrond4.Text = "Op € 1.000.000"
        '
        'rbAfrond3
        '
        Me.rbAfrond3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfrond3.Location = New System.Drawing.Point(228, 54)
        Me.rbAfrond3.Name = "rbAfrond3"
        Me.rbAfrond3.Size = New System.Drawing.Size(108, 24)
        Me.rbAfrond3.TabIndex = 2
        Me.rbAfrond3.Text = "Op € 100.000"
        '
        'rbAfrond2
        '
        Me.rbAfrond2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfrond2.Location = New System.Drawing.Point(8, 84)
        Me.rbAfrond2.Name = "rbAfrond2"
        Me.rbAfrond2.Size = New System.Drawing.Size(96, 24)
        Me.rbAfrond2.TabIndex = 1
        Me.rbAfrond2.Text = "Op € 1.000"
        '
        'rbAfrond1
        '
        Me.rbAfrond1.Checked = True
        Me.rbAfrond1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAfrond1.Location = New System.Drawing.Point(8, 24)
        Me.rbAfrond1.Name = "rbAfrond1"
        Me.rbAfrond1.Size = New System.Drawing.Size(323, 24)
        Me.rbAfrond1.TabIndex = 0
        Me.rbAfrond1.TabStop = True
        Me.rbAfrond1.Text = "Geen afronding (of afronding tot op 2 decimalen)"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.TabPage5.Controls.Add(Me.txtMaxBedrag)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.chkVA)
        Me.TabPage5.Controls.Add(Me.txtNaam)
        Me.TabPage5.Controls.Add(Me.Label1)
        Me.TabPage5.Controls.Add(Me.grpBoekJaar)
        Me.TabPage5.Controls.Add(Me.chkBoekJaar)
        Me.TabPage5.Controls.Add(Me.Panel5)
        Me.TabPage5.Controls.Add(Me.chkMelding)
        Me.TabPage5.Controls.Add(Me.txtBoekPeriode)
        Me.TabPage5.Controls.Add(Me.Label7)
        Me.TabPage5.Controls.Add(Me.txtPass)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1143, 399)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Diversen"
        '
        'txtMaxBedrag
        '
        Me.txtMaxBedrag.Location = New System.Drawing.Point(184, 64)
        Me.txtMaxBedrag.MaxLength = 7
        Me.txtMaxBedrag.Name = "txtMaxBedrag"
        Me.txtMaxBedrag.Size = New System.Drawing.Size(72, 21)
        Me.txtMaxBedrag.TabIndex = 202
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 29)
        Me.Label21.TabIndex = 201
        Me.Label21.Text = "Maximum bedrag voor een investering van geringe waarde"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkVA
        '
        Me.chkVA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVA.Location = New System.Drawing.Point(8, 121)
        Me.chkVA.Name = "chkVA"
        Me.chkVA.Size = New System.Drawing.Size(192, 24)
        Me.chkVA.TabIndex = 200
        Me.chkVA.Text = "Vervroegde afschrijving"
        '
        'txtNaam
        '
        Me.txtNaam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNaam.Location = New System.Drawing.Point(11, 291)
        Me.txtNaam.MaxLength = 50
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Size = New System.Drawing.Size(373, 21)
        Me.txtNaam.TabIndex = 199
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 265)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 23)
        Me.Label1.TabIndex = 198
        Me.Label1.Text = "Bedrijfsnaam"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpBoekJaar
        '
        Me.grpBoekJaar.Controls.Add(Me.Label20)
        Me.grpBoekJaar.Controls.Add(Me.Label19)
        Me.grpBoekJaar.Controls.Add(Me.nudEindMnd)
        Me.grpBoekJaar.Controls.Add(Me.nudEindDag)
        Me.grpBoekJaar.Controls.Add(Me.Label14)
        Me.grpBoekJaar.Controls.Add(Me.Label15)
        Me.grpBoekJaar.Controls.Add(Me.nudBeginDag)
        Me.grpBoekJaar.Controls.Add(Me.nudBeginMnd)
        Me.grpBoekJaar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBoekJaar.Location = New System.Drawing.Point(176, 181)
        Me.grpBoekJaar.Name = "grpBoekJaar"
        Me.grpBoekJaar.Size = New System.Drawing.Size(208, 104)
        Me.grpBoekJaar.TabIndex = 197
        Me.grpBoekJaar.TabStop = False
        Me.grpBoekJaar.Text = "Boekjaar"
        Me.grpBoekJaar.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 23)
        Me.Label20.TabIndex = 203
        Me.Label20.Text = "Maand"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(64, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 23)
        Me.Label19.TabIndex = 202
        Me.Label19.Text = "Dag"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudEindMnd
        '
        Me.nudEindMnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudEindMnd.Location = New System.Drawing.Point(8, 72)
        Me.nudEindMnd.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudEindMnd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEindMnd.Name = "nudEindMnd"
        Me.nudEindMnd.Size = New System.Drawing.Size(48, 21)
        Me.nudEindMnd.TabIndex = 201
        Me.nudEindMnd.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudEindDag
        '
        Me.nudEindDag.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudEindDag.Location = New System.Drawing.Point(56, 72)
        Me.nudEindDag.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudEindDag.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEindDag.Name = "nudEindDag"
        Me.nudEindDag.Size = New System.Drawing.Size(48, 21)
        Me.nudEindDag.TabIndex = 200
        Me.nudEindDag.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(112, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 23)
        Me.Label14.TabIndex = 195
        Me.Label14.Text = "Begin boekjaar"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(112, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 23)
        Me.Label15.TabIndex = 196
        Me.Label15.Text = "Einde boekjaar"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudBeginDag
        '
        Me.nudBeginDag.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudBeginDag.Location = New System.Drawing.Point(56, 40)
        Me.nudBeginDag.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudBeginDag.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBeginDag.Name = "nudBeginDag"
        Me.nudBeginDag.Size = New System.Drawing.Size(48, 21)
        Me.nudBeginDag.TabIndex = 198
        Me.nudBeginDag.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudBeginMnd
        '
        Me.nudBeginMnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudBeginMnd.Location = New System.Drawing.Point(8, 40)
        Me.nudBeginMnd.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudBeginMnd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBeginMnd.Name = "nudBeginMnd"
        Me.nudBeginMnd.Size = New System.Drawing.Size(48, 21)
        Me.nudBeginMnd.TabIndex = 199
        Me.nudBeginMnd.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkBoekJaar
        '
        Me.chkBoekJaar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBoekJaar.Checked = True
        Me.chkBoekJaar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoekJaar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBoekJaar.Location = New System.Drawing.Point(8, 151)
        Me.chkBoekJaar.Name = "chkBoekJaar"
        Me.chkBoekJaar.Size = New System.Drawing.Size(192, 24)
        Me.chkBoekJaar.TabIndex = 193
        Me.chkBoekJaar.Text = "Boekjaar = kalenderjaar"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(751, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(392, 399)
        Me.Panel5.TabIndex = 192
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 128)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(372, 52)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Loopt uw boekjaar niet precies van 1 januari t/m 31 december? Vul dan hier het juiste boekjaar in. Let op! het kalender waarmee  het boekjaar begint, is het jaar dat op de overzichten wordt vermeld."
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(372, 36)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Het programma genereert diverse meldingen welke uiteindelijk overbodig of lastig worden. Met deze optie kunnen ze worden uitgeschakeld."
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(372, 52)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Het ingevoerde wachtwoord is nodig wanneer geaccordeerde tallano stamkaarten toch aangepast dienen te worden of verwijderd moeten worden. Het standaard wachtwoord kan hier worden gewijzigd."
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(224, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Toelichting diversen"
        '
        'chkMelding
        '
        Me.chkMelding.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMelding.Checked = True
        Me.chkMelding.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMelding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMelding.Location = New System.Drawing.Point(8, 91)
        Me.chkMelding.Name = "chkMelding"
        Me.chkMelding.Size = New System.Drawing.Size(192, 24)
        Me.chkMelding.TabIndex = 4
        Me.chkMelding.Text = "Meldingen aan"
        '
        'txtBoekPeriode
        '
        Me.txtBoekPeriode.Location = New System.Drawing.Point(184, 37)
        Me.txtBoekPeriode.MaxLength = 7
        Me.txtBoekPeriode.Name = "txtBoekPeriode"
        Me.txtBoekPeriode.ReadOnly = True
        Me.txtBoekPeriode.Size = New System.Drawing.Size(72, 21)
        Me.txtBoekPeriode.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 23)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Actieve boekperiode (jjjj-mm)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(184, 10)
        Me.txtPass.MaxLength = 10
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = "*"c
        Me.txtPass.Size = New System.Drawing.Size(100, 21)
        Me.txtPass.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 23)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Wachtwoord akkoord invoer"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cntxtInstel
        '
        Me.cntxtInstel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSave2, Me.mnuDefault2, Me.MenuItem2})
        '
        'mnuSave2
        '
        Me.mnuSave2.Index = 0
        Me.mnuSave2.Text = "Instellingen bewaren"
        '
        'mnuDefault2
        '
        Me.mnuDefault2.Index = 1
        Me.mnuDefault2.Text = "Standaard instellingen"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "Helponderwerpen"
        '
        'HP1
        '
        Me.HP1.HelpNamespace = "http://help.example/handleiding/introductie.html"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1181, 52)
        Me.Panel4.TabIndex = 28
        '
        'Panel8
        '
        Me.Panel8.BackgroundImage = My.Resources.Resources.WelraLor200x45
        Me.Panel8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(976, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(205, 52)
        Me.Panel8.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.btnClose)
        Me.Panel6.Controls.Add(Me.btnDefault)
        Me.Panel6.Controls.Add(Me.btnSave)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 510)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel6.Size = New System.Drawing.Size(1181, 52)
        Me.Panel6.TabIndex = 29
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(4, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(15, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        Me.btnDefault.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDefault.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefault.Location = New System.Drawing.Point(965, 15)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(93, 22)
        Me.btnDefault.TabIndex = 0
        Me.btnDefault.Text = "Standaard"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(1058, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(108, 22)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Bewaren"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.TabControl1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 52)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel7.Size = New System.Drawing.Size(1181, 458)
        Me.Panel7.TabIndex = 30
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 52)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1181, 1)
        Me.Panel9.TabIndex = 31
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 509)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1181, 1)
        Me.Panel10.TabIndex = 32
        '
        'frmInstel
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.ClientSize = New System.Drawing.Size(1181, 562)
        Me.ContextMenu = Me.cntxtInstel
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel4)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HP1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstel"
        Me.HP1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Text = "Beheer GaldaRio instellingen"
        Me.grpPeriode.ResumeLayout(False)
        Me.grpCalc.ResumeLayout(False)
        Me.grpList1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.grpMethode.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.grpDoc.ResumeLayout(False)
        Me.grpAfrond.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.grpBoekJaar.ResumeLayout(False)
        CType(Me.nudEindMnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEindDag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBeginDag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBeginMnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
