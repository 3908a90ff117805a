Partial Class frmKeuze
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer; the layout is kept plain: selection on top, the
    'administration menu on the left and its settings and totals in the content panel.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDatamap = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbSubgroepen = New System.Windows.Forms.RadioButton()
        Me.rbLeeg = New System.Windows.Forms.RadioButton()
        Me.rbBestaand = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpNieuw = New System.Windows.Forms.GroupBox()
        Me.cboOBVBedrijf = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpSelecteer = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandaardMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistreerGaldaRioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SluitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHoofdMenu = New System.Windows.Forms.MenuStrip()
        Me.mnuHoofd = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandaardMapToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistreerGaldaRioToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtActAkk = New System.Windows.Forms.TextBox()
        Me.txtAfvoer = New System.Windows.Forms.TextBox()
        Me.txtActNietAkk = New System.Windows.Forms.TextBox()
        Me.txtTotTallano = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuActivum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoekingen = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OverGaldaRioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GaldaRioHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOverzichten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFiscaal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpmerking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocs = New System.Windows.Forms.ToolStripMenuItem()
        Me.TallanoJaarstaatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerwachteAfschrijvingenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerzekeringenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvesteringsaftrekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeriodeboekingenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.lblMethode = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.lblCalc = New System.Windows.Forms.Label()
        Me.label11 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.lblPeriode = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblAfwijk = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.lblDocFormaat = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.lblOverzicht = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.lblBoekPeriode = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.lblAfronding = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblBedrijf = New System.Windows.Forms.Label()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.mnuInvesteringsAftrek = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHerinvesteringen = New System.Windows.Forms.ToolStripMenuItem()
        Me.StamgegevensToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.cboKeuze = New System.Windows.Forms.ComboBox()
        Me.HerberekenenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbHerbereken = New System.Windows.Forms.ProgressBar()
        Me.ConversieMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KiesMapMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshAdminList = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtAdmin = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNaam = New System.Windows.Forms.TextBox()
        Me.HP1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolStripMenuItem})
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandaardMapToolStripMenuItem, Me.RegistreerGaldaRioToolStripMenuItem, Me.SluitenToolStripMenuItem})
        Me.MenuStrip.Visible = False
        Me.mnuHoofdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHoofd, Me.HelpToolStripMenuItem})
        Me.mnuHoofd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandaardMapToolStripMenuItem1, Me.KiesMapMenuItem, Me.RefreshAdminList, Me.ConversieMenuItem, Me.RegistreerGaldaRioToolStripMenuItem1, Me.ToolStripSeparator1})
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GaldaRioHelpToolStripMenuItem, Me.OverGaldaRioToolStripMenuItem})
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuActivum, Me.mnuBoekingen, Me.mnuOverzichten, Me.mnuFiscaal, Me.mnuOpmerking, Me.mnuDocs, Me.StamgegevensToolStripMenuItem})
        Me.mnuOverzichten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TallanoJaarstaatToolStripMenuItem, Me.VerwachteAfschrijvingenToolStripMenuItem, Me.VerzekeringenToolStripMenuItem, Me.InvesteringsaftrekToolStripMenuItem, Me.PeriodeboekingenToolStripMenuItem})
        Me.mnuFiscaal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInvesteringsAftrek, Me.mnuHerinvesteringen})
        Me.StamgegevensToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSet, Me.mnuTable, Me.HerberekenenToolStripMenuItem})
        Me.MenuToolStripMenuItem.Text = "Menu"
        Me.StandaardMapToolStripMenuItem.Text = "Standaard map"
        Me.RegistreerGaldaRioToolStripMenuItem.Text = "Registreer GaldaRio"
        Me.SluitenToolStripMenuItem.Text = "Sluiten"
        Me.mnuHoofd.Text = "Menu"
        Me.StandaardMapToolStripMenuItem1.Text = "Standaard map"
        Me.KiesMapMenuItem.Text = "Andere gegevensmap kiezen"
        Me.RefreshAdminList.Text = "Lijst administraties vernieuwen"
        Me.ConversieMenuItem.Text = "Conversie naar versie 2"
        Me.RegistreerGaldaRioToolStripMenuItem1.Text = "Registreer GaldaRio"
        Me.HelpToolStripMenuItem.Text = "Help"
        Me.GaldaRioHelpToolStripMenuItem.Text = "GaldaRio help"
        Me.OverGaldaRioToolStripMenuItem.Text = "Over GaldaRio"
        Me.mnuActivum.Text = "Activa"
        Me.mnuBoekingen.Text = "Periode afsluiten"
        Me.mnuOverzichten.Text = "Overzichten"
        Me.TallanoJaarstaatToolStripMenuItem.Text = "Jaarstaat activa"
        Me.VerwachteAfschrijvingenToolStripMenuItem.Text = "Verwachte afschrijvingen"
        Me.VerzekeringenToolStripMenuItem.Text = "Verzekeringen"
        Me.InvesteringsaftrekToolStripMenuItem.Text = "Investeringsaftrek"
        Me.PeriodeboekingenToolStripMenuItem.Text = "Periodeboekingen"
        Me.mnuFiscaal.Text = "Fiscaal"
        Me.mnuInvesteringsAftrek.Text = "Investeringsaftrek"
        Me.mnuHerinvesteringen.Text = "Herinvesteringsreserve"
        Me.mnuOpmerking.Text = "Opmerkingen"
        Me.mnuDocs.Text = "Documenten"
        Me.StamgegevensToolStripMenuItem.Text = "Stamgegevens"
        Me.mnuSet.Text = "Instellingen"
        Me.mnuTable.Text = "Tabellen"
        Me.HerberekenenToolStripMenuItem.Text = "Afschrijvingen herberekenen"
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.MenuStrip1.Enabled = False
        Me.grpSelecteer.Text = "Administratie"
        Me.grpSelecteer.Location = New System.Drawing.Point(8, 8)
        Me.grpSelecteer.Size = New System.Drawing.Size(540, 150)
        Me.Label1.Text = "Gegevensmap:"
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Size = New System.Drawing.Size(90, 18)
        Me.lblDatamap.Location = New System.Drawing.Point(100, 24)
        Me.lblDatamap.Size = New System.Drawing.Size(430, 18)
        Me.cboKeuze.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKeuze.Location = New System.Drawing.Point(10, 50)
        Me.cboKeuze.Size = New System.Drawing.Size(420, 21)
        Me.btnBrowse.Text = "Bladeren..."
        Me.btnBrowse.Location = New System.Drawing.Point(440, 49)
        Me.btnBrowse.Size = New System.Drawing.Size(90, 23)
        Me.btnNew.Text = "Nieuw"
        Me.btnNew.Location = New System.Drawing.Point(10, 90)
        Me.btnNew.Size = New System.Drawing.Size(90, 23)
        Me.btnDelete.Text = "Verwijderen"
        Me.btnDelete.Location = New System.Drawing.Point(110, 90)
        Me.btnDelete.Size = New System.Drawing.Size(90, 23)
        Me.btnDelete.Enabled = False
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.Location = New System.Drawing.Point(440, 90)
        Me.btnClose.Size = New System.Drawing.Size(90, 23)
        Me.grpSelecteer.Controls.Add(Me.Label1)
        Me.grpSelecteer.Controls.Add(Me.lblDatamap)
        Me.grpSelecteer.Controls.Add(Me.cboKeuze)
        Me.grpSelecteer.Controls.Add(Me.btnBrowse)
        Me.grpSelecteer.Controls.Add(Me.btnNew)
        Me.grpSelecteer.Controls.Add(Me.btnDelete)
        Me.grpSelecteer.Controls.Add(Me.btnClose)
        Me.grpNieuw.Text = "Nieuwe administratie"
        Me.grpNieuw.Location = New System.Drawing.Point(8, 8)
        Me.grpNieuw.Size = New System.Drawing.Size(540, 150)
        Me.Label2.Text = "Code"
        Me.Label2.Location = New System.Drawing.Point(10, 24)
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.txtAdmin.Location = New System.Drawing.Point(90, 21)
        Me.txtAdmin.Size = New System.Drawing.Size(120, 20)
        Me.Label3.Text = "Naam"
        Me.Label3.Location = New System.Drawing.Point(10, 50)
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.txtNaam.Location = New System.Drawing.Point(90, 47)
        Me.txtNaam.Size = New System.Drawing.Size(320, 20)
        Me.rbSubgroepen.Text = "Standaard administratie (incl. subgroepen)"
        Me.rbSubgroepen.Location = New System.Drawing.Point(10, 74)
        Me.rbSubgroepen.Size = New System.Drawing.Size(300, 20)
        Me.rbSubgroepen.Checked = True
        Me.rbLeeg.Text = "Standaard administratie (leeg)"
        Me.rbLeeg.Location = New System.Drawing.Point(10, 96)
        Me.rbLeeg.Size = New System.Drawing.Size(300, 20)
        Me.rbBestaand.Text = "Op basis van een bestaande"
        Me.rbBestaand.Location = New System.Drawing.Point(10, 118)
        Me.rbBestaand.Size = New System.Drawing.Size(250, 20)
        Me.Label4.Text = "Administratie:"
        Me.Label4.Location = New System.Drawing.Point(262, 120)
        Me.Label4.Size = New System.Drawing.Size(80, 18)
        Me.cboOBVBedrijf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOBVBedrijf.Location = New System.Drawing.Point(342, 117)
        Me.cboOBVBedrijf.Size = New System.Drawing.Size(188, 21)
        Me.cboOBVBedrijf.Enabled = False
        Me.btnOK.Text = "OK"
        Me.btnOK.Location = New System.Drawing.Point(440, 20)
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.Location = New System.Drawing.Point(440, 48)
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.grpNieuw.Controls.Add(Me.Label2)
        Me.grpNieuw.Controls.Add(Me.txtAdmin)
        Me.grpNieuw.Controls.Add(Me.Label3)
        Me.grpNieuw.Controls.Add(Me.txtNaam)
        Me.grpNieuw.Controls.Add(Me.rbSubgroepen)
        Me.grpNieuw.Controls.Add(Me.rbLeeg)
        Me.grpNieuw.Controls.Add(Me.rbBestaand)
        Me.grpNieuw.Controls.Add(Me.Label4)
        Me.grpNieuw.Controls.Add(Me.cboOBVBedrijf)
        Me.grpNieuw.Controls.Add(Me.btnOK)
        Me.grpNieuw.Controls.Add(Me.btnCancel)
        Me.grpNieuw.Visible = False
        Me.PictureBox1.Image = Global.GaldaRio.My.Resources.Resources.WelraLor200x45
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Width = 210
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Height = 3
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel27.Width = 1
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel28.Width = 1
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel29.Width = 1
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel30.Width = 1
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel31.Width = 1
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel32.Width = 1
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel33.Width = 1
        Me.Panel34.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel34.Width = 1
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel35.Width = 1
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel36.Width = 1
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel37.Width = 1
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel38.Width = 1
        Me.Panel39.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel39.Width = 1
        Me.Panel40.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel40.Width = 1
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Height = 170
        Me.Panel1.Controls.Add(Me.grpNieuw)
        Me.Panel1.Controls.Add(Me.grpSelecteer)
        Me.Panel1.Controls.Add(Me.Panel27)
        Me.Panel1.Controls.Add(Me.Panel28)
        Me.Panel1.Controls.Add(Me.Panel29)
        Me.Panel1.Controls.Add(Me.Panel30)
        Me.Panel1.Controls.Add(Me.Panel31)
        Me.Panel1.Controls.Add(Me.Panel32)
        Me.Panel1.Controls.Add(Me.Panel33)
        Me.Panel1.Controls.Add(Me.Panel34)
        Me.Panel1.Controls.Add(Me.Panel35)
        Me.Panel1.Controls.Add(Me.Panel36)
        Me.Panel1.Controls.Add(Me.Panel37)
        Me.Panel1.Controls.Add(Me.Panel38)
        Me.Panel1.Controls.Add(Me.Panel39)
        Me.Panel1.Controls.Add(Me.Panel40)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Label10.Text = "Afschrijvingsmethode:"
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.Width = 200
        Me.lblMethode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Height = 22
        Me.Panel12.Controls.Add(Me.lblMethode)
        Me.Panel12.Controls.Add(Me.Label10)
        Me.label11.Text = "Uitgangspunt:"
        Me.label11.Dock = System.Windows.Forms.DockStyle.Left
        Me.label11.Width = 200
        Me.lblCalc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel15.Height = 22
        Me.Panel15.Controls.Add(Me.lblCalc)
        Me.Panel15.Controls.Add(Me.label11)
        Me.Label13.Text = "Lengte periode:"
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.Width = 200
        Me.lblPeriode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Height = 22
        Me.Panel14.Controls.Add(Me.lblPeriode)
        Me.Panel14.Controls.Add(Me.Label13)
        Me.Label12.Text = "Afwijkende methode per actief:"
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.Width = 200
        Me.lblAfwijk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Height = 22
        Me.Panel13.Controls.Add(Me.lblAfwijk)
        Me.Panel13.Controls.Add(Me.Label12)
        Me.Label15.Text = "Documentformaat:"
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.Width = 200
        Me.lblDocFormaat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Height = 22
        Me.Panel16.Controls.Add(Me.lblDocFormaat)
        Me.Panel16.Controls.Add(Me.Label15)
        Me.Label18.Text = "Overzichten:"
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Width = 200
        Me.lblOverzicht.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Height = 22
        Me.Panel19.Controls.Add(Me.lblOverzicht)
        Me.Panel19.Controls.Add(Me.Label18)
        Me.Label17.Text = "Boekperiode:"
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label17.Width = 200
        Me.lblBoekPeriode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Height = 22
        Me.Panel18.Controls.Add(Me.lblBoekPeriode)
        Me.Panel18.Controls.Add(Me.Label17)
        Me.Label16.Text = "Afronding:"
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.Width = 200
        Me.lblAfronding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Height = 22
        Me.Panel17.Controls.Add(Me.lblAfronding)
        Me.Panel17.Controls.Add(Me.Label16)
        Me.Label19.Text = "Meldingen:"
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.Width = 200
        Me.lblMelding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Height = 22
        Me.Panel20.Controls.Add(Me.lblMelding)
        Me.Panel20.Controls.Add(Me.Label19)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Height = 198
        Me.Panel9.Controls.Add(Me.Panel20)
        Me.Panel9.Controls.Add(Me.Panel17)
        Me.Panel9.Controls.Add(Me.Panel18)
        Me.Panel9.Controls.Add(Me.Panel19)
        Me.Panel9.Controls.Add(Me.Panel16)
        Me.Panel9.Controls.Add(Me.Panel13)
        Me.Panel9.Controls.Add(Me.Panel14)
        Me.Panel9.Controls.Add(Me.Panel15)
        Me.Panel9.Controls.Add(Me.Panel12)
        Me.txtTotTallano.ReadOnly = True
        Me.Label6.Text = "Totaal aantal activa:"
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Width = 200
        Me.txtTotTallano.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtTotTallano.Width = 100
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Height = 24
        Me.Panel22.Controls.Add(Me.txtTotTallano)
        Me.Panel22.Controls.Add(Me.Label6)
        Me.txtActAkk.ReadOnly = True
        Me.Label7.Text = "Geaccordeerd:"
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7.Width = 200
        Me.txtActAkk.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtActAkk.Width = 100
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel23.Height = 24
        Me.Panel23.Controls.Add(Me.txtActAkk)
        Me.Panel23.Controls.Add(Me.Label7)
        Me.txtActNietAkk.ReadOnly = True
        Me.Label8.Text = "Niet geaccordeerd:"
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8.Width = 200
        Me.txtActNietAkk.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtActNietAkk.Width = 100
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel24.Height = 24
        Me.Panel24.Controls.Add(Me.txtActNietAkk)
        Me.Panel24.Controls.Add(Me.Label8)
        Me.txtAfvoer.ReadOnly = True
        Me.Label9.Text = "Afgevoerd:"
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label9.Width = 200
        Me.txtAfvoer.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtAfvoer.Width = 100
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel25.Height = 24
        Me.Panel25.Controls.Add(Me.txtAfvoer)
        Me.Panel25.Controls.Add(Me.Label9)
        Me.Label5.Text = "Aantallen"
        Me.Label5.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Height = 20
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel26.Height = 4
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Height = 120
        Me.Panel8.Controls.Add(Me.Panel25)
        Me.Panel8.Controls.Add(Me.Panel24)
        Me.Panel8.Controls.Add(Me.Panel23)
        Me.Panel8.Controls.Add(Me.Panel22)
        Me.Panel8.Controls.Add(Me.Panel26)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.lblBedrijf.Font = New System.Drawing.Font(Me.Font.FontFamily, 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblBedrijf.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBedrijf.Height = 28
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Height = 28
        Me.Panel11.Controls.Add(Me.lblBedrijf)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Width = 12
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Height = 8
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Height = 8
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Height = 12
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Height = 8
        Me.pbHerbereken.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbHerbereken.Visible = False
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanel.Controls.Add(Me.MenuStrip1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel8)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel6)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel9)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel10)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel11)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel5)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel3)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.pbHerbereken)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel7)
        Me.ToolStripContainer1.ContentPanel.Enabled = False
        Me.ClientSize = New System.Drawing.Size(880, 600)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.mnuHoofdMenu)
        Me.Controls.Add(Me.MenuStrip)
        Me.MainMenuStrip = Me.mnuHoofdMenu
        Me.HP1.SetShowHelp(Me, True)
        Me.Name = "frmKeuze"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GaldaRio"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private m_OBV As String
    Private Result As System.Windows.Forms.DialogResult
    Private Admin1 As Admin
    Friend WithEvents lblDatamap As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbSubgroepen As System.Windows.Forms.RadioButton
    Friend WithEvents rbLeeg As System.Windows.Forms.RadioButton
    Friend WithEvents rbBestaand As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpNieuw As System.Windows.Forms.GroupBox
    Friend WithEvents cboOBVBedrijf As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpSelecteer As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandaardMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistreerGaldaRioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SluitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHoofdMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHoofd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandaardMapToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistreerGaldaRioToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtActAkk As System.Windows.Forms.TextBox
    Friend WithEvents txtAfvoer As System.Windows.Forms.TextBox
    Friend WithEvents txtActNietAkk As System.Windows.Forms.TextBox
    Friend WithEvents txtTotTallano As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuActivum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBoekingen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverGaldaRioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GaldaRioHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOverzichten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFiscaal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpmerking As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TallanoJaarstaatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerwachteAfschrijvingenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerzekeringenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvesteringsaftrekToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeriodeboekingenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents lblMethode As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents lblPeriode As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents lblAfwijk As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents lblDocFormaat As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents lblOverzicht As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents lblBoekPeriode As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents lblAfronding As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblBedrijf As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents mnuInvesteringsAftrek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHerinvesteringen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StamgegevensToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents Panel34 As System.Windows.Forms.Panel
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents cboKeuze As System.Windows.Forms.ComboBox
    Friend WithEvents HerberekenenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbHerbereken As System.Windows.Forms.ProgressBar
    Friend WithEvents ConversieMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KiesMapMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshAdminList As System.Windows.Forms.ToolStripMenuItem
    Private drAdm As System.Data.DataRow
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtAdmin As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNaam As System.Windows.Forms.TextBox
    Friend WithEvents HP1 As System.Windows.Forms.HelpProvider
End Class
