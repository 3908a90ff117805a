using System.Windows.Forms;

namespace BRANODEX.UpdateManager
{
    /// <summary>
    /// Wachtmelding zonder knoppen: toont InfoText zolang de UpdateManager bezig is.
    /// </summary>
    public class frmMsgBox : Form
    {
        private Label lblInfo;

        public frmMsgBox()
        {
            this.InitializeComponent();
        }

        public string InfoText
        {
            get { return this.lblInfo.Text; }
            set { this.lblInfo.Text = value; }
        }

        private void InitializeComponent()
        {
            this.lblInfo = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lblInfo
            // 
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // frmMsgBox
            // 
            this.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.ClientSize = new System.Drawing.Size(404, 60);
            this.ControlBox = false;
            this.Controls.Add(this.lblInfo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Name = "frmMsgBox";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "PM-UpdateManager";
            this.TopMost = true;
            this.ResumeLayout(false);
        }
    }
}
