<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPeriode = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudPer = New System.Windows.Forms.NumericUpDown()
        Me.rbStandaard = New System.Windows.Forms.RadioButton()
        Me.rbVerkort = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpCriteria = New System.Windows.Forms.GroupBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.cboSelectieCodes = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.cboSubGroepen = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.cboGroepen = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpGroepen = New System.Windows.Forms.GroupBox()
        Me.rbSelectieCode = New System.Windows.Forms.RadioButton()
        Me.rbSubGroep = New System.Windows.Forms.RadioButton()
        Me.rbGroepen = New System.Windows.Forms.RadioButton()
        Me.grpMaterieel = New System.Windows.Forms.GroupBox()
        Me.chkImmaterieel = New System.Windows.Forms.CheckBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.chkMaterieel = New System.Windows.Forms.CheckBox()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.grpLayout = New System.Windows.Forms.GroupBox()
        Me.chkReport = New System.Windows.Forms.CheckBox()
        Me.grpRapportType = New System.Windows.Forms.GroupBox()
        Me.rbBedrijfsEconomisch = New System.Windows.Forms.RadioButton()
        Me.rbFiscaal = New System.Windows.Forms.RadioButton()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.btnShow2 = New System.Windows.Forms.Button()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.CalcValueBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dsAfschrijfStaat = New GaldaRio.dsAfschrijfStaat()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        CType(Me.nudPer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grpCriteria.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.grpGroepen.SuspendLayout()
        Me.grpMaterieel.SuspendLayout()
        Me.grpLayout.SuspendLayout()
        Me.grpRapportType.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.CalcValueBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsAfschrijfStaat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 28)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Boekjaar"
        '
        'cboPeriode
        '
        Me.cboPeriode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPeriode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPeriode.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboPeriode.ItemHeight = 13
        Me.cboPeriode.Location = New System.Drawing.Point(80, 0)
        Me.cboPeriode.Name = "cboPeriode"
        Me.cboPeriode.Size = New System.Drawing.Size(65, 21)
        Me.cboPeriode.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 26)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "t/m periode"
        '
        'nudPer
        '
        Me.nudPer.Dock = System.Windows.Forms.DockStyle.Left
        Me.nudPer.Location = New System.Drawing.Point(80, 0)
        Me.nudPer.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPer.Name = "nudPer"
        Me.nudPer.Size = New System.Drawing.Size(65, 21)
        Me.nudPer.TabIndex = 8
        Me.nudPer.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbStandaard
        '
        Me.rbStandaard.Checked = True
        Me.rbStandaard.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbStandaard.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStandaard.Location = New System.Drawing.Point(5, 15)
        Me.rbStandaard.Name = "rbStandaard"
        Me.rbStandaard.Padding = New System.Windows.Forms.Padding(5)
        Me.rbStandaard.Size = New System.Drawing.Size(137, 28)
        Me.rbStandaard.TabIndex = 10
        Me.rbStandaard.TabStop = True
        Me.rbStandaard.Text = "Standaard"
        '
        'rbVerkort
        '
        Me.rbVerkort.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbVerkort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbVerkort.Location = New System.Drawing.Point(5, 43)
        Me.rbVerkort.Name = "rbVerkort"
        Me.rbVerkort.Padding = New System.Windows.Forms.Padding(5)
        Me.rbVerkort.Size = New System.Drawing.Size(137, 26)
        Me.rbVerkort.TabIndex = 11
        Me.rbVerkort.Text = "Verkort"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpCriteria)
        Me.Panel1.Controls.Add(Me.grpGroepen)
        Me.Panel1.Controls.Add(Me.grpMaterieel)
        Me.Panel1.Controls.Add(Me.grpLayout)
        Me.Panel1.Controls.Add(Me.grpRapportType)
        Me.Panel1.Controls.Add(Me.Panel15)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 53)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(1016, 153)
        Me.Panel1.TabIndex = 13
        '
        'grpCriteria
        '
        Me.grpCriteria.Controls.Add(Me.Panel14)
        Me.grpCriteria.Controls.Add(Me.Panel13)
        Me.grpCriteria.Controls.Add(Me.Panel12)
        Me.grpCriteria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCriteria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCriteria.Location = New System.Drawing.Point(598, 10)
        Me.grpCriteria.Name = "grpCriteria"
        Me.grpCriteria.Padding = New System.Windows.Forms.Padding(5, 1, 5, 5)
        Me.grpCriteria.Size = New System.Drawing.Size(408, 107)
        Me.grpCriteria.TabIndex = 18
        Me.grpCriteria.TabStop = False
        Me.grpCriteria.Text = "Selectiecriteria"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.cboSelectieCodes)
        Me.Panel14.Controls.Add(Me.Label5)
        Me.Panel14.Controls.Add(Me.Label7)
        Me.Panel14.Controls.Add(Me.Label6)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(5, 77)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(398, 26)
        Me.Panel14.TabIndex = 17
        '
        'cboSelectieCodes
        '
        Me.cboSelectieCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSelectieCodes.ItemHeight = 13
        Me.cboSelectieCodes.Location = New System.Drawing.Point(225, 0)
        Me.cboSelectieCodes.Name = "cboSelectieCodes"
        Me.cboSelectieCodes.Size = New System.Drawing.Size(173, 21)
        Me.cboSelectieCodes.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(145, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 26)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Selectiecodes"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(80, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 26)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = " "
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 26)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = " "
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.cboSubGroepen)
        Me.Panel13.Controls.Add(Me.Label4)
        Me.Panel13.Controls.Add(Me.nudPer)
        Me.Panel13.Controls.Add(Me.Label2)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(5, 47)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel13.Size = New System.Drawing.Size(398, 30)
        Me.Panel13.TabIndex = 16
        '
        'cboSubGroepen
        '
        Me.cboSubGroepen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSubGroepen.ItemHeight = 13
        Me.cboSubGroepen.Location = New System.Drawing.Point(225, 0)
        Me.cboSubGroepen.Name = "cboSubGroepen"
        Me.cboSubGroepen.Size = New System.Drawing.Size(173, 21)
        Me.cboSubGroepen.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(145, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 26)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Subgroepen"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.cboGroepen)
        Me.Panel12.Controls.Add(Me.Label3)
        Me.Panel12.Controls.Add(Me.cboPeriode)
        Me.Panel12.Controls.Add(Me.Label1)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(5, 15)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel12.Size = New System.Drawing.Size(398, 32)
        Me.Panel12.TabIndex = 15
        '
        'cboGroepen
        '
        Me.cboGroepen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboGroepen.ItemHeight = 13
        Me.cboGroepen.Location = New System.Drawing.Point(225, 0)
        Me.cboGroepen.Name = "cboGroepen"
        Me.cboGroepen.Size = New System.Drawing.Size(173, 21)
        Me.cboGroepen.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(145, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 28)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Groepen"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpGroepen
        '
        Me.grpGroepen.Controls.Add(Me.rbSelectieCode)
        Me.grpGroepen.Controls.Add(Me.rbSubGroep)
        Me.grpGroepen.Controls.Add(Me.rbGroepen)
        Me.grpGroepen.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpGroepen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGroepen.Location = New System.Drawing.Point(451, 10)
        Me.grpGroepen.Name = "grpGroepen"
        Me.grpGroepen.Padding = New System.Windows.Forms.Padding(5, 1, 5, 5)
        Me.grpGroepen.Size = New System.Drawing.Size(147, 107)
        Me.grpGroepen.TabIndex = 17
        Me.grpGroepen.TabStop = False
        Me.grpGroepen.Text = "Groeperen"
        '
        'rbSelectieCode
        '
        Me.rbSelectieCode.AutoSize = True
        Me.rbSelectieCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbSelectieCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSelectieCode.Location = New System.Drawing.Point(5, 69)
        Me.rbSelectieCode.Name = "rbSelectieCode"
        Me.rbSelectieCode.Padding = New System.Windows.Forms.Padding(5)
        Me.rbSelectieCode.Size = New System.Drawing.Size(137, 27)
        Me.rbSelectieCode.TabIndex = 2
        Me.rbSelectieCode.Text = "Selectiecodes"
        Me.rbSelectieCode.UseVisualStyleBackColor = True
        '
        'rbSubGroep
        '
        Me.rbSubGroep.AutoSize = True
        Me.rbSubGroep.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbSubGroep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSubGroep.Location = New System.Drawing.Point(5, 42)
        Me.rbSubGroep.Name = "rbSubGroep"
        Me.rbSubGroep.Padding = New System.Windows.Forms.Padding(5)
        Me.rbSubGroep.Size = New System.Drawing.Size(137, 27)
        Me.rbSubGroep.TabIndex = 1
        Me.rbSubGroep.Text = "Subgroepen"
        Me.rbSubGroep.UseVisualStyleBackColor = True
        '
        'rbGroepen
        '
        Me.rbGroepen.AutoSize = True
        Me.rbGroepen.Checked = True
        Me.rbGroepen.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbGroepen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbGroepen.Location = New System.Drawing.Point(5, 15)
        Me.rbGroepen.Name = "rbGroepen"
        Me.rbGroepen.Padding = New System.Windows.Forms.Padding(5)
        Me.rbGroepen.Size = New System.Drawing.Size(137, 27)
        Me.rbGroepen.TabIndex = 0
        Me.rbGroepen.TabStop = True
        Me.rbGroepen.Text = "Groepen"
        Me.rbGroepen.UseVisualStyleBackColor = True
        '
        'grpMaterieel
        '
        Me.grpMaterieel.Controls.Add(Me.chkImmaterieel)
        Me.grpMaterieel.Controls.Add(Me.Panel16)
        Me.grpMaterieel.Controls.Add(Me.chkMaterieel)
        Me.grpMaterieel.Controls.Add(Me.Panel17)
        Me.grpMaterieel.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpMaterieel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMaterieel.Location = New System.Drawing.Point(304, 10)
        Me.grpMaterieel.Name = "grpMaterieel"
        Me.grpMaterieel.Padding = New System.Windows.Forms.Padding(5, 1, 5, 5)
        Me.grpMaterieel.Size = New System.Drawing.Size(147, 107)
        Me.grpMaterieel.TabIndex = 20
        Me.grpMaterieel.TabStop = False
        Me.grpMaterieel.Text = "(Im)materieel"
        '
        'chkImmaterieel
        '
        Me.chkImmaterieel.AutoSize = True
        Me.chkImmaterieel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkImmaterieel.Location = New System.Drawing.Point(5, 48)
        Me.chkImmaterieel.Name = "chkImmaterieel"
        Me.chkImmaterieel.Size = New System.Drawing.Size(137, 17)
        Me.chkImmaterieel.TabIndex = 1
        Me.chkImmaterieel.Text = "Immaterieel"
        Me.chkImmaterieel.UseVisualStyleBackColor = True
        '
        'Panel16
        '
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Location = New System.Drawing.Point(5, 37)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(137, 11)
        Me.Panel16.TabIndex = 2
        '
        'chkMaterieel
        '
        Me.chkMaterieel.AutoSize = True
        Me.chkMaterieel.Checked = True
        Me.chkMaterieel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaterieel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkMaterieel.Location = New System.Drawing.Point(5, 20)
        Me.chkMaterieel.Name = "chkMaterieel"
        Me.chkMaterieel.Size = New System.Drawing.Size(137, 17)
        Me.chkMaterieel.TabIndex = 0
        Me.chkMaterieel.Text = "Materieel"
        Me.chkMaterieel.UseVisualStyleBackColor = True
        '
        'Panel17
        '
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(5, 15)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(137, 5)
        Me.Panel17.TabIndex = 3
        '
        'grpLayout
        '
        Me.grpLayout.Controls.Add(Me.chkReport)
        Me.grpLayout.Controls.Add(Me.rbVerkort)
        Me.grpLayout.Controls.Add(Me.rbStandaard)
        Me.grpLayout.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLayout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLayout.Location = New System.Drawing.Point(157, 10)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Padding = New System.Windows.Forms.Padding(5, 1, 5, 5)
        Me.grpLayout.Size = New System.Drawing.Size(147, 107)
        Me.grpLayout.TabIndex = 19
        Me.grpLayout.TabStop = False
        Me.grpLayout.Text = "Layout"
        '
        'chkReport
        '
        Me.chkReport.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkReport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReport.Location = New System.Drawing.Point(5, 61)
        Me.chkReport.Name = "chkReport"
        Me.chkReport.Padding = New System.Windows.Forms.Padding(5)
        Me.chkReport.Size = New System.Drawing.Size(137, 41)
        Me.chkReport.TabIndex = 12
        Me.chkReport.Text = "tbv import in PM-Report"
        Me.chkReport.UseVisualStyleBackColor = True
        '
        'grpRapportType
        '
        Me.grpRapportType.Controls.Add(Me.rbBedrijfsEconomisch)
        Me.grpRapportType.Controls.Add(Me.rbFiscaal)
        Me.grpRapportType.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpRapportType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRapportType.Location = New System.Drawing.Point(10, 10)
        Me.grpRapportType.Name = "grpRapportType"
        Me.grpRapportType.Padding = New System.Windows.Forms.Padding(5, 1, 5, 5)
        Me.grpRapportType.Size = New System.Drawing.Size(147, 107)
        Me.grpRapportType.TabIndex = 17
        Me.grpRapportType.TabStop = False
        Me.grpRapportType.Text = "Rapporttype"
        '
        'rbBedrijfsEconomisch
        '
        Me.rbBedrijfsEconomisch.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbBedrijfsEconomisch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBedrijfsEconomisch.Location = New System.Drawing.Point(5, 43)
        Me.rbBedrijfsEconomisch.Name = "rbBedrijfsEconomisch"
        Me.rbBedrijfsEconomisch.Padding = New System.Windows.Forms.Padding(5)
        Me.rbBedrijfsEconomisch.Size = New System.Drawing.Size(137, 26)
        Me.rbBedrijfsEconomisch.TabIndex = 1
        Me.rbBedrijfsEconomisch.Text = "Bedrijfseconomisch"
        Me.rbBedrijfsEconomisch.UseVisualStyleBackColor = True
        '
        'rbFiscaal
        '
        Me.rbFiscaal.Checked = True
        Me.rbFiscaal.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbFiscaal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFiscaal.Location = New System.Drawing.Point(5, 15)
        Me.rbFiscaal.Name = "rbFiscaal"
        Me.rbFiscaal.Padding = New System.Windows.Forms.Padding(5)
        Me.rbFiscaal.Size = New System.Drawing.Size(137, 28)
        Me.rbFiscaal.TabIndex = 2
        Me.rbFiscaal.TabStop = True
        Me.rbFiscaal.Text = "Fiscaal"
        Me.rbFiscaal.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.btnShow2)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel15.Location = New System.Drawing.Point(10, 117)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Panel15.Size = New System.Drawing.Size(996, 26)
        Me.Panel15.TabIndex = 21
        '
        'btnShow2
        '
        Me.btnShow2.BackColor = System.Drawing.Color.White
        Me.btnShow2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnShow2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShow2.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShow2.Location = New System.Drawing.Point(0, 5)
        Me.btnShow2.Name = "btnShow2"
        Me.btnShow2.Size = New System.Drawing.Size(996, 21)
        Me.btnShow2.TabIndex = 20
        Me.btnShow2.Text = "Tonen"
        Me.btnShow2.UseVisualStyleBackColor = False
        '
        'btnShow
        '
        Me.btnShow.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShow.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShow.Location = New System.Drawing.Point(893, 15)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(108, 21)
        Me.btnShow.TabIndex = 19
        Me.btnShow.Text = "Tonen"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 206)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(15, 5, 15, 15)
        Me.Panel2.Size = New System.Drawing.Size(1016, 476)
        Me.Panel2.TabIndex = 14
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(1000, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1, 453)
        Me.Panel5.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(15, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(0, 453)
        Me.Panel4.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(15, 459)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(986, 2)
        Me.Panel3.TabIndex = 6
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(15, 5)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(986, 1)
        Me.Panel8.TabIndex = 5
        '
        'CalcValueBindingSource
        '
        Me.CalcValueBindingSource.DataMember = "CalcValue"
        Me.CalcValueBindingSource.DataSource = Me.dsAfschrijfStaat
        '
        'dsAfschrijfStaat
        '
        Me.dsAfschrijfStaat.DataSetName = "dsAfschrijfStaat"
        Me.dsAfschrijfStaat.Locale = New System.Globalization.CultureInfo("en-US")
        Me.dsAfschrijfStaat.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.PictureBox1)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1016, 52)
        Me.Panel6.TabIndex = 15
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
        'Panel7
        '
        Me.Panel7.BackgroundImage = My.Resources.Resources.WelraLor200x45
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(811, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(205, 52)
        Me.Panel7.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Controls.Add(Me.btnShow)
        Me.Panel9.Controls.Add(Me.btnClose)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 683)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel9.Size = New System.Drawing.Size(1016, 51)
        Me.Panel9.TabIndex = 16
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(15, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(109, 21)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 52)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1016, 1)
        Me.Panel10.TabIndex = 17
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel11.Location = New System.Drawing.Point(0, 682)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1016, 1)
        Me.Panel11.TabIndex = 18
        '
        'frmReport
        '
        Me.AcceptButton = Me.btnShow
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 240, 249)
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel9)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(1, 107, 203)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GaldaRio Overzicht Tallano"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.nudPer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grpCriteria.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.grpGroepen.ResumeLayout(False)
        Me.grpGroepen.PerformLayout()
        Me.grpMaterieel.ResumeLayout(False)
        Me.grpMaterieel.PerformLayout()
        Me.grpLayout.ResumeLayout(False)
        Me.grpRapportType.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.CalcValueBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsAfschrijfStaat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPeriode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudPer As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbStandaard As System.Windows.Forms.RadioButton
    Friend WithEvents rbVerkort As System.Windows.Forms.RadioButton
    Friend WithEvents CalcValueBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents dsAfschrijfStaat As GaldaRio.dsAfschrijfStaat
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents grpGroepen As System.Windows.Forms.GroupBox
    Friend WithEvents grpRapportType As System.Windows.Forms.GroupBox
    Friend WithEvents rbSelectieCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbSubGroep As System.Windows.Forms.RadioButton
    Friend WithEvents rbGroepen As System.Windows.Forms.RadioButton
    Friend WithEvents grpCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents cboSelectieCodes As System.Windows.Forms.ComboBox
    Friend WithEvents cboSubGroepen As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroepen As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbBedrijfsEconomisch As System.Windows.Forms.RadioButton
    Friend WithEvents rbFiscaal As System.Windows.Forms.RadioButton
    Friend WithEvents grpMaterieel As System.Windows.Forms.GroupBox
    Friend WithEvents grpLayout As System.Windows.Forms.GroupBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkReport As System.Windows.Forms.CheckBox
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents btnShow2 As System.Windows.Forms.Button
    Friend WithEvents chkImmaterieel As System.Windows.Forms.CheckBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents chkMaterieel As System.Windows.Forms.CheckBox
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
