<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblVersie = New System.Windows.Forms.Label()
        Me.lblMaker = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.PictureBox1.Image = Global.GaldaRio.My.Resources.Resources.GaldaRio48
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.Image = Global.GaldaRio.My.Resources.Resources.WelraLor200x45
        Me.PictureBox2.Location = New System.Drawing.Point(160, 110)
        Me.PictureBox2.Size = New System.Drawing.Size(200, 45)
        Me.lblProduct.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblProduct.Location = New System.Drawing.Point(72, 12)
        Me.lblProduct.Size = New System.Drawing.Size(280, 24)
        Me.lblProduct.Text = "GaldaRio"
        Me.lblVersie.Location = New System.Drawing.Point(72, 40)
        Me.lblVersie.Size = New System.Drawing.Size(280, 18)
        Me.lblMaker.Location = New System.Drawing.Point(72, 62)
        Me.lblMaker.Size = New System.Drawing.Size(280, 36)
        Me.lblMaker.Text = "Vaste activa en afschrijvingen" & System.Environment.NewLine & "WelraLor B.V."
        Me.btnOK.Location = New System.Drawing.Point(12, 130)
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.Text = "OK"
        Me.AcceptButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(372, 166)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.lblVersie)
        Me.Controls.Add(Me.lblMaker)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Over GaldaRio"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblVersie As System.Windows.Forms.Label
    Friend WithEvents lblMaker As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
