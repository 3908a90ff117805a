/*
 * Lists open day registrations (Dagregistratie) that match the filters, grouped per relation and
 * entity into Relatiefacturatie rows with a running total row, and turns the checked rows into
 * invoices. Search stores the filters, builds the query in CreateDagregistratieQuery, narrows it
 * with FilterByAccordering, preloads related rows in ID batches and assigns the grouped rows.
 * CreateFacturen asks CanCreateFacturen, preloads VAT data, groups rows per invoice and gets a
 * date, then OnDoWork builds the invoices on a BackgroundWorker. OnRunWorkerCompleted either saves
 * or rolls back through DeleteFacturen. The worker and the UI share DbContext, factuurgroepen and
 * factuurdatum, and AutoDetectChangesEnabled is off during bulk steps.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.Controls;
using PM_Facturatie.MVVM;
using PM_Facturatie.Windows;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Entity;
using System.Data.Entity.Validation;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	public class FacturerenViewModel : WindowViewModel
    {
        /// <summary>
        /// Created anew by each CreateFacturen run; OnRunWorkerCompleted detaches its handlers
        /// again.
        /// </summary>
        private BackgroundWorker worker;
        /// <summary>
        /// Set by ShowProgressWindow, which blocks in ShowDialog; the completion handler closes it
        /// on error, validation failure and success.
        /// </summary>
        private ProgressWindow progressWindow;

        private List<Relatiefacturatie> _relatiefacturaties;
        private Relatiefacturatie _relatiefacturatie;
        private Relatiefacturatie _facturatieTotaal;
        private FilterViewModel _filterViewModel;
		private Relatie _factuurNaarRelatie;
		private decimal _minBedrag;
		private bool _isMinBedragEnabled;
		private bool? _isAkkoord;
		private bool? _isUitgesteld;
		private bool? _isNegatiefSaldo;
        /// <summary>
        /// Static, so it is shared by every instance of this window for the life of the process;
        /// once set, later runs skip the dialog and use today's date, not the date picked before.
        /// </summary>
        private static bool SkipFactuurdatumDialog;
        /// <summary>
        /// Stays null when the date dialog is closed without confirming, which CreateFacturen
        /// treats as a cancel.
        /// </summary>
        private DateTime? factuurdatum = null;

        /// <summary>
        /// Maps a combo box label to the nullable filter value; null ("Alles") means the filter is
        /// not applied.
        /// </summary>
        public Dictionary<string, bool?> UitgesteldSoorten { get; } =
            new Dictionary<string, bool?>() { {"Ja", true }, {"Nee", false }, { "Alles", null} };

        public Dictionary<string, bool?> AkkoordSoorten { get; } =
            new Dictionary<string, bool?>() { { "Ja", true }, { "Nee", false }, { "Alles", null } };

        /// <summary>
        /// The values feed IsNegatiefSaldo, so "Positief saldo" maps to false and "Negatief saldo"
        /// to true.
        /// </summary>
        public Dictionary<string, bool?> SaldoSoorten { get; } =
            new Dictionary<string, bool?>() { { "Positief saldo", false }, { "Negatief saldo", true }, { "Alles", null } };

        /// <summary>
        /// One entry per invoice to create, keyed by the relation to bill and the entity; built on
        /// the UI thread in CreateFacturen and read by OnDoWork on the worker thread.
        /// </summary>
        private List<KeyValuePair<RelatieEnEntiteit, List<Relatiefacturatie>>> factuurgroepen;
        /// <summary>
        /// True only while ShowDetails has its modal dialog open; it stops quantity edits from
        /// clearing the current row.
        /// </summary>
        private bool isDetailsDialogOpen;

        public FacturerenViewModel()
        {
            WindowTitle = "Factureren";
            IsReadOnly = true;
        }

		public bool IsSearchOnWindowLoad
		{
			get { return ApplicationState.Current.FiltersFactureren.ExecuteOnWindowLoad; }
		}

		public int AantalFacturen
        {
            // Counts every Factuur in the context's local cache, so it includes invoices created
            // in this window and is 0 without a context; it enables ConceptfacturenCommand.
            get { return DbContext?.Facturen.Local?.Count() ?? 0; }
        }

        /// <summary>
        /// Rows shown in the grid; assigning a list moves the change handler from the old rows to
        /// the new ones and rebuilds the total row, so the value is dereferenced and must be a
        /// list, empty when nothing matches.
        /// </summary>
        public List<Relatiefacturatie> Relatiefacturaties
        {
            get { return _relatiefacturaties; }
            set
            {
                // Old rows lose the handler so they no longer update the totals after being
                // replaced.
                _relatiefacturaties?.ForEach(relatiefacturatie =>
                {
                    relatiefacturatie.PropertyChanged -= Relatiefacturatie_PropertyChanged;
                });
                _relatiefacturaties = value;
                _relatiefacturaties.ForEach(relatiefacturatie =>
                {
                    relatiefacturatie.PropertyChanged += Relatiefacturatie_PropertyChanged;
                });
                CalculateTotaal();
                OnPropertyChanged(nameof (Relatiefacturaties));
            }
        }

        public Relatiefacturatie Relatiefacturatie
        {
            get { return _relatiefacturatie; }
            set { SetProperty(ref _relatiefacturatie, value); }
        }

        /// <summary>
        /// A row counts as selected when HasChanges is true; the list is rebuilt on every access
        /// and is null before the first search.
        /// </summary>
        public List<Relatiefacturatie> SelectedRelatiefacturaties
        {
            get
            {
                if (this.Relatiefacturaties == null)
                {
                    return null;
                }
                return this.Relatiefacturaties.Where(relatiefacturatie => relatiefacturatie.HasChanges).ToList();
            }
        }

        public Relatiefacturatie FacturatieTotaal
        {
            get { return _facturatieTotaal; }
            set { SetProperty(ref _facturatieTotaal, value); }
        }

        /// <summary>
        /// True only when at least one row has selectable hours and every selectable row that is
        /// not deferred has all hours checked. Example: A selectable and all checked, B selectable
        /// but deferred, C not selectable gives true. Setting it writes to every row, selectable or
        /// not.
        /// </summary>
        public bool IsAlleUrenFactureren
        {
            get
            {
                if (Relatiefacturaties == null || Relatiefacturaties.Where(r => r.Urenfacturaties.IsSelectable).Count() == 0)
                {
                    return false;
                }
                return Relatiefacturaties.Where(r => r.Urenfacturaties.IsSelectable).Where(r => !r.Urenfacturaties.IsUitstellen).All(r => r.Urenfacturaties.IsAllesFactureren);
            }
            set
            {
                if (Relatiefacturaties == null)
                {
                    return;
                }
                Relatiefacturaties.ForEach(r =>
                {
                    r.Urenfacturaties.IsAllesFactureren = value;
                });
                RaisePropertyChanged(nameof(IsAlleUrenFactureren));
            }
        }

        /// <summary>
        /// Same rule as IsAlleUrenFactureren, applied to the article side of each row.
        /// </summary>
        public bool IsAlleArtikelenFactureren
        {
            get
            {
                if (Relatiefacturaties == null || Relatiefacturaties.Where(r => r.Artikelfacturaties.IsSelectable).Count() == 0)
                {
                    return false;
                }
                return Relatiefacturaties.Where(r => r.Artikelfacturaties.IsSelectable).Where(r => !r.Artikelfacturaties.IsUitstellen).All(r => r.Artikelfacturaties.IsAllesFactureren);
            }
            set
            {
                if (Relatiefacturaties == null)
                {
                    return;
                }
                Relatiefacturaties.ForEach(r =>
                {
                    r.Artikelfacturaties.IsAllesFactureren = value;
                });
                RaisePropertyChanged(nameof(IsAlleArtikelenFactureren));
            }
        }

        public FilterViewModel FilterViewModel
        {
            get { return _filterViewModel; }
            set { SetProperty(ref _filterViewModel, value); }
        }

        public Relatie FactuurNaarRelatie
		{
			get { return _factuurNaarRelatie; }
			set { SetProperty(ref _factuurNaarRelatie, value); }
		}

		public decimal MinBedrag
		{
			get { return _minBedrag; }
			set { SetProperty(ref _minBedrag, value); }
		}

		public bool IsMinBedragEnabled
		{
			get { return _isMinBedragEnabled; }
			set { SetProperty(ref _isMinBedragEnabled, value); }
		}

		public bool? IsAkkoord
		{
			get { return _isAkkoord; }
			set { SetProperty(ref _isAkkoord, value); }
		}

		public bool? IsUitgesteld
		{
			get { return _isUitgesteld; }
			set { SetProperty(ref _isUitgesteld, value); }
		}

		public bool? IsNegatiefSaldo
		{
			get { return _isNegatiefSaldo; }
			set { SetProperty(ref _isNegatiefSaldo, value); }
		}

		/// <summary>
		/// Read from the settings service on every get, not cached.
		/// </summary>
		public bool IsNegatiefSaldoEnabled
		{
			get { return InstellingenHelperService.GetIsNegatiefSaldoFactureren(); }
		}

		public ICommand SearchCommand { get; private set; }
		public ICommand ClearFiltersCommand { get; private set; }
		public ICommand SelectFactuurNaarRelatieCommand { get; private set; }
        public ICommand ClearFactuurNaarRelatieCommand { get; private set; }
        public ICommand DetailsCommand { get; private set; }
        public ICommand VerwerkenCommand { get; private set; }
        public ICommand ConceptfacturenCommand { get; private set; }
        public ICommand PrintCommand { get; private set; }
		public ICommand SaveFilterVanafBedragCommand { get; private set; }

		/// <summary>
		/// VerwerkenCommand and PrintCommand are enabled only when some row has changes;
		/// ConceptfacturenCommand only when the cache holds invoices.
		/// </summary>
		protected override void CreateCommands()
        {
			SaveFilterVanafBedragCommand = new RelayCommand(param => SaveFilterVanafBedrag());
			SearchCommand = new RelayCommand(param => Search());
            ClearFiltersCommand = new RelayCommand(param => ClearFilters());
            SelectFactuurNaarRelatieCommand = new RelayCommand(param => SelectFactuurNaarRelatie());
            ClearFactuurNaarRelatieCommand = new RelayCommand(param => { FactuurNaarRelatie = null; }, param => FactuurNaarRelatie != null);
            DetailsCommand = new RelayCommand(param => ShowDetails(param as Relatiefacturatie));
            VerwerkenCommand = new RelayCommand(param => CreateFacturen(), param => SelectedRelatiefacturaties != null && SelectedRelatiefacturaties.Any());
            ConceptfacturenCommand = new RelayCommand(param => GoToConceptfacturen(), param => AantalFacturen > 0);
            PrintCommand = new RelayCommand(param => Print(), param => SelectedRelatiefacturaties != null && SelectedRelatiefacturaties.Any());

            DefaultCommand = SearchCommand;
        }

        /// <summary>
        /// FilterViewModel must exist before InitFilters, which writes into it. The reference
        /// tables are loaded into the context before any search so their navigation properties
        /// resolve from the local cache; base.LoadData runs last.
        /// </summary>
        protected override void LoadData()
        {
            FilterViewModel = new FilterViewModel(this, DbContext, true);

            InitFilters(ApplicationState.Current.FiltersFactureren);

            DbContext.Personeel.Load();
            DbContext.Functies.Load();
            DbContext.Tariefcodes.Load();
            DbContext.Artikeleenheden.Load();
            DbContext.BtwTypen.Load();
            DbContext.BtwCodes.Load();
            DbContext.Werkcodegroepen.Load();
            DbContext.Entiteiten.Load();
            DbContext.Factuursjablonen.Load();

            if (IsSearchOnWindowLoad)
            {
                Search();
            }

            base.LoadData();
        }

        /// <summary>
        /// The current filters are stored in ApplicationState first, so they survive even when the
        /// query fails and are restored the next time the window opens. The new FiltersFactureren
        /// does not set ExecuteOnWindowLoad, so it keeps that type's default, hence the change
        /// notification.
        /// </summary>
        private void Search()
        {
			if (DbContext == null)
			{
				return;
			}

			ApplicationState.Current.FiltersFactureren = new FiltersFactureren
			{
				Startdatum = FilterViewModel.Startdatum,
				Einddatum = FilterViewModel.Einddatum,
				Jaar = FilterViewModel.Jaar,
				Eindjaar = FilterViewModel.Eindjaar,
				Relatie = FilterViewModel.Relatie,
				IsParticulier = FilterViewModel.IsParticulier,
				FactuurNaarRelatie = FactuurNaarRelatie,
				Entiteit = FilterViewModel.Entiteit,
				Personeelslid = FilterViewModel.Personeelslid,
				Afdeling = FilterViewModel.Afdeling,
				Werkcode = FilterViewModel.Werkcode,
				EindWerkcode = FilterViewModel.EindWerkcode,
				Artikel = FilterViewModel.Artikel,
				EindArtikel = FilterViewModel.EindArtikel,
				Werkcodegroep = FilterViewModel.Werkcodegroep,
				Declarant = FilterViewModel.Declarant,
				IsAkkoord = IsAkkoord,
				MinBedrag = MinBedrag,
				IsMinBedragEnabled = IsMinBedragEnabled,
				IsUitgesteld = IsUitgesteld,
				IsNegatiefSaldo = IsNegatiefSaldo
			};
            RaisePropertyChanged("IsSearchOnWindowLoad");

            // Paired with EnableUserInput in the finally block, so input comes back on every path.
            WindowService.Current.DisableUserInput();
            try
            {

			// Change detection is off only while loading in bulk and is switched back on once
			// loading is done. If a query in between throws, the error is shown and both are
			// restored.
			DbContext.Configuration.AutoDetectChangesEnabled = false;

			// Werkcode and Artikel are included because the row builders and the later grouping
			// read them for every registration.
			var dagregistraties = CreateDagregistratieQuery()
                .Include(d => d.Werkcode)
                .Include(d => d.Artikel)
                .ToList();

			// Runs in memory on the loaded list and issues its own batched queries.
			dagregistraties = FilterByAccordering(dagregistraties);

			// SplitIDs breaks the ID set into batches for Contains queries; loading the relations
			// with their Klant fills d.Relatie for the grouping below.
			foreach (var idList in HelperService.SplitIDs(dagregistraties.Select(d => d.RelatieID.Value).Distinct()))
			{
				DbContext.Relaties
					.Where(r => idList.Contains(r.ID))
					.Include(r => r.Klant)
					.Load();
			}

            // Second pass: loads the relations that clients bill to, so Klant.FactuurNaarRelatie
            // resolves in CreateFacturen and SelectFactuurNaarRelatie. Relaties.Local also holds
            // relations from earlier searches.
            foreach (var idList in HelperService.SplitIDs(DbContext.Relaties.Local.Where(r => r.Klant.FactuurNaarRelatieID.HasValue).Select(r => r.Klant.FactuurNaarRelatieID.Value).Distinct()))
            {
                DbContext.Relaties
                    .Where(r => idList.Contains(r.ID))
                    .Include(r => r.Klant)
                    .Load();
            }

            // Loads the existing invoicing records of these registrations so they are in the
            // context when the rows are built.
            foreach (var idList in HelperService.SplitIDs(dagregistraties.Select(d => d.ID)))
            {
                DbContext.Facturaties
                    .Where(f => idList.Contains(f.DagregistratieID))
                    .Load();
            }

			// Turned back on before new Facturatie objects are built; the finally block sets it
			// again when a query throws.
			DbContext.Configuration.AutoDetectChangesEnabled = true;

			// One row per (Relatie, Entiteit) pair with its registrations newest first, kept only
			// when the open total reaches MinBedrag while that filter is on, sorted by Zoekcode.
			// Example: MinBedrag 100 and enabled drops a row with 99.99 open and keeps one with
			// 100. Assigning runs the property setter.
			Relatiefacturaties = dagregistraties
                .GroupBy(d => new { Relatie = d.Relatie, Entiteit = d.Entiteit })
                .Select(g => new Relatiefacturatie(g.Key.Relatie, g.Key.Entiteit, g.OrderByDescending(d => d.Datum).Select(d => new Facturatie(d)).ToList(), true))
                .Where(r => !IsMinBedragEnabled || (r.BedragTotaalOpen >= MinBedrag))
                .OrderBy(r => r.Relatie.Zoekcode)
                .ToList();

            }
            catch (Exception exception)
            {
                ShowError(exception);
            }
            finally
            {
                DbContext.Configuration.AutoDetectChangesEnabled = true;
                WindowService.Current.EnableUserInput();
            }
        }

        /// <summary>
        /// Only registrations without BasisregistratieID and AfspraakID are candidates. A
        /// FactuurNaarRelatie ID of 0 means that filter is off; it is captured in a local so the
        /// expression uses a plain value.
        /// </summary>
        private IQueryable<Dagregistratie> CreateDagregistratieQuery()
        {
            int factuurNaarRelatieID = FactuurNaarRelatie != null ? FactuurNaarRelatie.ID : 0;

			var query = DbContext.Dagregistraties
                .Where(d => d.BasisregistratieID == null)
                .Where(d => d.AfspraakID == null);

			// The open balance is Aantal minus (AantalAfgeboekt plus the sum of earlier invoiced
			// quantities). The sum is cast to decimal? so an empty set gives null, which becomes
			// 0. Example: Aantal 8, afgeboekt 2, invoiced 7 gives 8 < 9, a negative balance.
			if (IsNegatiefSaldo == true)
			{
				query = query.Where(d => d.Aantal < d.AantalAfgeboekt + (d.Facturaties.Sum(f => (decimal?)f.Aantal) ?? 0));
			}
			else if (IsNegatiefSaldo == false)
			{
				query = query.Where(d => d.Aantal > d.AantalAfgeboekt + (d.Facturaties.Sum(f => (decimal?)f.Aantal) ?? 0));
			}
			else
			{
				// With no saldo choice, every registration whose balance is not exactly zero is
				// kept, so fully settled ones never appear.
				query = query.Where(d => d.Aantal != d.AantalAfgeboekt + (d.Facturaties.Sum(f => (decimal?)f.Aantal) ?? 0));
			}

			// Both date bounds are inclusive and each applies only when set.
			if (FilterViewModel.Startdatum.HasValue)
			{
				query = query.Where(d => d.Datum >= FilterViewModel.Startdatum);
			}

			if (FilterViewModel.Einddatum.HasValue)
			{
				query = query.Where(d => d.Datum <= FilterViewModel.Einddatum);
			}

			query = query.WhereJaar(FilterViewModel.Jaar, FilterViewModel.Eindjaar);

			// The ID filters apply only when the ID is above 0; 0 means nothing was chosen.
			if (FilterViewModel.RelatieId > 0)
			{
				query = query.Where(d => d.RelatieID == FilterViewModel.RelatieId);
			}

			if (FilterViewModel.IsParticulier != null)
            {
                query = query.Where(d => d.Relatie.Klant.IsParticulier == FilterViewModel.IsParticulier.Value);
            }

            // Keeps registrations of clients that bill to the chosen relation, plus the chosen
            // relation's own registrations when it has no invoice-to relation itself. Example:
            // relation 5 chosen; a client with FactuurNaarRelatieID 5 matches, and relation 5
            // matches only if its own FactuurNaarRelatieID is empty.
            if (factuurNaarRelatieID > 0)
            {
                query = query.Where(d => d.Relatie.Klant.FactuurNaarRelatieID == factuurNaarRelatieID || ((!d.Relatie.Klant.FactuurNaarRelatieID.HasValue) && d.RelatieID == factuurNaarRelatieID));
            }

            if (FilterViewModel.EntiteitId > 0)
            {
                query = query.Where(d => d.EntiteitID == FilterViewModel.EntiteitId);
            }

            if (FilterViewModel.PersoneelslidId > 0)
			{
				query = query.Where(d => d.PersoonID == FilterViewModel.PersoneelslidId);
			}

			if (FilterViewModel.AfdelingId > 0)
			{
				query = query.Where(d => d.Personeelslid.AfdelingID == FilterViewModel.AfdelingId);
			}

			query = query.WhereWerkcode(FilterViewModel.WerkcodeId, FilterViewModel.EindWerkcodeId);

			query = query.WhereArtikel(FilterViewModel.ArtikelCode, FilterViewModel.EindArtikelCode);

			query = query.WhereGroep(FilterViewModel.WerkcodegroepId);

			if (FilterViewModel.DeclarantId > 0)
			{
				query = query.Where(d => d.Relatie.Klant.DeclarantID == FilterViewModel.DeclarantId);
			}

			// Only registrations on a direct werkcode or on an article are billable here.
			query = query.Where(d => (d.Werkcode != null && d.Werkcode.IsDirect) || d.Artikel != null);

			if (IsUitgesteld != null)
			{
				query = query.Where(d => d.IsUitgesteld == IsUitgesteld);
			}

			return query;
        }

		/// <summary>
		/// A registration counts as approved when a Dagaccordering for the same person and date has
		/// a ManagerID. A null or empty list, or no choice ("Alles"), returns the input list
		/// unchanged. True keeps the approved registrations, false keeps the rest.
		/// </summary>
		private List<Dagregistratie> FilterByAccordering(List<Dagregistratie> dagregistraties)
		{
			if ((dagregistraties == null) || !dagregistraties.Any())
			{
				return dagregistraties;
			}

			if (!IsAkkoord.HasValue)
			{
				return dagregistraties;
			}

			var dagregistratieIDsAkkoord = new List<int>();

			// Approved IDs are collected per batch; the join matches every pair and the Where
			// clauses narrow it to the same registration, date and person.
			foreach (var idList in HelperService.SplitIDs(dagregistraties.Select(d => d.ID)))
			{
				dagregistratieIDsAkkoord.AddRange(DbContext.Dagregistraties
					.Join(DbContext.Dagaccorderingen, d => true, a => true, (d, a) => new { d = d, a = a })
					.Where(x => idList.Contains(x.d.ID))
					.Where(x => x.a.Datum == x.d.Datum)
					.Where(x => x.a.PersoonID == x.d.PersoonID)
					.Where(x => x.a.ManagerID.HasValue)
					.Select(x => x.d.ID)
					.ToList());
			}

			if (IsAkkoord == false)
			{
				return dagregistraties.Where(d => !dagregistratieIDsAkkoord.Contains(d.ID)).ToList();
			}

			return dagregistraties.Where(d => dagregistratieIDsAkkoord.Contains(d.ID)).ToList();
		}

		/// <summary>
		/// Loads the VAT account tables and the VAT-type links of the werkcodes, articles and
		/// groups used by the checked rows, so invoice creation finds them in the context.
		/// </summary>
		private void PrepareForCreateFacturen()
        {
            // We hackish preload all related data here to improve performance.
            // This forces EF to not preform multiple db calls for one change at the end.

            DbContext.Omzetrekeningen.Load();
            DbContext.BtwRekeningen.Load();

            var dagregistraties = SelectedRelatiefacturaties.SelectMany(r => r.Facturaties).Select(f => f.Dagregistratie).ToList();

            foreach (var idList in HelperService.SplitIDs(dagregistraties.Where(d => d.WerkcodeID != null).Select(d => d.WerkcodeID).Distinct()))
            {
                DbContext.WerkcodeBtwTypen
                    .Where(w => idList.Contains(w.WerkcodeID))
                    .Load();
            }

            foreach (var idList in HelperService.SplitIDs(dagregistraties.Where(d => d.ArtikelID != null).Select(d => d.ArtikelID.Value).Distinct()))
            {
                DbContext.ArtikelBtwTypen
                    .Where(a => idList.Contains(a.ArtikelID))
                    .Load();
            }

            // Group IDs come from both werkcodes and articles and are merged, so each group is
            // loaded once.
            foreach (var idList in HelperService.SplitIDs(dagregistraties.Where(d => d.Werkcode != null).Select(d => d.Werkcode.WerkcodegroepID).Union(dagregistraties.Where(d => d.Artikel != null).Select(d => d.Artikel.WerkcodegroepID)).Distinct()))
            {
                DbContext.WerkcodegroepBtwTypen
                    .Where(a => idList.Contains(a.WerkcodegroepID))
                    .Load();
            }
        }

        private void CreateFacturen()
        {
            // A refusal in CanCreateFacturen ends the run before anything is loaded or changed.
            if (!CanCreateFacturen())
            {
                return;
            }

            PrepareForCreateFacturen();

            // Built from all rows, not only selected ones, keeping rows with any nonzero quantity.
            // Rows are grouped by the client's invoice-to relation when it has one, else by the
            // relation itself, plus entity. Example: A and B both bill to C under entity E, giving
            // one group (C, E) holding rows A and B.
            factuurgroepen = Relatiefacturaties
                .Where(r => r.Urenfacturaties.Any(f => f.Aantal != 0) || r.Artikelfacturaties.Any(f => f.Aantal != 0))
                .GroupBy(r => new { Relatie = r.Relatie.Klant.FactuurNaarRelatie != null ? r.Relatie.Klant.FactuurNaarRelatie : r.Relatie, Entiteit = r.Entiteit })
                .Select(g => new KeyValuePair<RelatieEnEntiteit, List<Relatiefacturatie>>(new RelatieEnEntiteit(g.Key.Relatie, g.Key.Entiteit), g.ToList())).ToList();

            // factuurdatum is reset first, so closing the dialog without confirming leaves it null
            // and stops the run before the worker starts.
            if (factuurgroepen.Any() && !SkipFactuurdatumDialog)
            {
                factuurdatum = null;
                var dialogViewModel = new FactuurdatumEditViewModel(DateTime.Today, true);
                dialogViewModel.DialogConfirmed += (sender, e) =>
                {
                    dialogViewModel = sender as FactuurdatumEditViewModel;
                    factuurdatum = dialogViewModel.Factuurdatum.Value;
                };
                WindowService.Current.ShowDialog(dialogViewModel);
                if(!factuurdatum.HasValue)
                {
                    return;
                }
                // The skip choice is stored only after a confirmed date.
                SkipFactuurdatumDialog = dialogViewModel.SkipDialog;
            }
            else
            {
                // Also reached when there are no groups; the worker then runs with nothing to do.
                factuurdatum = DateTime.Today;
            }

            // Off for the whole worker run; OnRunWorkerCompleted turns it back on.
            DbContext.Configuration.AutoDetectChangesEnabled = false;

            worker = new BackgroundWorker { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
            worker.ProgressChanged += OnProgressChanged;
            worker.DoWork += OnDoWork;
            worker.RunWorkerCompleted += OnRunWorkerCompleted;
            // The worker starts before ShowProgressWindow, whose modal loop blocks until the
            // window closes; the count notification therefore runs after that.
            worker.RunWorkerAsync();

            ShowProgressWindow(factuurgroepen.Count);

            RaisePropertyChanged("AantalFacturen");
        }

        private void OnProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            // The value is the 1-based group number, not a percentage; the window was given the
            // group count when created.
            progressWindow.UpdateProgress(e.ProgressPercentage);
        }

        /// <summary>
        /// Runs on the worker thread against the shared DbContext. Cancellation is checked before
        /// each group, so a cancel stops after the current invoice and the completion handler
        /// removes the invoices already made. Zero-quantity Facturaties are left for the completion
        /// handler.
        /// </summary>
        private void OnDoWork(object sender, DoWorkEventArgs e)
        {
            for (int i = 0; i < factuurgroepen.Count; i++)
            {
                if (worker.CancellationPending)
                {
                    e.Cancel = true;
                    return;
                }

                worker.ReportProgress(i + 1);

                var factuurNaarRelatie = factuurgroepen[i].Key.Relatie;
                var entiteit = factuurgroepen[i].Key.Entiteit;
                // The invoice is consolidated when any row in the group belongs to a relation
                // other than the one billed.
                var isGeconsolideerd = factuurgroepen[i].Value.Any(g => g.Relatie.ID != factuurNaarRelatie.ID);

                // A new FactuurService per invoice; CreateFactuurregels and
                // CreateFactuurspecificatieregels are called on it after the Facturaties are
                // attached.
                var factuurService = new FactuurService(DbContext);

                var factuur = factuurService.CreateFactuur(factuurNaarRelatie, null, entiteit, Factuurtype.Nota, Factuursjabloontype.Nota, isGeconsolideerd);
                factuur.Datum = factuurdatum.Value;

                foreach (var item in factuurgroepen[i].Value.SelectMany(x => x.Facturaties).Where(f => f.Aantal != 0))
                {
                    // The registration's written-off amount grows by this Facturatie's
                    // AantalAfboeken and its deferral flag follows the Facturatie; DeleteFacturen
                    // subtracts the amount and restores the flag on rollback.
                    item.Dagregistratie.AantalAfgeboekt += item.AantalAfboeken;
                    if(item.IsUitstellen != item.Dagregistratie.IsUitgesteld)
                    {
                        item.Dagregistratie.IsUitgesteld = item.IsUitstellen;
                    }
                    item.Factuur = factuur;
                    DbContext.Facturaties.Add(item);
                }

                factuurService.CreateFactuurregels();

                if (factuur.HeeftSpecificatie)
                {
                    factuurService.CreateFactuurspecificatieregels();
                }
            }
        }

        /// <summary>
        /// Handlers are removed and change detection restored before anything else. Cancel, worker
        /// error and validation failure all roll back through DeleteFacturen; only the success path
        /// reaches Save.
        /// </summary>
        private void OnRunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            worker.ProgressChanged -= OnProgressChanged;
            worker.DoWork -= OnDoWork;
            worker.RunWorkerCompleted -= OnRunWorkerCompleted;

            DbContext.Configuration.AutoDetectChangesEnabled = true;

            if (e.Cancelled)
            {
                DeleteFacturen();
                return;
            }
            else if (e.Error != null)
            {
                DeleteFacturen();
                progressWindow.Close();
                ShowError(e.Error);
                return;
            }

            var validationErrors = ValidateFacturen();
            if (validationErrors != null)
            {
                DeleteFacturen();
                progressWindow.Close();
                WindowService.Current.ShowValidationErrorDialog(validationErrors);
                return;
            }

            // de aantallen afboeken voor de nul facturaties
            foreach (var facturatie in Relatiefacturaties.SelectMany(r => r.Facturaties).Where(f => f.Aantal == 0 && f.AantalAfboeken != 0).ToList())
            {
                facturatie.Dagregistratie.AantalAfgeboekt += facturatie.AantalAfboeken;
            }

            // de uitgesteld vlaggen aanpassen van de nul facturaties
            foreach (var facturatie in Relatiefacturaties.SelectMany(r => r.Facturaties).Where(f => f.Aantal == 0 && (f.IsUitstellen != f.Dagregistratie.IsUitgesteld)).ToList())
            {
                facturatie.Dagregistratie.IsUitgesteld = facturatie.IsUitstellen;
            }

            try
            {
                // On failure the window is left through GoBack(false) after the error is shown.
                DbContext.Save();
            }
            catch (Exception exception)
            {
                progressWindow.Close();
                ShowError(exception);
                WindowService.Current.GoBack(false);
                return;
            }

            // A new search reloads the rows so they show the balances after saving.
            Search();
            progressWindow.Close();
        }

        /// <summary>
        /// A null exception is ignored. Entity validation errors get the validation dialog, a
        /// ServiceException only its message, and anything else the full error dialog.
        /// </summary>
        private void ShowError(Exception exception)
        {
            if (exception == null)
            {
                return;
            }

            if (exception is DbEntityValidationException)
            {
                WindowService.Current.ShowValidationErrorDialog(exception as DbEntityValidationException);
            }
            else if (exception is BRANODEX.ServiceException)
            {
                WindowService.Current.ShowMessageDialog(exception.Message);
            }
            else
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        /// <summary>
        /// Returns null when the context is valid. Otherwise missing VAT percentages on the new
        /// invoices take priority and give a message listing those VAT codes by Naam; else the
        /// context's validation errors are joined into one text.
        /// </summary>
        private string ValidateFacturen()
        {
            if (DbContext.IsValid)
            {
                return null;
            }

            var btwCodesNone = DbContext.Facturen.Local
                .SelectMany(f => f.Facturaties)
                .Select(f => f.BtwCodePlusPercentage)
                .Where(b => !b.BtwPercentage.HasValue)
                .Select(b => b.BtwCode)
                .Distinct();

            if (btwCodesNone.Any())
            {
                return string.Format(
                        "Er is geen geldig percentage vastgelegd voor de volgende BTW-tarieven:\r\n{0} \r\n\r\nIn het beheer van de BTW-tarieven kunt u voor de tarieven een percentage vastleggen met de periode waarin dit percentage voor het tarief geldt.",
						"- " + string.Join(Environment.NewLine + "- ", btwCodesNone.OrderBy(b => b.Naam)));
			}

            return string.Join(Environment.NewLine + "- ", DbContext.ValidationErrors);
        }

        /// <summary>
        /// Rolls back every Factuur in Added state: each Facturatie is unlinked, its write-off
        /// subtracted and the registration's IsUitgesteld restored to the value the change tracker
        /// holds as original.
        /// </summary>
        private void DeleteFacturen()
        {
			DbContext.Configuration.AutoDetectChangesEnabled = false;

			var facturen = DbContext.ChangeTracker.Entries()
                .Where(e => e.Entity is Factuur && e.State == EntityState.Added)
                .Select(e => e.Entity as Factuur)
                .ToList();

            foreach (var facturatie in facturen.SelectMany(f => f.Facturaties).ToList())
            {
                facturatie.Factuur = null;
                facturatie.Factuurregel = null;
                Dagregistratie dagregistratie = facturatie.Dagregistratie;
                dagregistratie.AantalAfgeboekt -= facturatie.AantalAfboeken;
                dagregistratie.IsUitgesteld = DbContext.Entry(dagregistratie).Property(d => d.IsUitgesteld).OriginalValue;

                // The Facturatie is detached, not removed, so it stays in its row for another
                // attempt; its registration is set back afterwards so it still points at it.
                DbContext.Entry(facturatie).State = EntityState.Detached;

                facturatie.Dagregistratie = dagregistratie;
            }

            // Child rows are removed before the invoices that own them.
            facturen.SelectMany(f => f.Factuurregels).ToList().ForEach(f => DbContext.Factuurregels.Remove(f));
            facturen.SelectMany(f => f.Specificatieregels).ToList().ForEach(f => DbContext.Factuurspecificatieregels.Remove(f));
            facturen.SelectMany(f => f.OpslagKortingRegels).ToList().ForEach(o => DbContext.OpslagKortingRegels.Remove(o));
            facturen.SelectMany(f => f.BtwRegels).ToList().ForEach(b => DbContext.BtwRegels.Remove(b));
            facturen.ForEach(f => DbContext.Facturen.Remove(f));

			DbContext.Configuration.AutoDetectChangesEnabled = true;

            RaisePropertyChanged("AantalFacturen");
            // Forces the commands to re-check whether they can run, now that the invoice count
            // changed.
            CommandManager.InvalidateRequerySuggested();
        }

        /// <summary>
        /// Each amount change recomputes the matching total by summing all rows. Quantity changes
        /// clear the current row unless the details dialog is open, and refresh the matching
        /// select-all flag.
        /// </summary>
        private void Relatiefacturatie_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                case "AantalUren":
                    if (!isDetailsDialogOpen)
                    {
                        Relatiefacturatie = null;
                    }
                    FacturatieTotaal.Urenfacturaties.Aantal = _relatiefacturaties.Sum(r => r.AantalUren);
                    RaisePropertyChanged(nameof(IsAlleUrenFactureren));
                    break;
                case "BedragUren":
                    FacturatieTotaal.Urenfacturaties.Bedrag = _relatiefacturaties.Sum(r => r.BedragUren);
                    break;
                case "AantalArtikelen":
                    if (!isDetailsDialogOpen)
                    {
                        Relatiefacturatie = null;
                    }
                    FacturatieTotaal.Artikelfacturaties.Aantal = _relatiefacturaties.Sum(r => r.AantalArtikelen);
                    RaisePropertyChanged(nameof(IsAlleArtikelenFactureren));
                    break;
                case "BedragArtikelen":
                    FacturatieTotaal.Artikelfacturaties.Bedrag = _relatiefacturaties.Sum(r => r.BedragArtikelen);
                    break;
                case "BedragTotaal":
                    FacturatieTotaal.BedragTotaal = _relatiefacturaties.Sum(r => r.BedragTotaal);
                    break;
            }
        }

        /// <summary>
        /// Builds a new total row from the open amounts of all rows; an empty list gives zeros. The
        /// change handler later fills its Aantal and Bedrag fields.
        /// </summary>
        private void CalculateTotaal()
        {
           FacturatieTotaal = new Relatiefacturatie
           {
                Urenfacturaties = new FacturatiesBase() { AantalOpen = _relatiefacturaties.Sum(r => r.Urenfacturaties.AantalOpen), BedragOpen = _relatiefacturaties.Sum(r => r.Urenfacturaties.BedragOpen) },
                Artikelfacturaties = new FacturatiesBase() { AantalOpen = _relatiefacturaties.Sum(r => r.Artikelfacturaties.AantalOpen), BedragOpen = _relatiefacturaties.Sum(r => r.Artikelfacturaties.BedragOpen) },
                BedragTotaalOpen = _relatiefacturaties.Sum(r => r.BedragTotaalOpen)
           };
            // force all columns to be recalculated...
            RaisePropertyChanged("IsAlleUrenFactureren");
            RaisePropertyChanged("IsAlleArtikelenFactureren");
        }

		/// <summary>
		/// Candidates come only from relations already in the context, mostly those loaded by
		/// earlier searches, so before any search the list may be empty. Distinct works because the
		/// context keeps one instance per key.
		/// </summary>
		private void SelectFactuurNaarRelatie()
		{
			var factuurNaarRelaties = DbContext.Relaties.Local
				.Where(r => r.Klant.FactuurNaarRelatie != null)
				.Select(r => r.Klant.FactuurNaarRelatie)
				.Distinct()
				.OrderBy(r => r.Zoekcode)
				.ToList();

			var dialogViewModel = new RelatieSelectViewModel(factuurNaarRelaties);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as RelatieSelectViewModel;
				FactuurNaarRelatie = dialogViewModel.CurrentRelatie;
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		/// <summary>
		/// The flag is set around the modal dialog so edits made there do not clear the current
		/// row; the dialog also gets the full row list.
		/// </summary>
		private void ShowDetails(Relatiefacturatie relatiefacturatie)
        {
            this.isDetailsDialogOpen = true;
            var details = new RelatiefacturatieDetailsViewModel(DbContext, relatiefacturatie, Relatiefacturaties);
            WindowService.Current.ShowDialog(details);
            this.isDetailsDialogOpen = false;
        }

        /// <summary>
        /// Modal; the Canceled handler is attached only while the window is shown.
        /// </summary>
        private void ShowProgressWindow(int count)
        {
            progressWindow = new ProgressWindow("Facturen aanmaken", "Factuur", count)
            {
                Owner = WindowService.Current.MainWindow
            };

            progressWindow.Canceled += OnProgressWindowCanceled;
            progressWindow.ShowDialog();
            progressWindow.Canceled -= OnProgressWindowCanceled;
        }

        private void OnProgressWindowCanceled(object sender, EventArgs e)
        {
            // Only a request; OnDoWork notices it before starting the next group.
            worker.CancelAsync();
        }

        /// <summary>
        /// First asks for confirmation when any checked row has negative quantities; anything but
        /// Yes aborts. Rows without an entity are then unchecked, which takes them out of
        /// SelectedRelatiefacturaties. If none remain, only a message is shown; otherwise the user
        /// must confirm. Those rows stay unchecked even when the user says no.
        /// </summary>
        private bool CanCreateFacturen()
        {
            var negatieveFacturen = SelectedRelatiefacturaties.Where(r => r.HeeftNegatieveFacturaties).ToList();
            if (negatieveFacturen.Any())
            {
                var message = string.Format("WAARSCHUWING: U staat op het punt om negatieve aantallen te factureren. \r\n\r\nDe volgende relaties bevatten negatieve aantallen: \r\n{0}\r\n\r\n" +
                    "Weet u zeker dat u door wilt gaan?", "- " + string.Join(Environment.NewLine + "- ", negatieveFacturen.Select(r => r.Relatie).OrderBy(r => r.Naam)));
                if (WindowService.Current.ShowConfirmationDialog(message) != true)
                {
                    return false;
                }
            }

            var entiteitLeeg = SelectedRelatiefacturaties.Where(r => r.Entiteit == null).ToList();
            if (entiteitLeeg.Any())
            {
                var message = string.Format("De volgende relaties zijn automatisch uitgevinkt vanwege het ontbreken van de entiteit in de registratie:\r\n{0}", "- " + string.Join(Environment.NewLine + "- ", entiteitLeeg.Select(r => r.Relatie).OrderBy(r => r.Naam)));

                foreach (var entiteit in entiteitLeeg)
                {
                    entiteit.Urenfacturaties.IsAllesFactureren = false;
                    entiteit.Artikelfacturaties.IsAllesFactureren = false;
                }

                if (!SelectedRelatiefacturaties.Any())
                {
                    WindowService.Current.ShowMessageDialog(message);
                    return false;
                }

                message += "\r\n\r\nWeet u zeker dat u door wilt gaan?";
                if (WindowService.Current.ShowConfirmationDialog(message) != true)
                {
                    return false;
                }
            }

            return true;
        }

        private void GoToConceptfacturen()
        {
            // Passes the IDs of all invoices in the local cache; after a successful save they
            // carry database IDs.
            var conceptfacturenViewModel = new FacturenViewModel(true, DbContext.Facturen.Local.Select(f => f.ID).ToArray());
            WindowService.Current.GoTo(conceptfacturenViewModel);
        }

		private void Print()
        {
            // The report covers every registration of the checked rows, with a title built from
            // the filter period in lower case.
            var dagregistraties = SelectedRelatiefacturaties.SelectMany(r => r.Facturaties).Select(f => f.Dagregistratie).ToList();
            var period = new Periode(this.FilterViewModel.Startdatum, this.FilterViewModel.Einddatum);
            var viewModel = new ReportOpenRegistratiesViewModel(string.Format("Openstaande registraties {0}", period.ToString().ToLower()), dagregistraties);
            WindowService.Current.ShowDialog(viewModel);
        }

		private void SaveFilterVanafBedrag()
		{
			// Stores the current MinBedrag as a configuration setting; filtering still uses the
			// property.
			ConfigService.Current.SetVariable("BRANODEX-Record", "Facturatie", "FilterVanafBedrag", MinBedrag);
		}

		private void ClearFilters()
		{
			// Resets to a fresh FiltersFactureren; ApplicationState changes only at the next
			// search.
			InitFilters(new FiltersFactureren());
		}

		/// <summary>
		/// Mirror of the object built in Search; a new filter has to be added in both places. A
		/// null argument leaves the filters as they are.
		/// </summary>
		private void InitFilters(FiltersFactureren filters)
		{
			if(filters == null)
			{
				return;
			}

			this.FilterViewModel.Startdatum = filters.Startdatum;
			this.FilterViewModel.Einddatum = filters.Einddatum;
			this.FilterViewModel.Jaar = filters.Jaar;
			this.FilterViewModel.Eindjaar = filters.Eindjaar;
			this.FilterViewModel.Relatie = filters.Relatie;
            this.FilterViewModel.IsParticulier = filters.IsParticulier;
            FactuurNaarRelatie = filters.FactuurNaarRelatie;
			this.FilterViewModel.Entiteit = filters.Entiteit;
			this.FilterViewModel.Personeelslid = filters.Personeelslid;
			this.FilterViewModel.Afdeling = filters.Afdeling;
			this.FilterViewModel.Werkcode = filters.Werkcode;
			this.FilterViewModel.EindWerkcode = filters.EindWerkcode;
			this.FilterViewModel.Artikel = filters.Artikel;
			this.FilterViewModel.EindArtikel = filters.EindArtikel;
			this.FilterViewModel.Werkcodegroep = filters.Werkcodegroep;
			this.FilterViewModel.Declarant = filters.Declarant;
			IsAkkoord = filters.IsAkkoord;
			MinBedrag = filters.MinBedrag;
			IsMinBedragEnabled = filters.IsMinBedragEnabled;
			IsUitgesteld = filters.IsUitgesteld;
			IsNegatiefSaldo = filters.IsNegatiefSaldo;
		}

		/// <summary>
		/// Returning true lets the window close; with checked rows only an explicit Yes allows it.
		/// </summary>
		protected override bool OnClosing()
        {
            if (SelectedRelatiefacturaties == null || !SelectedRelatiefacturaties.Any())
            {
                return true;
            }

            return WindowService.Current.ShowConfirmationDialog("\r\nU staat op het punt het scherm te verlaten. Uw selecties zullen dan verloren gaan.\r\n\r\nWeet u zeker dat u het huidige scherm wilt verlaten? " +
                "\r\n\r\nKies Ja als u het scherm wilt verlaten en uw selecties verloren zullen gaan.\r\nKies Nee of Annuleren als u op het huidige scherm wilt blijven.") == true;
        }

        /// <summary>
        /// Only carries the result of the grouping in CreateFacturen; the grouping itself uses an
        /// anonymous type as its key.
        /// </summary>
        private class RelatieEnEntiteit
        {
            public Relatie Relatie { get; private set; }
            public Entiteit Entiteit { get; private set; }

            public RelatieEnEntiteit(Relatie relatie, Entiteit entiteit)
            {
                Relatie = relatie;
                Entiteit = entiteit;
            }
        }
    }
    
}
