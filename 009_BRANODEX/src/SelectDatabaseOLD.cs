using System.Windows.Forms;
using BRANODEX.Configuration;

namespace BRANODEX
{
    /// <summary>
    /// Asks the ODBC connection string of the database to use; it starts with the configured one.
    /// ConnectionString is empty when the user cancels.
    /// </summary>
    public class SelectDatabaseOLD : Form
    {
        private readonly TextBox txtConnection = new TextBox { Dock = DockStyle.Top, Width = 440 };

        public string ConnectionString { get; private set; } = "";

        public SelectDatabaseOLD()
        {
            Text = "Database selecteren";
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new System.Drawing.Size(460, 90);
            txtConnection.Text = ConfigService.Current.OdbcConnectionString;
            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Left = 290, Top = 50 };
            Button cancel = new Button { Text = "Annuleren", DialogResult = DialogResult.Cancel, Left = 375, Top = 50 };
            ok.Click += (s, e) => ConnectionString = txtConnection.Text.Trim();
            AcceptButton = ok;
            CancelButton = cancel;
            Controls.Add(new Label { Text = "ODBC-verbinding:", Dock = DockStyle.Top });
            Controls.Add(txtConnection);
            Controls.Add(ok);
            Controls.Add(cancel);
            txtConnection.BringToFront();
        }
    }
}
