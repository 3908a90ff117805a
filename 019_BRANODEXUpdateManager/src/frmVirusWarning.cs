using System;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace BRANODEX.UpdateManager
{
    /// <summary>
    /// Waarschuwt dat een virusscanner het downloaden en installeren kan blokkeren. Met "niet meer tonen"
    /// wordt PMVirusWarning.xml (Table/HideJN = Ja) naast het programma geschreven; ShowAntivirusWarning leest dat.
    /// </summary>
    public class frmVirusWarning : Form
    {
        private Label lblWarning;
        private CheckBox chkNietMeerTonen;
        private Button btnOK;

        public frmVirusWarning()
        {
            this.InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            if (this.chkNietMeerTonen.Checked)
            {
                DataTable table = new DataTable("Table");
                table.Columns.Add("HideJN", typeof(System.String));
                table.Rows.Add("Ja");
                try
                {
                    table.WriteXml(Path.GetDirectoryName(Application.ExecutablePath) + "\\PMVirusWarning.xml");
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.MessageBox.Show("De instelling kan niet worden opgeslagen: " + ex.Message);
                }
            }

            this.Close();
        }

        private void InitializeComponent()
        {
            this.lblWarning = new System.Windows.Forms.Label();
            this.chkNietMeerTonen = new System.Windows.Forms.CheckBox();
            this.btnOK = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblWarning
            // 
            this.lblWarning.Location = new System.Drawing.Point(12, 12);
            this.lblWarning.Name = "lblWarning";
            this.lblWarning.Size = new System.Drawing.Size(380, 90);
            this.lblWarning.Text = "Let op: de UpdateManager gaat programmabestanden downloaden, uitpakken en starten. " +
                "Een virusscanner kan dit blokkeren of bestanden in quarantaine plaatsen, waardoor de update niet volledig wordt uitgevoerd. " +
                "Sta de programmamap toe in uw virusscanner of neem contact op met uw systeembeheerder.";
            // 
            // chkNietMeerTonen
            // 
            this.chkNietMeerTonen.AutoSize = true;
            this.chkNietMeerTonen.Location = new System.Drawing.Point(12, 110);
            this.chkNietMeerTonen.Name = "chkNietMeerTonen";
            this.chkNietMeerTonen.Text = "Deze melding niet meer tonen";
            // 
            // btnOK
            // 
            this.btnOK.Location = new System.Drawing.Point(317, 106);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.Text = "OK";
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // frmVirusWarning
            // 
            this.AcceptButton = this.btnOK;
            this.ClientSize = new System.Drawing.Size(404, 141);
            this.Controls.Add(this.lblWarning);
            this.Controls.Add(this.chkNietMeerTonen);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmVirusWarning";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Virusscanner";
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
