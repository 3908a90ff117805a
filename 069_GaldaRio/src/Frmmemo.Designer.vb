<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemo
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

    Friend WithEvents txtOpmerking As System.Windows.Forms.TextBox
    Friend WithEvents txtVorige As System.Windows.Forms.TextBox
    Friend WithEvents txtOrigineel As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnEmpty As System.Windows.Forms.Button
    Friend WithEvents btnPreviuos As System.Windows.Forms.Button
    Friend WithEvents btnBewaar As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemo))
        Me.txtOpmerking = New System.Windows.Forms.TextBox()
        Me.txtVorige = New System.Windows.Forms.TextBox()
        Me.txtOrigineel = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnEmpty = New System.Windows.Forms.Button()
        Me.btnPreviuos = New System.Windows.Forms.Button()
        Me.btnBewaar = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOpmerking
        '
        Me.txtOpmerking.AcceptsReturn = True
        Me.txtOpmerking.AcceptsTab = True
        Me.txtOpmerking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOpmerking.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpmerking.Location = New System.Drawing.Point(15, 15)
        Me.txtOpmerking.Multiline = True
        Me.txtOpmerking.Name = "txtOpmerking"
        Me.txtOpmerking.Size = New System.Drawing.Size(766, 333)
        Me.txtOpmerking.TabIndex = 12
        '
        'txtVorige
        '
        Me.txtVorige.Location = New System.Drawing.Point(549, 203)
        Me.txtVorige.Multiline = True
        Me.txtVorige.Name = "txtVorige"
        Me.txtVorige.Size = New System.Drawing.Size(100, 20)
        Me.txtVorige.TabIndex = 13
        Me.txtVorige.Text = "Vorige tekst"
        Me.txtVorige.Visible = False
        '
        'txtOrigineel
        '
        Me.txtOrigineel.Location = New System.Drawing.Point(470, 245)
        Me.txtOrigineel.Multiline = True
        Me.txtOrigineel.Name = "txtOrigineel"
        Me.txtOrigineel.Size = New System.Drawing.Size(100, 20)
        Me.txtOrigineel.TabIndex = 14
        Me.txtOrigineel.Text = "Vorige tekst"
        Me.txtOrigineel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(796, 58)
        Me.Panel1.TabIndex = 15
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.GaldaRio48
        Me.PictureBox2.Location = New System.Drawing.Point(4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 20
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox1.Image = My.Resources.Resources.WelraLor200x45
        Me.PictureBox1.Location = New System.Drawing.Point(590, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(206, 58)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.btnEmpty)
        Me.Panel2.Controls.Add(Me.btnPreviuos)
        Me.Panel2.Controls.Add(Me.btnBewaar)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 421)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel2.Size = New System.Drawing.Size(796, 52)
        Me.Panel2.TabIndex = 17
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(15, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 22)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Sluiten"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnEmpty
        '
        Me.btnEmpty.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEmpty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmpty.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmpty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnEmpty.Location = New System.Drawing.Point(457, 15)
        Me.btnEmpty.Name = "btnEmpty"
        Me.btnEmpty.Size = New System.Drawing.Size(108, 22)
        Me.btnEmpty.TabIndex = 2
        Me.btnEmpty.Text = "Leeg maken"
        Me.btnEmpty.UseVisualStyleBackColor = True
        '
        'btnPreviuos
        '
        Me.btnPreviuos.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPreviuos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreviuos.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviuos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnPreviuos.Location = New System.Drawing.Point(565, 15)
        Me.btnPreviuos.Name = "btnPreviuos"
        Me.btnPreviuos.Size = New System.Drawing.Size(108, 22)
        Me.btnPreviuos.TabIndex = 1
        Me.btnPreviuos.Text = "Vorige versie"
        Me.btnPreviuos.UseVisualStyleBackColor = True
        '
        'btnBewaar
        '
        Me.btnBewaar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnBewaar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBewaar.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBewaar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.btnBewaar.Location = New System.Drawing.Point(673, 15)
        Me.btnBewaar.Name = "btnBewaar"
        Me.btnBewaar.Size = New System.Drawing.Size(108, 22)
        Me.btnBewaar.TabIndex = 0
        Me.btnBewaar.Text = "Bewaren"
        Me.btnBewaar.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtOrigineel)
        Me.Panel3.Controls.Add(Me.txtVorige)
        Me.Panel3.Controls.Add(Me.txtOpmerking)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 58)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel3.Size = New System.Drawing.Size(796, 363)
        Me.Panel3.TabIndex = 18
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 420)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(796, 1)
        Me.Panel4.TabIndex = 19
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 58)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(796, 1)
        Me.Panel5.TabIndex = 20
        '
        'frmMemo
        '
        Me.AcceptButton = Me.btnBewaar
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(796, 473)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemo"
        Me.ShowInTaskbar = False
        Me.Text = "Opmerkingen bij"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
