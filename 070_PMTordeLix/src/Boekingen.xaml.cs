using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using static BRANODEX.CompositeControls.Show;

namespace PM_TordeLix
{
	/// <summary>
	/// Journal entries, reclassifications and fiscal corrections of one client and period. An entry is
	/// a set of lines under one code that must add up to 0; HelperFunctions reads and stores them.
	/// </summary>
	public partial class Boekingen : Window, INotifyPropertyChanged
	{
		public enum BoekingsFilter
		{
			Alles,
			Herrubriceringen,
			Fiscaal
		}

		private const string Taal = "NL";
		private readonly int relatieId;
		private readonly int jaar;
		private readonly int periode;
		private string originalCode = "";
		private string code = "";
		private BoekingsFilter filter = BoekingsFilter.Alles;
		private ObservableCollection<BoekingRecord> regels;

		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>A blocked period can be looked at, not changed.</summary>
		public bool IsBlocked { get; set; }
		public List<AccountRecord> Accounts { get; private set; }
		public List<BestaandeBoekingRecord> BestaandeBoekingen { get; private set; }
		public List<SjabloonRecord> Sjablonen { get; private set; }
		public List<SjabloonRecord> Rubrieken { get; private set; }
		public List<LeadsheetRecord> Leadsheets { get; private set; }

		public string Code
		{
			get { return code; }
			set { code = value; OnPropertyChanged("Code"); }
		}

		public ObservableCollection<BoekingRecord> Regels
		{
			get { return regels; }
			private set { regels = value; OnPropertyChanged("Regels"); OnPropertyChanged("Totaal"); }
		}

		public double Totaal
		{
			get { return HelperFunctions.CalculateTotal(Regels); }
		}

		public Boekingen(int relatieId, int jaar, int periode)
			: this(relatieId, jaar, periode, null)
		{
		}

		public Boekingen(int relatieId, int jaar, int periode, string code)
		{
			this.relatieId = relatieId;
			this.jaar = jaar;
			this.periode = periode;
			InitializeComponent();
			if (HelperFunctions.db == null)
				HelperFunctions.Initialize(this);
			Accounts = HelperFunctions.GetAccounts(relatieId) ?? new List<AccountRecord>();
			Sjablonen = HelperFunctions.GetSjablonen(relatieId);
			Rubrieken = HelperFunctions.GetRubriekSjablonen();
			LaadBestaandeBoekingen();
			DataContext = this;
			BestaandeBoekingRecord bestaand = BestaandeBoekingen?.FirstOrDefault(b => b.Code == code);
			if (bestaand != null)
				cmbBestaand.SelectedItem = bestaand;
			else
				Nieuw();
			Loaded += (sender, args) => ZetBewerkbaar();
		}

		private void LaadBestaandeBoekingen()
		{
			BestaandeBoekingen = HelperFunctions.GetBestaandeBoekingen(relatieId, jaar, periode)?
				.GroupBy(b => b.Code).Select(g => g.First()).OrderBy(b => b.Code).ToList();
			OnPropertyChanged("BestaandeBoekingen");
		}

		private void Nieuw()
		{
			originalCode = "";
			Code = "";
			ZetFilter(BoekingsFilter.Alles);
			Regels = HelperFunctions.NieuweBoeking(Regels_CollectionChanged);
		}

		private void Open(BestaandeBoekingRecord boeking)
		{
			originalCode = boeking.Code;
			Code = boeking.Code;
			ZetFilter(boeking.Recat);
			var gelezen = HelperFunctions.GetBoeking(relatieId, jaar, periode, boeking.Code, Regels_CollectionChanged, Regel_PropertyChanged);
			if (gelezen == null)
				return;
			gelezen.CollectionChanged += Regels_CollectionChanged;
			Regels = gelezen;
		}

		/// <summary>Replaces the lines by the accounts of a template or leadsheet, all at 0.</summary>
		private void NeemRekeningenOver(ObservableCollection<BoekingRecord> rekeningen)
		{
			if (rekeningen == null)
				return;
			foreach (BoekingRecord regel in rekeningen.Where(r => r.RekeningRecord != null))
			{
				if (Regels.All(r => r.Rekening != regel.Rekening))
				{
					regel.PropertyChanged -= Regel_PropertyChanged;
					regel.PropertyChanged += Regel_PropertyChanged;
					Regels.Add(regel);
				}
			}
		}

		private void ZetFilter(BoekingsFilter nieuw)
		{
			filter = nieuw;
			rbJournaal.IsChecked = nieuw == BoekingsFilter.Alles;
			rbHerrubricering.IsChecked = nieuw == BoekingsFilter.Herrubriceringen;
			rbFiscaal.IsChecked = nieuw == BoekingsFilter.Fiscaal;
		}

		private void ZetBewerkbaar()
		{
			btnOpslaan.IsEnabled = !IsBlocked;
			btnVerwijderen.IsEnabled = !IsBlocked;
			dgRegels.IsReadOnly = IsBlocked;
		}

		/// <summary>Returns the reason the entry can't be stored, or null.</summary>
		private string Controleer()
		{
			if (string.IsNullOrWhiteSpace(Code))
				return "Vul een code in voor de boeking.";
			if (Code != originalCode && BestaandeBoekingen != null && BestaandeBoekingen.Any(b => b.Code == Code))
				return "Er bestaat al een boeking met deze code.";
			if (Regels.Count == 0)
				return "De boeking heeft geen regels.";
			if (Math.Round(Totaal, 2) != 0)
				return "De boeking is niet in balans: het totaal moet 0 zijn.";
			return null;
		}

		private void Regels_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
		{
			OnPropertyChanged("Totaal");
		}

		private void Regel_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if (e.PropertyName == "Bedrag")
				OnPropertyChanged("Totaal");
		}

		private void cmbBestaand_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			if (cmbBestaand.SelectedItem is BestaandeBoekingRecord boeking)
				Open(boeking);
		}

		private void btnNieuw_Click(object sender, RoutedEventArgs e)
		{
			cmbBestaand.SelectedItem = null;
			Nieuw();
		}

		private void rbFilter_Checked(object sender, RoutedEventArgs e)
		{
			filter = sender == rbFiscaal ? BoekingsFilter.Fiscaal : sender == rbHerrubricering ? BoekingsFilter.Herrubriceringen : BoekingsFilter.Alles;
		}

		private void btnSjabloon_Click(object sender, RoutedEventArgs e)
		{
			NeemRekeningenOver(HelperFunctions.GetSjabloonBoeking(relatieId, Taal, cmbSjabloon.SelectedItem as SjabloonRecord, Regels_CollectionChanged, Regel_PropertyChanged));
		}

		private void cmbRubriek_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			Leadsheets = HelperFunctions.GetLeadsheets(cmbRubriek.SelectedItem as SjabloonRecord);
			OnPropertyChanged("Leadsheets");
		}

		private void btnLeadsheet_Click(object sender, RoutedEventArgs e)
		{
			NeemRekeningenOver(HelperFunctions.GetLeadsheetBoeking(relatieId, Taal, cmbRubriek.SelectedItem as SjabloonRecord, cmbLeadsheet.SelectedItem as LeadsheetRecord, Regels_CollectionChanged, Regel_PropertyChanged));
		}

		private void btnRegelToevoegen_Click(object sender, RoutedEventArgs e)
		{
			var kies = new SelectGrootboekrekening(Accounts) { Owner = this };
			if (kies.ShowDialog() != true)
				return;
			var regel = new BoekingRecord { RekeningRecord = kies.SelectedAccount, Opmerking = "", Bedrag = 0, RelatieID = relatieId };
			regel.PropertyChanged += Regel_PropertyChanged;
			Regels.Add(regel);
		}

		private void btnRegelVerwijderen_Click(object sender, RoutedEventArgs e)
		{
			if (dgRegels.SelectedItem is BoekingRecord regel && !IsBlocked)
				Regels.Remove(regel);
		}

		private void btnOpslaan_Click(object sender, RoutedEventArgs e)
		{
			dgRegels.CommitEdit(DataGridEditingUnit.Row, true);
			string fout = Controleer();
			if (fout != null)
			{
				Dialog.Information(fout, this);
				return;
			}
			if (!HelperFunctions.BewaarBoeking(relatieId, jaar, periode, Code, originalCode, filter, Regels))
			{
				Dialog.Error(HelperFunctions.BewaarFoutMelding, this);
				return;
			}
			string opgeslagen = Code;
			LaadBestaandeBoekingen();
			cmbBestaand.SelectedItem = BestaandeBoekingen?.FirstOrDefault(b => b.Code == opgeslagen);
		}

		private void btnVerwijderen_Click(object sender, RoutedEventArgs e)
		{
			if (string.IsNullOrEmpty(originalCode))
				return;
			if (Dialog.Question("Deze boeking verwijderen?", MessageBoxButton.YesNo, this) != MessageBoxResult.OK)
				return;
			HelperFunctions.VerwijderBoeking(relatieId, jaar, periode, originalCode);
			if (!HelperFunctions.CommitDataBaseActions())
				Dialog.Error(HelperFunctions.BewaarFoutMelding, this);
			LaadBestaandeBoekingen();
			cmbBestaand.SelectedItem = null;
			Nieuw();
		}

		private void btnBewaarSjabloon_Click(object sender, RoutedEventArgs e)
		{
			if (string.IsNullOrWhiteSpace(txtSjabloonNaam.Text))
			{
				Dialog.Information("Vul een naam in voor het sjabloon.", this);
				return;
			}
			if (!HelperFunctions.BewaarSjabloon(txtSjabloonNaam.Text.Trim(), chkAlgemeen.IsChecked == true ? -1 : relatieId, Regels))
			{
				Dialog.Error(HelperFunctions.BewaarFoutMelding, this);
				return;
			}
			Sjablonen = HelperFunctions.GetSjablonen(relatieId);
			OnPropertyChanged("Sjablonen");
		}

		private void btnSluiten_Click(object sender, RoutedEventArgs e)
		{
			Close();
		}

		protected virtual void OnPropertyChanged(string propertyName)
		{
			PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
		}
	}
}
