/*
 * Lets the user index a fixed set of invoices under one invoicing agreement, using a work-code
 * label, an article label or both. Each label is picked through a separate selection dialog and
 * then looked up again in the shared parent context, so all changes land in one unit of work. On
 * confirm, the invoices with status Klaar get their line, surcharge/discount and VAT collections
 * loaded and are passed to FactuurIndexatieService. A record of each applied label is then added
 * to the agreement, and the context is saved once.
 */
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using System.Linq;
using BRANODEX;

namespace PM_Facturatie.ViewModels
{
    internal class IndexeerFacturenDialogModel : DialogViewModel
    {
        /// <summary>
        /// Supplied by the caller and used for every load, lookup, add and save here; the dialog
        /// only saves it and never disposes it.
        /// </summary>
        private readonly Entities _parentDbContext;
        private Factuurafspraak _factuurafspraak;
		private AfrondingsMethodes _AfrondingsMethode;
        private Indexatielabel _werkcodeIndexatieLabel;
        private Indexatielabel _artikelIndexatieLabel;

		public ObservableCollection<Factuur> Facturen { get; } = new ObservableCollection<Factuur>();

        public IndexeerFacturenDialogModel(Factuurafspraak factuurafspraak, IEnumerable<Factuur> facturen, Entities parentDbContext)
        {
            Factuurafspraak = factuurafspraak ?? throw new ArgumentNullException("factuurafspraak");
            if (facturen == null)
            {
                throw new ArgumentNullException("facturen");
            }
            // The list is filled once here and is never changed afterwards, so Confirm works on
            // exactly the invoices the caller handed in.
            Facturen.AddRange(facturen);
            _parentDbContext = parentDbContext ?? throw new ArgumentNullException("parentDbContext");
            WindowTitle = "Facturen indexeren";
        }

        public Factuurafspraak Factuurafspraak
        {
            get { return _factuurafspraak; }
            set { SetProperty(ref _factuurafspraak, value, "Factuurafspraak"); }
        }

		/// <summary>
		/// Besides this property, the setter also raises change notification for
		/// AfrondingsMethodeOmschrijving, which is not declared here, so a binding to it refreshes
		/// too.
		/// </summary>
		public AfrondingsMethodes AfrondingsMethode
		{
			get { return _AfrondingsMethode; }
			set
			{
				_AfrondingsMethode = value;
				RaisePropertyChanged("AfrondingsMethode");
				RaisePropertyChanged("AfrondingsMethodeOmschrijving");
			}
		}

        public Indexatielabel WerkcodeIndexatieLabel
        {
            get { return _werkcodeIndexatieLabel; }
            set { SetProperty(ref _werkcodeIndexatieLabel, value, "WerkcodeIndexatieLabel"); }
        }

        public Indexatielabel ArtikelIndexatieLabel
        {
            get { return _artikelIndexatieLabel; }
            set { SetProperty(ref _artikelIndexatieLabel, value, "ArtikelIndexatieLabel"); }
        }

        protected override void CreateCommands()
        {
            SelectWerkcodeIndexatieLabelCommand = new RelayCommand(execute => this.SelectWerkcodeIndexatieLabel());
            // Enabled only while a work-code label is set, through CanClearWerkcodeIndexatieLabel.
            ClearWerkcodeIndexatieLabelCommand = new RelayCommand(execute => this.ClearWerkcodeIndexatieLabel(), 
                canExecute => this.CanClearWerkcodeIndexatieLabel());
            SelectArtikelIndexatieLabelCommand = new RelayCommand(execute => this.SelectArtikelIndexatieLabel());
            ClearArtikelIndexatieLabelCommand = new RelayCommand(execute => this.ClearArtikelIndexatieLabel(), 
                canExecute => this.CanClearArtikelIndexatieLabel());
        }

		/// <summary>
		/// Loads each of the three child collections only when Entity Framework reports it is not
		/// yet loaded. Collections already loaded keep their in-memory state and are not fetched
		/// again.
		/// </summary>
		private void LaadFactuurDetails(Factuur factuur)
		{
			if (!_parentDbContext.Entry(factuur).Collection(reference => reference.Factuurregels).IsLoaded)
			{
				_parentDbContext.Entry(factuur).Collection(reference => reference.Factuurregels).Load();
			}
			if (!_parentDbContext.Entry(factuur).Collection(reference => reference.OpslagKortingRegels).IsLoaded)
			{
				_parentDbContext.Entry(factuur).Collection(reference => reference.OpslagKortingRegels).Load();
			}
			if (!_parentDbContext.Entry(factuur).Collection(reference => reference.BtwRegels).IsLoaded)
			{
				_parentDbContext.Entry(factuur).Collection(reference => reference.BtwRegels).Load();
			}
		}

        #region Select werkcode indexatielabel

        public ICommand SelectWerkcodeIndexatieLabelCommand { get; private set; }

        public void SelectWerkcodeIndexatieLabel()
        {
            var model = new SelectIndexatieLabelDialogModel(WerkcodeIndexatieLabel);
            model.DialogConfirmed += (sender, _) => 
            {
                if (sender is SelectIndexatieLabelDialogModel dialog)
                {
                    // Uses the label with the same ID from the parent context rather than the
                    // dialog's instance, so the saved records point to an entity tracked by that
                    // context. Single throws unless exactly one label has that ID.
                    WerkcodeIndexatieLabel = _parentDbContext.Indexatielabels.Single(indexatielabel => indexatielabel.ID == dialog.SelectedIndexatieLabel.ID);
                }
            };
            // The DialogConfirmed handler is attached before the dialog is shown; if the dialog is
            // cancelled, the current label stays as it was.
            WindowService.Current.ShowDialog(model);
        }

        #endregion
        #region Clear werkcode indexatielabel

        public ICommand ClearWerkcodeIndexatieLabelCommand { get; private set; }

        private void ClearWerkcodeIndexatieLabel()
        {
            WerkcodeIndexatieLabel = null;
        }

        private bool CanClearWerkcodeIndexatieLabel()
        {
            return WerkcodeIndexatieLabel != null;
        }

        #endregion

        #region Select artikel indexatielabel

        public ICommand SelectArtikelIndexatieLabelCommand { get; private set; }

        private void SelectArtikelIndexatieLabel()
        {
            var model = new SelectIndexatieLabelDialogModel(ArtikelIndexatieLabel);
            model.DialogConfirmed += (sender, _) =>
            {
                if (sender is SelectIndexatieLabelDialogModel dialog)
                {
                    // Same ID lookup as for the work-code label, with the same Single rule.
                    ArtikelIndexatieLabel = _parentDbContext.Indexatielabels.Single(indexatielabel => indexatielabel.ID == dialog.SelectedIndexatieLabel.ID);
                }
            };
            WindowService.Current.ShowDialog(model);
        }

        #endregion
        #region Clear artikel indexatielabel

        public ICommand ClearArtikelIndexatieLabelCommand { get; private set; }

        private void ClearArtikelIndexatieLabel()
        {
            ArtikelIndexatieLabel = null;
        }

        private bool CanClearArtikelIndexatieLabel()
        {
            return ArtikelIndexatieLabel != null;
        }

        #endregion

        /// <summary>
        /// At least one of the two labels must be chosen; the other may stay null and is then
        /// skipped in Confirm.
        /// </summary>
        protected override bool CanConfirm()
        {
            return WerkcodeIndexatieLabel != null || ArtikelIndexatieLabel != null;
        }

        protected override void Confirm()
        {
			// Als besloten is geen facturen te indexeren, is er niets te doen.
			if (Facturen.Count == 0)
			{
				// With no invoices there is nothing to index or record, and nothing is saved.
				base.Confirm();
				return;
			}

			// Indexeer alle klare facturen
			FactuurIndexatieService factuurIndexatieService = new FactuurIndexatieService(_parentDbContext) { WerkcodeIndexatielabel = WerkcodeIndexatieLabel, ArtikelIndexatielabel = ArtikelIndexatieLabel };
			foreach (var factuur in Facturen)
			{
				// Invoices with any other status are skipped. They still count when the first
				// periodic invoice is chosen below.
				if (factuur.Status == Factuurstatus.Klaar)
				{
					// Zorg ervoor dat de factuur zijn collecties inhoud woordt geladen
					LaadFactuurDetails(factuur);

					// One service instance carries both labels, so each invoice is indexed for
					// work codes and articles in the same call.
					factuurIndexatieService.Indexeer(factuur, false, 0);
				}
			}

            // Taken once so both agreement records get the same timestamp.
            var datumIndexatie = DateTime.Now;

			// De toegepaste indexatie wordt in de afspraak bijgehouden.
			if (WerkcodeIndexatieLabel != null)
            {
                // EerstePeriodiekeFactuur is the invoice with the earliest AfspraakStartdatum, for
                // example 1 March before 1 April. First throws when no invoice in the list has a
                // start date. Personeelslid is null when no staff member matches the logged-in
                // user's ID.
                var nieuwFactuurafpraakIndexatielabel = new FactuurafspraakIndexatielabel
                {
                    Afspraak = Factuurafspraak,
                    Indexatielabel = WerkcodeIndexatieLabel,
                    IsArtikel = false,
                    EerstePeriodiekeFactuur = Facturen.Where(factuur => factuur.AfspraakStartdatum.HasValue).OrderBy(factuur => factuur.AfspraakStartdatum).First(),
                    Personeelslid = _parentDbContext.Personeel.FirstOrDefault(personeelslid => personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
                    Datum = datumIndexatie
                };
                _parentDbContext.FactuurafspraakIndexatielabels.Add(nieuwFactuurafpraakIndexatielabel);
            }
            if (ArtikelIndexatieLabel != null)
            {
                // Built the same way as the work-code record, with IsArtikel set to true.
                var nieuwFactuurafpraakIndexatielabel = new FactuurafspraakIndexatielabel
                {
                    Afspraak = Factuurafspraak,
                    Indexatielabel = ArtikelIndexatieLabel,
                    IsArtikel = true,
                    EerstePeriodiekeFactuur = Facturen.Where(factuur => factuur.AfspraakStartdatum.HasValue).OrderBy(factuur => factuur.AfspraakStartdatum).First(),
                    Personeelslid = _parentDbContext.Personeel.FirstOrDefault(personeelslid => personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
                    Datum = datumIndexatie
                };
                _parentDbContext.FactuurafspraakIndexatielabels.Add(nieuwFactuurafpraakIndexatielabel);
            }

            try
            {
                // A single save stores the indexed invoices and the new agreement records
                // together.
                _parentDbContext.Save();
            }
            catch (Exception exception)
            {
                // On failure, only the message is shown. The dialog still closes through
                // base.Confirm below, and the changes stay pending in the parent context.
                WindowService.Current.ShowMessageDialog(exception.Message);
            }
            base.Confirm();
        }
    }
}
