/*
 * Lists the subscription lines of one agreement, filtered by a reference date, an optional article
 * and an active status, and lets the user add lines in bulk, edit one in a dialog or delete one.
 * LoadData fetches the agreement, loads the prices of today's price period into the shared
 * DbContext and then queries the lines; changing Datum, Artikel or IsActief queries them again.
 * Create chains two dialogs, one for choosing articles and one for the start date, then adds one
 * line per active article, saves and reloads. regelStartdatum is kept between creations so the
 * next dialog proposes the last confirmed date.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.Extensions;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementregelsViewModel : WindowViewModel
    {
		/// <summary>
		/// The second tab (index 1) is selected initially.
		/// </summary>
		private int selectedTabIndex = 1;
		private int abonnementID;
		private Prijsperiode currentPrijsperiode;
		/// <summary>
		/// Defaults to today, so the first load shows only lines that run today.
		/// </summary>
		private DateTime? datum = DateTime.Today;
		/// <summary>
		/// Start date proposed to the create dialog. It is filled on the first load and afterwards
		/// holds the last confirmed date.
		/// </summary>
		private DateTime? regelStartdatum;
		private bool? isActief = true;
		private bool isWizard;

		/// <summary>
		/// Options for the IsActief filter: true, false, or null for all lines.
		/// </summary>
		private TextValuePair[] statussen = new[] {
			new TextValuePair("Actief", true),
			new TextValuePair("Vervallen", false),
			new TextValuePair("Alles", null),
		};

		private Factuurafspraak afspraak;
		private List<Abonnementregel> abonnementregels;
		private Abonnementregel abonnementregel;
		private Abonnementsartikel artikel;

		public bool IsWizard
		{
			get
			{
				return isWizard;
			}
			set
			{
				// Wizard mode hides the buttons, and TabTitle depends on this flag, so it is
				// raised as well.
				isWizard = value;
				this.ShowButtons = !IsWizard;
				RaisePropertyChanged("TabTitle");
				RaisePropertyChanged("IsWizard");
			}
		}

		public string TabTitle
		{
			get
			{
				if (!IsWizard)
				{
					return "Artikelen";
				}

				return "2/3 - Artikelen";
			}
		}

		public int SelectedTabIndex
		{
			get
			{
				return selectedTabIndex;
			}
			set
			{
				selectedTabIndex = value;
				RaisePropertyChanged("SelectedTabIndex");
			}
		}
		
		public Factuurafspraak Afspraak
		{
			get
			{
				return afspraak;
			}
			set
			{
				afspraak = value;
				RaisePropertyChanged("Afspraak");
			}
		}

		public List<Abonnementregel> Abonnementregels
		{
			get
			{
				return abonnementregels;
			}
			set
			{
				abonnementregels = value;
				RaisePropertyChanged("Abonnementregels");
			}
		}

		public Abonnementregel Abonnementregel
		{
			get
			{
				return abonnementregel;
			}
			set
			{
				abonnementregel = value;
				RaisePropertyChanged("Abonnementregel");
			}
		}
				
		public DateTime? Datum
		{
			get
			{
				return datum;
			}
			set
			{
				// Skips the query when the same date is bound again.
				if (datum == value)
				{
					return;
				}

				datum = value;
				LoadAbonnementregels();
				RaisePropertyChanged("Datum");
			}
		}
				
		public Abonnementsartikel Artikel
		{
			get
			{
				return artikel;
			}
			set
			{
				// Queries again even when the value is unchanged. Null removes the article filter.
				artikel = value;
				LoadAbonnementregels();
				RaisePropertyChanged("Artikel");
			}
		}
		
		public bool? IsActief
		{
			get
			{
				return isActief;
			}
			set
			{
				isActief = value;
				LoadAbonnementregels();
				RaisePropertyChanged("IsActief");
			}
		}

		public decimal TotaalEenmaligBedrag
		{
			get
			{
				// Uses the loaded list, so the Datum and article filters apply. Each line must
				// also be active and must not have ended before today, whatever Datum is.
				return Abonnementregels
					.Where(r => r.IsActief && (r.Einddatum == null || r.Einddatum >= DateTime.Today))
					.Sum(r => r.TotaalEenmaligBedrag);
			}
		}

		public decimal TotaalPeriodiekBedrag
		{
			get
			{
				return Abonnementregels
					.Where(r => r.IsActief && (r.Einddatum == null || r.Einddatum >= DateTime.Today))
					.Sum(r => r.TotaalPeriodiekBedrag);
			}
		}

		public TextValuePair[] Statussen
		{
			get
			{
				return this.statussen;
			}
		}
		
		public ICommand OnAbonnementCommand { get; private set; }
		public ICommand OnFacturenCommand { get; private set; }
		public ICommand CreateCommand { get; private set; }
		public ICommand SelectCommand { get; private set; }
		public ICommand DeleteCommand { get; private set; }
		public ICommand SelectArtikelFilterCommand { get; private set; }
		public ICommand ClearArtikelFilterCommand { get; private set; }

        public AbonnementregelsViewModel(int abonnementID)
        {
			this.abonnementID = abonnementID;
			// Data is not read here but in the LoadData override.
			this.IsReadOnly = true;
        }

        protected override void CreateCommands()
        {
			OnAbonnementCommand = new RelayCommand(param => GoToAbonnement());
			OnFacturenCommand = new RelayCommand(param => GoToFacturen());
			CreateCommand = new RelayCommand(param => Create());
			SelectCommand = new RelayCommand(param => Select());
			DeleteCommand = new RelayCommand(param => Delete(param as Abonnementregel));
			SelectArtikelFilterCommand = new RelayCommand(param => SelectArtikelFilter());
			ClearArtikelFilterCommand = new RelayCommand(param => Artikel = null);
        }

        protected override void LoadData()
        {
			// An ID of zero or less loads nothing and leaves Afspraak null.
			if (abonnementID > 0)
			{
				var service = new AbonnementService(DbContext);
				// Afspraak must be set before LoadAbonnementregels, which reads HeeftFacturen and
				// Startdatum from it.
				this.Afspraak = service.GetAbonnement(abonnementID);

				LoadPrijzen();
				LoadAbonnementregels();

				this.WindowTitle = Afspraak.Naam;
				this.WindowSubTitle = Afspraak.Relatie.ToString();
				this.WindowSubSubTitle = Afspraak.Entiteit.ToString();
				// The agreement is shown in wizard mode while it has no invoices.
				this.IsWizard = !Afspraak.HeeftFacturen;
			}

	        base.LoadData();
        }

		private void LoadAbonnementregels()
		{
			if (DbContext == null)
			{
				return;
			}

			// C# expression trees do not allow ?., so the ID is taken outside the query. 0 means
			// no article filter.
			var artikelID = Artikel?.ID ?? 0;
			// With a date set, a line must have started on or before it and must not have ended
			// before it. For example, with Datum on day 10, a line running from day 1 to day 5 is
			// excluded, and a line from day 1 with no end date is included. The result is sorted
			// by article Volgnummer, then by start date.
			Abonnementregels = DbContext.Abonnementregels
				.Where(r => r.AfspraakID == abonnementID)
				.Where(r => artikelID == 0 || r.ArtikelID == artikelID)
				.WhereIsActief(IsActief)
				.Where(r => datum == null || ( r.Startdatum <= datum && (r.Einddatum == null || r.Einddatum >= datum)))
				.Include(r => r.Artikel)
				.Include(r => r.Bundel)
				.OrderBy(r => r.Artikel.Volgnummer)
				.ThenBy(r => r.Startdatum)
				.ToList();

			// Brings the invoice links of all the agreement's lines, not only the filtered ones,
			// into the context together with their invoices.
			DbContext.AbonnementregelFacturen
				.Where(a => a.Abonnementregel.AfspraakID == abonnementID)
				.Include(a => a.Factuur)
				.Load();

			if (!regelStartdatum.HasValue)
			{
				// Only on the first load: today if the agreement already has invoices, otherwise
				// the agreement's own start date.
				this.regelStartdatum = Afspraak.HeeftFacturen ? DateTime.Today : Afspraak.Startdatum.Value;
			}

			RaisePropertyChanged("TotaalEenmaligBedrag");
			RaisePropertyChanged("TotaalPeriodiekBedrag");
		}

		private void LoadPrijzen()
		{
			var today = DateTime.Today;
			// SingleOrDefault gives null when no period covers today and throws when more than one
			// does.
			this.currentPrijsperiode = DbContext.Prijsperiodes
				.SingleOrDefault(p => today >= p.Startdatum && (p.Einddatum == null || today <= p.Einddatum));

			if (this.currentPrijsperiode != null)
			{
				// Loads the period's prices into the context. CreateArtikelregel reads them
				// through currentPrijsperiode.Abonnementsartikelprijzen.
				DbContext.Abonnementsartikelprijzen
					.Where(a => a.PrijsperiodeID == this.currentPrijsperiode.ID)
					.Load();
			}
		}

		private void SelectArtikelFilter()
		{
			var dialogViewModel = new AbonnementsartikelSelectViewModel();

			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as AbonnementsartikelSelectViewModel;
				// Setting Artikel triggers the requery.
				this.Artikel = dialogViewModel.CurrentArtikel;
			};

			WindowService.Current.ShowDialog(dialogViewModel);
		}

        private void Create()
        {
			var dialogViewModel = new AbonnementsartikelMultiSelectViewModel();

			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as AbonnementsartikelMultiSelectViewModel;

				// Turning this off means each Add does not run change detection over all tracked
				// entities. It is turned back on before Save.
				DbContext.Configuration.AutoDetectChangesEnabled = false;
				// Clears the mark on every tracked line, so only the lines created now end up with
				// IsSelected.
				DbContext.Abonnementregels.Local.ToList().ForEach(w => w.IsSelected = false);

				IQueryable<Abonnementsartikel> artikelen = null;

				switch (dialogViewModel.SelectionType)
				{
					case WerkcodeSelectionType.Single:
						artikelen = DbContext.Abonnementsartikelen.Where(a => a.Code == dialogViewModel.Artikel.Code);
						break;
					case WerkcodeSelectionType.Range:
						// The range compares codes as strings, ends included. For example, the
						// range "A10" to "A20" includes "A15" and also "A100", because "A100"
						// sorts before "A20".
						artikelen = DbContext.Abonnementsartikelen.Where(a => a.Code.CompareTo(dialogViewModel.Artikel.Code) >= 0 && a.Code.CompareTo(dialogViewModel.EindArtikel.Code) <= 0);
						break;
					case WerkcodeSelectionType.Bundel:
						var artikelIDs = DbContext.AbonnementbundelItems.Where(i => i.BundelID == dialogViewModel.Bundel.ID).Select(i => i.ArtikelID).ToList();
						artikelen = DbContext.Abonnementsartikelen.Where(a => artikelIDs.Contains(a.ID));
						break;
					case WerkcodeSelectionType.All:
						artikelen = DbContext.Abonnementsartikelen;
						break;
				}

				// When no case matched, nothing is created, but the save and the reload still run.
				if (artikelen != null)
				{
					// The dialog proposes the remembered date and stores the confirmed one. Lines
					// are created after ShowDialog returns, using whatever regelStartdatum holds
					// at that point.
					var regelCreateViewModel = new AbonnementregelCreateViewModel(regelStartdatum.Value);

					regelCreateViewModel.DialogConfirmed += (s, ev) =>
					{
						regelCreateViewModel = s as AbonnementregelCreateViewModel;

						this.regelStartdatum = regelCreateViewModel.Startdatum;
					};

					WindowService.Current.ShowDialog(regelCreateViewModel);

					// A bundel is attached only when the articles came from a bundel selection.
					var bundel = dialogViewModel.SelectionType == WerkcodeSelectionType.Bundel
						? DbContext.Abonnementbundels.SingleOrDefault(b => b.ID == dialogViewModel.Bundel.ID)
						: null;

					// Inactive articles are skipped.
					artikelen.Where(a => a.IsActief).ToList().ForEach(a =>
						CreateArtikelregel(a, bundel, regelStartdatum.Value)
					);
				}

				DbContext.Configuration.AutoDetectChangesEnabled = true;

				DbContext.Save();
				LoadData();
			};

			WindowService.Current.ShowDialog(dialogViewModel);
        }

		private void CreateArtikelregel(Abonnementsartikel artikel, Abonnementbundel bundel, DateTime startdatum)
		{
			// Both amounts stay 0 when there is no current price period or the article has no
			// price in it.
			decimal eenmaligBedrag = 0, periodiekBedrag = 0;

			if (this.currentPrijsperiode != null)
			{
				var artikelprijs = this.currentPrijsperiode.Abonnementsartikelprijzen.SingleOrDefault(a => a.ArtikelID == artikel.ID);

				if (artikelprijs != null)
				{
					// A ServiceAbonnement takes the one-off and the periodic price. Other
					// agreement types get no one-off amount and take AllInBedrag as the periodic
					// amount.
					eenmaligBedrag = this.afspraak.Afspraaktype == Afspraaktype.ServiceAbonnement ? artikelprijs.EenmaligBedrag : 0;
					periodiekBedrag = this.afspraak.Afspraaktype == Afspraaktype.ServiceAbonnement ? artikelprijs.PeriodiekBedrag : artikelprijs.AllInBedrag;
				}
			}

			var abonnementregel = new Abonnementregel
			{
				Factuurafspraak = Afspraak,
				Aantal = 1,
				Artikel = artikel,
				Bundel = bundel,
				EenmaligBedrag = eenmaligBedrag,
				PeriodiekBedrag = periodiekBedrag,
				Startdatum = startdatum,
				IsActief = true,
				IsSelected = true
			};

			// Only added to the context here; the caller saves.
			DbContext.Abonnementregels.Add(abonnementregel);
		}

		private void Select()
        {
			// Does nothing when no line is selected.
			if (this.Abonnementregel == null) return;
			var dialogViewModel = new AbonnementregelEditViewModel(this.Abonnementregel.ID);

			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// After reloading, the selection is found again by ID, so it points at the
				// reloaded instance.
				ReloadModel();
				Abonnementregel = Abonnementregels.FirstOrDefault(r => r.ID == dialogViewModel.Abonnementregel.ID);
			};

			WindowService.Current.ShowDialog(dialogViewModel);
        }

		private void Delete(Abonnementregel abonnementregel)
		{
			// Nothing is deleted unless the confirmation returns true.
			var result = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, abonnementregel.Artikel));
			
			if (result != true)
			{
				return;
			}

			try
			{
				// A line with invoice links is not removed; the reason is shown in a message
				// instead.
				ValidateDelete(abonnementregel);
			}
			catch (ServiceException se)
			{
				WindowService.Current.ShowMessageDialog(se.Message);
				return;
			}

			DbContext.Abonnementregels.Remove(abonnementregel);

			DbContext.Save();
			LoadData();
		}

		private void ValidateDelete(Abonnementregel abonnementregel)
		{
			// The check queries the database, not the loaded list.
			if (DbContext.AbonnementregelFacturen.Any(f => f.AbonnementregelID == abonnementregel.ID))
			{
				throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, abonnementregel));
			}
		}

        private void GoToAbonnement()
        {
			// Opens the edit screen of the same agreement.
			var viewModel = new AbonnementEditViewModel(this.Afspraak.ID);
			
			WindowService.Current.GoTo(viewModel, false);
		}
		
        private void GoToFacturen()
        {
			// Opens the invoice overview of the same agreement.
			var viewModel = new AbonnementfacturenViewModel(this.Afspraak.ID);
			
			WindowService.Current.GoTo(viewModel, false);
		}
	}
}
