using System;
using System.Data;
using System.Data.Odbc;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    /// <summary>
    /// DocMaker 2.0 mail merge: one document per row of pub_dtRelaties (RelatieID, PersoonID, Zoekcode) from the
    /// chosen template, kept as a batch that Batchbeheer prints, mails, moves, deletes or registers. Choosing a mail
    /// code fills pub_dtRelaties with the contacts that carry it.
    /// </summary>
    public class ctrlMultiDoc20 : UserControl
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        private readonly ClsDocMakerCreate ClsPMDocMaker = new ClsDocMakerCreate();
        private readonly ClsMultiDoc20 clsMultiDoc = new ClsMultiDoc20();
        private readonly TreeView tvSjablonen = new TreeView { Height = 220 };
        private readonly ComboBox cmbMailcode = new ComboBox { DisplayMemberPath = "Omschrijving", SelectedValuePath = "ID" };
        private readonly TextBox txtDoelmap = new TextBox { Text = "Correspondentie" };
        private readonly TextBox txtBestandsnaam = new TextBox();
        private readonly TextBox txtOnderwerp = new TextBox();
        private readonly TextBox txtReferentie = new TextBox();
        private readonly TextBox txtTrefwoorden = new TextBox();
        private readonly TextBox txtToelichting = new TextBox();
        private readonly TextBox txtJaarcode = new TextBox { Text = DateTime.Today.Year.ToString() };
        private readonly DatePicker dpDatum = new DatePicker { SelectedDate = DateTime.Today };
        private readonly ComboBox cmbOpslaanAls = new ComboBox { ItemsSource = new[] { ".docx", ".pdf", ".pdfmail" }, SelectedIndex = 0 };
        private readonly CheckBox chkReserveerPostnummer = new CheckBox { Content = "Poststuknummer (uit) reserveren" };
        private TreeViewData PMTV;

        public DataTable pub_dtRelaties;
        public string pub_sMailbron = "";
        public string pub_sMailbronID = "";
        public int pub_iJaar = DateTime.Today.Year;

        public ctrlMultiDoc20()
        {
            var velden = new Grid();
            velden.ColumnDefinitions.Add(new ColumnDefinition { Width = GridLength.Auto });
            velden.ColumnDefinitions.Add(new ColumnDefinition());
            AddVeld(velden, "Mailcode", cmbMailcode);
            AddVeld(velden, "Map in dossier", txtDoelmap);
            AddVeld(velden, "Bestandsnaam", txtBestandsnaam);
            AddVeld(velden, "Onderwerp", txtOnderwerp);
            AddVeld(velden, "Referentie", txtReferentie);
            AddVeld(velden, "Trefwoorden", txtTrefwoorden);
            AddVeld(velden, "Toelichting", txtToelichting);
            AddVeld(velden, "Jaarcode", txtJaarcode);
            AddVeld(velden, "Datum", dpDatum);
            AddVeld(velden, "Opslaan als", cmbOpslaanAls);
            AddVeld(velden, "", chkReserveerPostnummer);

            var cmdGenereren = new Button { Content = "Documenten genereren", Margin = new Thickness(0, 0, 6, 0), Padding = new Thickness(8, 2, 8, 2) };
            cmdGenereren.Click += (sender, e) => Genereren();
            var cmdBatchbeheer = new Button { Content = "Batchbeheer", Padding = new Thickness(8, 2, 8, 2) };
            cmdBatchbeheer.Click += (sender, e) => new frmBatchbeheer().Show();
            var knoppen = new StackPanel { Orientation = Orientation.Horizontal, HorizontalAlignment = HorizontalAlignment.Right, Margin = new Thickness(0, 8, 0, 0) };
            knoppen.Children.Add(cmdGenereren);
            knoppen.Children.Add(cmdBatchbeheer);

            var panel = new StackPanel { Margin = new Thickness(8) };
            panel.Children.Add(new Label { Content = "Sjabloon" });
            panel.Children.Add(tvSjablonen);
            panel.Children.Add(velden);
            panel.Children.Add(knoppen);
            Content = panel;

            tvSjablonen.SelectedItemChanged += (sender, e) =>
            {
                if (tvSjablonen.SelectedItem is TreeViewItem item && PMTV.isLeaf(item))
                    txtBestandsnaam.Text = Path.GetFileNameWithoutExtension(item.Tag.ToString());
            };
            cmbMailcode.SelectionChanged += (sender, e) =>
            {
                if (cmbMailcode.SelectedValue != null)
                    KiesRelaties(Convert.ToInt32(cmbMailcode.SelectedValue));
            };
            Loaded += (sender, e) =>
            {
                VulSjablonen();
                var mailcodes = new DataTable();
                new DataBase(ConfigService.Current.OdbcConnectionString).GetData("SELECT ID, Omschrijving FROM tblMailcodes ORDER BY Omschrijving", mailcodes);
                cmbMailcode.ItemsSource = mailcodes.DefaultView;
            };
        }

        private static void AddVeld(Grid grid, string label, Control veld)
        {
            var rij = grid.RowDefinitions.Count;
            grid.RowDefinitions.Add(new RowDefinition { Height = GridLength.Auto });
            var tekst = new Label { Content = label };
            Grid.SetRow(tekst, rij);
            Grid.SetRow(veld, rij);
            Grid.SetColumn(veld, 1);
            veld.Margin = new Thickness(2);
            grid.Children.Add(tekst);
            grid.Children.Add(veld);
        }

        private void VulSjablonen()
        {
            ClsPMDocMaker.GetDefaultValuesFromDocMakerRegistry();
            if (!Directory.Exists(ClsPMDocMaker.doc_sDocMakerSjabloonLocatie))
            {
                PMmisc.msgBoxInfo("De geregistreerde sjablonenlocatie '" + ClsPMDocMaker.doc_sDocMakerSjabloonLocatie + "' werd niet gevonden! Stel deze in bij de instellingen van DocMaker.");
                return;
            }

            PMTV = ClsPMDocMaker.TvSjablonenLocatie(ClsPMDocMaker.doc_sDocMakerSjabloonLocatie, null, tvSjablonen);
        }

        /// <summary>
        /// The relations of the batch are the contacts that carry the mail code, as the mail-code export of the
        /// relations program selects them (contacts that have lapsed left out), one row per contact; the batch names
        /// the mail code as its source.
        /// </summary>
        private void KiesRelaties(int mailcodeID)
        {
            pub_dtRelaties = new DataTable();
            using (var adapter = new OdbcDataAdapter(@"SELECT tblRelatieContactpersonen.RelatieID, tblRelatieContactpersonen.PersoonID, tblNAW.Zoekcode
                FROM tblRelatieContactpersoonMailcodes
                INNER JOIN tblRelatieContactpersonen ON tblRelatieContactpersonen.ID = tblRelatieContactpersoonMailcodes.RelatieContactpersoonID
                INNER JOIN tblNAW ON tblNAW.RelatieID = tblRelatieContactpersonen.RelatieID
                WHERE tblRelatieContactpersoonMailcodes.MailcodeID = ? AND tblRelatieContactpersonen.IsVervallen = 0
                ORDER BY tblNAW.Zoekcode", ConfigService.Current.OdbcConnectionString))
            {
                adapter.SelectCommand.Parameters.AddWithValue("@MailcodeID", mailcodeID);
                adapter.Fill(pub_dtRelaties);
            }
            pub_sMailbron = "Mailcodes";
            pub_sMailbronID = mailcodeID.ToString();
        }

        private void Genereren()
        {
            var item = tvSjablonen.SelectedItem as TreeViewItem;
            if (item == null || PMTV == null || !PMTV.isLeaf(item))
            {
                PMmisc.msgBoxError("Kies eerst een MS-Word-sjabloon.");
                return;
            }

            if (pub_dtRelaties == null || pub_dtRelaties.Rows.Count == 0)
            {
                PMmisc.msgBoxError("Er zijn geen relaties gekozen waarvoor documenten gemaakt kunnen worden.");
                return;
            }

            if (string.IsNullOrWhiteSpace(txtBestandsnaam.Text))
            {
                PMmisc.msgBoxError("Vul een bestandsnaam in.");
                return;
            }

            var PMdb = new DataBase(ConfigService.Current.OdbcConnectionString);
            if (!clsMultiDoc.SQLScriptDocMakerBatchbeheer(PMdb))
            {
                PMmisc.msgBoxError("De tabellen van Batchbeheer ontbreken en kunnen alleen door een database-eigenaar (db_owner) worden aangemaakt.");
                return;
            }

            clsMultiDoc.CreateMultiDocs(PMdb, pub_dtRelaties, txtDoelmap.Text.Trim('\\', '/'), item, txtBestandsnaam.Text, txtJaarcode.Text,
                dpDatum.SelectedDate ?? DateTime.Today, txtOnderwerp.Text, txtReferentie.Text, txtTrefwoorden.Text, txtToelichting.Text,
                (string)cmbOpslaanAls.SelectedItem, pub_sMailbron, pub_sMailbronID, pub_iJaar, chkReserveerPostnummer.IsChecked == true);
        }
    }
}
