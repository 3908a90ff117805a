<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocs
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocs))
    Me.txtActivum = New System.Windows.Forms.TextBox()
    Me.lstDocs = New System.Windows.Forms.ListBox()
    Me.btnBeheer = New System.Windows.Forms.Button()
    Me.lblBedrijf = New System.Windows.Forms.Label()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.Panel3 = New System.Windows.Forms.Panel()
    Me.Panel4 = New System.Windows.Forms.Panel()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.Panel5 = New System.Windows.Forms.Panel()
    Me.Panel9 = New System.Windows.Forms.Panel()
    Me.lblAantal = New System.Windows.Forms.Label()
    Me.Panel6 = New System.Windows.Forms.Panel()
    Me.Panel7 = New System.Windows.Forms.Panel()
    Me.Panel1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.Panel4.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel5.SuspendLayout()
    Me.Panel9.SuspendLayout()
    Me.SuspendLayout()
    '
    'txtActivum
    '
    Me.txtActivum.BackColor = System.Drawing.Color.White
    Me.txtActivum.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtActivum.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.txtActivum.ForeColor = System.Drawing.Color.RoyalBlue
    Me.txtActivum.Location = New System.Drawing.Point(15, 33)
    Me.txtActivum.Name = "txtActivum"
    Me.txtActivum.Size = New System.Drawing.Size(431, 14)
    Me.txtActivum.TabIndex = 1
    Me.txtActivum.TabStop = False
    '
    'lstDocs
    '
    Me.lstDocs.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lstDocs.Location = New System.Drawing.Point(15, 15)
    Me.lstDocs.Name = "lstDocs"
    Me.lstDocs.Size = New System.Drawing.Size(634, 229)
    Me.lstDocs.TabIndex = 8
    '
    'btnBeheer
    '
    Me.btnBeheer.BackColor = System.Drawing.Color.White
    Me.btnBeheer.Dock = System.Windows.Forms.DockStyle.Right
    Me.btnBeheer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnBeheer.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnBeheer.Location = New System.Drawing.Point(519, 15)
    Me.btnBeheer.Name = "btnBeheer"
    Me.btnBeheer.Size = New System.Drawing.Size(130, 22)
    Me.btnBeheer.TabIndex = 9
    Me.btnBeheer.Text = "Beheer documenten"
    Me.btnBeheer.UseVisualStyleBackColor = False
    '
    'lblBedrijf
    '
    Me.lblBedrijf.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblBedrijf.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBedrijf.Location = New System.Drawing.Point(15, 15)
    Me.lblBedrijf.Name = "lblBedrijf"
    Me.lblBedrijf.Size = New System.Drawing.Size(431, 21)
    Me.lblBedrijf.TabIndex = 10
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.White
    Me.Panel1.Controls.Add(Me.Panel2)
    Me.Panel1.Controls.Add(Me.Panel3)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(664, 52)
    Me.Panel1.TabIndex = 11
    '
    'Panel2
    '
    Me.Panel2.BackColor = System.Drawing.Color.Transparent
    Me.Panel2.Controls.Add(Me.PictureBox1)
    Me.Panel2.Controls.Add(Me.txtActivum)
    Me.Panel2.Controls.Add(Me.lblBedrijf)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel2.Location = New System.Drawing.Point(0, 0)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Padding = New System.Windows.Forms.Padding(15, 15, 15, 5)
    Me.Panel2.Size = New System.Drawing.Size(461, 52)
    Me.Panel2.TabIndex = 11
    '
    'Panel3
    '
    Me.Panel3.BackgroundImage = My.Resources.Resources.WelraLor200x45
    Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
    Me.Panel3.Location = New System.Drawing.Point(461, 0)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(203, 52)
    Me.Panel3.TabIndex = 12
    '
    'Panel4
    '
    Me.Panel4.BackColor = System.Drawing.Color.White
    Me.Panel4.Controls.Add(Me.btnClose)
    Me.Panel4.Controls.Add(Me.btnBeheer)
    Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel4.Location = New System.Drawing.Point(0, 311)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Padding = New System.Windows.Forms.Padding(15)
    Me.Panel4.Size = New System.Drawing.Size(664, 52)
    Me.Panel4.TabIndex = 12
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
    Me.btnClose.Size = New System.Drawing.Size(130, 22)
    Me.btnClose.TabIndex = 0
    Me.btnClose.Text = "Sluiten"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'Panel5
    '
    Me.Panel5.Controls.Add(Me.Panel9)
    Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel5.Location = New System.Drawing.Point(0, 52)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Size = New System.Drawing.Size(664, 259)
    Me.Panel5.TabIndex = 13
    '
    'Panel9
    '
    Me.Panel9.Controls.Add(Me.lstDocs)
    Me.Panel9.Controls.Add(Me.lblAantal)
    Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel9.Location = New System.Drawing.Point(0, 0)
    Me.Panel9.Name = "Panel9"
    Me.Panel9.Padding = New System.Windows.Forms.Padding(15)
    Me.Panel9.Size = New System.Drawing.Size(664, 259)
    Me.Panel9.TabIndex = 11
    '
    'lblAantal
    '
    Me.lblAantal.Location = New System.Drawing.Point(16, 241)
    Me.lblAantal.Name = "lblAantal"
    Me.lblAantal.Size = New System.Drawing.Size(633, 18)
    Me.lblAantal.TabIndex = 9
    '
    'Panel6
    '
    Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
    Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel6.Location = New System.Drawing.Point(0, 309)
    Me.Panel6.Name = "Panel6"
    Me.Panel6.Size = New System.Drawing.Size(664, 2)
    Me.Panel6.TabIndex = 14
    '
    'Panel7
    '
    Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
    Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel7.Location = New System.Drawing.Point(0, 52)
    Me.Panel7.Name = "Panel7"
    Me.Panel7.Size = New System.Drawing.Size(664, 1)
    Me.Panel7.TabIndex = 15
    '
    'frmDocs
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(664, 363)
    Me.Controls.Add(Me.Panel7)
    Me.Controls.Add(Me.Panel6)
    Me.Controls.Add(Me.Panel5)
    Me.Controls.Add(Me.Panel4)
    Me.Controls.Add(Me.Panel1)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmDocs"
    Me.Text = "Beheer documenten"
    Me.Panel1.ResumeLayout(False)
    Me.Panel2.ResumeLayout(False)
    Me.Panel2.PerformLayout()
    Me.Panel4.ResumeLayout(False)
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel5.ResumeLayout(False)
    Me.Panel9.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents btnBeheer As System.Windows.Forms.Button
  Public WithEvents lblBedrijf As System.Windows.Forms.Label
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Panel3 As System.Windows.Forms.Panel
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents Panel4 As System.Windows.Forms.Panel
  Friend WithEvents Panel5 As System.Windows.Forms.Panel
  Friend WithEvents Panel6 As System.Windows.Forms.Panel
  Friend WithEvents Panel7 As System.Windows.Forms.Panel
  Friend WithEvents Panel9 As System.Windows.Forms.Panel
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents lblAantal As System.Windows.Forms.Label
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents txtActivum As System.Windows.Forms.TextBox
  Friend WithEvents lstDocs As System.Windows.Forms.ListBox

End Class
