using System.Collections;
using System.Data;
using System.Linq;
using System.Windows;
using BB_Library;
using BRANODEX;
using BRANODEX.Configuration;

namespace PM_TordeLix
{
	/// <summary>
	/// The balance lines of one leadsheet code of a client and period, with their remarks, and its print.
	/// </summary>
	public partial class Leadsheet : Window
	{
		private readonly LeadsheetData data;
		private readonly int relatieId;
		private readonly string periodeTekst;
		private readonly string leadsheetCode;
		private readonly string omschrijving;
		private readonly int gebruiker;

		/// <summary>
		/// Started from another module (-r relation -j year -p period -l code -s description -u user); without a
		/// period the last period of the year with real figures is shown.
		/// </summary>
		public Leadsheet(int relatieId, int jaar, int periode, string leadsheetCode, string omschrijving, int gebruiker)
			: this(relatieId, jaar, periode, leadsheetCode, omschrijving, gebruiker, BBHelpers.Current.GetRelatieNaam(relatieId))
		{
			string connectionString = ConfigService.Current.OdbcConnectionString;
			if (periode == -1)
				periode = LeadsheetGegevens.LaatstePeriode(connectionString, relatieId, jaar);
			periodeTekst = periode + " - " + jaar;
			data = LeadsheetGegevens.Lees(connectionString, relatieId, jaar, periode, leadsheetCode, null, BBHelpers.Current.Setting.LanguageID ?? "NL");
			Toon();
		}

		/// <summary>Opened from the balance window with the lines of the leadsheet already selected.</summary>
		public Leadsheet(DataTable balans, int relatieId, int jaar, int periode, string leadsheetCode, string sjabloon, string omschrijving, string taal, string bedrijfsnaam, int gebruiker)
			: this(relatieId, jaar, periode, leadsheetCode, omschrijving, gebruiker, bedrijfsnaam)
		{
			periodeTekst = periode + " - " + jaar;
			data = LeadsheetGegevens.Vul(balans);
			Toon();
		}

		private Leadsheet(int relatieId, int jaar, int periode, string leadsheetCode, string omschrijving, int gebruiker, string bedrijfsnaam)
		{
			this.relatieId = relatieId;
			this.leadsheetCode = leadsheetCode;
			this.omschrijving = omschrijving;
			this.gebruiker = gebruiker;
			InitializeComponent();
			header.SubTitle = bedrijfsnaam;
		}

		private void Toon()
		{
			header.Title = leadsheetCode + " - " + omschrijving;
			header.Text = periodeTekst;
			dgRegels.ItemsSource = data.Balance.DefaultView;
			lblSaldo.Content = data.Balance.Rows.Cast<DataRow>().Sum(r => r["Saldo"] == System.DBNull.Value ? 0 : (double)r["Saldo"]).ToString("N2");
		}

		private void btnAfdrukken_Click(object sender, RoutedEventArgs e)
		{
			var parameters = new Hashtable
			{
				{ "relatie", relatieId },
				{ "Omschrijving", omschrijving ?? "" },
				{ "Code", leadsheetCode ?? "" },
				{ "Periode", periodeTekst },
				{ "Naam", header.SubTitle ?? "" }
			};
			new BBLib { UserID = gebruiker }.ShowReportViewer(data, parameters, "Leadsheet", "Leadsheet");
		}

		private void btnSluiten_Click(object sender, RoutedEventArgs e)
		{
			Close();
		}
	}
}
