/*
 * Drives the invoice screen of one subscription agreement. It loads the agreement, its active
 * lines, its invoices and lookup tables into the shared DbContext, and it exposes a
 * status-filtered invoice list with totals for the selected invoices. Commands create one-time,
 * periodic, additional periodic and extra invoices, and also delete, print, view and edit them.
 * Bulk creation runs on a BackgroundWorker behind a modal progress window, with EF change
 * detection switched off until the worker completes; the finished invoices are then added and
 * saved in one SaveModel call. OnLoaded needs the Afspraak that LoadData sets.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.Entity.Validation;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Windows;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementfacturenViewModel : WindowViewModel
    {
        /// <summary>
        /// Replaced on every bulk-creation run. OnProgressWindowCanceled cancels whichever worker
        /// is stored here.
        /// </summary>
        private BackgroundWorker worker;
        /// <summary>
        /// Set by ShowProgressWindow and closed by the worker's completion handlers. It is assigned
        /// on the UI thread before the worker's events can run there.
        /// </summary>
        private ProgressWindow progressWindow;
        private int abonnementID;
        private bool isWizard;
        private Factuurafspraak afspraak;
        /// <summary>
        /// Fills the status filter choices once, when the view model is constructed.
        /// </summary>
        private System.Collections.Generic.List<FactuurstatusFilter> factuurstatusFilters = FactuurService.GetFactuurstatusFilters(true);
        private Factuur currentFactuur;
        /// <summary>
        /// Each entry pairs an invoice that is not yet saved with the subscription lines it would
        /// cover. The set is rebuilt by LoadPendingExtraPeriodiekeFacturen.
        /// </summary>
        private Dictionary<Factuur, List<Abonnementregel>> pendingExtraPeriodiekeFacturen;
        /// <summary>
        /// Starting filter for the Facturen list.
        /// </summary>
        private FactuurstatusFilter status = FactuurstatusFilter.ConceptEnDefinitief;
        private decimal bedragFactuurselectie;
        private decimal bedragGefactureerd;
        private bool isTotaalEnabled;
        /// <summary>
        /// The screen opens on the tab at index 2.
        /// </summary>
        private int selectedTabIndex = 2;

        /// <summary>
        /// Also raises TabTitle, because that title is derived from this flag.
        /// </summary>
        public bool IsWizard
        {
            get { return this.isWizard; }
            set
            {
                this.isWizard = value;
                this.RaisePropertyChanged("TabTitle");
                this.RaisePropertyChanged("IsWizard");
            }
        }
        public string TabTitle
        {
            get
            {
                if (this.IsWizard)
                {
                    return "3/3 - Facturen";
                }
                return "Facturen";
            }
        }
        public int SelectedTabIndex
        {
            get => this.selectedTabIndex;
            set
            {
                this.selectedTabIndex = value;
                this.RaisePropertyChanged("SelectedTabIndex");
            }
        }
        public Factuurafspraak Afspraak
        {
            get { return this.afspraak; }
            set
            {
                this.afspraak = value;
                this.RaisePropertyChanged("Afspraak");
            }
        }
        /// <summary>
        /// Built again on every read, so each access sees current data. Only invoices of type
        /// Normaal are kept, the Status filter is applied, and the newest Datum comes first.
        /// Reading it before LoadData has set Afspraak would fail.
        /// </summary>
        public System.Collections.Generic.List<Factuur> Facturen
        {
            get
            {
                return this.Afspraak.Facturen.Where(f => f.Factuurtype == Factuurtype.Normaal).WhereFilter(this.Status, true).OrderByDescending(f => f.Datum).ToList();
            }
        }
        public Factuur CurrentFactuur
        {
            get { return this.currentFactuur; }
            set
            {
                this.currentFactuur = value;
                this.RaisePropertyChanged("CurrentFactuur");
            }
        }
        public Dictionary<Factuur, List<Abonnementregel>> PendingExtraPeriodiekeFacturen
        {
            get { return this.pendingExtraPeriodiekeFacturen; }
            set
            {
                this.pendingExtraPeriodiekeFacturen = value;
                this.RaisePropertyChanged("PendingExtraPeriodiekeFacturen");
            }
        }
        /// <summary>
        /// Selection is cleared before the filter changes. At that point IsAllesSelected still
        /// works on the old filtered list, so no hidden invoice stays selected.
        /// </summary>
        public FactuurstatusFilter Status
        {
            get { return this.status; }
            set
            {
                this.IsAllesSelected = false;
                this.status = value;
                this.RaisePropertyChanged("Facturen");
                this.RaisePropertyChanged("Status");
            }
        }
        public decimal BedragFactuurselectie
        {
            get { return this.bedragFactuurselectie; }
            set
            {
                this.bedragFactuurselectie = value;
                this.RaisePropertyChanged("BedragFactuurselectie");
            }
        }
        public decimal BedragGefactureerd
        {
            get { return this.bedragGefactureerd; }
            set
            {
                this.bedragGefactureerd = value;
                this.RaisePropertyChanged("BedragGefactureerd");
            }
        }
        /// <summary>
        /// Reports false when the filtered list is empty; otherwise it reports whether every
        /// visible invoice is selected. Setting it changes only the invoices that pass the current
        /// filter, not the agreement's other invoices.
        /// </summary>
        public bool IsAllesSelected
        {
            get { if (this.Facturen == null || this.Facturen.Count == 0) return false; else return this.Facturen.All(f => f.IsSelected); }
            set { this.Facturen.ToList().ForEach(f => f.IsSelected = value); this.RaisePropertyChanged("IsAllesSelected"); }
        }
        public bool IsTotaalEnabled
        {
            get { return this.isTotaalEnabled; }
            set
            {
                this.isTotaalEnabled = value;
                this.RaisePropertyChanged("IsTotaalEnabled");
            }
        }
        public System.Collections.Generic.List<FactuurstatusFilter> FactuurstatusFilters => this.factuurstatusFilters;
        public ICommand OnAbonnementCommand { get; private set; }
        public ICommand OnAbonnementregelsCommand { get; private set; }
        public ICommand CreateEenmaligeFacturenCommand { get; private set; }
        public ICommand CreatePeriodiekeFacturenCommand { get; private set; }
        public ICommand CreateExtraPeriodiekeFactuurCommand { get; private set; }
        public ICommand CreateExtraFactuurCommand { get; private set; }
        public ICommand PrintFacturenCommand { get; private set; }
        public ICommand DeleteFacturenCommand { get; private set; }
        public ICommand AddPeriodiekeFactuurCommand { get; private set; }
        public ICommand ViewCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }

        /// <summary>
        /// Only stores the ID. An ID of 0 makes LoadData load nothing.
        /// </summary>
        public AbonnementfacturenViewModel(int abonnementID)
        {
            this.IsReadOnly = true;
            this.abonnementID = abonnementID;
        }

        protected override void CreateCommands()
        {
            this.OnAbonnementCommand = new RelayCommand(param => this.GoToAbonnement());
            this.OnAbonnementregelsCommand = new RelayCommand(param => this.GoToAbonnementregels());
            this.CreateEenmaligeFacturenCommand = new RelayCommand(param => this.CreateEenmaligeFacturen(), param => this.CanCreateEenmaligeFacturen());
            // Periodic creation is enabled only once the agreement has a period length above zero.
            this.CreatePeriodiekeFacturenCommand = new RelayCommand(param => this.CreatePeriodiekeFacturen(), param => { return this.Afspraak.PeriodeAantalEenheden > 0; });
            // The command parameter must be an entry of PendingExtraPeriodiekeFacturen, because it
            // is cast to that key/value pair type.
            this.CreateExtraPeriodiekeFactuurCommand = new RelayCommand(param => this.CreateExtraPeriodiekeFactuur((KeyValuePair<Factuur, List<Abonnementregel>>)param));
            this.CreateExtraFactuurCommand = new RelayCommand(param => this.CreateExtraFactuur());
            this.PrintFacturenCommand = new RelayCommand(param => this.PrintFacturen(), param => this.CanPrintFacturen());
            // Delete is enabled only when every selected invoice is a concept or withdrawn.
            this.DeleteFacturenCommand = new RelayCommand(param => this.DeleteFacturen(), param => { return this.Afspraak.Facturen.Any(f => f.IsSelected) && this.Afspraak.Facturen.Where(f => f.IsSelected).All(f => f.Status == Factuurstatus.Ingetrokken || f.Status == Factuurstatus.Concept); });
            // Enabled and executed only for the credit invoice that CanAddPeriodiekeFactuur picks
            // out.
            this.AddPeriodiekeFactuurCommand = new RelayCommand(param => this.AddPeriodiekeFactuur(param as Factuur), param => this.CanAddPeriodiekeFactuur(param as Factuur));
            // Checking for null first keeps a missing parameter from reaching CanView.
            this.ViewCommand = new RelayCommand(param => this.View(param as Factuur), param => param != null && this.CanView(param as Factuur));
            this.SelectCommand = new RelayCommand(param => this.Select(param as Factuur));
        }
        
        /// <summary>
        /// Builds a new invoice for the same period as a credit invoice, starting from that
        /// credit's Bronfactuur. The guards stop on a null or non-credit invoice, on a Definitief
        /// invoice and on a credit that has no Bronfactuur.
        /// </summary>
        private void AddPeriodiekeFactuur(Factuur factuur)
        {
            if (factuur == null || !factuur.IsCreditfactuur || (factuur.Status == Factuurstatus.Definitief)) return;
            if (factuur.Bronfactuur == null) return;

            // Uses the credit's own template when it has one. Otherwise the template is looked up
            // for the agreement's relation and entity.
            int factuursjabloonID = factuur.FactuursjabloonID ?? new FactuursjabloonService(this.DbContext).GetFactuursjabloon(this.Afspraak.Relatie, this.Afspraak.Entiteit, Factuursjabloontype.InvorderingAbonnementEnLosseFacturen).ID;
            var service = new FactuurService(this.DbContext);

            Factuur nieuweFactuur = service.CreateAfspraakfactuur(this.Afspraak, false, factuur.Bronfactuur, factuursjabloonID, factuur.AfspraakStartdatum, factuur.AfspraakEinddatum, DateTime.Today, factuur.IsIncasso, 0);
            this.DbContext.Facturen.Add(nieuweFactuur);

            // When SaveModel reports false or validation fails, the new invoice is not made
            // current and the list is not refreshed.
            try { if (!this.SaveModel()) return; }
            catch (DbEntityValidationException ex) { WindowService.Current.ShowValidationErrorDialog(ex); return; }
            this.RaisePropertyChanged("Facturen");
            // Reloads the agreement so that its invoice collection and titles include the new
            // invoice.
            this.LoadAbonnement();
            this.CurrentFactuur = nieuweFactuur;
        }

        /// <summary>
        /// For periodic invoices that share the same start and end dates, ordered by ID, only the
        /// newest one qualifies, and only when it is a credit that is not Definitief. Example: a
        /// period holding invoice 10 and credit 11 enables the command for 11 only.
        /// </summary>
        private bool CanAddPeriodiekeFactuur(Factuur factuur)
        {
            if (factuur == null || !factuur.IsAfspraakPeriodiekeFactuur) return false;
            var periodiekeFacturen = this.Afspraak.Facturen.Where(f => f.IsAfspraakPeriodiekeFactuur && f.AfspraakStartdatum == factuur.AfspraakStartdatum && f.AfspraakEinddatum == factuur.AfspraakEinddatum).OrderBy(f => f.ID).ToList();
            // A period that holds a single invoice has no credit to replace, so nothing can be
            // added.
            if (periodiekeFacturen.Count == 1) return false;
            return factuur == periodiekeFacturen.Last() && factuur.IsCreditfactuur && (factuur.Status != Factuurstatus.Definitief);
        }

        /// <summary>
        /// Nothing is loaded when no agreement ID was given.
        /// </summary>
        protected override void LoadData()
        {
            if (this.abonnementID == 0)
            {
                return;
            }

            // Reference tables are loaded in advance so that navigation properties can be resolved
            // from the context's local data.
            this.DbContext.BtwTypen.Load();
            this.DbContext.BtwCodes.Load();
            this.DbContext.Landen.Load();
            this.DbContext.Omzetrekeningen.Load();
            this.DbContext.BtwRekeningen.Load();
            // Only active lines of this agreement are loaded, together with their article VAT
            // types and their existing invoice links. GetPendingEenmaligeRegelgroups later reads
            // these links.
            this.DbContext.Abonnementregels.Where(r => r.AfspraakID == this.abonnementID && r.IsActief).Include(r => r.Artikel.ArtikelBtwTypen).Include(r => r.AbonnementregelFacturen).Load();

            // The agreement must come first, because the pending extra invoices are calculated
            // from Afspraak.
            this.LoadAbonnement();
            this.LoadFacturen();
            this.LoadPendingExtraPeriodiekeFacturen();
            base.LoadData();
        }
        /// <summary>
        /// Replaces Afspraak with the service's result and refreshes the window titles. Several
        /// actions call it after a save so that the agreement reflects the new state.
        /// </summary>
        private void LoadAbonnement()
        {
            AbonnementService abService = new AbonnementService(this.DbContext);
            this.Afspraak = abService.GetAbonnement(this.abonnementID);
            
            // Loads Relatie together with Klant, because Klant.IsIncasso is read when the pending
            // extra invoices are built.
            this.DbContext.Relaties.Where(r => r.ID == this.Afspraak.Relatie.ID).Include(r => r.Klant).Load();
            this.DbContext.Entiteiten.Where(e => e.ID == this.Afspraak.EntiteitID).Include(e => e.Bank).Load();

            this.WindowTitle = this.Afspraak.Naam;
            this.WindowSubTitle = this.Afspraak.Relatie.ToString();
            this.WindowSubSubTitle = this.Afspraak.Entiteit.ToString();
        }
        /// <summary>
        /// Loads every invoice of the agreement together with its lines, surcharge and discount
        /// lines and VAT lines, then tells the view to rebuild Facturen.
        /// </summary>
        private void LoadFacturen()
        {
            this.DbContext.Facturen.Where(f => (f.AfspraakID == this.abonnementID)).Include(f => f.Relatie.Klant).Include(f => f.Entiteit).Include(f => f.Factuurregels).Include(f => f.OpslagKortingRegels).Include(f => f.BtwRegels).Load();
            this.RaisePropertyChanged("Facturen");
        }
        
        /// <summary>
        /// Wires the change handlers on the agreement and on the invoices it already has. Invoices
        /// created later are subscribed where they are added.
        /// </summary>
        protected override void OnLoaded()
        {
            // Zet wizard status
            this.Afspraak.PropertyChanged += (s, e) =>
            {
                if (e.PropertyName == "HeeftFacturen")
                {
                    this.IsWizard = !this.Afspraak.HeeftFacturen;
                }
            };

            // Any change to the invoice collection clears the visible selection.
            this.Afspraak.Facturen.CollectionChanged += (s, e) =>
            {
                this.IsAllesSelected = false;
            };

            // Each invoice's IsSelected changes then update the totals and the select-all state.
            foreach (var factuur in this.Afspraak.Facturen)
            {
                factuur.PropertyChanged += this.OnFactuurPropertyChanged;
            }
            
            // Starts in wizard mode while the agreement has no invoices yet.
            this.IsWizard = !this.Afspraak.HeeftFacturen;
        }
        private void GoToAbonnement()
        {
            AbonnementEditViewModel viewmodel = new AbonnementEditViewModel(this.Afspraak.ID);
            WindowService.Current.GoTo(viewmodel, false);
        }
        private void GoToAbonnementregels()
        {
            AbonnementregelsViewModel viewmodel = new AbonnementregelsViewModel(this.Afspraak.ID);
            WindowService.Current.GoTo(viewmodel, false);
        }

        /// <summary>
        /// Returns null for agreements that are not periodic subscriptions. Otherwise it groups the
        /// active lines that are not skipped and are not yet linked to a one-time invoice, keyed by
        /// Startdatum. Example: two lines with the same start date and one with another give two
        /// groups, so two invoices.
        /// </summary>
        private Dictionary<DateTime, List<Abonnementregel>> GetPendingEenmaligeRegelgroups()
        {
            if (this.Afspraak.Afspraaktype != Afspraaktype.AbonnementPeriodiek) return null;

            return this.Afspraak.Abonnementregels.Where(r => r.IsActief && !r.SkipEenmaligeFactuur).Where(r => !r.AbonnementregelFacturen.Any(rf => rf.Factuur.AbonnementFactuurtypeID == (int)AbonnementFactuurtype.Eenmalig)).GroupBy(r => r.Startdatum.Value).ToDictionary(g => g.Key, g => g.ToList());
        }

        /// <summary>
        /// The command runs only for periodic subscriptions, so the group lookup returns a
        /// dictionary here.
        /// </summary>
        private void CreateEenmaligeFacturen()
        {
            Dictionary<DateTime, List<Abonnementregel>> regelgroups = this.GetPendingEenmaligeRegelgroups();
            if (!regelgroups.Any())
            {
                WindowService.Current.ShowMessageDialog("Er zijn geen abonnementsregels waarvoor eenmalig facturen gemaakt kunnen worden.");
                return;
            }
            
            var dialogViewModel = new AfspraakfactuurinstellingenViewModel(this.Afspraak);
            bool isDialogConfirmed = false;
            // The flag records whether the dialog was confirmed. Only after that are its template
            // and incasso choice used.
            dialogViewModel.DialogConfirmed += (s2, e2) => { isDialogConfirmed = true; };
            WindowService.Current.ShowDialog(dialogViewModel);

            if (!isDialogConfirmed) return;
            
            this.CreateEenmaligeFacturen(dialogViewModel.Factuursjabloon.ID, dialogViewModel.IsIncasso, regelgroups);
        }
        private bool CanCreateEenmaligeFacturen()
        {
            return this.Afspraak.Afspraaktype == Afspraaktype.AbonnementPeriodiek;
        }

        /// <summary>
        /// Creates one one-time invoice per date group on a background thread, then adds and saves
        /// all of them on the UI thread in a single save.
        /// </summary>
        private void CreateEenmaligeFacturen(int factuursjabloonID, bool isIncasso, Dictionary<DateTime, List<Abonnementregel>> regelgroups)
        {
            List<Factuur> facturen = new List<Factuur>();
            // Change detection is off while the service builds invoices in bulk. It is switched
            // back on in the completion handler before anything is saved.
            this.DbContext.Configuration.AutoDetectChangesEnabled = false;

            this.worker = new BackgroundWorker() { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
            this.worker.ProgressChanged += (s, e) => this.progressWindow.UpdateProgress(e.ProgressPercentage);
            this.worker.DoWork += (s, e) =>
            {
                int count = regelgroups.Count;
                for (int i = 0; i < count; i++)
                {
                    // Cancellation is checked before each group, so invoices already built stay in
                    // the local list. They are discarded when the run completes as cancelled.
                    if (this.worker.CancellationPending) { e.Cancel = true; return; }
                    // Reports the item number, not a percentage. This matches the count passed to
                    // ShowProgressWindow.
                    this.worker.ReportProgress(i + 1);
                    var regelgroup = regelgroups.ElementAt(i);
                    var service = new FactuurService(this.DbContext);
                    Factuur factuur = service.CreateAbonnementEenmaligeFactuur(this.Afspraak, factuursjabloonID, isIncasso, regelgroup.Key, regelgroup.Value);
                    facturen.Add(factuur);
                }
            };
            this.worker.RunWorkerCompleted += (s, e) =>
            {
                // Switched back on before Add and SaveModel so that the save detects the new
                // entities. This also happens on cancel and on error.
                this.DbContext.Configuration.AutoDetectChangesEnabled = true;
                if (e.Cancelled) return;
                if (e.Error != null) { this.progressWindow.Close(); WindowService.Current.ShowErrorDialog(e.Error); return; }

                // The invoices are attached to the context only here, on the UI thread. Each one
                // also gets the selection handler.
                foreach (var factuur in facturen)
                {
                    this.DbContext.Facturen.Add(factuur);
                    factuur.PropertyChanged += this.OnFactuurPropertyChanged;
                }
            
                try { if (!this.SaveModel()) return; }
                catch (DbEntityValidationException ex) { WindowService.Current.ShowValidationErrorDialog(ex); } 
                finally { this.progressWindow.Close(); }
                this.RaisePropertyChanged("Facturen");
                this.LoadAbonnement();
            };
            // Starts the worker before the modal progress window opens. ShowDialog then runs the
            // message loop that delivers the ProgressChanged and RunWorkerCompleted events to this
            // thread.
            this.worker.RunWorkerAsync();
            this.ShowProgressWindow(regelgroups.Count);
        }
        /// <summary>
        /// If one-time invoices are still pending, the user must confirm before going on. A
        /// dismissed dialog (null) counts as no.
        /// </summary>
        private void CreatePeriodiekeFacturen()
        {
            Dictionary<DateTime, List<Abonnementregel>> regelgroups = this.GetPendingEenmaligeRegelgroups();
            if (regelgroups != null && regelgroups.Any() && !WindowService.Current.ShowConfirmationDialog("Er zijn abonnementsregels waarvoor nog geen eenmalige factuur is aangemaakt. \r\n\r\nGeadviseerd wordt om eerst de eenmalige factuur aan te maken voordat u de periodieke facturen maakt. \r\n\r\nWeet u zeker dat u eerst de periodieke facturen aan wilt maken?").GetValueOrDefault())
            {
                return;
            }

            CreateAfspraakfacturenViewModel createFactuurafspraakFacturen = new CreateAfspraakfacturenViewModel(this.Afspraak);

            // The settings dialog opens only after the period dialog has been confirmed and has
            // produced at least one period.
            createFactuurafspraakFacturen.DialogConfirmed += (sender, eventArgs) =>
            {
                if (createFactuurafspraakFacturen.Factuurperiodes.Count == 0) return;
                bool isDialogConfirmed = false;
                var dialogViewModel = new AfspraakfactuurinstellingenViewModel(this.Afspraak);
                dialogViewModel.DialogConfirmed += (sender1, eventArgs1) => { isDialogConfirmed = true; };
                WindowService.Current.ShowDialog(dialogViewModel);

                if (!isDialogConfirmed) return;

                this.CreatePeriodiekeFacturen(null, dialogViewModel.Factuursjabloon.ID, dialogViewModel.IsIncasso, createFactuurafspraakFacturen.Factuurperiodes.ToList(), createFactuurafspraakFacturen.PeriodeAantalEenheden, createFactuurafspraakFacturen.PeriodeEenheid);
            };

            WindowService.Current.ShowDialog(createFactuurafspraakFacturen);
        }

        /// <summary>
        /// Works like the one-time variant but creates one periodic invoice per chosen period,
        /// using its start, end and invoice dates.
        /// </summary>
        private void CreatePeriodiekeFacturen(Factuur basisfactuur, int factuursjabloonID, bool isIncasso, List<Factuurperiode> factuurperiodes, int periodeAantalEenheden, PeriodeEenheid periodeEenheid)
        {
            var facturen = new List<Factuur>();
            this.DbContext.Configuration.AutoDetectChangesEnabled = false;

            this.worker = new BackgroundWorker() { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
            this.worker.ProgressChanged += (s, e) => this.progressWindow.UpdateProgress(e.ProgressPercentage);
            this.worker.DoWork += (s, e) =>
            {
                int count = factuurperiodes.Count;
                for (int i = 0; i < count; i++)
                {
                    if (this.worker.CancellationPending) { e.Cancel = true; return; }
                    this.worker.ReportProgress(i + 1);
                    var service = new FactuurService(this.DbContext);
                    var factuur = service.CreateAbonnementPeriodiekeFactuur(this.Afspraak, factuursjabloonID, factuurperiodes[i].Startdatum, factuurperiodes[i].Einddatum, factuurperiodes[i].Factuurdatum, isIncasso);
                    facturen.Add(factuur);
                }                
            };
            this.worker.RunWorkerCompleted += (s, e) =>
            {
                this.DbContext.Configuration.AutoDetectChangesEnabled = true;
                if (e.Cancelled) return;
                if (e.Error != null) { this.progressWindow.Close(); WindowService.Current.ShowErrorDialog(e.Error); return; }
                
                // Sla eerst (nog steeds selectief) de periodeaantaleenheden op
                this.Afspraak.PeriodeAantalEenheden = periodeAantalEenheden;
                this.Afspraak.PeriodeEenheid = periodeEenheid;

                // The chosen period length and unit are assigned before the invoices are added, so
                // the same SaveModel call stores them with the invoices.
                foreach (var factuur in facturen)
                {
                    this.DbContext.Facturen.Add(factuur);
                    factuur.PropertyChanged += this.OnFactuurPropertyChanged;
                }

                try { if (!this.SaveModel()) return; }
                catch (DbEntityValidationException ex) { WindowService.Current.ShowValidationErrorDialog(ex); }
                finally { this.progressWindow.Close(); }
                this.RaisePropertyChanged("Facturen");
                this.LoadAbonnement();
            };
            this.worker.RunWorkerAsync();
            this.ShowProgressWindow(factuurperiodes.Count);
        }

        /// <summary>
        /// Finds subscription lines that have not been invoiced periodically within the range
        /// already covered by periodic invoices. The results are kept as unsaved candidate invoices
        /// grouped by line start date. The previous result is cleared first, so an early return
        /// leaves null.
        /// </summary>
        private void LoadPendingExtraPeriodiekeFacturen()
        {
            this.PendingExtraPeriodiekeFacturen = null;

            // Aligns to the first day of a month. A start on day 1 is used as it is. A start on
            // day 15 goes back 14 days to day 1, and AddMonths(1) then gives day 1 of the
            // following month.
            var beginVanHuidigePeriode = Afspraak.Startdatum.Value.Day == 1 ? this.Afspraak.Startdatum.Value : this.Afspraak.Startdatum.Value.AddDays(-this.Afspraak.Startdatum.Value.Day + 1).AddMonths(1);

            // The latest periodic invoice that has not been withdrawn fixes the end of the range.
            // Without one there is nothing to fill in.
            var lastPeriodieke = this.Afspraak.Afspraakfacturen.Where(f =>
                f.IsAfspraakPeriodiekeFactuur && !(f.Status == Factuurstatus.Ingetrokken)).OrderBy(f => f.AfspraakEinddatum).LastOrDefault();
            if (lastPeriodieke == null) return;
            var endOfCurrentPeriode = lastPeriodieke.AfspraakEinddatum.Value;

            var service = new AfspraakperiodeService(this.Afspraak.PeriodeAantalEenheden, this.Afspraak.PeriodeEenheid, this.Afspraak.Abonnement_IsPeriodeJaarafronding);
            // Splits the range into periods with the agreement's period length, unit and
            // year-rounding setting.
            var factuurPeriodes = service.CalculatePeriodes(beginVanHuidigePeriode, endOfCurrentPeriode);

            if ((factuurPeriodes == null) || !factuurPeriodes.Any()) return;

            var sjabloonService = new FactuursjabloonService(this.DbContext);
            var sjabloon = sjabloonService.GetFactuursjabloon(Afspraak.Relatie, this.Afspraak.Entiteit, Factuursjabloontype.InvorderingAbonnementEnLosseFacturen);
            var factuurdatum = DateTime.Today;
            var isIncasso = this.Afspraak.Relatie.Klant.IsIncasso;
            var result = new Dictionary<Factuur, List<Abonnementregel>>();

            foreach (var periode in factuurPeriodes)
            {
                // A line qualifies for a period when it has no periodic invoice for it and has at
                // least one billable month in it.
                foreach (var abonnementregel in this.Afspraak.Abonnementregels.Where(r => !r.HeeftPeriodiekeFactuur(periode.Startdatum.Value, periode.Einddatum.Value)).Where(r => r.GetAantalFactureerbareMaanden(periode.Startdatum.Value, periode.Einddatum.Value) > 0).ToList())
                {
                    // Reuses a candidate invoice whose AfspraakStartdatum equals the line's
                    // FacturatieStartdatum. Otherwise a new one is created from that date to the
                    // period end and keyed in the result. This method does not add the candidates
                    // to DbContext.Facturen.
                    var factuur = result.Select(p => p.Key).Where(p => p.AfspraakStartdatum == abonnementregel.FacturatieStartdatum).SingleOrDefault();
                    if (factuur == null)
                    {
                        var factuurService = new FactuurService(this.DbContext);
                        factuur = factuurService.CreateAbonnementPeriodiekeFactuur(this.Afspraak, sjabloon.ID, abonnementregel.FacturatieStartdatum, periode.Einddatum.Value, factuurdatum, isIncasso);
                        result[factuur] = new List<Abonnementregel>() { abonnementregel };
                    }
                    else
                    {
                        result[factuur].Add(abonnementregel);
                    }
                }
            }

            this.PendingExtraPeriodiekeFacturen = result;
        }
        /// <summary>
        /// Turns one pending candidate into a concept invoice for its lines once the user confirms,
        /// then saves.
        /// </summary>
        private void CreateExtraPeriodiekeFactuur(KeyValuePair<Factuur, List<Abonnementregel>> keyValuePair)
        {
            if (!WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de additionele periodieke abonnementsfactuur wilt aanmaken?").GetValueOrDefault())
            {
                return;
            }

            var factuur = keyValuePair.Key;
            var regels = keyValuePair.Value;

            var service = new FactuurService(factuur, this.DbContext);
            service.CreateAbonnementConcept(regels);

            try { if (!this.SaveModel()) return; }
            catch (DbEntityValidationException ex) { WindowService.Current.ShowValidationErrorDialog(ex); return; }

            // After a successful save the list is reloaded and the pending set recalculated, so
            // the saved candidate no longer appears.
            this.LoadFacturen();
            this.LoadPendingExtraPeriodiekeFacturen();
        }
        /// <summary>
        /// Blocks in ShowDialog until the worker's completion handler closes the window. The
        /// Canceled handler is attached only for that time.
        /// </summary>
        private void ShowProgressWindow(int count)
        {
            this.progressWindow = new ProgressWindow("Facturen aanmaken", "Factuur", count) { Owner = WindowService.Current.MainWindow };
            this.progressWindow.Canceled += this.OnProgressWindowCanceled;
            this.progressWindow.ShowDialog();
            this.progressWindow.Canceled -= this.OnProgressWindowCanceled;
        }
        /// <summary>
        /// Only requests cancellation. The worker loop sees the request at its next item.
        /// </summary>
        private void OnProgressWindowCanceled(object sender, EventArgs e)
        {
            this.worker.CancelAsync();
        }

        /// <summary>
        /// Periodic invoices whose period appears only once among the agreement's invoices are
        /// treated as one sequence. Selecting one of them also selects every such invoice with the
        /// same or a later start date, and the confirmation text explains this. Example: single
        /// periods starting in months 1, 2 and 3 with month 2 selected also select month 3.
        /// </summary>
        private void DeleteFacturen()
        {

            // Check Afspraak.Facturen wanneer IsSelected
            // Als de min startdatum geselecteerd is dan alles met een hogere startdatum ook direct selecteren
            var info = new StringBuilder();

            // Haal alle facturen op in deze afspraak, waar de afspraakperiode 1 keer voorkomt
            var eenmaligeFacturen = Afspraak.Facturen.Where(f => f.IsAfspraakPeriodiekeFactuur && Afspraak.Facturen.Count(f2 => f2.AfspraakStartdatum == f.AfspraakStartdatum && f2.AfspraakEinddatum == f.AfspraakEinddatum) == 1).ToList();

            if (eenmaligeFacturen.Any(f => f.IsSelected))
            {
                var minStartdatum = eenmaligeFacturen.Where(f => f.IsSelected).Min(f => f.AfspraakStartdatum).Value;
                var alleFacturenGroterDanMinStartdatum = eenmaligeFacturen.Where(f => f.AfspraakStartdatum >= minStartdatum).ToList();

                // The explanation is added only when the extension actually selected more
                // invoices.
                if (!alleFacturenGroterDanMinStartdatum.All(f => f.IsSelected))
                {
                    info.Append(string.Format("Wanneer u een periodieke factuur verwijdert, zullen tevens alle periodieke facturen verwijderd worden met een latere factuurperiode.\r\n\r\nAls gevolg van uw selectie heeft het syteem alle periodieke facturen vanaf {0} geselecteerd. \r\n\r\n", minStartdatum.ToString("d")));

                    foreach (var factuur in alleFacturenGroterDanMinStartdatum)
                    {
                        factuur.IsSelected = true;
                    }
                }
            }

            info.Append("Weet u zeker dat u de geselecteerde factuur(-en) wilt verwijderen?");

            if (!WindowService.Current.ShowConfirmationDialog(info.ToString()).GetValueOrDefault())
            {
                return;
            }
            
            // Maak snapshot van alle geselecteerde facturen
            var facturen = this.Afspraak.Facturen.Where(f => f.IsSelected).ToList();
            // The selected invoices are listed after the automatic extension, so the extra
            // invoices are deleted as well. Change detection is paused for the deletes and
            // switched back on before SaveModel.
            this.DbContext.Configuration.AutoDetectChangesEnabled = false;

            foreach (var factuur in facturen)
            {
                // Unsubscribing first means deleted invoices no longer trigger totals or selection
                // updates.
                factuur.PropertyChanged -= this.OnFactuurPropertyChanged;
                var service = new FactuurService(factuur, this.DbContext);
                service.Delete();
            }

            this.DbContext.Configuration.AutoDetectChangesEnabled = true;

            try { if (!this.SaveModel()) return; }
            catch (DbEntityValidationException ex) { WindowService.Current.ShowValidationErrorDialog(ex); return; }

            this.RaisePropertyChanged("Facturen");
            // With no visible invoices left, the totals display is switched off.
            if (!this.Facturen.Any())
            {
                this.IsTotaalEnabled = false;
            }

            this.LoadAbonnement();
            this.LoadPendingExtraPeriodiekeFacturen();

        }
        /// <summary>
        /// The confirmed dialog leads to the invoice editor with the chosen template, levels and
        /// incasso flag. Nothing is saved in this method.
        /// </summary>
        private void CreateExtraFactuur()
        {
            if (!WindowService.Current.ShowConfirmationDialog("Een extra factuur is een abonnementsfactuur zonder periode. Als u een factuur wilt maken voor een periode, kies dan voor het toevoegen van periodieke facturen. \r\n\r\nWeet u zeker dat u een extra (niet-periodieke) abonnementsfactuur wilt toevoegen?").GetValueOrDefault())
            {
                return;
            }

            var dialogViewModel = new CreateAbonnementLosseFactuurViewModel(this.Afspraak.ID);
            dialogViewModel.DialogConfirmed += (sender, ev) =>
                {
                    FactuurEditViewModel viewmodel = new FactuurEditViewModel(this.Afspraak, false, dialogViewModel.Factuursjabloon.ID, dialogViewModel.FactuurgroepniveauID, dialogViewModel.FactuurniveauID, dialogViewModel.IsIncasso, false, null, null, 0, null);
                    WindowService.Current.GoTo(viewmodel);
                };

            WindowService.Current.ShowDialog(dialogViewModel);
        }
        /// <summary>
        /// Prints every selected invoice of the agreement, including selected invoices that the
        /// status filter hides.
        /// </summary>
        private void PrintFacturen()
        {
            var selectedFacturen = this.Afspraak.Facturen.Where(factuur => factuur.IsSelected).ToList();
            if (!selectedFacturen.Any()) return;
            var viewmodel = new FacturenPrintViewModel(selectedFacturen, this.DbContext);
            WindowService.Current.ShowDialog(viewmodel);
        }

        /// <summary>
        /// Requires at least one selected invoice and none that is withdrawn.
        /// </summary>
        private bool CanPrintFacturen()
        {
            if (!this.Afspraak.Facturen.Any(f => f.IsSelected))
            {
                return false;
            }

            return this.Afspraak.Facturen.Where(f => f.IsSelected).All(f => !(f.Status == Factuurstatus.Ingetrokken));
        }

        /// <summary>
        /// Totals cover every selected invoice of the agreement, not only the visible ones.
        /// BedragGefactureerd counts only invoices that have a DefinitiefDatum. Example: selected
        /// invoices of 100 (definitive) and 50 (concept) give 150 and 100.
        /// </summary>
        private void CalculateTotaal()
        {
            if (this.Afspraak.Facturen == null)
            {
                return;
            }

            var facturen = this.Afspraak.Facturen.Where(factuur => factuur.IsSelected).ToList();
            this.BedragFactuurselectie = facturen.Sum(f => f.BedragExBtw);
            this.BedragGefactureerd = facturen.Where(f => f.DefinitiefDatum.HasValue).Sum(f => f.BedragExBtw);
        }

        /// <summary>
        /// Opens the read-only view together with all invoices of that invoice's own agreement.
        /// </summary>
        private void View(Factuur factuur)
        {
            FactuurViewModel viewmodel = new FactuurViewModel(this.DbContext, factuur, factuur.Afspraak.Facturen.ToList());
            WindowService.Current.ShowDialog(viewmodel);
        }

        /// <summary>
        /// Withdrawn invoices cannot be opened in the view.
        /// </summary>
        private bool CanView(Factuur factuur)
        {
            if (factuur == null)
            {
                return false;
            }

            return !(factuur.Status == Factuurstatus.Ingetrokken);
        }

        /// <summary>
        /// Opens the editor for the invoice and passes the IDs of all the agreement's invoices. A
        /// null parameter throws instead of being ignored.
        /// </summary>
        private void Select(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException("factuur");
            }

            var factuurIds = this.Afspraak.Facturen.Select(f => f.ID).ToList();
            FactuurEditViewModel viewmodel = new FactuurEditViewModel(factuur.ID, factuurIds);
            WindowService.Current.GoTo(viewmodel);
        }

        private void OnFactuurPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (!(sender is Factuur))
            {
                return;
            }
            
            // Only selection changes matter here. They clear the current invoice, recompute the
            // totals and refresh the select-all checkbox.
            if (e.PropertyName == "IsSelected")
            {
                this.CurrentFactuur = null;
                this.CalculateTotaal();
                this.RaisePropertyChanged("IsAllesSelected");
            }
        }
    }
}
