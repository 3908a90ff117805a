Partial Class frmTallano
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTallano))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblJaarInvest = New System.Windows.Forms.Label()
        Me.txtOpmerking = New System.Windows.Forms.TextBox()
        Me.txtWOZ = New System.Windows.Forms.TextBox()
        Me.txtBoekdatum = New System.Windows.Forms.TextBox()
        Me.mnuTallano = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuMut = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuDocs = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuAfschrijf2 = New System.Windows.Forms.MenuItem()
        Me.mnuAfschrijf3 = New System.Windows.Forms.MenuItem()
        Me.mnuAfschrijf1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuBoekwaarde = New System.Windows.Forms.MenuItem()
        Me.mnuBoekwaarde2 = New System.Windows.Forms.MenuItem()
        Me.mnuOpmerk = New System.Windows.Forms.MenuItem()
        Me.mnuQuit = New System.Windows.Forms.MenuItem()
        Me.txtTallanoID = New System.Windows.Forms.TextBox()
        Me.lblAfwijk1 = New System.Windows.Forms.Label()
        Me.txtSubGroep = New System.Windows.Forms.TextBox()
        Me.txtGroep = New System.Windows.Forms.TextBox()
        Me.cboGroep = New System.Windows.Forms.ComboBox()
        Me.txtOmschrijving = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboSubGroep = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboSelectie = New System.Windows.Forms.ComboBox()
        Me.txtRestwaarde = New System.Windows.Forms.TextBox()
        Me.lblAanschaf = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBedrijf = New System.Windows.Forms.Label()
        Me.grpInvestAftrek = New System.Windows.Forms.GroupBox()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.txtInvest = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.txtInvestPercent = New System.Windows.Forms.TextBox()
        Me.lblInvestPercent = New System.Windows.Forms.Label()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.txtJaarInvest = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.grpVerzeker = New System.Windows.Forms.GroupBox()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.cboVerzekeraar = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.txtVerzekerdBedrag = New System.Windows.Forms.TextBox()
        Me.txtPolisNr = New System.Windows.Forms.TextBox()
        Me.txtGeldigTot = New System.Windows.Forms.TextBox()
        Me.chkInvestAftrek = New System.Windows.Forms.CheckBox()
        Me.txtHerinvest = New System.Windows.Forms.TextBox()
        Me.chkVerzekering = New System.Windows.Forms.CheckBox()
        Me.cboMethode = New System.Windows.Forms.ComboBox()
        Me.grpAfschrijf = New System.Windows.Forms.GroupBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.pnlFiscaal = New System.Windows.Forms.Panel()
        Me.Panel49 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtEindDatumFiscaal = New System.Windows.Forms.TextBox()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAantalFiscaal = New System.Windows.Forms.TextBox()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtProcentFiscaal = New System.Windows.Forms.TextBox()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRestwaardeFiscaal = New System.Windows.Forms.TextBox()
        Me.pnlEigenGebruik = New System.Windows.Forms.Panel()
        Me.chkEigen = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.pnlWOZ = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.pnlEconomisch = New System.Windows.Forms.Panel()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtEindDatum = New System.Windows.Forms.TextBox()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAantal = New System.Windows.Forms.TextBox()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlEigenGebruikFiller = New System.Windows.Forms.Panel()
        Me.pnlWOZFiller = New System.Windows.Forms.Panel()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.dtpInGebruik = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.dtpAanshafDat = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.txtInitieel = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.txtAanschaf = New System.Windows.Forms.TextBox()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.grpAfgevoerd = New System.Windows.Forms.GroupBox()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.txtAfvoerReden = New System.Windows.Forms.TextBox()
        Me.txtAfvoerdatum = New System.Windows.Forms.TextBox()
        Me.txtOpbrengst = New System.Windows.Forms.TextBox()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.txtBoekwinstFiscaal = New System.Windows.Forms.TextBox()
        Me.txtBoekWinst = New System.Windows.Forms.TextBox()
        Me.grpBoekwaarde = New System.Windows.Forms.GroupBox()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.txtAfschrijving = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.txtBoekwaarde = New System.Windows.Forms.TextBox()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cntxtTallano = New System.Windows.Forms.ContextMenu()
        Me.mnuSave2 = New System.Windows.Forms.MenuItem()
        Me.popBoekwaarde = New System.Windows.Forms.MenuItem()
        Me.popBoekwaarde2 = New System.Windows.Forms.MenuItem()
        Me.popOpmerk = New System.Windows.Forms.MenuItem()
        Me.mnuDelete2 = New System.Windows.Forms.MenuItem()
        Me.popHelp = New System.Windows.Forms.MenuItem()
        Me.grpActive = New System.Windows.Forms.GroupBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.lblGebouwID = New System.Windows.Forms.Label()
        Me.cmbGebouw = New System.Windows.Forms.ComboBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.HP1 = New System.Windows.Forms.HelpProvider()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtIngebruik = New System.Windows.Forms.TextBox()
        Me.txtAanschafDat = New System.Windows.Forms.TextBox()
        Me.txtGebouw = New System.Windows.Forms.TextBox()
        Me.txtSelectie = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EerstvolgendeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NieuwActivumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AccordeerDezeTallanoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccoordOpheffenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfvoerActiefOngedaanMakenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.VerwijderKaartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvTallano = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbCode = New System.Windows.Forms.RadioButton()
        Me.rdbOms = New System.Windows.Forms.RadioButton()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.pnlBoekwaarde = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.BewarenWijzigingenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpslaanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NieuwActivumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccorderenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccoordOpheffenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfvoerenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerwijderKaartToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeheerMutatiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeheerDocumentenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfschrijfstaatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BedrijfseconomiscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AfschtijfstaatFiscaalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerPeriodeschermToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OorspronkelijkhistorischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoekwaardeFinancieelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoekwaardeBedrijfseconomischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpmerkingenAlgemeenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblFout = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.grpInvestAftrek.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.grpVerzeker.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.grpAfschrijf.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.pnlFiscaal.SuspendLayout()
        Me.Panel49.SuspendLayout()
        Me.Panel46.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.pnlEigenGebruik.SuspendLayout()
        Me.pnlWOZ.SuspendLayout()
        Me.pnlEconomisch.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.grpAfgevoerd.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel52.SuspendLayout()
        Me.grpBoekwaarde.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel50.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.grpActive.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvTallano, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel40.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlBoekwaarde.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'lblJaarInvest
        '
        Me.lblJaarInvest.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblJaarInvest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJaarInvest.Location = New System.Drawing.Point(0, 0)
        Me.lblJaarInvest.Name = "lblJaarInvest"
        Me.lblJaarInvest.Size = New System.Drawing.Size(79, 27)
        Me.lblJaarInvest.TabIndex = 115
        Me.lblJaarInvest.Text = "Jaar"
        Me.lblJaarInvest.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.ToolTip1.SetToolTip(Me.lblJaarInvest, "Jaar besluit tot aanschaf")
        '
        'txtOpmerking
        '
        Me.txtOpmerking.AcceptsTab = True
        Me.txtOpmerking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOpmerking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOpmerking.Location = New System.Drawing.Point(3, 3)
        Me.txtOpmerking.Multiline = True
        Me.txtOpmerking.Name = "txtOpmerking"
        Me.txtOpmerking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOpmerking.Size = New System.Drawing.Size(317, 292)
        Me.txtOpmerking.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtOpmerking, "Hier kunt u opmerkingen plaatsen")
        '
        'txtWOZ
        '
        Me.txtWOZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWOZ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWOZ.Location = New System.Drawing.Point(108, 2)
        Me.txtWOZ.Name = "txtWOZ"
        Me.txtWOZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWOZ.Size = New System.Drawing.Size(93, 21)
        Me.txtWOZ.TabIndex = 0
        Me.txtWOZ.Text = "0"
        Me.txtWOZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtWOZ, "Vul hier de WOZ in.")
        '
        'txtBoekdatum
        '
        Me.txtBoekdatum.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBoekdatum.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtBoekdatum.Location = New System.Drawing.Point(0, 0)
        Me.txtBoekdatum.MaxLength = 10
        Me.txtBoekdatum.Name = "txtBoekdatum"
        Me.txtBoekdatum.Size = New System.Drawing.Size(68, 21)
        Me.txtBoekdatum.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtBoekdatum, "Dubbelklik om datum over te nemen uit kalender")
        '
        'mnuTallano
        '
        Me.mnuTallano.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem6, Me.MenuItem1, Me.MenuItem4, Me.MenuItem5, Me.MenuItem3, Me.mnuQuit})
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 0
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSave})
        Me.MenuItem6.Text = "Actiefkaart"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 0
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "Bewaren wijzigingen"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMut})
        Me.MenuItem1.Text = "Mutaties"
        '
        'mnuMut
        '
        Me.mnuMut.Index = 0
        Me.mnuMut.Text = "Beheer mutaties"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDocs})
        Me.MenuItem4.Text = "Documenten"
        '
        'mnuDocs
        '
        Me.mnuDocs.Index = 0
        Me.mnuDocs.Text = "Beheer documenten"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAfschrijf2, Me.mnuAfschrijf3, Me.mnuAfschrijf1})
        Me.MenuItem5.Text = "Afschrijfstaat"
        '
        'mnuAfschrijf2
        '
        Me.mnuAfschrijf2.Index = 0
        Me.mnuAfschrijf2.Text = "Bedrijfseconomisch"
        '
        'mnuAfschrijf3
        '
        Me.mnuAfschrijf3.Index = 1
        Me.mnuAfschrijf3.Text = "Per periode (scherm)"
        '
        'mnuAfschrijf1
        '
        Me.mnuAfschrijf1.Index = 2
        Me.mnuAfschrijf1.Text = "Oorspronkelijk (historisch)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBoekwaarde, Me.mnuBoekwaarde2, Me.mnuOpmerk})
        Me.MenuItem3.Text = "Extra"
        '
        'mnuBoekwaarde
        '
        Me.mnuBoekwaarde.Index = 0
        Me.mnuBoekwaarde.Text = "Boekwaarde financieel (historisch)"
        '
        'mnuBoekwaarde2
        '
        Me.mnuBoekwaarde2.Index = 1
        Me.mnuBoekwaarde2.Text = "Boekwaarde bedrijfseconomisch"
        '
        'mnuOpmerk
        '
        Me.mnuOpmerk.Index = 2
        Me.mnuOpmerk.Text = "Opmerkingen algemeen"
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 5
        Me.mnuQuit.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuQuit.Text = "Stoppen"
        '
        'txtTallanoID
        '
        Me.txtTallanoID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTallanoID.Location = New System.Drawing.Point(510, 19)
        Me.txtTallanoID.Name = "txtTallanoID"
        Me.txtTallanoID.ReadOnly = True
        Me.txtTallanoID.Size = New System.Drawing.Size(40, 21)
        Me.txtTallanoID.TabIndex = 180
        '
        'lblAfwijk1
        '
        Me.lblAfwijk1.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAfwijk1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfwijk1.Location = New System.Drawing.Point(5, 5)
        Me.lblAfwijk1.Name = "lblAfwijk1"
        Me.lblAfwijk1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAfwijk1.Size = New System.Drawing.Size(197, 20)
        Me.lblAfwijk1.TabIndex = 204
        Me.lblAfwijk1.Text = "Methode"
        Me.lblAfwijk1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSubGroep
        '
        Me.txtSubGroep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubGroep.Location = New System.Drawing.Point(248, 176)
        Me.txtSubGroep.MaxLength = 10
        Me.txtSubGroep.Name = "txtSubGroep"
        Me.txtSubGroep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubGroep.Size = New System.Drawing.Size(80, 21)
        Me.txtSubGroep.TabIndex = 178
        '
        'txtGroep
        '
        Me.txtGroep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroep.Location = New System.Drawing.Point(254, 153)
        Me.txtGroep.Name = "txtGroep"
        Me.txtGroep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroep.Size = New System.Drawing.Size(32, 21)
        Me.txtGroep.TabIndex = 177
        '
        'cboGroep
        '
        Me.cboGroep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboGroep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGroep.ItemHeight = 13
        Me.cboGroep.Location = New System.Drawing.Point(110, 5)
        Me.cboGroep.Name = "cboGroep"
        Me.cboGroep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGroep.Size = New System.Drawing.Size(292, 21)
        Me.cboGroep.TabIndex = 0
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOmschrijving.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOmschrijving.Location = New System.Drawing.Point(110, 5)
        Me.txtOmschrijving.MaxLength = 60
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOmschrijving.Size = New System.Drawing.Size(292, 21)
        Me.txtOmschrijving.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 21)
        Me.Label4.TabIndex = 144
        Me.Label4.Text = "Actief groep"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 21)
        Me.Label2.TabIndex = 174
        Me.Label2.Text = "Omschrijving"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 21)
        Me.Label5.TabIndex = 146
        Me.Label5.Text = "Actief subgroep"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSubGroep
        '
        Me.cboSubGroep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSubGroep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSubGroep.ItemHeight = 13
        Me.cboSubGroep.Location = New System.Drawing.Point(110, 5)
        Me.cboSubGroep.Name = "cboSubGroep"
        Me.cboSubGroep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSubGroep.Size = New System.Drawing.Size(292, 21)
        Me.cboSubGroep.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 21)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "Extra selectiecode"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSelectie
        '
        Me.cboSelectie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSelectie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectie.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSelectie.ItemHeight = 13
        Me.cboSelectie.Location = New System.Drawing.Point(110, 5)
        Me.cboSelectie.Name = "cboSelectie"
        Me.cboSelectie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSelectie.Size = New System.Drawing.Size(145, 21)
        Me.cboSelectie.TabIndex = 0
        '
        'txtRestwaarde
        '
        Me.txtRestwaarde.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtRestwaarde.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRestwaarde.Location = New System.Drawing.Point(109, 2)
        Me.txtRestwaarde.Name = "txtRestwaarde"
        Me.txtRestwaarde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRestwaarde.Size = New System.Drawing.Size(92, 21)
        Me.txtRestwaarde.TabIndex = 0
        Me.txtRestwaarde.Text = "0"
        Me.txtRestwaarde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAanschaf
        '
        Me.lblAanschaf.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblAanschaf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAanschaf.Location = New System.Drawing.Point(2, 2)
        Me.lblAanschaf.Name = "lblAanschaf"
        Me.lblAanschaf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAanschaf.Size = New System.Drawing.Size(198, 21)
        Me.lblAanschaf.TabIndex = 155
        Me.lblAanschaf.Text = "Aanschafwaarde"
        Me.lblAanschaf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStatus
        '
        Me.chkStatus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStatus.Location = New System.Drawing.Point(647, 368)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(160, 24)
        Me.chkStatus.TabIndex = 9
        Me.chkStatus.Text = "Akkoord actiefkaart"
        '
        'txtCode
        '
        Me.txtCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(110, 5)
        Me.txtCode.MaxLength = 20
        Me.txtCode.Name = "txtCode"
        Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCode.Size = New System.Drawing.Size(292, 21)
        Me.txtCode.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(105, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Code"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBedrijf
        '
        Me.lblBedrijf.BackColor = System.Drawing.Color.Transparent
        Me.lblBedrijf.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBedrijf.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblBedrijf.Location = New System.Drawing.Point(8, 13)
        Me.lblBedrijf.Name = "lblBedrijf"
        Me.lblBedrijf.Size = New System.Drawing.Size(59, 27)
        Me.lblBedrijf.TabIndex = 204
        Me.lblBedrijf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpInvestAftrek
        '
        Me.grpInvestAftrek.Controls.Add(Me.Panel32)
        Me.grpInvestAftrek.Controls.Add(Me.Panel31)
        Me.grpInvestAftrek.Controls.Add(Me.Panel30)
        Me.grpInvestAftrek.Controls.Add(Me.Label16)
        Me.grpInvestAftrek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpInvestAftrek.Enabled = False
        Me.grpInvestAftrek.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpInvestAftrek.Location = New System.Drawing.Point(0, 0)
        Me.grpInvestAftrek.Name = "grpInvestAftrek"
        Me.grpInvestAftrek.Size = New System.Drawing.Size(323, 106)
        Me.grpInvestAftrek.TabIndex = 6
        Me.grpInvestAftrek.TabStop = False
        '
        'Panel32
        '
        Me.Panel32.Controls.Add(Me.txtInvest)
        Me.Panel32.Controls.Add(Me.Label33)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel32.Location = New System.Drawing.Point(3, 47)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(161, 56)
        Me.Panel32.TabIndex = 243
        '
        'txtInvest
        '
        Me.txtInvest.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInvest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvest.Location = New System.Drawing.Point(0, 27)
        Me.txtInvest.MaxLength = 5
        Me.txtInvest.Name = "txtInvest"
        Me.txtInvest.ReadOnly = True
        Me.txtInvest.Size = New System.Drawing.Size(161, 21)
        Me.txtInvest.TabIndex = 0
        Me.txtInvest.Text = "0"
        Me.txtInvest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(161, 27)
        Me.Label33.TabIndex = 204
        Me.Label33.Text = "Bedrag"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.txtInvestPercent)
        Me.Panel31.Controls.Add(Me.lblInvestPercent)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel31.Location = New System.Drawing.Point(164, 47)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(77, 56)
        Me.Panel31.TabIndex = 242
        '
        'txtInvestPercent
        '
        Me.txtInvestPercent.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInvestPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvestPercent.Location = New System.Drawing.Point(0, 27)
        Me.txtInvestPercent.MaxLength = 5
        Me.txtInvestPercent.Name = "txtInvestPercent"
        Me.txtInvestPercent.ReadOnly = True
        Me.txtInvestPercent.Size = New System.Drawing.Size(77, 21)
        Me.txtInvestPercent.TabIndex = 1
        Me.txtInvestPercent.Text = "0"
        Me.txtInvestPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInvestPercent
        '
        Me.lblInvestPercent.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInvestPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvestPercent.Location = New System.Drawing.Point(0, 0)
        Me.lblInvestPercent.Name = "lblInvestPercent"
        Me.lblInvestPercent.Size = New System.Drawing.Size(77, 27)
        Me.lblInvestPercent.TabIndex = 113
        Me.lblInvestPercent.Text = "Percentage"
        Me.lblInvestPercent.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Panel30
        '
        Me.Panel30.Controls.Add(Me.txtJaarInvest)
        Me.Panel30.Controls.Add(Me.lblJaarInvest)
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel30.Location = New System.Drawing.Point(241, 47)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(79, 56)
        Me.Panel30.TabIndex = 241
        '
        'txtJaarInvest
        '
        Me.txtJaarInvest.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtJaarInvest.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJaarInvest.Location = New System.Drawing.Point(0, 27)
        Me.txtJaarInvest.Name = "txtJaarInvest"
        Me.txtJaarInvest.ReadOnly = True
        Me.txtJaarInvest.Size = New System.Drawing.Size(79, 21)
        Me.txtJaarInvest.TabIndex = 232
        Me.txtJaarInvest.Text = "0"
        Me.txtJaarInvest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(317, 30)
        Me.Label16.TabIndex = 240
        Me.Label16.Text = "Met het jaar wordt bedoeld het jaar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "waarin besloten is tot aanschaf"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'grpVerzeker
        '
        Me.grpVerzeker.Controls.Add(Me.Panel29)
        Me.grpVerzeker.Controls.Add(Me.Panel28)
        Me.grpVerzeker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpVerzeker.Enabled = False
        Me.grpVerzeker.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpVerzeker.Location = New System.Drawing.Point(0, 0)
        Me.grpVerzeker.Name = "grpVerzeker"
        Me.grpVerzeker.Size = New System.Drawing.Size(323, 89)
        Me.grpVerzeker.TabIndex = 4
        Me.grpVerzeker.TabStop = False
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.Label32)
        Me.Panel29.Controls.Add(Me.Label35)
        Me.Panel29.Controls.Add(Me.Label39)
        Me.Panel29.Controls.Add(Me.Panel36)
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel29.Location = New System.Drawing.Point(3, 17)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(317, 41)
        Me.Panel29.TabIndex = 202
        '
        'Label32
        '
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(0, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(134, 21)
        Me.Label32.TabIndex = 194
        Me.Label32.Text = "Verzekerd voor"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label35
        '
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(134, 20)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(104, 21)
        Me.Label35.TabIndex = 199
        Me.Label35.Text = "Polisnummer"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label39
        '
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(238, 20)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(79, 21)
        Me.Label39.TabIndex = 200
        Me.Label39.Text = "Geldig tot"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel36
        '
        Me.Panel36.Controls.Add(Me.cboVerzekeraar)
        Me.Panel36.Controls.Add(Me.Label31)
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel36.Location = New System.Drawing.Point(0, 0)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(317, 20)
        Me.Panel36.TabIndex = 201
        '
        'cboVerzekeraar
        '
        Me.cboVerzekeraar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboVerzekeraar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVerzekeraar.ItemHeight = 13
        Me.cboVerzekeraar.Location = New System.Drawing.Point(110, 0)
        Me.cboVerzekeraar.Name = "cboVerzekeraar"
        Me.cboVerzekeraar.Size = New System.Drawing.Size(207, 21)
        Me.cboVerzekeraar.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(110, 20)
        Me.Label31.TabIndex = 193
        Me.Label31.Text = "Verzekeraar"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel28
        '
        Me.Panel28.Controls.Add(Me.txtVerzekerdBedrag)
        Me.Panel28.Controls.Add(Me.txtPolisNr)
        Me.Panel28.Controls.Add(Me.txtGeldigTot)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel28.Location = New System.Drawing.Point(3, 58)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(317, 28)
        Me.Panel28.TabIndex = 201
        '
        'txtVerzekerdBedrag
        '
        Me.txtVerzekerdBedrag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVerzekerdBedrag.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerzekerdBedrag.Location = New System.Drawing.Point(0, 0)
        Me.txtVerzekerdBedrag.Name = "txtVerzekerdBedrag"
        Me.txtVerzekerdBedrag.Size = New System.Drawing.Size(134, 21)
        Me.txtVerzekerdBedrag.TabIndex = 0
        Me.txtVerzekerdBedrag.Text = "0"
        Me.txtVerzekerdBedrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPolisNr
        '
        Me.txtPolisNr.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtPolisNr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPolisNr.Location = New System.Drawing.Point(134, 0)
        Me.txtPolisNr.MaxLength = 20
        Me.txtPolisNr.Name = "txtPolisNr"
        Me.txtPolisNr.Size = New System.Drawing.Size(104, 21)
        Me.txtPolisNr.TabIndex = 0
        '
        'txtGeldigTot
        '
        Me.txtGeldigTot.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtGeldigTot.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGeldigTot.Location = New System.Drawing.Point(238, 0)
        Me.txtGeldigTot.MaxLength = 10
        Me.txtGeldigTot.Name = "txtGeldigTot"
        Me.txtGeldigTot.Size = New System.Drawing.Size(79, 21)
        Me.txtGeldigTot.TabIndex = 0
        Me.txtGeldigTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkInvestAftrek
        '
        Me.chkInvestAftrek.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkInvestAftrek.Enabled = False
        Me.chkInvestAftrek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkInvestAftrek.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInvestAftrek.Location = New System.Drawing.Point(3, 1)
        Me.chkInvestAftrek.Name = "chkInvestAftrek"
        Me.chkInvestAftrek.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.chkInvestAftrek.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkInvestAftrek.Size = New System.Drawing.Size(213, 16)
        Me.chkInvestAftrek.TabIndex = 0
        Me.chkInvestAftrek.Text = "Investeringsaftrek"
        Me.chkInvestAftrek.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtHerinvest
        '
        Me.txtHerinvest.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtHerinvest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHerinvest.Location = New System.Drawing.Point(109, 2)
        Me.txtHerinvest.Name = "txtHerinvest"
        Me.txtHerinvest.ReadOnly = True
        Me.txtHerinvest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHerinvest.Size = New System.Drawing.Size(92, 21)
        Me.txtHerinvest.TabIndex = 21
        Me.txtHerinvest.Text = "0"
        Me.txtHerinvest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkVerzekering
        '
        Me.chkVerzekering.BackColor = System.Drawing.Color.Transparent
        Me.chkVerzekering.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkVerzekering.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkVerzekering.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVerzekering.Location = New System.Drawing.Point(3, 4)
        Me.chkVerzekering.Name = "chkVerzekering"
        Me.chkVerzekering.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.chkVerzekering.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkVerzekering.Size = New System.Drawing.Size(110, 20)
        Me.chkVerzekering.TabIndex = 0
        Me.chkVerzekering.Text = "Verzekering"
        Me.chkVerzekering.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkVerzekering.UseVisualStyleBackColor = False
        '
        'cboMethode
        '
        Me.cboMethode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMethode.DropDownWidth = 350
        Me.cboMethode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMethode.Items.AddRange(New Object() {"---Selecteer een afschrijvingsmethode---", "Vast percentage van de aanschafwaarde (uitsluitend fiscaal)", "Vast percentage van de aanschafwaarde - Restwaarde", "Geen afschrijving", "Op basis van tussentijdse boekwaarde begin boekjaar"})
        Me.cboMethode.Location = New System.Drawing.Point(202, 5)
        Me.cboMethode.Name = "cboMethode"
        Me.cboMethode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMethode.Size = New System.Drawing.Size(200, 21)
        Me.cboMethode.TabIndex = 0
        '
        'grpAfschrijf
        '
        Me.grpAfschrijf.Controls.Add(Me.Panel16)
        Me.grpAfschrijf.Controls.Add(Me.Panel22)
        Me.grpAfschrijf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAfschrijf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAfschrijf.Location = New System.Drawing.Point(5, 199)
        Me.grpAfschrijf.Name = "grpAfschrijf"
        Me.grpAfschrijf.Size = New System.Drawing.Size(413, 357)
        Me.grpAfschrijf.TabIndex = 1
        Me.grpAfschrijf.TabStop = False
        Me.grpAfschrijf.Text = "Afschrijfgegevens"
        '
        'Panel16
        '
        Me.Panel16.AutoScroll = True
        Me.Panel16.Controls.Add(Me.pnlFiscaal)
        Me.Panel16.Controls.Add(Me.pnlEconomisch)
        Me.Panel16.Controls.Add(Me.Panel18)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(3, 47)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(407, 307)
        Me.Panel16.TabIndex = 233
        '
        'pnlFiscaal
        '
        Me.pnlFiscaal.Controls.Add(Me.Panel49)
        Me.pnlFiscaal.Controls.Add(Me.Panel46)
        Me.pnlFiscaal.Controls.Add(Me.Panel48)
        Me.pnlFiscaal.Controls.Add(Me.Panel47)
        Me.pnlFiscaal.Controls.Add(Me.Panel45)
        Me.pnlFiscaal.Controls.Add(Me.pnlEigenGebruik)
        Me.pnlFiscaal.Controls.Add(Me.pnlWOZ)
        Me.pnlFiscaal.Controls.Add(Me.Panel21)
        Me.pnlFiscaal.Controls.Add(Me.Label28)
        Me.pnlFiscaal.Controls.Add(Me.Panel19)
        Me.pnlFiscaal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFiscaal.Location = New System.Drawing.Point(203, 102)
        Me.pnlFiscaal.Name = "pnlFiscaal"
        Me.pnlFiscaal.Size = New System.Drawing.Size(204, 205)
        Me.pnlFiscaal.TabIndex = 235
        '
        'Panel49
        '
        Me.Panel49.Controls.Add(Me.Label27)
        Me.Panel49.Controls.Add(Me.txtEindDatumFiscaal)
        Me.Panel49.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel49.Location = New System.Drawing.Point(1, 180)
        Me.Panel49.Name = "Panel49"
        Me.Panel49.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel49.Size = New System.Drawing.Size(203, 25)
        Me.Panel49.TabIndex = 248
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(2, 2)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(107, 21)
        Me.Label27.TabIndex = 171
        Me.Label27.Text = "Einddatum"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEindDatumFiscaal
        '
        Me.txtEindDatumFiscaal.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtEindDatumFiscaal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEindDatumFiscaal.Location = New System.Drawing.Point(109, 2)
        Me.txtEindDatumFiscaal.MaxLength = 10
        Me.txtEindDatumFiscaal.Name = "txtEindDatumFiscaal"
        Me.txtEindDatumFiscaal.ReadOnly = True
        Me.txtEindDatumFiscaal.Size = New System.Drawing.Size(92, 21)
        Me.txtEindDatumFiscaal.TabIndex = 22
        '
        'Panel46
        '
        Me.Panel46.Controls.Add(Me.Label13)
        Me.Panel46.Controls.Add(Me.txtHerinvest)
        Me.Panel46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel46.Location = New System.Drawing.Point(1, 147)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel46.Size = New System.Drawing.Size(203, 25)
        Me.Panel46.TabIndex = 241
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(2, 2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 21)
        Me.Label13.TabIndex = 223
        Me.Label13.Text = "Herinvesteringsres."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel48
        '
        Me.Panel48.Controls.Add(Me.Label11)
        Me.Panel48.Controls.Add(Me.txtAantalFiscaal)
        Me.Panel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel48.Location = New System.Drawing.Point(1, 122)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel48.Size = New System.Drawing.Size(203, 25)
        Me.Panel48.TabIndex = 243
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(2, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 21)
        Me.Label11.TabIndex = 154
        Me.Label11.Text = "Afschr. in perioden"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAantalFiscaal
        '
        Me.txtAantalFiscaal.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtAantalFiscaal.Enabled = False
        Me.txtAantalFiscaal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAantalFiscaal.Location = New System.Drawing.Point(109, 2)
        Me.txtAantalFiscaal.Name = "txtAantalFiscaal"
        Me.txtAantalFiscaal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAantalFiscaal.Size = New System.Drawing.Size(92, 21)
        Me.txtAantalFiscaal.TabIndex = 0
        Me.txtAantalFiscaal.Text = "0"
        Me.txtAantalFiscaal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel47
        '
        Me.Panel47.Controls.Add(Me.Label12)
        Me.Panel47.Controls.Add(Me.txtProcentFiscaal)
        Me.Panel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel47.Location = New System.Drawing.Point(1, 97)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel47.Size = New System.Drawing.Size(203, 25)
        Me.Panel47.TabIndex = 242
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(2, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 21)
        Me.Label12.TabIndex = 156
        Me.Label12.Text = "Afschr. in %/jaar"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProcentFiscaal
        '
        Me.txtProcentFiscaal.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtProcentFiscaal.Enabled = False
        Me.txtProcentFiscaal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcentFiscaal.Location = New System.Drawing.Point(109, 2)
        Me.txtProcentFiscaal.MaxLength = 5
        Me.txtProcentFiscaal.Name = "txtProcentFiscaal"
        Me.txtProcentFiscaal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProcentFiscaal.Size = New System.Drawing.Size(92, 21)
        Me.txtProcentFiscaal.TabIndex = 0
        Me.txtProcentFiscaal.Text = "0"
        Me.txtProcentFiscaal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel45
        '
        Me.Panel45.Controls.Add(Me.Label19)
        Me.Panel45.Controls.Add(Me.txtRestwaardeFiscaal)
        Me.Panel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel45.Location = New System.Drawing.Point(1, 72)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel45.Size = New System.Drawing.Size(203, 25)
        Me.Panel45.TabIndex = 240
        '
        'Label19
        '
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(2, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 21)
        Me.Label19.TabIndex = 239
        Me.Label19.Text = "Restwaarde"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRestwaardeFiscaal
        '
        Me.txtRestwaardeFiscaal.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtRestwaardeFiscaal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRestwaardeFiscaal.Location = New System.Drawing.Point(109, 2)
        Me.txtRestwaardeFiscaal.Name = "txtRestwaardeFiscaal"
        Me.txtRestwaardeFiscaal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRestwaardeFiscaal.Size = New System.Drawing.Size(92, 21)
        Me.txtRestwaardeFiscaal.TabIndex = 0
        Me.txtRestwaardeFiscaal.Text = "0"
        Me.txtRestwaardeFiscaal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlEigenGebruik
        '
        Me.pnlEigenGebruik.Controls.Add(Me.chkEigen)
        Me.pnlEigenGebruik.Controls.Add(Me.Label34)
        Me.pnlEigenGebruik.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEigenGebruik.Location = New System.Drawing.Point(1, 47)
        Me.pnlEigenGebruik.Name = "pnlEigenGebruik"
        Me.pnlEigenGebruik.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlEigenGebruik.Size = New System.Drawing.Size(203, 25)
        Me.pnlEigenGebruik.TabIndex = 244
        '
        'chkEigen
        '
        Me.chkEigen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkEigen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEigen.Location = New System.Drawing.Point(106, 2)
        Me.chkEigen.Name = "chkEigen"
        Me.chkEigen.Padding = New System.Windows.Forms.Padding(3)
        Me.chkEigen.Size = New System.Drawing.Size(95, 21)
        Me.chkEigen.TabIndex = 0
        Me.chkEigen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEigen.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(2, 2)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 21)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Eigen gebruik?"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlWOZ
        '
        Me.pnlWOZ.Controls.Add(Me.txtWOZ)
        Me.pnlWOZ.Controls.Add(Me.Label29)
        Me.pnlWOZ.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWOZ.Location = New System.Drawing.Point(1, 22)
        Me.pnlWOZ.Name = "pnlWOZ"
        Me.pnlWOZ.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlWOZ.Size = New System.Drawing.Size(203, 25)
        Me.pnlWOZ.TabIndex = 239
        '
        'Label29
        '
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(2, 2)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 21)
        Me.Label29.TabIndex = 237
        Me.Label29.Text = "WOZ"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel21.Location = New System.Drawing.Point(1, 21)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(203, 1)
        Me.Panel21.TabIndex = 247
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(1, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(203, 21)
        Me.Label28.TabIndex = 235
        Me.Label28.Text = "Fiscaal  (va 1-1-2007)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel19.Location = New System.Drawing.Point(0, 0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(1, 205)
        Me.Panel19.TabIndex = 245
        '
        'pnlEconomisch
        '
        Me.pnlEconomisch.Controls.Add(Me.Panel51)
        Me.pnlEconomisch.Controls.Add(Me.Panel43)
        Me.pnlEconomisch.Controls.Add(Me.Panel42)
        Me.pnlEconomisch.Controls.Add(Me.Panel38)
        Me.pnlEconomisch.Controls.Add(Me.pnlEigenGebruikFiller)
        Me.pnlEconomisch.Controls.Add(Me.pnlWOZFiller)
        Me.pnlEconomisch.Controls.Add(Me.Panel44)
        Me.pnlEconomisch.Controls.Add(Me.Label1)
        Me.pnlEconomisch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEconomisch.Location = New System.Drawing.Point(0, 102)
        Me.pnlEconomisch.Name = "pnlEconomisch"
        Me.pnlEconomisch.Size = New System.Drawing.Size(203, 205)
        Me.pnlEconomisch.TabIndex = 233
        '
        'Panel51
        '
        Me.Panel51.Controls.Add(Me.Label36)
        Me.Panel51.Controls.Add(Me.txtEindDatum)
        Me.Panel51.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel51.Location = New System.Drawing.Point(0, 180)
        Me.Panel51.Name = "Panel51"
        Me.Panel51.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel51.Size = New System.Drawing.Size(203, 25)
        Me.Panel51.TabIndex = 239
        '
        'Label36
        '
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(2, 2)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(107, 21)
        Me.Label36.TabIndex = 171
        Me.Label36.Text = "Einddatum"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEindDatum
        '
        Me.txtEindDatum.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtEindDatum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEindDatum.Location = New System.Drawing.Point(109, 2)
        Me.txtEindDatum.MaxLength = 10
        Me.txtEindDatum.Name = "txtEindDatum"
        Me.txtEindDatum.ReadOnly = True
        Me.txtEindDatum.Size = New System.Drawing.Size(92, 21)
        Me.txtEindDatum.TabIndex = 15
        '
        'Panel43
        '
        Me.Panel43.Controls.Add(Me.Label10)
        Me.Panel43.Controls.Add(Me.txtAantal)
        Me.Panel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel43.Location = New System.Drawing.Point(0, 122)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel43.Size = New System.Drawing.Size(203, 25)
        Me.Panel43.TabIndex = 238
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 21)
        Me.Label10.TabIndex = 153
        Me.Label10.Text = "Afschr. in perioden"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAantal
        '
        Me.txtAantal.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtAantal.Enabled = False
        Me.txtAantal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAantal.Location = New System.Drawing.Point(109, 2)
        Me.txtAantal.Name = "txtAantal"
        Me.txtAantal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAantal.Size = New System.Drawing.Size(92, 21)
        Me.txtAantal.TabIndex = 0
        Me.txtAantal.Text = "0"
        Me.txtAantal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel42
        '
        Me.Panel42.Controls.Add(Me.Label9)
        Me.Panel42.Controls.Add(Me.txtPercent)
        Me.Panel42.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel42.Location = New System.Drawing.Point(0, 97)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel42.Size = New System.Drawing.Size(203, 25)
        Me.Panel42.TabIndex = 237
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(2, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 21)
        Me.Label9.TabIndex = 155
        Me.Label9.Text = "Afschr. in %/jaar"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPercent
        '
        Me.txtPercent.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtPercent.Enabled = False
        Me.txtPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercent.Location = New System.Drawing.Point(109, 2)
        Me.txtPercent.MaxLength = 5
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPercent.Size = New System.Drawing.Size(92, 21)
        Me.txtPercent.TabIndex = 0
        Me.txtPercent.Text = "0"
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel38
        '
        Me.Panel38.Controls.Add(Me.Label8)
        Me.Panel38.Controls.Add(Me.txtRestwaarde)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel38.Location = New System.Drawing.Point(0, 72)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel38.Size = New System.Drawing.Size(203, 25)
        Me.Panel38.TabIndex = 236
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(2, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 21)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Restwaarde"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlEigenGebruikFiller
        '
        Me.pnlEigenGebruikFiller.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEigenGebruikFiller.Location = New System.Drawing.Point(0, 47)
        Me.pnlEigenGebruikFiller.Name = "pnlEigenGebruikFiller"
        Me.pnlEigenGebruikFiller.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlEigenGebruikFiller.Size = New System.Drawing.Size(203, 25)
        Me.pnlEigenGebruikFiller.TabIndex = 240
        '
        'pnlWOZFiller
        '
        Me.pnlWOZFiller.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlWOZFiller.Location = New System.Drawing.Point(0, 22)
        Me.pnlWOZFiller.Name = "pnlWOZFiller"
        Me.pnlWOZFiller.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlWOZFiller.Size = New System.Drawing.Size(203, 25)
        Me.pnlWOZFiller.TabIndex = 241
        '
        'Panel44
        '
        Me.Panel44.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel44.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel44.Location = New System.Drawing.Point(0, 21)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(203, 1)
        Me.Panel44.TabIndex = 247
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(203, 21)
        Me.Label1.TabIndex = 234
        Me.Label1.Text = "Bedrijfseconomisch"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.Panel20)
        Me.Panel18.Controls.Add(Me.Panel41)
        Me.Panel18.Controls.Add(Me.Panel23)
        Me.Panel18.Controls.Add(Me.Panel17)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(0, 0)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel18.Size = New System.Drawing.Size(407, 102)
        Me.Panel18.TabIndex = 234
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.dtpInGebruik)
        Me.Panel20.Controls.Add(Me.Label15)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(4, 79)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel20.Size = New System.Drawing.Size(399, 25)
        Me.Panel20.TabIndex = 242
        '
        'dtpInGebruik
        '
        Me.dtpInGebruik.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpInGebruik.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInGebruik.Location = New System.Drawing.Point(200, 2)
        Me.dtpInGebruik.Name = "dtpInGebruik"
        Me.dtpInGebruik.Size = New System.Drawing.Size(197, 21)
        Me.dtpInGebruik.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(2, 2)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(198, 21)
        Me.Label15.TabIndex = 239
        Me.Label15.Text = "Datum in gebruik"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel41
        '
        Me.Panel41.Controls.Add(Me.dtpAanshafDat)
        Me.Panel41.Controls.Add(Me.Label22)
        Me.Panel41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel41.Location = New System.Drawing.Point(4, 55)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel41.Size = New System.Drawing.Size(399, 24)
        Me.Panel41.TabIndex = 235
        '
        'dtpAanshafDat
        '
        Me.dtpAanshafDat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpAanshafDat.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAanshafDat.Location = New System.Drawing.Point(200, 2)
        Me.dtpAanshafDat.Name = "dtpAanshafDat"
        Me.dtpAanshafDat.Size = New System.Drawing.Size(197, 21)
        Me.dtpAanshafDat.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(2, 2)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(198, 20)
        Me.Label22.TabIndex = 170
        Me.Label22.Text = "Aanschafdatum"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.txtInitieel)
        Me.Panel23.Controls.Add(Me.Label7)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel23.Location = New System.Drawing.Point(4, 29)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel23.Size = New System.Drawing.Size(399, 26)
        Me.Panel23.TabIndex = 243
        '
        'txtInitieel
        '
        Me.txtInitieel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInitieel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInitieel.Location = New System.Drawing.Point(200, 2)
        Me.txtInitieel.Name = "txtInitieel"
        Me.txtInitieel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInitieel.Size = New System.Drawing.Size(197, 21)
        Me.txtInitieel.TabIndex = 0
        Me.txtInitieel.Text = "0"
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(198, 22)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Initiële afschrijving"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.txtAanschaf)
        Me.Panel17.Controls.Add(Me.lblAanschaf)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(4, 4)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel17.Size = New System.Drawing.Size(399, 25)
        Me.Panel17.TabIndex = 234
        '
        'txtAanschaf
        '
        Me.txtAanschaf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAanschaf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAanschaf.Location = New System.Drawing.Point(200, 2)
        Me.txtAanschaf.Name = "txtAanschaf"
        Me.txtAanschaf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAanschaf.Size = New System.Drawing.Size(197, 21)
        Me.txtAanschaf.TabIndex = 0
        Me.txtAanschaf.Text = "0"
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.cboMethode)
        Me.Panel22.Controls.Add(Me.lblAfwijk1)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Location = New System.Drawing.Point(3, 17)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel22.Size = New System.Drawing.Size(407, 30)
        Me.Panel22.TabIndex = 234
        '
        'grpAfgevoerd
        '
        Me.grpAfgevoerd.Controls.Add(Me.Panel27)
        Me.grpAfgevoerd.Controls.Add(Me.Panel26)
        Me.grpAfgevoerd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpAfgevoerd.Enabled = False
        Me.grpAfgevoerd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAfgevoerd.Location = New System.Drawing.Point(10, 503)
        Me.grpAfgevoerd.Name = "grpAfgevoerd"
        Me.grpAfgevoerd.Size = New System.Drawing.Size(323, 103)
        Me.grpAfgevoerd.TabIndex = 253
        Me.grpAfgevoerd.TabStop = False
        Me.grpAfgevoerd.Text = "Gegevens afvoer"
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.Label24)
        Me.Panel27.Controls.Add(Me.Label25)
        Me.Panel27.Controls.Add(Me.Label23)
        Me.Panel27.Controls.Add(Me.Label30)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel27.Location = New System.Drawing.Point(3, 17)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(317, 27)
        Me.Panel27.TabIndex = 248
        '
        'Label24
        '
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(80, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(89, 27)
        Me.Label24.TabIndex = 203
        Me.Label24.Text = "Reden afvoer"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 27)
        Me.Label25.TabIndex = 202
        Me.Label25.Text = "Afgevoerd op"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label23
        '
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(169, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 27)
        Me.Label23.TabIndex = 245
        Me.Label23.Text = "Opbrengst"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label30
        '
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(243, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(74, 27)
        Me.Label30.TabIndex = 246
        Me.Label30.Text = "Boekwinst / BWFiscaal"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.txtAfvoerReden)
        Me.Panel26.Controls.Add(Me.txtAfvoerdatum)
        Me.Panel26.Controls.Add(Me.txtOpbrengst)
        Me.Panel26.Controls.Add(Me.Panel52)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel26.Location = New System.Drawing.Point(3, 44)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Padding = New System.Windows.Forms.Padding(0, 10, 0, 5)
        Me.Panel26.Size = New System.Drawing.Size(317, 56)
        Me.Panel26.TabIndex = 247
        '
        'txtAfvoerReden
        '
        Me.txtAfvoerReden.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAfvoerReden.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAfvoerReden.Location = New System.Drawing.Point(80, 10)
        Me.txtAfvoerReden.MaxLength = 60
        Me.txtAfvoerReden.Name = "txtAfvoerReden"
        Me.txtAfvoerReden.ReadOnly = True
        Me.txtAfvoerReden.Size = New System.Drawing.Size(92, 21)
        Me.txtAfvoerReden.TabIndex = 1
        '
        'txtAfvoerdatum
        '
        Me.txtAfvoerdatum.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtAfvoerdatum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAfvoerdatum.Location = New System.Drawing.Point(0, 10)
        Me.txtAfvoerdatum.MaxLength = 60
        Me.txtAfvoerdatum.Name = "txtAfvoerdatum"
        Me.txtAfvoerdatum.ReadOnly = True
        Me.txtAfvoerdatum.Size = New System.Drawing.Size(80, 21)
        Me.txtAfvoerdatum.TabIndex = 0
        '
        'txtOpbrengst
        '
        Me.txtOpbrengst.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtOpbrengst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpbrengst.Location = New System.Drawing.Point(172, 10)
        Me.txtOpbrengst.MaxLength = 60
        Me.txtOpbrengst.Name = "txtOpbrengst"
        Me.txtOpbrengst.ReadOnly = True
        Me.txtOpbrengst.Size = New System.Drawing.Size(74, 21)
        Me.txtOpbrengst.TabIndex = 2
        '
        'Panel52
        '
        Me.Panel52.Controls.Add(Me.txtBoekwinstFiscaal)
        Me.Panel52.Controls.Add(Me.txtBoekWinst)
        Me.Panel52.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel52.Location = New System.Drawing.Point(246, 10)
        Me.Panel52.Name = "Panel52"
        Me.Panel52.Size = New System.Drawing.Size(71, 41)
        Me.Panel52.TabIndex = 4
        '
        'txtBoekwinstFiscaal
        '
        Me.txtBoekwinstFiscaal.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtBoekwinstFiscaal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekwinstFiscaal.Location = New System.Drawing.Point(0, 20)
        Me.txtBoekwinstFiscaal.MaxLength = 60
        Me.txtBoekwinstFiscaal.Name = "txtBoekwinstFiscaal"
        Me.txtBoekwinstFiscaal.ReadOnly = True
        Me.HP1.SetShowHelp(Me.txtBoekwinstFiscaal, True)
        Me.txtBoekwinstFiscaal.Size = New System.Drawing.Size(71, 21)
        Me.txtBoekwinstFiscaal.TabIndex = 5
        '
        'txtBoekWinst
        '
        Me.txtBoekWinst.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBoekWinst.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoekWinst.Location = New System.Drawing.Point(0, 0)
        Me.txtBoekWinst.MaxLength = 60
        Me.txtBoekWinst.Name = "txtBoekWinst"
        Me.txtBoekWinst.ReadOnly = True
        Me.txtBoekWinst.Size = New System.Drawing.Size(71, 21)
        Me.txtBoekWinst.TabIndex = 4
        '
        'grpBoekwaarde
        '
        Me.grpBoekwaarde.Controls.Add(Me.Panel34)
        Me.grpBoekwaarde.Controls.Add(Me.Panel50)
        Me.grpBoekwaarde.Controls.Add(Me.Label20)
        Me.grpBoekwaarde.Controls.Add(Me.Panel35)
        Me.grpBoekwaarde.Controls.Add(Me.Panel37)
        Me.grpBoekwaarde.Controls.Add(Me.Panel33)
        Me.grpBoekwaarde.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpBoekwaarde.Enabled = False
        Me.grpBoekwaarde.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBoekwaarde.Location = New System.Drawing.Point(0, 0)
        Me.grpBoekwaarde.Name = "grpBoekwaarde"
        Me.grpBoekwaarde.Size = New System.Drawing.Size(413, 55)
        Me.grpBoekwaarde.TabIndex = 236
        Me.grpBoekwaarde.TabStop = False
        Me.grpBoekwaarde.Visible = False
        '
        'Panel34
        '
        Me.Panel34.Controls.Add(Me.Label26)
        Me.Panel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel34.Location = New System.Drawing.Point(291, 17)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(51, 35)
        Me.Panel34.TabIndex = 243
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 35)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "op"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel50
        '
        Me.Panel50.Controls.Add(Me.txtAfschrijving)
        Me.Panel50.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel50.Location = New System.Drawing.Point(223, 17)
        Me.Panel50.Name = "Panel50"
        Me.Panel50.Size = New System.Drawing.Size(68, 35)
        Me.Panel50.TabIndex = 247
        '
        'txtAfschrijving
        '
        Me.txtAfschrijving.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAfschrijving.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAfschrijving.Location = New System.Drawing.Point(0, 0)
        Me.txtAfschrijving.Name = "txtAfschrijving"
        Me.txtAfschrijving.Size = New System.Drawing.Size(68, 21)
        Me.txtAfschrijving.TabIndex = 0
        Me.txtAfschrijving.Text = "0"
        Me.txtAfschrijving.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(152, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 35)
        Me.Label20.TabIndex = 246
        Me.Label20.Text = "Afschrijving boekjaar"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel35
        '
        Me.Panel35.Controls.Add(Me.txtBoekwaarde)
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel35.Location = New System.Drawing.Point(77, 17)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(75, 35)
        Me.Panel35.TabIndex = 237
        '
        'txtBoekwaarde
        '
        Me.txtBoekwaarde.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBoekwaarde.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtBoekwaarde.Location = New System.Drawing.Point(0, 0)
        Me.txtBoekwaarde.Name = "txtBoekwaarde"
        Me.txtBoekwaarde.Size = New System.Drawing.Size(75, 21)
        Me.txtBoekwaarde.TabIndex = 0
        Me.txtBoekwaarde.Text = "0"
        Me.txtBoekwaarde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.Label18)
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel37.Location = New System.Drawing.Point(3, 17)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(74, 35)
        Me.Panel37.TabIndex = 245
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 21)
        Me.Label18.TabIndex = 236
        Me.Label18.Text = "Boekwaarde "
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel33
        '
        Me.Panel33.Controls.Add(Me.Label17)
        Me.Panel33.Controls.Add(Me.txtBoekdatum)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel33.Location = New System.Drawing.Point(342, 17)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(68, 35)
        Me.Panel33.TabIndex = 242
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(0, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 14)
        Me.Label17.TabIndex = 238
        Me.Label17.Text = "dd-mm-jjjj"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cntxtTallano
        '
        Me.cntxtTallano.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSave2, Me.popBoekwaarde, Me.popBoekwaarde2, Me.popOpmerk, Me.mnuDelete2, Me.popHelp})
        '
        'mnuSave2
        '
        Me.mnuSave2.Index = 0
        Me.mnuSave2.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave2.Text = "Bewaren wijzigingen"
        '
        'popBoekwaarde
        '
        Me.popBoekwaarde.Index = 1
        Me.popBoekwaarde.Text = "Boekwaarde financieel (historisch)"
        Me.popBoekwaarde.Visible = False
        '
        'popBoekwaarde2
        '
        Me.popBoekwaarde2.Index = 2
        Me.popBoekwaarde2.Text = "Boekwaarde bedrijfseconomisch"
        Me.popBoekwaarde2.Visible = False
        '
        'popOpmerk
        '
        Me.popOpmerk.Index = 3
        Me.popOpmerk.Text = "Opmerkingen algemeen"
        '
        'mnuDelete2
        '
        Me.mnuDelete2.Index = 4
        Me.mnuDelete2.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.mnuDelete2.Text = "Verwijderen actief kaart"
        '
        'popHelp
        '
        Me.popHelp.Index = 5
        Me.popHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.popHelp.Text = "Helponderwerpen"
        '
        'grpActive
        '
        Me.grpActive.Controls.Add(Me.Panel10)
        Me.grpActive.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpActive.Location = New System.Drawing.Point(5, 23)
        Me.grpActive.Name = "grpActive"
        Me.grpActive.Size = New System.Drawing.Size(413, 176)
        Me.grpActive.TabIndex = 1
        Me.grpActive.TabStop = False
        Me.grpActive.Text = "Actief"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel15)
        Me.Panel10.Controls.Add(Me.Panel14)
        Me.Panel10.Controls.Add(Me.Panel13)
        Me.Panel10.Controls.Add(Me.Panel12)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(3, 17)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(407, 156)
        Me.Panel10.TabIndex = 238
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.cboSelectie)
        Me.Panel15.Controls.Add(Me.Label6)
        Me.Panel15.Controls.Add(Me.lblGebouwID)
        Me.Panel15.Controls.Add(Me.cmbGebouw)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Location = New System.Drawing.Point(0, 124)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel15.Size = New System.Drawing.Size(407, 31)
        Me.Panel15.TabIndex = 4
        '
        'lblGebouwID
        '
        Me.lblGebouwID.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblGebouwID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGebouwID.Location = New System.Drawing.Point(255, 5)
        Me.lblGebouwID.Name = "lblGebouwID"
        Me.lblGebouwID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGebouwID.Size = New System.Drawing.Size(54, 21)
        Me.lblGebouwID.TabIndex = 1
        Me.lblGebouwID.Text = "Gebouw"
        Me.lblGebouwID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbGebouw
        '
        Me.cmbGebouw.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbGebouw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGebouw.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGebouw.ItemHeight = 13
        Me.cmbGebouw.Location = New System.Drawing.Point(309, 5)
        Me.cmbGebouw.Name = "cmbGebouw"
        Me.cmbGebouw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbGebouw.Size = New System.Drawing.Size(93, 21)
        Me.cmbGebouw.TabIndex = 0
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.cboSubGroep)
        Me.Panel14.Controls.Add(Me.Label5)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(0, 93)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel14.Size = New System.Drawing.Size(407, 31)
        Me.Panel14.TabIndex = 3
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.cboGroep)
        Me.Panel13.Controls.Add(Me.Label4)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 62)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel13.Size = New System.Drawing.Size(407, 31)
        Me.Panel13.TabIndex = 2
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.txtOmschrijving)
        Me.Panel12.Controls.Add(Me.Label2)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 31)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel12.Size = New System.Drawing.Size(407, 31)
        Me.Panel12.TabIndex = 1
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.txtCode)
        Me.Panel11.Controls.Add(Me.Label3)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel11.Size = New System.Drawing.Size(407, 31)
        Me.Panel11.TabIndex = 2
        '
        'HP1
        '
        Me.HP1.HelpNamespace = "http://manual.example/GaldaRio/introductie.html"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(2, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 13)
        Me.Label21.TabIndex = 241
        Me.Label21.Text = "Selecteer een actief"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1016, 46)
        Me.Panel2.TabIndex = 242
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.PictureBox1)
        Me.Panel9.Controls.Add(Me.lblBedrijf)
        Me.Panel9.Controls.Add(Me.txtIngebruik)
        Me.Panel9.Controls.Add(Me.txtAanschafDat)
        Me.Panel9.Controls.Add(Me.txtTallanoID)
        Me.Panel9.Controls.Add(Me.txtGebouw)
        Me.Panel9.Controls.Add(Me.txtSelectie)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(15, 15, 15, 5)
        Me.Panel9.Size = New System.Drawing.Size(811, 46)
        Me.Panel9.TabIndex = 206
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(3, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'txtIngebruik
        '
        Me.txtIngebruik.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIngebruik.Location = New System.Drawing.Point(187, 19)
        Me.txtIngebruik.MaxLength = 10
        Me.txtIngebruik.Name = "txtIngebruik"
        Me.txtIngebruik.Size = New System.Drawing.Size(80, 21)
        Me.txtIngebruik.TabIndex = 209
        '
        'txtAanschafDat
        '
        Me.txtAanschafDat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAanschafDat.Location = New System.Drawing.Point(80, 18)
        Me.txtAanschafDat.MaxLength = 10
        Me.txtAanschafDat.Name = "txtAanschafDat"
        Me.txtAanschafDat.Size = New System.Drawing.Size(80, 21)
        Me.txtAanschafDat.TabIndex = 207
        '
        'txtGebouw
        '
        Me.txtGebouw.Location = New System.Drawing.Point(335, 18)
        Me.txtGebouw.Name = "txtGebouw"
        Me.txtGebouw.Size = New System.Drawing.Size(85, 21)
        Me.txtGebouw.TabIndex = 206
        '
        'txtSelectie
        '
        Me.txtSelectie.Location = New System.Drawing.Point(423, 18)
        Me.txtSelectie.Name = "txtSelectie"
        Me.txtSelectie.Size = New System.Drawing.Size(81, 21)
        Me.txtSelectie.TabIndex = 205
        '
        'Panel8
        '
        Me.Panel8.BackgroundImage = My.Resources.Resources.WelraLor200x45
        Me.Panel8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(811, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(205, 46)
        Me.Panel8.TabIndex = 205
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EerstvolgendeMenuItem, Me.NieuwActivumToolStripMenuItem, Me.ToolStripSeparator3, Me.AccordeerDezeTallanoToolStripMenuItem, Me.AccoordOpheffenToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripMenuItem1, Me.AfvoerActiefOngedaanMakenToolStripMenuItem, Me.ToolStripSeparator1, Me.VerwijderKaartToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(331, 176)
        '
        'EerstvolgendeMenuItem
        '
        Me.EerstvolgendeMenuItem.Name = "EerstvolgendeMenuItem"
        Me.EerstvolgendeMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.EerstvolgendeMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.EerstvolgendeMenuItem.Text = "Eerstvolgende niet geconverteerde actief"
        Me.EerstvolgendeMenuItem.Visible = False
        '
        'NieuwActivumToolStripMenuItem
        '
        Me.NieuwActivumToolStripMenuItem.Name = "NieuwActivumToolStripMenuItem"
        Me.NieuwActivumToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NieuwActivumToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.NieuwActivumToolStripMenuItem.Text = "Nieuw actief"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(327, 6)
        '
        'AccordeerDezeTallanoToolStripMenuItem
        '
        Me.AccordeerDezeTallanoToolStripMenuItem.Name = "AccordeerDezeTallanoToolStripMenuItem"
        Me.AccordeerDezeTallanoToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.AccordeerDezeTallanoToolStripMenuItem.Text = "Accorderen"
        '
        'AccoordOpheffenToolStripMenuItem
        '
        Me.AccoordOpheffenToolStripMenuItem.Name = "AccoordOpheffenToolStripMenuItem"
        Me.AccoordOpheffenToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.AccoordOpheffenToolStripMenuItem.Text = "Accoord opheffen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(327, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem1.Text = "Afvoeren"
        '
        'AfvoerActiefOngedaanMakenToolStripMenuItem
        '
        Me.AfvoerActiefOngedaanMakenToolStripMenuItem.Name = "AfvoerActiefOngedaanMakenToolStripMenuItem"
        Me.AfvoerActiefOngedaanMakenToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.AfvoerActiefOngedaanMakenToolStripMenuItem.Text = "Afvoer actief ongedaan maken"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(327, 6)
        '
        'VerwijderKaartToolStripMenuItem
        '
        Me.VerwijderKaartToolStripMenuItem.Name = "VerwijderKaartToolStripMenuItem"
        Me.VerwijderKaartToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.VerwijderKaartToolStripMenuItem.Text = "Verwijder kaart"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 46)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvTallano)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label21)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel24)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkStatus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtGroep)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSubGroep)
        Me.SplitContainer1.Panel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.SplitContainer1.Size = New System.Drawing.Size(1016, 637)
        Me.SplitContainer1.SplitterDistance = 244
        Me.SplitContainer1.TabIndex = 246
        '
        'dgvTallano
        '
        Me.dgvTallano.AllowUserToAddRows = False
        Me.dgvTallano.AllowUserToDeleteRows = False
        Me.dgvTallano.AllowUserToOrderColumns = True
        Me.dgvTallano.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvTallano.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvTallano.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTallano.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvTallano.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTallano.Location = New System.Drawing.Point(2, 15)
        Me.dgvTallano.MultiSelect = False
        Me.dgvTallano.Name = "dgvTallano"
        Me.dgvTallano.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvTallano.RowHeadersWidth = 15
        Me.dgvTallano.RowTemplate.Height = 20
        Me.dgvTallano.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTallano.Size = New System.Drawing.Size(240, 583)
        Me.dgvTallano.StandardTab = True
        Me.dgvTallano.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbCode)
        Me.GroupBox1.Controls.Add(Me.rdbOms)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(2, 598)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 37)
        Me.GroupBox1.TabIndex = 242
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sortering"
        '
        'rdbCode
        '
        Me.rdbCode.AutoSize = True
        Me.rdbCode.Location = New System.Drawing.Point(157, 14)
        Me.rdbCode.Name = "rdbCode"
        Me.rdbCode.Size = New System.Drawing.Size(50, 17)
        Me.rdbCode.TabIndex = 1
        Me.rdbCode.TabStop = True
        Me.rdbCode.Text = "Code"
        Me.rdbCode.UseVisualStyleBackColor = True
        '
        'rdbOms
        '
        Me.rdbOms.AutoSize = True
        Me.rdbOms.Checked = True
        Me.rdbOms.Location = New System.Drawing.Point(34, 14)
        Me.rdbOms.Name = "rdbOms"
        Me.rdbOms.Size = New System.Drawing.Size(86, 17)
        Me.rdbOms.TabIndex = 0
        Me.rdbOms.TabStop = True
        Me.rdbOms.Text = "Omschrijving"
        Me.rdbOms.UseVisualStyleBackColor = True
        '
        'Panel24
        '
        Me.Panel24.Controls.Add(Me.Panel25)
        Me.Panel24.Controls.Add(Me.grpAfgevoerd)
        Me.Panel24.Controls.Add(Me.Panel40)
        Me.Panel24.Controls.Add(Me.Panel39)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel24.Location = New System.Drawing.Point(425, 21)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel24.Size = New System.Drawing.Size(343, 616)
        Me.Panel24.TabIndex = 255
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.txtOpmerking)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel25.Location = New System.Drawing.Point(10, 205)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel25.Size = New System.Drawing.Size(323, 298)
        Me.Panel25.TabIndex = 253
        '
        'Panel40
        '
        Me.Panel40.Controls.Add(Me.chkInvestAftrek)
        Me.Panel40.Controls.Add(Me.grpInvestAftrek)
        Me.Panel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel40.Location = New System.Drawing.Point(10, 99)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(323, 106)
        Me.Panel40.TabIndex = 255
        '
        'Panel39
        '
        Me.Panel39.Controls.Add(Me.chkVerzekering)
        Me.Panel39.Controls.Add(Me.grpVerzeker)
        Me.Panel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel39.Location = New System.Drawing.Point(10, 10)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(323, 89)
        Me.Panel39.TabIndex = 254
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.grpAfschrijf)
        Me.Panel6.Controls.Add(Me.pnlBoekwaarde)
        Me.Panel6.Controls.Add(Me.grpActive)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(2, 21)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel6.Size = New System.Drawing.Size(423, 616)
        Me.Panel6.TabIndex = 254
        '
        'pnlBoekwaarde
        '
        Me.pnlBoekwaarde.Controls.Add(Me.grpBoekwaarde)
        Me.pnlBoekwaarde.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBoekwaarde.Location = New System.Drawing.Point(5, 556)
        Me.pnlBoekwaarde.Name = "pnlBoekwaarde"
        Me.pnlBoekwaarde.Size = New System.Drawing.Size(413, 55)
        Me.pnlBoekwaarde.TabIndex = 241
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(413, 18)
        Me.Label14.TabIndex = 240
        Me.Label14.Text = "Controleren en accorderen tallano kaarten"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.MenuStrip1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(2, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(766, 21)
        Me.Panel4.TabIndex = 253
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BewarenWijzigingenToolStripMenuItem, Me.BeheerMutatiesToolStripMenuItem, Me.BeheerDocumentenToolStripMenuItem, Me.AfschrijfstaatToolStripMenuItem, Me.ExtraToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(766, 21)
        Me.MenuStrip1.Stretch = False
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'BewarenWijzigingenToolStripMenuItem
        '
        Me.BewarenWijzigingenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpslaanToolStripMenuItem, Me.NieuwActivumToolStripMenuItem1, Me.AccorderenToolStripMenuItem, Me.AccoordOpheffenToolStripMenuItem1, Me.AfvoerenToolStripMenuItem, Me.VerwijderKaartToolStripMenuItem1})
        Me.BewarenWijzigingenToolStripMenuItem.Name = "BewarenWijzigingenToolStripMenuItem"
        Me.BewarenWijzigingenToolStripMenuItem.Size = New System.Drawing.Size(52, 17)
        Me.BewarenWijzigingenToolStripMenuItem.Text = "Actief"
        '
        'OpslaanToolStripMenuItem
        '
        Me.OpslaanToolStripMenuItem.Name = "OpslaanToolStripMenuItem"
        Me.OpslaanToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.OpslaanToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.OpslaanToolStripMenuItem.Text = "Bewaren"
        '
        'NieuwActivumToolStripMenuItem1
        '
        Me.NieuwActivumToolStripMenuItem1.Name = "NieuwActivumToolStripMenuItem1"
        Me.NieuwActivumToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NieuwActivumToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.NieuwActivumToolStripMenuItem1.Text = "Nieuw actief"
        '
        'AccorderenToolStripMenuItem
        '
        Me.AccorderenToolStripMenuItem.Name = "AccorderenToolStripMenuItem"
        Me.AccorderenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AccorderenToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AccorderenToolStripMenuItem.Text = "Accorderen"
        '
        'AccoordOpheffenToolStripMenuItem1
        '
        Me.AccoordOpheffenToolStripMenuItem1.Name = "AccoordOpheffenToolStripMenuItem1"
        Me.AccoordOpheffenToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.AccoordOpheffenToolStripMenuItem1.Text = "Accoord opheffen"
        '
        'AfvoerenToolStripMenuItem
        '
        Me.AfvoerenToolStripMenuItem.Name = "AfvoerenToolStripMenuItem"
        Me.AfvoerenToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AfvoerenToolStripMenuItem.Text = "Afvoeren"
        '
        'VerwijderKaartToolStripMenuItem1
        '
        Me.VerwijderKaartToolStripMenuItem1.Name = "VerwijderKaartToolStripMenuItem1"
        Me.VerwijderKaartToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.VerwijderKaartToolStripMenuItem1.Text = "Verwijder kaart"
        '
        'BeheerMutatiesToolStripMenuItem
        '
        Me.BeheerMutatiesToolStripMenuItem.Name = "BeheerMutatiesToolStripMenuItem"
        Me.BeheerMutatiesToolStripMenuItem.Size = New System.Drawing.Size(69, 17)
        Me.BeheerMutatiesToolStripMenuItem.Text = "Mutaties"
        '
        'BeheerDocumentenToolStripMenuItem
        '
        Me.BeheerDocumentenToolStripMenuItem.Name = "BeheerDocumentenToolStripMenuItem"
        Me.BeheerDocumentenToolStripMenuItem.Size = New System.Drawing.Size(91, 17)
        Me.BeheerDocumentenToolStripMenuItem.Text = "Documenten"
        '
        'AfschrijfstaatToolStripMenuItem
        '
        Me.AfschrijfstaatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BedrijfseconomiscToolStripMenuItem, Me.AfschtijfstaatFiscaalToolStripMenuItem, Me.PerPeriodeschermToolStripMenuItem, Me.OorspronkelijkhistorischToolStripMenuItem})
        Me.AfschrijfstaatToolStripMenuItem.Name = "AfschrijfstaatToolStripMenuItem"
        Me.AfschrijfstaatToolStripMenuItem.Size = New System.Drawing.Size(96, 17)
        Me.AfschrijfstaatToolStripMenuItem.Text = "Afschrijfstaat"
        '
        'BedrijfseconomiscToolStripMenuItem
        '
        Me.BedrijfseconomiscToolStripMenuItem.Name = "BedrijfseconomiscToolStripMenuItem"
        Me.BedrijfseconomiscToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.BedrijfseconomiscToolStripMenuItem.Text = "Afschrijfstaat actief"
        '
        'AfschtijfstaatFiscaalToolStripMenuItem
        '
        Me.AfschtijfstaatFiscaalToolStripMenuItem.Name = "AfschtijfstaatFiscaalToolStripMenuItem"
        Me.AfschtijfstaatFiscaalToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.AfschtijfstaatFiscaalToolStripMenuItem.Text = "Afschrijfkaart"
        '
        'PerPeriodeschermToolStripMenuItem
        '
        Me.PerPeriodeschermToolStripMenuItem.Name = "PerPeriodeschermToolStripMenuItem"
        Me.PerPeriodeschermToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PerPeriodeschermToolStripMenuItem.Text = "Per periode (scherm)"
        '
        'OorspronkelijkhistorischToolStripMenuItem
        '
        Me.OorspronkelijkhistorischToolStripMenuItem.Name = "OorspronkelijkhistorischToolStripMenuItem"
        Me.OorspronkelijkhistorischToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.OorspronkelijkhistorischToolStripMenuItem.Text = "Oorspronkelijk (historisch)"
        Me.OorspronkelijkhistorischToolStripMenuItem.Visible = False
        '
        'ExtraToolStripMenuItem
        '
        Me.ExtraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BoekwaardeFinancieelToolStripMenuItem, Me.BoekwaardeBedrijfseconomischToolStripMenuItem, Me.OpmerkingenAlgemeenToolStripMenuItem})
        Me.ExtraToolStripMenuItem.Name = "ExtraToolStripMenuItem"
        Me.ExtraToolStripMenuItem.Size = New System.Drawing.Size(49, 17)
        Me.ExtraToolStripMenuItem.Text = "Extra"
        '
        'BoekwaardeFinancieelToolStripMenuItem
        '
        Me.BoekwaardeFinancieelToolStripMenuItem.Name = "BoekwaardeFinancieelToolStripMenuItem"
        Me.BoekwaardeFinancieelToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.BoekwaardeFinancieelToolStripMenuItem.Text = "Boekwaarde financieel"
        Me.BoekwaardeFinancieelToolStripMenuItem.Visible = False
        '
        'BoekwaardeBedrijfseconomischToolStripMenuItem
        '
        Me.BoekwaardeBedrijfseconomischToolStripMenuItem.Name = "BoekwaardeBedrijfseconomischToolStripMenuItem"
        Me.BoekwaardeBedrijfseconomischToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.BoekwaardeBedrijfseconomischToolStripMenuItem.Text = "Boekwaarde bedrijfseconomisch"
        Me.BoekwaardeBedrijfseconomischToolStripMenuItem.Visible = False
        '
        'OpmerkingenAlgemeenToolStripMenuItem
        '
        Me.OpmerkingenAlgemeenToolStripMenuItem.Name = "OpmerkingenAlgemeenToolStripMenuItem"
        Me.OpmerkingenAlgemeenToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.OpmerkingenAlgemeenToolStripMenuItem.Text = "Opmerkingen algemeen"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 637)
        Me.Panel1.TabIndex = 179
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.lblFout)
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.btnClose)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 683)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel7.Size = New System.Drawing.Size(1016, 51)
        Me.Panel7.TabIndex = 247
        '
        'lblFout
        '
        Me.lblFout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFout.ForeColor = System.Drawing.Color.Red
        Me.lblFout.Location = New System.Drawing.Point(177, 5)
        Me.lblFout.Name = "lblFout"
        Me.lblFout.Size = New System.Drawing.Size(430, 41)
        Me.lblFout.TabIndex = 1
        Me.lblFout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFout.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(10, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 21)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Actief opslaan"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(10, 26)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 20)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Highlight
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 681)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1016, 2)
        Me.Panel5.TabIndex = 255
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Highlight
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 46)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1016, 2)
        Me.Panel3.TabIndex = 243
        '
        'frmTallano
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.ContextMenu = Me.cntxtTallano
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.HelpButton = True
        Me.HP1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmTallano"
        Me.HP1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GaldaRio - Beheer tallano stamkaarten (niet akkoord)"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grpInvestAftrek.ResumeLayout(False)
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        Me.grpVerzeker.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.Panel36.ResumeLayout(False)
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.grpAfschrijf.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.pnlFiscaal.ResumeLayout(False)
        Me.Panel49.ResumeLayout(False)
        Me.Panel49.PerformLayout()
        Me.Panel46.ResumeLayout(False)
        Me.Panel46.PerformLayout()
        Me.Panel48.ResumeLayout(False)
        Me.Panel48.PerformLayout()
        Me.Panel47.ResumeLayout(False)
        Me.Panel47.PerformLayout()
        Me.Panel45.ResumeLayout(False)
        Me.Panel45.PerformLayout()
        Me.pnlEigenGebruik.ResumeLayout(False)
        Me.pnlWOZ.ResumeLayout(False)
        Me.pnlWOZ.PerformLayout()
        Me.pnlEconomisch.ResumeLayout(False)
        Me.Panel51.ResumeLayout(False)
        Me.Panel51.PerformLayout()
        Me.Panel43.ResumeLayout(False)
        Me.Panel43.PerformLayout()
        Me.Panel42.ResumeLayout(False)
        Me.Panel42.PerformLayout()
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel41.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.grpAfgevoerd.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        Me.Panel52.ResumeLayout(False)
        Me.Panel52.PerformLayout()
        Me.grpBoekwaarde.ResumeLayout(False)
        Me.Panel34.ResumeLayout(False)
        Me.Panel50.ResumeLayout(False)
        Me.Panel50.PerformLayout()
        Me.Panel35.ResumeLayout(False)
        Me.Panel35.PerformLayout()
        Me.Panel37.ResumeLayout(False)
        Me.Panel33.ResumeLayout(False)
        Me.Panel33.PerformLayout()
        Me.grpActive.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvTallano, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel40.ResumeLayout(False)
        Me.Panel39.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlBoekwaarde.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
