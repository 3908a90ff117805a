<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMelding
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMelding))
        Me.pnlBox = New System.Windows.Forms.Panel()
        Me.mainPanel = New System.Windows.Forms.Panel()
        Me.TextPanel = New System.Windows.Forms.Panel()
        Me.messageText = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.MessageBoxIcon = New System.Windows.Forms.PictureBox()
        Me.borderMiddleBottom = New System.Windows.Forms.Panel()
        Me.borderMiddleTop = New System.Windows.Forms.Panel()
        Me.bottomWhiteSpace = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.topWhiteSpace = New System.Windows.Forms.Panel()
        Me.SubTitle = New System.Windows.Forms.Label()
        Me.Title = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.borderLeft = New System.Windows.Forms.Panel()
        Me.borderRight = New System.Windows.Forms.Panel()
        Me.borderBottom = New System.Windows.Forms.Panel()
        Me.borderTop = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlBox.SuspendLayout()
        Me.mainPanel.SuspendLayout()
        Me.TextPanel.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.MessageBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bottomWhiteSpace.SuspendLayout()
        Me.topWhiteSpace.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBox
        '
        Me.pnlBox.Controls.Add(Me.mainPanel)
        Me.pnlBox.Controls.Add(Me.borderMiddleBottom)
        Me.pnlBox.Controls.Add(Me.borderMiddleTop)
        Me.pnlBox.Controls.Add(Me.bottomWhiteSpace)
        Me.pnlBox.Controls.Add(Me.topWhiteSpace)
        Me.pnlBox.Controls.Add(Me.borderLeft)
        Me.pnlBox.Controls.Add(Me.borderRight)
        Me.pnlBox.Controls.Add(Me.borderBottom)
        Me.pnlBox.Controls.Add(Me.borderTop)
        Me.pnlBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBox.Location = New System.Drawing.Point(0, 0)
        Me.pnlBox.Name = "pnlBox"
        Me.pnlBox.Size = New System.Drawing.Size(500, 300)
        Me.pnlBox.TabIndex = 2
        '
        'mainPanel
        '
        Me.mainPanel.Controls.Add(Me.TextPanel)
        Me.mainPanel.Controls.Add(Me.Panel3)
        Me.mainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainPanel.Location = New System.Drawing.Point(2, 73)
        Me.mainPanel.Name = "mainPanel"
        Me.mainPanel.Padding = New System.Windows.Forms.Padding(15)
        Me.mainPanel.Size = New System.Drawing.Size(496, 174)
        Me.mainPanel.TabIndex = 9
        '
        'TextPanel
        '
        Me.TextPanel.AutoScroll = True
        Me.TextPanel.Controls.Add(Me.messageText)
        Me.TextPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextPanel.Location = New System.Drawing.Point(85, 15)
        Me.TextPanel.Name = "TextPanel"
        Me.TextPanel.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.TextPanel.Size = New System.Drawing.Size(396, 144)
        Me.TextPanel.TabIndex = 10
        '
        'messageText
        '
        Me.messageText.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.messageText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.messageText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.messageText.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.messageText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.messageText.Location = New System.Drawing.Point(30, 0)
        Me.messageText.Multiline = True
        Me.messageText.Name = "messageText"
        Me.messageText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.messageText.Size = New System.Drawing.Size(366, 144)
        Me.messageText.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.MessageBoxIcon)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(15, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(70, 144)
        Me.Panel3.TabIndex = 9
        '
        'MessageBoxIcon
        '
        Me.MessageBoxIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MessageBoxIcon.Dock = System.Windows.Forms.DockStyle.Top
        Me.MessageBoxIcon.Location = New System.Drawing.Point(0, 0)
        Me.MessageBoxIcon.Name = "MessageBoxIcon"
        Me.MessageBoxIcon.Size = New System.Drawing.Size(70, 70)
        Me.MessageBoxIcon.TabIndex = 10
        Me.MessageBoxIcon.TabStop = False
        '
        'borderMiddleBottom
        '
        Me.borderMiddleBottom.BackColor = System.Drawing.Color.Red
        Me.borderMiddleBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.borderMiddleBottom.Location = New System.Drawing.Point(2, 247)
        Me.borderMiddleBottom.Name = "borderMiddleBottom"
        Me.borderMiddleBottom.Size = New System.Drawing.Size(496, 2)
        Me.borderMiddleBottom.TabIndex = 7
        '
        'borderMiddleTop
        '
        Me.borderMiddleTop.BackColor = System.Drawing.Color.Red
        Me.borderMiddleTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.borderMiddleTop.Location = New System.Drawing.Point(2, 71)
        Me.borderMiddleTop.Name = "borderMiddleTop"
        Me.borderMiddleTop.Size = New System.Drawing.Size(496, 2)
        Me.borderMiddleTop.TabIndex = 6
        '
        'bottomWhiteSpace
        '
        Me.bottomWhiteSpace.BackColor = System.Drawing.Color.White
        Me.bottomWhiteSpace.Controls.Add(Me.btnClose)
        Me.bottomWhiteSpace.Controls.Add(Me.btnCancel)
        Me.bottomWhiteSpace.Controls.Add(Me.btnOK)
        Me.bottomWhiteSpace.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bottomWhiteSpace.Location = New System.Drawing.Point(2, 249)
        Me.bottomWhiteSpace.Name = "bottomWhiteSpace"
        Me.bottomWhiteSpace.Size = New System.Drawing.Size(496, 49)
        Me.bottomWhiteSpace.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(11, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(194, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(376, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'topWhiteSpace
        '
        Me.topWhiteSpace.BackColor = System.Drawing.Color.White
        Me.topWhiteSpace.Controls.Add(Me.SubTitle)
        Me.topWhiteSpace.Controls.Add(Me.Title)
        Me.topWhiteSpace.Controls.Add(Me.Panel2)
        Me.topWhiteSpace.Dock = System.Windows.Forms.DockStyle.Top
        Me.topWhiteSpace.Location = New System.Drawing.Point(2, 22)
        Me.topWhiteSpace.Name = "topWhiteSpace"
        Me.topWhiteSpace.Size = New System.Drawing.Size(496, 49)
        Me.topWhiteSpace.TabIndex = 4
        '
        'SubTitle
        '
        Me.SubTitle.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SubTitle.Location = New System.Drawing.Point(0, 27)
        Me.SubTitle.Name = "SubTitle"
        Me.SubTitle.Padding = New System.Windows.Forms.Padding(5, 2, 0, 0)
        Me.SubTitle.Size = New System.Drawing.Size(290, 22)
        Me.SubTitle.TabIndex = 2
        Me.SubTitle.Text = "Label2"
        '
        'Title
        '
        Me.Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Title.Location = New System.Drawing.Point(0, 0)
        Me.Title.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Title.Name = "Title"
        Me.Title.Padding = New System.Windows.Forms.Padding(5, 2, 0, 0)
        Me.Title.Size = New System.Drawing.Size(290, 24)
        Me.Title.TabIndex = 1
        Me.Title.Text = "Label1"
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = Global.GaldaRio.My.Resources.Resources.WelraLor200x45
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(290, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(206, 49)
        Me.Panel2.TabIndex = 0
        '
        'borderLeft
        '
        Me.borderLeft.BackColor = System.Drawing.Color.Red
        Me.borderLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.borderLeft.Location = New System.Drawing.Point(0, 22)
        Me.borderLeft.Name = "borderLeft"
        Me.borderLeft.Size = New System.Drawing.Size(2, 276)
        Me.borderLeft.TabIndex = 3
        '
        'borderRight
        '
        Me.borderRight.BackColor = System.Drawing.Color.Red
        Me.borderRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.borderRight.Location = New System.Drawing.Point(498, 22)
        Me.borderRight.Name = "borderRight"
        Me.borderRight.Size = New System.Drawing.Size(2, 276)
        Me.borderRight.TabIndex = 2
        '
        'borderBottom
        '
        Me.borderBottom.BackColor = System.Drawing.Color.Red
        Me.borderBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.borderBottom.Location = New System.Drawing.Point(0, 298)
        Me.borderBottom.Name = "borderBottom"
        Me.borderBottom.Size = New System.Drawing.Size(500, 2)
        Me.borderBottom.TabIndex = 1
        '
        'borderTop
        '
        Me.borderTop.BackColor = System.Drawing.Color.Red
        Me.borderTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.borderTop.Location = New System.Drawing.Point(0, 0)
        Me.borderTop.Name = "borderTop"
        Me.borderTop.Size = New System.Drawing.Size(500, 22)
        Me.borderTop.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmMelding
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(500, 300)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlBox)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMelding"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMelding"
        Me.pnlBox.ResumeLayout(False)
        Me.mainPanel.ResumeLayout(False)
        Me.TextPanel.ResumeLayout(False)
        Me.TextPanel.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.MessageBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bottomWhiteSpace.ResumeLayout(False)
        Me.topWhiteSpace.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlBox As System.Windows.Forms.Panel
    Friend WithEvents borderTop As System.Windows.Forms.Panel
    Friend WithEvents borderMiddleBottom As System.Windows.Forms.Panel
    Friend WithEvents borderMiddleTop As System.Windows.Forms.Panel
    Friend WithEvents bottomWhiteSpace As System.Windows.Forms.Panel
    Friend WithEvents topWhiteSpace As System.Windows.Forms.Panel
    Friend WithEvents borderLeft As System.Windows.Forms.Panel
    Friend WithEvents borderRight As System.Windows.Forms.Panel
    Friend WithEvents borderBottom As System.Windows.Forms.Panel
    Friend WithEvents mainPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Title As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents SubTitle As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MessageBoxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents TextPanel As System.Windows.Forms.Panel
    Friend WithEvents messageText As System.Windows.Forms.TextBox
End Class
