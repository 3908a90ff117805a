/*
 * Lists the invoices of one invoicing agreement, loaded by the agreement ID given to the
 * constructor, and runs the actions on them: create, edit and delete the base invoice, generate
 * periodic invoices, add extra and correcting invoices, change a period end, index, print and
 * delete. LoadData fills the shared DbContext with the agreement and its invoices; OnLoaded then
 * hooks agreement events and computes the flags that the command guards read. The Facturen
 * collection is a status-filtered view over Factuurafspraak.Facturen and is rebuilt by
 * FilterFacturen after each change. Most actions show a dialog, change the context, call SaveModel
 * and only then refresh the list, totals and flags.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Data.Entity.Validation;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using PM_Facturatie.Windows;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Window view model for the invoice tab of an agreement; IsReadOnly is set in the constructor,
    /// and changes go through SaveModel inside the individual commands.
    /// </summary>
    public class FactuurafspraakFacturenViewModel : WindowViewModel
    {
        /// <summary>
        /// Zero means no agreement, and LoadData then loads nothing.
        /// </summary>
        private readonly int _afspraakId;
        private bool _isWizard;
        private Factuurafspraak _factuurafspraak;
        private string _tabTitle = "Facturen";
        /// <summary>
        /// Starts on index 2; the wizard title "3/3 - Facturen" set on IsWizard changes also marks
        /// this as the third step.
        /// </summary>
        private int _selectedTabIndex = 2;
        private SelectableEntityModel<Factuur> _selectedFactuur;
        private decimal _bedragFactuurselectie;
        private decimal _bedragGefactureerd;
        private decimal _bedragGeregistreerd;
        private decimal _aantalUrenGeregistreerd;
        private bool _isTotaalEnabled;
        /// <summary>
        /// True once a periodic invoice reaches the agreement end date; CanCreateFacturen then
        /// blocks generating more. Recomputed by BepaalLaatstePeriodiekeFactuurAangemaakt.
        /// </summary>
        private bool _laatstePeriodiekeFactuurAangemaakt;
        /// <summary>
        /// Cached counts of checked rows, refreshed on selection change, so CanIndexeerFacturen can
        /// compare them without scanning the collection.
        /// </summary>
        private int _aantalConceptFacturenGeselecteerd;
        private int _aantalFacturenGeselecteerd;

        /// <summary>
        /// Selectable rows shown in the grid, limited to invoices of type Normaal that match
        /// Status; never add to it directly, because FilterFacturen clears and refills it.
        /// </summary>
        public SelectableEntityCollection<Factuur> Facturen { get; } = new SelectableEntityCollection<Factuur>();

        private FactuurstatusFilter _status = FactuurstatusFilter.Alle;
        public List<FactuurstatusFilter> FactuurstatusFilters { get; } = FactuurService.GetFactuurstatusFilters(false);

        public FactuurafspraakFacturenViewModel(int afspraakId) : base()
        {
            _afspraakId = afspraakId;
            // Both handlers are attached before any data loads, so Status changes re-filter and
            // selection changes recompute the counts and totals from the start.
            PropertyChanged += FactuurafspraakFacturenViewModel_PropertyChanged;
            Facturen.SelectionChanged += PeriodiekeFacturen_SelectionChanged;

            IsReadOnly = true;
        }

        public bool IsWizard
        {
            get => _isWizard;
            set => SetProperty(ref _isWizard, value);
        }

        public string TabTitle
        {
            get => _tabTitle;
            set => SetProperty(ref _tabTitle, value);
        }

        public int SelectedTabIndex
        {
            get => _selectedTabIndex;
            set => SetProperty(ref _selectedTabIndex, value);
        }

        public Factuurafspraak Factuurafspraak
        {
            get => _factuurafspraak;
            set => SetProperty(ref _factuurafspraak, value);
        }

        public SelectableEntityModel<Factuur> SelectedFactuur
        {
            get => _selectedFactuur;
            set => SetProperty(ref _selectedFactuur, value);
        }

        public List<Factuur> BasisfactuurList
        {
            get
            {
                // Wraps the single base invoice in a one-item list, or gives null when there is
                // none; raise "BasisfactuurList" by hand after the base invoice changes, because
                // this getter has no backing field.
                return Factuurafspraak.Basisfactuur == null ? null : new List<Factuur> { Factuurafspraak.Basisfactuur };
            }
        }

        public FactuurstatusFilter Status
        {
            get => _status;
            set => SetProperty(ref _status, value);
        }

        #region Totalen
        public decimal BedragFactuurselectie
        {
            get => _bedragFactuurselectie;
            set => SetProperty(ref _bedragFactuurselectie, value);
        }

        public decimal BedragGefactureerd
        {
            get => _bedragGefactureerd;
            set => SetProperty(ref _bedragGefactureerd, value);
        }

        public decimal BedragGeregistreerd
        {
            get => _bedragGeregistreerd;
            set => SetProperty(ref _bedragGeregistreerd, value);
        }

        public decimal AantalUrenGeregistreerd
        {
            get => _aantalUrenGeregistreerd;
            set => SetProperty(ref _aantalUrenGeregistreerd, value);
        }

        public bool IsTotaalEnabled
        {
            get => _isTotaalEnabled;
            set => SetProperty(ref _isTotaalEnabled, value);
        }
        #endregion

        /// <summary>
        /// Commands that take a parameter cast it to SelectableEntityModel&lt;Factuur&gt;; any
        /// other parameter becomes a null invoice, which CanViewFactuur and CanSelect reject.
        /// </summary>
        protected override void CreateCommands()
        {
            OnAfspraakCommand = new RelayCommand(execute => GoToAfspraak());
            OnAfspraakregelsCommand = new RelayCommand(execute => GoToAfspraakregels());
            OnAfspraakregistratiesCommand = new RelayCommand(execute => GoToAfspraakregistraties());

            CreateBasisfactuurCommand = new RelayCommand(execute => CreateBasisfactuur(), canExecute => CanCreateBasisfactuur());
            EditBasisfactuurCommand = new RelayCommand(execute => EditBasisfactuur(), canExecute => CanEditBasisfactuur());
            DeleteBasisfactuurCommand = new RelayCommand(execute => DeleteBasisfactuur(), canExecute => CanDeleteBasisfactuur());
            CreateFacturenCommand = new RelayCommand(execute => CreateFacturen(), canExecute => CanCreateFacturen());
            CreateExtraFactuurCommand = new RelayCommand(execute => CreateExtraFactuur());
            EditFactuurperiodeCommand = new RelayCommand(execute => EditFactuurperiode(), canExecute => CanEditFactuurperiode());
            PrintFacturenCommand = new RelayCommand(execute => PrintFacturen(), canExecute => CanPrintFacturen());
            DeleteFacturenCommand = new RelayCommand(execute => DeleteFacturen(), canExecute => CanDeleteFacturen());
            AddPeriodiekeFactuurCommand = new RelayCommand(selectableFactuur => AddPeriodiekeFactuur((selectableFactuur as SelectableEntityModel<Factuur>)?.Entity));
            ViewCommand = new RelayCommand(selectableFactuur => ViewFactuur((selectableFactuur as SelectableEntityModel<Factuur>)?.Entity), selectableFactuur => CanViewFactuur((selectableFactuur as SelectableEntityModel<Factuur>)?.Entity));
            SelectCommand = new RelayCommand(selectableFactuur => Select((selectableFactuur as SelectableEntityModel<Factuur>)?.Entity), selectableFactuur => CanSelect((selectableFactuur as SelectableEntityModel<Factuur>)?.Entity));

            IndexeerFacturenCommand = new RelayCommand(execute => IndexeerFacturen(), canExecute => CanIndexeerFacturen());
        }

        protected override void LoadData()
        {
            // Without an agreement ID nothing is loaded, and base.LoadData is not called either.
            if (_afspraakId == 0)
            {
                return;
            }

            // Loads the VAT types, VAT codes and countries into the context up front so that the
            // invoices loaded next can reach them without extra queries.
            DbContext.BtwTypen.Load();
            DbContext.BtwCodes.Load();
            DbContext.Landen.Load();

            // LoadAfspraak must run first, because LoadFacturen reads Factuurafspraak.
            LoadAfspraak();
            LoadFacturen();

            base.LoadData();
        }

        /// <summary>
        /// Runs after LoadData, so Factuurafspraak is set here; the hooks keep IsWizard and the
        /// last-periodic flag current when the agreement or its invoice collection changes.
        /// </summary>
        protected override void OnLoaded()
        {
            Factuurafspraak.PropertyChanged += Factuurafspraak_PropertyChanged;
            Factuurafspraak.Facturen.CollectionChanged += Facturen_CollectionChanged;

            // The wizard mode applies only to an agreement that has neither invoices nor
            // registrations.
            IsWizard = !Factuurafspraak.HeeftFacturen && !Factuurafspraak.HeeftRegistraties;
            BepaalLaatstePeriodiekeFactuurAangemaakt();

            // The counts start from the current check state so the index command guard is right
            // before the first selection change.
            BerekenAantalFacturenGeselecteerd();
            BerekenAantalConceptFacturenGeselecteerd();
        }

        /// <summary>
        /// Also called after each save to refresh the agreement and the window titles; the extra
        /// queries pull the relation with its customer and the entity with its bank into the
        /// context for the ToString calls used as subtitles.
        /// </summary>
        private void LoadAfspraak()
        {
            var factuurafspraakService = new FactuurafspraakService(DbContext);
            Factuurafspraak = factuurafspraakService.GetAfspraak(_afspraakId);
            DbContext.Relaties.Where(relatie => relatie.ID == Factuurafspraak.Relatie.ID).Include(relatie => relatie.Klant).Load();
            DbContext.Entiteiten.Where(entiteit => entiteit.ID == Factuurafspraak.EntiteitID).Include(entiteit => entiteit.Bank).Load();
            WindowTitle = Factuurafspraak.Naam;
            WindowSubTitle = Factuurafspraak.Relatie.ToString();
            WindowSubSubTitle = Factuurafspraak.Entiteit.ToString();
        }

        /// <summary>
        /// One query loads every invoice of the agreement with its relation, entity, line,
        /// surcharge/discount and VAT collections, so the grid and the totals do not query each
        /// invoice separately.
        /// </summary>
        private void LoadFacturen()
        {
            DbContext.Facturen
                     .Where(factuur => factuur.AfspraakID == _afspraakId)
                     .Include(factuur => factuur.Relatie.Klant)
                     .Include(factuur => factuur.Entiteit)
                     .Include(factuur => factuur.Factuurregels)
                     .Include(factuur => factuur.OpslagKortingRegels)
                     .Include(factuur => factuur.BtwRegels).Load();

            // Basisfactuur and HeeftPeriodiekeFacturen are raised by hand so bindings and command
            // guards re-read them after the invoices arrive.
            Factuurafspraak.RaisePropertyChanged("Basisfactuur");
            Factuurafspraak.RaisePropertyChanged("HeeftPeriodiekeFacturen");

            FilterFacturen();
        }

        /// <summary>
        /// Rebuilds the rows from the agreement's invoices: only type Normaal, passed through
        /// WhereFilter with the current Status, ordered by invoice date; the checked state of
        /// earlier rows is not kept.
        /// </summary>
        private void FilterFacturen()
        {
            Facturen.RemoveAll();

            var toBeAddedFacturen = Factuurafspraak.Facturen.Where(factuur => factuur.Factuurtype == Factuurtype.Normaal).WhereFilter(Status, true).OrderBy(factuur => factuur.Datum).ToArray();

            Facturen.AddRange(toBeAddedFacturen);
        }

        public ICommand OnAfspraakCommand { get; private set; }
        /// <summary>
        /// The three navigation methods open another view of the same agreement with saveInHistory
        /// false, so this tab is not put on the history stack.
        /// </summary>
        private void GoToAfspraak()
        {
            var viewModel = new FactuurafspraakEditViewModel(Factuurafspraak.ID);
            WindowService.Current.GoTo(viewModel, saveInHistory: false);
        }

        public ICommand OnAfspraakregelsCommand { get; private set; }
        private void GoToAfspraakregels()
        {
            var viewModel = new FactuurafspraakregelsViewModel(Factuurafspraak.ID);
            WindowService.Current.GoTo(viewModel, saveInHistory: false);
        }

        public ICommand OnAfspraakregistratiesCommand { get; private set; }
        private void GoToAfspraakregistraties()
        {
            var viewModel = new AfspraakregistratiesViewModel(Factuurafspraak.ID);
            WindowService.Current.GoTo(viewModel, saveInHistory: false);
        }

        public ICommand CreateBasisfactuurCommand { get; private set; }
        /// <summary>
        /// A first dialog asks for template, levels, incasso, descriptions, amount and VAT; only
        /// when it is confirmed does the edit view open with those values, as a base invoice.
        /// </summary>
        private void CreateBasisfactuur()
        {
            var viewModel = new CreateAfspraakLosseFactuurViewModel(Factuurafspraak.ID, isAfspraakBasisfactuur: true);
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                if (sender is CreateAfspraakLosseFactuurViewModel model)
                {
                    var editViewModel = new FactuurEditViewModel(Factuurafspraak, isAfspraakBasisfactuur: true, model.Factuursjabloon.ID, model.FactuurgroepniveauID, model.FactuurniveauID, model.IsIncasso, model.IsFactuurregelsGenereren, model.Factuuromschrijving, model.Factuurtoelichting, model.Factuurbedrag, model.BtwCodePlusPercentage);
                    WindowService.Current.GoTo(editViewModel);
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }
        private bool CanCreateBasisfactuur()
        {
            // Only one base invoice per agreement, so creating one is allowed only while none
            // exists.
            return Factuurafspraak.Basisfactuur == null;
        }

        public ICommand EditBasisfactuurCommand { get; private set; }
        /// <summary>
        /// Editing the base invoice uses the same path as selecting a row from the grid.
        /// </summary>
        private void EditBasisfactuur()
        {
            Select(Factuurafspraak.Basisfactuur);
        }
        private bool CanEditBasisfactuur()
        {
            return CanSelect(Factuurafspraak.Basisfactuur);
        }

        public ICommand DeleteBasisfactuurCommand { get; private set; }
        /// <summary>
        /// Asks for confirmation, marks the base invoice deleted through FactuurService, and saves;
        /// when the save returns false or fails validation, the notifications after it are skipped.
        /// </summary>
        private void DeleteBasisfactuur()
        {
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, "de basisfactuur")) != true)
            {
                return;
            }

            var factuurService = new FactuurService(Factuurafspraak.Basisfactuur, DbContext);
            factuurService.Delete();

            try
            {
                if (!SaveModel())
                {
                    return;
                }
            }
            catch (DbEntityValidationException exception)
            {
                WindowService.Current.ShowValidationErrorDialog(exception);
                return;
            }

            // Both notifications are needed: the list property has no field of its own, and the
            // agreement's Basisfactuur drives CanCreateBasisfactuur.
            OnPropertyChanged("BasisfactuurList");
            Factuurafspraak.RaisePropertyChanged("Basisfactuur");
        }
        private bool CanDeleteBasisfactuur()
        {
            return Factuurafspraak.Basisfactuur != null;
        }

        public ICommand CreateFacturenCommand { get; private set; }
        /// <summary>
        /// Runs a chain of two dialogs, first the periods and then the invoice settings, and
        /// generates only when both are confirmed and at least one period is returned.
        /// </summary>
        private void CreateFacturen()
        {
            // Periodic invoices are copied from a base invoice, so without one and without earlier
            // periodic invoices the user is only told to make the base invoice first.
            if (Factuurafspraak.Basisfactuur == null && !Factuurafspraak.HeeftPeriodiekeFacturen)
            {
                WindowService.Current.ShowMessageDialog("\r\nPeriodieke facturen worden gebaseerd op een zogenaamde basisfactuur.\r\n\r\nVoordat u periodieke facturen kunt aanmaken, dient u eerst de eenmalige factuur te maken.");
                return;
            }

            var viewModel = new CreateAfspraakfacturenViewModel(Factuurafspraak);
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                if (sender is CreateAfspraakfacturenViewModel model)
                {
                    if (model.Factuurperiodes.Count == 0)
                    {
                        return;
                    }

                    // Looks up the chosen base invoice in the agreement's own collection by ID, so
                    // the instance used further on belongs to this context; when it is not found
                    // nothing happens.
                    var basisfactuur = Factuurafspraak.Facturen.SingleOrDefault(factuur => factuur.ID == model.Basisfactuur.ID);
                    if (basisfactuur == null)
                    {
                        return;
                    }

                    // The settings dialog reports confirmation only by event, so a local flag set
                    // by the handler is read after ShowDialog returns.
                    var isDialogConfirmed = false;
                    var instellingenViewModel = new AfspraakfactuurinstellingenViewModel(Factuurafspraak, basisfactuur.ID);
                    instellingenViewModel.DialogConfirmed += (sender1, eventArgs1) =>
                    {
                        isDialogConfirmed = true;
                    };
                    WindowService.Current.ShowDialog(instellingenViewModel);

                    if (!isDialogConfirmed)
                    {
                        return;
                    }

                    // The period list is copied with ToList before it is passed to the background
                    // generation.
                    CreateFacturen(basisfactuur, instellingenViewModel.Factuursjabloon.ID, instellingenViewModel.IsIncasso, model.Factuurperiodes.ToList(), model.PeriodeAantalEenheden, model.PeriodeEenheid);
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }
        private bool CanCreateFacturen()
        {
            // Generation is blocked once the last period is covered, and also when the agreement
            // has no period length above zero.
            return !_laatstePeriodiekeFactuurAangemaakt && Factuurafspraak.PeriodeAantalEenheden > 0;
        }

        public ICommand CreateExtraFactuurCommand { get; private set; }
        /// <summary>
        /// An extra invoice has no period; after confirmation the same creation dialog as for the
        /// base invoice is used, but with isAfspraakBasisfactuur false and without generating
        /// invoice lines.
        /// </summary>
        private void CreateExtraFactuur()
        {
            if (WindowService.Current.ShowConfirmationDialog("Een extra factuur is een afspraakfactuur zonder periode. Als u een factuur wilt maken voor een periode, kies dan voor het toevoegen van periodieke facturen. \r\n\r\nWeet u zeker dat u een extra (niet-periodieke) afspraakfactuur wilt toevoegen?") != true)
            {
                return;
            }

            var viewModel = new CreateAfspraakLosseFactuurViewModel(Factuurafspraak.ID, isAfspraakBasisfactuur: false);
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                if (sender is CreateAfspraakLosseFactuurViewModel model)
                {
                    var editViewModel = new FactuurEditViewModel(Factuurafspraak, isAfspraakBasisfactuur: false, model.Factuursjabloon.ID, model.FactuurgroepniveauID, model.FactuurniveauID, model.IsIncasso, isFactuurregelsGenereren: false, model.Factuuromschrijving, model.Factuurtoelichting, model.Factuurbedrag, model.BtwCodePlusPercentage);
                    WindowService.Current.GoTo(editViewModel);
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }

        public ICommand EditFactuurperiodeCommand { get; private set; }
        /// <summary>
        /// Changes only the end date of the one selected periodic invoice; the start date is shown
        /// in the dialog but not written back.
        /// </summary>
        private void EditFactuurperiode()
        {
            var factuur = Facturen.GetSelectedEntities().Single();
            var viewModel = new AfspraakfactuurperiodeEditViewModel(factuur.AfspraakStartdatum, factuur.AfspraakEinddatum);
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                if (sender is AfspraakfactuurperiodeEditViewModel model)
                {
                    // An unchanged end date is not saved.
                    if (model.Einddatum == factuur.AfspraakEinddatum)
                    {
                        return;
                    }

                    factuur.AfspraakEinddatum = model.Einddatum;
                    try
                    {
                        // The result of SaveModel is not checked here; only validation errors are
                        // shown.
                        SaveModel();
                    }
                    catch (DbEntityValidationException exception)
                    {
                        WindowService.Current.ShowValidationErrorDialog(exception);
                    }
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }
        /// <summary>
        /// Allowed only on an open agreement, with exactly one row checked that is a periodic
        /// invoice and has the latest end date among the periodic rows now shown; earlier periods
        /// cannot be shortened or stretched this way.
        /// </summary>
        private bool CanEditFactuurperiode()
        {
            if (Factuurafspraak == null || Factuurafspraak.IsAfgesloten)
            {
                return false;
            }

            if (Facturen.GetSelectedEntities().Count() != 1 || Facturen.GetSelectedEntities().Count(factuur => factuur.IsAfspraakPeriodiekeFactuur) != 1)
            {
                return false;
            }

            var factuur = Facturen.GetSelectedEntities().Single();
            // Last() needs at least one periodic row in Facturen, which the check above gives,
            // because the selected invoice is one.
            return Facturen.Where(model => model.Entity.IsAfspraakPeriodiekeFactuur).OrderBy(model => model.Entity.AfspraakEinddatum).Last().Entity == factuur;
        }

        public ICommand PrintFacturenCommand { get; private set; }
        /// <summary>
        /// The selected invoices and the context are handed to the print dialog; CanPrintFacturen
        /// keeps classic invoices out of it.
        /// </summary>
        private void PrintFacturen()
        {
            var selectedFacturen = Facturen.GetSelectedEntities().ToArray();

            var viewModel = new FacturenPrintViewModel(selectedFacturen, DbContext);
            WindowService.Current.ShowDialog(viewModel);
        }
        private bool CanPrintFacturen()
        {
            var selectedFacturen = Facturen.GetSelectedEntities().ToArray();

            // Needs at least one row checked, and none of them may be a classic invoice.
            return selectedFacturen.Any() && selectedFacturen.All(factuur => !factuur.IsClassicFactuur);
        }

        public ICommand DeleteFacturenCommand { get; private set; }
        /// <summary>
        /// Deleting a periodic invoice widens the selection to every later period, so no gap is
        /// left in the series of periods.
        /// </summary>
        private void DeleteFacturen()
        {
            // Keeps the periodic invoices whose start and end dates occur in just one invoice of
            // the agreement; periods that also hold correcting invoices are left out of the
            // widening.
            var earlierPeriodiekeFacturen = Factuurafspraak.Facturen.Where(factuur => factuur.IsAfspraakPeriodiekeFactuur && Factuurafspraak.Facturen.Count(andereFactuur => andereFactuur.AfspraakStartdatum == factuur.AfspraakStartdatum && andereFactuur.AfspraakEinddatum == factuur.AfspraakEinddatum) == 1).ToArray();

            var confirmationMessage = new System.Text.StringBuilder();
            if (earlierPeriodiekeFacturen.Any(factuur => Facturen.GetSelectedEntities().Contains(factuur)))
            {
                // Example: periodic invoices for January, February and March, with only February
                // checked; the start date is 1 February, the later set is February and March, not
                // all are checked, so the text is added and both are checked.
                var startdatum = earlierPeriodiekeFacturen.Where(factuur => Facturen.GetSelectedEntities().Contains(factuur)).OrderBy(factuur => factuur.AfspraakStartdatum).First().AfspraakStartdatum;
                var factuursOnTheSameOrLaterDate = earlierPeriodiekeFacturen.Where(factuur => factuur.AfspraakStartdatum >= startdatum).ToArray();
                if (!factuursOnTheSameOrLaterDate.All(factuur => Facturen.GetSelectedEntities().Contains(factuur)))
                {
                    confirmationMessage.Append($"Wanneer u een periodieke factuur verwijdert, zullen tevens alle periodieke facturen verwijderd worden met een latere factuurperiode.\r\n\r\nAls gevolg van uw selectie heeft het systeem alle periodieke facturen vanaf {startdatum:d} geselecteerd. \r\n\r\n");
                    Facturen.SelectEntities(factuursOnTheSameOrLaterDate);
                }
            }

            confirmationMessage.Append("Weet u zeker dat u de geselecteerde conceptfactuur(-en) wilt verwijderen?");
            if (WindowService.Current.ShowConfirmationDialog(confirmationMessage.ToString()) != true)
            {
                return;
            }

            // Change detection is off while each invoice is deleted, to avoid a change scan per
            // call; it is turned on again before SaveModel.
            DbContext.Configuration.AutoDetectChangesEnabled = false;
            foreach (var factuur in Facturen.GetSelectedEntities())
            {
                var factuurService = new FactuurService(factuur, DbContext);
                factuurService.Delete();
            }
            DbContext.Configuration.AutoDetectChangesEnabled = true;

            try
            {
                if (!SaveModel())
                {
                    return;
                }
            }
            catch (DbEntityValidationException exception)
            {
                WindowService.Current.ShowValidationErrorDialog(exception);
                return;
            }

            // After a successful save the base list, the last-period flag and the rows are
            // rebuilt; totals are switched off when no rows are left, and the agreement is
            // reloaded.
            OnPropertyChanged("BasisfactuurList");
            BepaalLaatstePeriodiekeFactuurAangemaakt();
            FilterFacturen();

            if (Facturen.Count == 0)
            {
                IsTotaalEnabled = false;
            }

            LoadAfspraak();
        }
        private bool CanDeleteFacturen()
        {
            var selectedFacturen = Facturen.GetSelectedEntities().ToArray();

            // Only concept invoices may be deleted, and every checked row must be one.
            return selectedFacturen.Any() && selectedFacturen.All(factuur => factuur.Status == Factuurstatus.Concept);
        }

        public ICommand AddPeriodiekeFactuurCommand { get; private set; }
        /// <summary>
        /// Adds a new periodic invoice for the same period as a final (not concept) credit invoice,
        /// based on that credit invoice's source invoice; any other invoice, or one without a
        /// source, returns without doing anything.
        /// </summary>
        private void AddPeriodiekeFactuur(Factuur factuur)
        {
            if (factuur == null || !factuur.IsCreditfactuur || factuur.Status == Factuurstatus.Concept)
            {
                return;
            }

            if (factuur.Bronfactuur == null)
            {
                return;
            }

            Factuur addedFactuur;
            var factuursjabloonService = new FactuursjabloonService(DbContext);
            // Uses the credit invoice's template when it has one, and otherwise the invoice
            // template found for the agreement's relation and entity.
            var factuursjabloonId = factuur.FactuursjabloonID ?? factuursjabloonService.GetFactuursjabloon(Factuurafspraak.Relatie, Factuurafspraak.Entiteit, Factuursjabloontype.Factuur).ID;

            var factuurService = new FactuurService(DbContext);
            // The new invoice gets the credit invoice's period and incasso setting and today's
            // date as invoice date.
            addedFactuur = factuurService.CreateAfspraakfactuur(Factuurafspraak, false, factuur.Bronfactuur, factuursjabloonId, factuur.AfspraakStartdatum, factuur.AfspraakEinddatum, DateTime.Today, factuur.IsIncasso, 0);

            DbContext.Facturen.Add(addedFactuur);

            try
            {
                if (!SaveModel())
                {
                    return;
                }
            }
            catch (DbEntityValidationException exception)
            {
                WindowService.Current.ShowValidationErrorDialog(exception);
                return;
            }

            FilterFacturen();
            BepaalLaatstePeriodiekeFactuurAangemaakt();
            // After the rows are rebuilt, the new invoice is made the selected row, or null when
            // the status filter hides it.
            SelectedFactuur = Facturen.FirstOrDefault(model => model.Entity.Equals(addedFactuur));
            LoadAfspraak();
        }
        /// <summary>
        /// Allows adding only for the newest invoice, by ID, of a periodic period that already
        /// holds more than one invoice, and only when that newest one is a final credit invoice.
        /// </summary>
        private bool CanAddPeriodiekeFactuur(Factuur factuur)
        {
            if (factuur == null || !factuur.IsAfspraakPeriodiekeFactuur)
            {
                return false;
            }

            var periodiekeFacturen = Factuurafspraak.Facturen.Where(factuurafspraakFactuur => factuurafspraakFactuur.IsAfspraakPeriodiekeFactuur && factuurafspraakFactuur.AfspraakStartdatum == factuur.AfspraakStartdatum && factuurafspraakFactuur.AfspraakEinddatum == factuur.AfspraakEinddatum).OrderBy(factuurafspraakFactuur => factuurafspraakFactuur.ID).ToList();
            if (periodiekeFacturen.Count == 1)
            {
                return false;
            }

            return factuur == periodiekeFacturen.Last() && factuur.IsCreditfactuur && factuur.Status != Factuurstatus.Concept;
        }

        public ICommand ViewCommand { get; private set; }
        /// <summary>
        /// Non-classic invoices open in a viewer together with all non-classic invoices of the same
        /// agreement; classic invoices are opened through ClassicRecordService instead.
        /// </summary>
        private void ViewFactuur(Factuur factuur)
        {
            if (!factuur.IsClassicFactuur)
            {
                var facturen = factuur.Afspraak.Facturen.Where(f => !f.IsClassicFactuur).ToList();
                var viewModel = new FactuurViewModel(DbContext, factuur, facturen);
                WindowService.Current.ShowDialog(viewModel);
                return;
            }

            var classicRecordService = new ClassicRecordService(DbContext);
            classicRecordService.OpenFactuur(factuur);
        }
        private bool CanViewFactuur(Factuur factuur)
        {
            return factuur != null;
        }

        public ICommand SelectCommand { get; private set; }
        /// <summary>
        /// Opens the edit view for this invoice and passes the IDs of all the agreement's invoices,
        /// not just the filtered rows; a null invoice throws, so callers go through CanSelect
        /// first.
        /// </summary>
        private void Select(Factuur factuur)
        {
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            var factuurIds = Factuurafspraak.Facturen.Select(f => f.ID).ToList();
            var viewModel = new FactuurEditViewModel(factuur.ID, factuurIds);
            WindowService.Current.GoTo(viewModel);
        }
        private bool CanSelect(Factuur factuur)
        {
            return factuur != null;
        }

        /// <summary>
        /// Generates the invoices on a BackgroundWorker while a modal progress window is shown;
        /// DoWork only builds invoices into a local list, and RunWorkerCompleted applies them to
        /// the context and saves.
        /// </summary>
        private void CreateFacturen(Factuur basisfactuur, int factuursjabloonId, bool isIncasso, List<Factuurperiode> factuurperiodes, int periodeAantalEenheden, PeriodeEenheid periodeEenheid)
        {
            var toBeAddedFacturen = new List<Factuur>();

            // Change detection stays off for the whole run and is turned on again in
            // RunWorkerCompleted, whether the run ends by cancel, error or success.
            DbContext.Configuration.AutoDetectChangesEnabled = false;
            var progressWindow = new ProgressWindow("Facturen aanmaken", "Factuur", factuurperiodes.Count) { Owner = WindowService.Current.MainWindow };

            var worker = new System.ComponentModel.BackgroundWorker { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
            worker.DoWork += (sender, eventArgs) =>
            {
                var progress = 0;
                foreach (var factuurperiode in factuurperiodes)
                {
                    if (worker.CancellationPending)
                    {
                        eventArgs.Cancel = true;
                        return;
                    }

                    // Progress counts each period, existing ones too, so with four periods the
                    // window is told 1 to 4 and ends at the total it was built with.
                    progress++;
                    worker.ReportProgress(progress);

                    // Periods that already have an invoice are skipped here and only have their
                    // dates changed after the run; with four periods of which one exists, three
                    // invoices are built.
                    if (factuurperiode.IsBestaandePeriode)
                    {
                        continue;
                    }

                    var factuurService = new FactuurService(DbContext);
                    var factuur = factuurService.CreateAfspraakfactuur(Factuurafspraak, isBasisfactuur: false, basisfactuur, factuursjabloonId, factuurperiode.Startdatum, factuurperiode.Einddatum, factuurperiode.Factuurdatum, isIncasso, 0);

                    toBeAddedFacturen.Add(factuur);
                }
            };
            worker.ProgressChanged += (sender, eventArgs) =>
            {
                progressWindow.UpdateProgress(eventArgs.ProgressPercentage);
            };
            worker.RunWorkerCompleted += (sender, eventArgs) =>
            {
                // From here the code runs after the work has ended, and it is the only place where
                // invoices are added to the context and saved.
                DbContext.Configuration.AutoDetectChangesEnabled = true;
                if (eventArgs.Cancelled)
                {
                    return;
                }

                if (eventArgs.Error != null)
                {
                    progressWindow.Close();
                    WindowService.Current.ShowErrorDialog(eventArgs.Error);
                    return;
                }

                // The chosen period length and unit are stored on the agreement in the same save
                // as the invoices.
                Factuurafspraak.PeriodeAantalEenheden = periodeAantalEenheden;
                Factuurafspraak.PeriodeEenheid = periodeEenheid;

                // For existing periods only the end date and invoice date of the matching invoice
                // are changed; an ID not found among the agreement's invoices is skipped.
                foreach (var factuurperiode in factuurperiodes.Where(g => g.IsBestaandePeriode))
                {
                    var factuur = Factuurafspraak.Facturen.SingleOrDefault(f => f.ID == factuurperiode.FactuurId);
                    if (factuur != null)
                    {
                        factuur.AfspraakEinddatum = factuurperiode.Einddatum;
                        factuur.Datum = factuurperiode.Factuurdatum;
                    }
                }

                // A base invoice of type Basisfactuur is deleted once the periodic invoices have
                // been built from it; a base that is a Normaal invoice is kept.
                if (basisfactuur.Factuurtype == Factuurtype.Basisfactuur)
                {
                    var factuurService = new FactuurService(basisfactuur, DbContext);
                    factuurService.Delete();
                }

                foreach (var addedFactuur in toBeAddedFacturen)
                {
                    DbContext.Facturen.Add(addedFactuur);
                }

                try
                {
                    if (!SaveModel())
                    {
                        return;
                    }
                }
                catch (DbEntityValidationException exception)
                {
                    WindowService.Current.ShowValidationErrorDialog(exception);
                }
                finally
                {
                    // The progress window is closed in finally, so it also closes when the save
                    // returns false or throws a validation error.
                    progressWindow.Close();
                }

                Factuurafspraak.RaisePropertyChanged("Basisfactuur");
                BepaalLaatstePeriodiekeFactuurAangemaakt();
                FilterFacturen();
                LoadAfspraak();
            };
            progressWindow.Canceled += (sender, eventArgs) =>
            {
                worker.CancelAsync();
            };
            // The worker starts before ShowDialog, because ShowDialog blocks this call until the
            // progress window is closed.
            worker.RunWorkerAsync();
            progressWindow.ShowDialog();
        }

        /// <summary>
        /// Fills the totals for the checked rows: the amount excluding VAT selected, the part with
        /// a final date, and the amount and hours registered in their periods; with no rows at all
        /// the previous values stay.
        /// </summary>
        private void CalculateTotaal()
        {
            if (Facturen.Count == 0)
            {
                return;
            }

            var selectedFacturen = Facturen.GetSelectedEntities().ToArray();
            BedragFactuurselectie = selectedFacturen.Sum(factuur => factuur.BedragExBtw);
            BedragGefactureerd = selectedFacturen.Where(factuur => factuur.DefinitiefDatum.HasValue).Sum(factuur => factuur.BedragExBtw);
            BedragGeregistreerd = decimal.Zero;
            AantalUrenGeregistreerd = decimal.Zero;

            // Distinct merges checked invoices that share a period, so two invoices for the same
            // month query its registrations once.
            var periodes = selectedFacturen.Where(factuur => factuur.IsAfspraakPeriodiekeFactuur).Select(factuur => new { factuur.AfspraakStartdatum, factuur.AfspraakEinddatum }).Distinct().ToArray();
            foreach (var periode in periodes)
            {
                // Counts only day registrations of this agreement that have a work code and fall
                // in the period, both ends inclusive; the cast to decimal? gives null instead of
                // an exception when nothing matches, and ?? turns it into zero.
                BedragGeregistreerd += DbContext.Dagregistraties.Where(dagregistratie => dagregistratie.AfspraakID == Factuurafspraak.ID && string.IsNullOrEmpty(dagregistratie.WerkcodeID) == false && dagregistratie.Datum >= periode.AfspraakStartdatum && dagregistratie.Datum <= periode.AfspraakEinddatum).Sum(dagregistratie => (decimal?)dagregistratie.Bedrag) ?? 0;
                AantalUrenGeregistreerd += DbContext.Dagregistraties.Where(dagregistratie => dagregistratie.AfspraakID == Factuurafspraak.ID && string.IsNullOrEmpty(dagregistratie.WerkcodeID) == false && dagregistratie.Datum >= periode.AfspraakStartdatum && dagregistratie.Datum <= periode.AfspraakEinddatum).Sum(dagregistratie => (decimal?)dagregistratie.Aantal) ?? 0;
            }
        }

        /// <summary>
        /// Decides whether periodic invoices already reach the agreement end date; with no end date
        /// the series is open and the flag stays false.
        /// </summary>
        private void BepaalLaatstePeriodiekeFactuurAangemaakt()
        {
            Factuur laatsteFactuur;
            if (Factuurafspraak.Einddatum == null)
            {
                _laatstePeriodiekeFactuurAangemaakt = false;
            }
            else
            {
                // Reads from the database without tracking, so invoices saved or deleted moments
                // before are counted, and only non-base invoices that have both period dates set.
                laatsteFactuur = DbContext.Facturen.AsNoTracking().Where(factuur => factuur.AfspraakID == Factuurafspraak.ID && factuur.IsAfspraakBasisfactuur == false && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null).OrderByDescending(factuur => factuur.AfspraakEinddatum).FirstOrDefault();
                // When no such invoice exists, the lifted comparison with null gives false.
                _laatstePeriodiekeFactuurAangemaakt = laatsteFactuur?.AfspraakEinddatum >= Factuurafspraak.Einddatum;
            }
        }

        private void BerekenAantalConceptFacturenGeselecteerd()
        {
            _aantalConceptFacturenGeselecteerd = Facturen.Count(model => model.IsChecked && model.Entity.Status == Factuurstatus.Concept);
        }

        private void BerekenAantalFacturenGeselecteerd()
        {
            _aantalFacturenGeselecteerd = Facturen.Count(model => model.IsChecked);
        }

        public ICommand IndexeerFacturenCommand { get; private set; }
        /// <summary>
        /// Indexing is allowed only when at least one row is checked and every checked row is a
        /// concept invoice.
        /// </summary>
        private bool CanIndexeerFacturen()
        {
            return _aantalFacturenGeselecteerd > 0 && _aantalFacturenGeselecteerd == _aantalConceptFacturenGeselecteerd;
        }
        /// <summary>
        /// Like deleting, indexing widens the selection to every periodic invoice from the earliest
        /// checked start date on, here over all periodic invoices of the agreement, so later
        /// periods are indexed too.
        /// </summary>
        private void IndexeerFacturen()
        {
            var earlierPeriodiekeFacturen = Factuurafspraak.Facturen.Where(factuur => factuur.IsAfspraakPeriodiekeFactuur).OrderBy(factuur => factuur.AfspraakStartdatum).ToArray();

            var confirmationMessage = new System.Text.StringBuilder();
            if (earlierPeriodiekeFacturen.Any(factuur => Facturen.GetSelectedEntities().Contains(factuur)))
            {
                var startdatum = earlierPeriodiekeFacturen.Where(factuur => Facturen.GetSelectedEntities().Contains(factuur)).OrderBy(factuur => factuur.AfspraakStartdatum).First().AfspraakStartdatum;
                var factuursOnTheSameOrLaterDate = earlierPeriodiekeFacturen.Where(factuur => factuur.AfspraakStartdatum >= startdatum).ToArray();
                if (!factuursOnTheSameOrLaterDate.All(factuur => Facturen.GetSelectedEntities().Contains(factuur)))
                {
                    confirmationMessage.AppendLine("Wanneer u een periodieke factuur indexeert, zullen tevens alle periodieke facturen met een latere factuurperiode geïndexeerd worden.");
                    confirmationMessage.AppendLine();
                    confirmationMessage.Append("Als gevolg van uw selectie heeft het systeem alle periodieke facturen vanaf ");
                    confirmationMessage.AppendFormat("{0:d}", startdatum);
                    confirmationMessage.AppendLine(" geselecteerd.");
                    confirmationMessage.AppendLine();
                }
                // The later periods are checked even when they already were; the explanation is
                // added only when the selection actually grows.
                Facturen.SelectEntities(factuursOnTheSameOrLaterDate);
            }

            confirmationMessage.AppendLine("Weet u zeker dat u de geselecteerde facturen wilt indexeren?");
            if (WindowService.Current.ShowConfirmationDialog(confirmationMessage.ToString()) != true)
            {
                return;
            }

            var selectedFacturen = Facturen.GetSelectedEntities().ToArray();
            // The dialog gets the final selection and the shared context; when it is confirmed,
            // the whole model is reloaded with ReloadModel.
            var viewModel = new IndexeerFacturenDialogModel(Factuurafspraak, selectedFacturen, DbContext);
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                ReloadModel();
            };
            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// The rows are cleared before the base cleanup runs.
        /// </summary>
        public override void Cleanup()
        {
            Facturen.RemoveAll();
            base.Cleanup();
        }

        /// <summary>
        /// Only HeeftFacturen is watched; a change to HeeftRegistraties alone does not update
        /// IsWizard.
        /// </summary>
        private void Factuurafspraak_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                case nameof(Factuurafspraak.HeeftFacturen):
                    IsWizard = !Factuurafspraak.HeeftFacturen && !Factuurafspraak.HeeftRegistraties;
                    break;
            }
        }

        /// <summary>
        /// Any add or remove in the agreement's invoice collection recomputes the last-period flag,
        /// which starts a database query each time.
        /// </summary>
        private void Facturen_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs eventArgs)
        {
            BepaalLaatstePeriodiekeFactuurAangemaakt();
        }

        private void FactuurafspraakFacturenViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                case nameof(Status):
                    FilterFacturen();
                    break;
                case nameof(IsWizard):
                    TabTitle = IsWizard ? "3/3 - Facturen" : "Facturen";
                    break;
            }
        }

        /// <summary>
        /// Selection changes refresh the cached counts for the index guard, clear the single
        /// selected invoice and recompute the totals.
        /// </summary>
        private void PeriodiekeFacturen_SelectionChanged(object sender, EventArgs eventArgs)
        {
            BerekenAantalFacturenGeselecteerd();
            BerekenAantalConceptFacturenGeselecteerd();
            SelectedFactuur = null;

            CalculateTotaal();
        }
    }
}
