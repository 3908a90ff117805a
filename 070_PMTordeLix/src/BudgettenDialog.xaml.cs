using System.Data;
using System.Linq;
using System.Windows;
using BRANODEX.Configuration;
using static BRANODEX.CompositeControls.Show;

namespace PM_TordeLix
{
	/// <summary>
	/// Chooses where a budget comes from: an import, or a copy of the realised figures or of the budget
	/// of an earlier year and period of the same client. Jaar and Periode are the source period of a copy.
	/// </summary>
	public partial class BudgettenDialog : Window
	{
		private readonly int relatieId;

		public BudgettenDialog(int relatieId)
		{
			this.relatieId = relatieId;
			InitializeComponent();
		}

		public int? Jaar { get; private set; }
		public int? Periode { get; private set; }
		public bool? RealBased { get { return rbReal.IsChecked; } }
		public bool? BudgetBased { get { return rbBudget.IsChecked; } }
		public bool ApplyRules { get { return chkApplyRules.IsChecked == true; } }

		/// <summary>The periods of the client that hold figures of the given kind (R or B), newest first.</summary>
		private DataTable LeesPerioden(string rbe)
		{
			DataTable perioden = OdbcQuery.Lees(ConfigService.Current.OdbcConnectionString,
				"SELECT DISTINCT [Year] AS Jaar, Period AS Periode FROM bb_balance WHERE CompanyID = ? AND RBE = ? ORDER BY 1 DESC, 2 DESC", relatieId, rbe);
			perioden.Columns.Add("Tekst", typeof(string), "Convert(Jaar, 'System.String') + ' - ' + Convert(Periode, 'System.String')");
			return perioden;
		}

		private void rbBron_Checked(object sender, RoutedEventArgs e)
		{
			if (cmbBronPeriode == null)
				return;
			bool kopie = sender != rbImport;
			cmbBronPeriode.IsEnabled = kopie;
			cmbBronPeriode.ItemsSource = kopie ? LeesPerioden(sender == rbReal ? "R" : "B").DefaultView : null;
			cmbBronPeriode.SelectedIndex = kopie ? 0 : -1;
		}

		private void btnOk_Click(object sender, RoutedEventArgs e)
		{
			if (rbImport.IsChecked != true)
			{
				var bron = cmbBronPeriode.SelectedItem as DataRowView;
				if (bron == null)
				{
					Dialog.Information("Kies de periode waarvan het budget gekopieerd wordt.", this);
					return;
				}
				Jaar = System.Convert.ToInt32(bron["Jaar"]);
				Periode = System.Convert.ToInt32(bron["Periode"]);
			}
			DialogResult = true;
		}
	}
}
