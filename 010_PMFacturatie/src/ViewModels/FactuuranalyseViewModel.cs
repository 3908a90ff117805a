/*
 * Holds the state and commands for a read-only invoice analysis window. Filter values are copied
 * into ApplicationState on each search, so they are restored when the window is next opened and
 * reused for the overview report title. A search runs on a BackgroundWorker while a modal progress
 * window is shown, then fills Facturen and the totals. Each invoice's PropertyChanged is
 * subscribed while it is in Facturen, so selection changes keep the select-all state and the print
 * commands current. The commands open detail, basis, edit and print windows for the current
 * results.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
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
    public partial class FactuuranalyseViewModel : WindowViewModel
    {
        public FactuuranalyseViewModel()
        {
            WindowTitle = "Factuuranalyse";
            IsReadOnly = true;
        }

        public List<FactuurstatusFilter> FactuurstatusFilters { get; } = FactuurService.GetFactuurstatusFilters(false);

        /// <summary>
        /// The keys are display labels. PrintOverzicht writes its own copies of these texts into
        /// the report title, so renaming a label here does not change the title.
        /// </summary>
        public Dictionary<string, FactuurverschilFilter> VerschilFilters { get; } = new Dictionary<string, FactuurverschilFilter>()
        {
            { "Factuur/grondslag", FactuurverschilFilter.FactuurMetGrondslag },
            { "Factuur/registraties", FactuurverschilFilter.FactuurMetRegistraties },
            { "Grondslag/registraties", FactuurverschilFilter.GrondslagMetRegistraties }
        };

        public Dictionary<string, FactuurverschilStatus> VerschilStatussen { get; } = new Dictionary<string, FactuurverschilStatus>()
        {
            { "Alles", FactuurverschilStatus.Alles },
            { "Afwijkend gefactureerd", FactuurverschilStatus.Afwijkend },
            { "Minder gefactureerd", FactuurverschilStatus.Minder },
            { "Meer gefactureerd", FactuurverschilStatus.Meer },
            { "Hetzelfde gefactureerd", FactuurverschilStatus.Gelijk },
        };

        /// <summary>
        /// False when no filters have been stored yet. Search raises a change for this property
        /// after it replaces the stored filters.
        /// </summary>
        public bool IsSearchOnWindowLoad => ApplicationState.Current.FiltersFactuuroverzicht?.ExecuteOnWindowLoad ?? false;

        private List<FactuurView> _facturen;

        public List<FactuurView> Facturen
        {
            get => _facturen;
            set
            {
                // The IDs of the selected invoices are captured before the list is swapped. They
                // are restored on matching invoices in the new list. Example: if IDs 3 and 7 were
                // selected and the new list holds 7 and 9, only 7 comes back selected. Search sets
                // this property to null before loading, so a fresh search starts with no
                // carried-over selection.
                var selectedFacturen = Array.Empty<int>();
                if (_facturen != null)
                {
                    selectedFacturen = _facturen.Where(factuurView => factuurView.Factuur.IsSelected).Select(factuurView => factuurView.Factuur.ID).ToArray();
                    // Unsubscribing keeps invoices from a discarded list from still firing
                    // Factuur_PropertyChanged on this view model.
                    _facturen.ForEach(factuurView => factuurView.Factuur.PropertyChanged -= Factuur_PropertyChanged);
                }
                _facturen = value;
                if (_facturen != null)
                {
                    foreach (var factuurView in _facturen)
                    {
                        // IsSelected is restored before the handler is attached, so restoring it
                        // does not run Factuur_PropertyChanged.
                        if (selectedFacturen.Contains(factuurView.Factuur.ID))
                        {
                            factuurView.Factuur.IsSelected = true;
                        }
                        factuurView.Factuur.PropertyChanged += Factuur_PropertyChanged;
                    }
                }
                OnPropertyChanged(nameof(IsAllesSelected));
                OnPropertyChanged(nameof(Facturen));
            }
        }

        private FactuurView _factuur;

        public FactuurView Factuur
        {
            get => _factuur;
            set => SetProperty(ref _factuur, value);
        }

        private decimal _totaalbedragFacturen = decimal.Zero;

        public decimal TotaalbedragFacturen
        {
            get => _totaalbedragFacturen;
            set => SetProperty(ref _totaalbedragFacturen, value);
        }

        private decimal _totaalbedragFacturaties = decimal.Zero;

        public decimal TotaalbedragFacturaties
        {
            get => _totaalbedragFacturaties;
            set => SetProperty(ref _totaalbedragFacturaties, value);
        }

        private decimal _totaalbedragRegistraties = decimal.Zero;

        public decimal TotaalbedragRegistraties
        {
            get => _totaalbedragRegistraties;
            set => SetProperty(ref _totaalbedragRegistraties, value);
        }

        /// <summary>
        /// This property has no backing field and no setter, so it raises no change by itself. The
        /// search worker raises it explicitly after Facturen and the other totals are set.
        /// </summary>
        public decimal TotaalbedragVerschil => Facturen?.Sum(factuurView => factuurView.BedragVerschil) ?? decimal.Zero;

        private FilterViewModel _filterViewModel;

        public FilterViewModel FilterViewModel
        {
            get => _filterViewModel;
            set => SetProperty(ref _filterViewModel, value);
        }

        private string _zoektekst = "";

        public string Zoektekst
        {
            get => _zoektekst;
            set => SetProperty(ref _zoektekst, value);
        }

        private FactuurstatusFilter _status;

        public FactuurstatusFilter Status
        {
            get => _status;
            set => SetProperty(ref _status, value);
        }

        public bool IsAllesSelected
        {
            // Returns false for a null or empty list, so the select-all box is never shown as
            // checked when there are no results.
            get => Facturen != null && Facturen.Count != 0 && Facturen.All(factuurView => factuurView.Factuur.IsSelected);
            set
            {
                if (Facturen == null)
                {
                    return;
                }
                // Does nothing when there are no results. Otherwise every invoice gets the same
                // value.
                Facturen.ForEach(factuurView => factuurView.Factuur.IsSelected = value);
                OnPropertyChanged(nameof(IsAllesSelected));
            }
        }

        private FactuurverschilFilter _verschilFilter;

        public FactuurverschilFilter VerschilFilter
        {
            get => _verschilFilter;
            set => SetProperty(ref _verschilFilter, value);
        }

        private FactuurverschilStatus _verschilStatus;

        public FactuurverschilStatus VerschilStatus
        {
            get => _verschilStatus;
            set => SetProperty(ref _verschilStatus, value);
        }

        public ICommand SearchCommand { get; private set; }

        public ICommand ClearFiltersCommand { get; private set; }

        public ICommand ViewCommand { get; private set; }

        public ICommand GrondslagCommand { get; private set; }

        public ICommand SelectCommand { get; private set; }

        public ICommand PrintCommand { get; private set; }

        public ICommand PrintOverzichtCommand { get; private set; }

        protected override void CreateCommands()
        {
            SearchCommand = new RelayCommand(param => Search());
            ClearFiltersCommand = new RelayCommand(param => ClearFilters());

            // Makes search the window's default command.
            DefaultCommand = SearchCommand;

            ViewCommand = new RelayCommand(param => View(param as FactuurView));
            GrondslagCommand = new RelayCommand(param => ShowGrondslag(param as FactuurView));
            SelectCommand = new RelayCommand(param => Select(param as FactuurView));
            // Printing needs at least one selected invoice, and every selected one must be a
            // non-classic invoice. Example: with one non-classic and one classic invoice selected,
            // the command is disabled.
            PrintCommand = new RelayCommand(param => Print(), param =>
            {
                if (Facturen != null)
                {
                    if (Facturen.Any(f => f.Factuur.IsSelected))
                    {
                        return Facturen.Where(f => f.Factuur.IsSelected).All(f => f.Factuur.IsClassicFactuur == false);
                    }
                }
                return false;
            });
            // The overview report only needs a selection. Classic invoices are allowed here.
            PrintOverzichtCommand = new RelayCommand(param => PrintOverzicht(), param => Facturen != null && Facturen.Any(f => f.Factuur.IsSelected));
        }

        protected override void LoadData()
        {
            // FilterViewModel must exist before InitFilters, because InitFilters writes dates,
            // relation, entity and declarant into it.
            FilterViewModel = new FilterViewModel(this, DbContext, true);
            InitFilters(ApplicationState.Current.FiltersFactuuroverzicht);
            // Loads all Entiteiten into the context before any search runs.
            DbContext.Entiteiten.Load();
            if (IsSearchOnWindowLoad)
            {
                Search();
            }
            base.LoadData();
        }

        private void Search()
        {
            // The filters are stored before the search starts. PrintOverzicht later reads
            // VerschilFilter and VerschilStatus from this stored copy, not from the live
            // properties.
            ApplicationState.Current.FiltersFactuuroverzicht = new FiltersFactuuroverzicht
            {
                Startdatum = FilterViewModel.Startdatum,
                Einddatum = FilterViewModel.Einddatum,
                Relatie = FilterViewModel.Relatie,
                Entiteit = FilterViewModel.Entiteit,
                Declarant = FilterViewModel.Declarant,
                Zoektekst = Zoektekst,
                Status = Status,
                VerschilStatus = VerschilStatus,
                VerschilFilter = VerschilFilter,
                IsAfspraakfactuur = FilterViewModel.IsAfspraakfactuur,
            };
            Facturen = null;
            OnPropertyChanged(nameof(IsSearchOnWindowLoad));
            // A new worker is made for each search. DoWork assigns Facturen and the totals from
            // the worker thread. The progress window is closed only in the completed handler.
            _worker = new BackgroundWorker
            {
                WorkerReportsProgress = true,
                WorkerSupportsCancellation = true
            };
            _worker.ProgressChanged += (sender, eventArgs) => _progressWindow.UpdateProgress(eventArgs.ProgressPercentage);
            _worker.DoWork += (sender, eventArgs) =>
            {
                Facturen = GetFacturen();
                TotaalbedragFacturen = Facturen.Sum(f => f.Factuur.BedragExBtw);
                TotaalbedragFacturaties = Facturen.Sum(f => f.BedragFacturaties);
                TotaalbedragRegistraties = Facturen.Sum(f => f.BedragRegistraties);
                // Needed because TotaalbedragVerschil is computed from Facturen and has no setter
                // to raise the change.
                OnPropertyChanged(nameof(TotaalbedragVerschil));
            };
            _worker.RunWorkerCompleted += (sender, eventArgs) =>
            {
                _progressWindow.Close();
                // An exception from GetFacturen or the sums ends up here and is shown as an error
                // dialog. In that case Facturen may stay null, because it was cleared before the
                // work started.
                if (eventArgs.Error != null)
                {
                    WindowService.Current.ShowErrorDialog(eventArgs.Error);
                }
            };
            // The worker is started before the dialog because ShowDialog blocks until the
            // completed handler closes the window.
            _worker.RunWorkerAsync();
            ShowProgressWindow();
        }

        private BackgroundWorker _worker;
        private ProgressWindow   _progressWindow;

        private void ShowProgressWindow()
        {
            // The window offers no cancel button, so a search always runs until it finishes.
            _progressWindow = new ProgressWindow("Zoeken naar facturen")
            {
                Owner = WindowService.Current.MainWindow,
                IsCancelEnabled = false
            };
            _progressWindow.ShowDialog();
        }

        private void View(FactuurView factuurView)
        {
            // Non-classic invoices open in FactuurViewModel together with all non-classic invoices
            // from the current results. Classic invoices are opened through ClassicRecordService
            // instead.
            if (factuurView.Factuur.IsClassicFactuur == false)
            {
                var facturen = Facturen.Where(f => f.Factuur.IsClassicFactuur == false).Select(f => f.Factuur).ToList();
                var windowViewModel = new FactuurViewModel(DbContext, factuurView.Factuur, facturen);
                WindowService.Current.ShowDialog(windowViewModel);
            }
            else
            {
                var classicRecordService = new ClassicRecordService(DbContext);
                classicRecordService.OpenFactuur(factuurView.Factuur);
            }
        }

        private void ShowGrondslag(FactuurView factuurView)
        {
            // The needed data is loaded into the context first. The Facturaties, Dagregistratie,
            // Relatie and Klant navigation properties are then filled by Entity Framework's
            // relationship fix-up before the report reads them.
            DbContext.Werkcodegroepen.Load();
            DbContext.Facturaties.Where(f => f.FactuurID == factuurView.Factuur.ID).Include(f => f.Dagregistratie.Personeelslid).Include(f => f.Dagregistratie.Werkcode).Include(f => f.Dagregistratie.Artikel).Load();
            // Only registrations whose Relatie reference is not yet loaded are collected. Their
            // IDs are deduplicated, so each relation is queried once, together with its Klant.
            var relatieIds = factuurView.Factuur.Facturaties.Where(facturatie => DbContext.Entry(facturatie.Dagregistratie).Reference(dagregistratie => dagregistratie.Relatie).IsLoaded == false).Select(facturatie => facturatie.Dagregistratie.RelatieID.Value).Distinct().ToArray();
            foreach (var relatieId in relatieIds)
            {
                DbContext.Relaties.Include(relatie => relatie.Klant).Where(relatie => relatie.ID == relatieId).Load();
            }
            // The title takes the form "Factuur {Referentie} - Grondslag". The report receives a
            // snapshot list of the invoice's Facturaties.
            var windowViewModel = new ReportFacturatiesViewModel($"Factuur {factuurView.Factuur.Referentie} - Grondslag", factuurView.Factuur.Facturaties.ToList());
            WindowService.Current.ShowDialog(windowViewModel);
        }

        private void Select(FactuurView factuurView)
        {
            // The edit view receives the IDs of all invoices in the current results, not just the
            // selected ones. GoTo is used here instead of a dialog.
            var facturenIds = Facturen.Select(f => f.Factuur.ID).ToList();
            var windowViewModel = new FactuurEditViewModel(factuurView.Factuur.ID, facturenIds);
            WindowService.Current.GoTo(windowViewModel);
        }

        private void Print()
        {
            // The filter is applied again even though CanExecute already requires this. Selected
            // classic invoices are skipped, and nothing opens if none remain.
            var facturen = Facturen.Where(factuurView => factuurView.Factuur.IsSelected && factuurView.Factuur.IsClassicFactuur == false).Select(factuurView => factuurView.Factuur).ToList();
            if (facturen.Count == 0)
            {
                return;
            }
            var windowViewModel = new FacturenPrintViewModel(facturen, DbContext);
            WindowService.Current.ShowDialog(windowViewModel);
        }

        private void PrintOverzicht()
        {
            // Both the selected invoices and their computed amounts are passed to the report.
            var facturenViews = Facturen.Where(f => f.Factuur.IsSelected).ToList();
            if (facturenViews.Any() == false)
            {
                return;
            }
            // The title is built from the filters stored by the last search. Example: with
            // FactuurMetRegistraties and Meer stored, it becomes "Facturen - Factuurbedrag t.o.v.
            // de registraties - Meer gefactureerd". A value not listed in a switch adds no text
            // for that part.
            var sb = new StringBuilder("Facturen - ");
            switch (ApplicationState.Current.FiltersFactuuroverzicht.VerschilFilter)
            {
                case FactuurverschilFilter.FactuurMetGrondslag:
                    sb.Append("Factuurbedrag t.o.v. de grondslag");
                    break;
                case FactuurverschilFilter.FactuurMetRegistraties:
                    sb.Append("Factuurbedrag t.o.v. de registraties");
                    break;
                case FactuurverschilFilter.GrondslagMetRegistraties:
                    sb.Append("Grondslag t.o.v. de registraties");
                    break;
            }
            sb.Append(" - ");
            switch (ApplicationState.Current.FiltersFactuuroverzicht.VerschilStatus)
            {
                case FactuurverschilStatus.Alles:
                    sb.Append("Alles");
                    break;
                case FactuurverschilStatus.Afwijkend:
                    sb.Append("Afwijkend gefactureerd");
                    break;
                case FactuurverschilStatus.Minder:
                    sb.Append("Minder gefactureerd");
                    break;
                case FactuurverschilStatus.Meer:
                    sb.Append("Meer gefactureerd");
                    break;
                case FactuurverschilStatus.Gelijk:
                    sb.Append("Hetzelfde gefactureerd");
                    break;
            }
            var windowViewModel = new ReportFacturenViewModel(sb.ToString(), facturenViews);
            WindowService.Current.ShowDialog(windowViewModel);
        }

        private void ClearFilters()
        {
            // Resets the filter fields to the defaults of a new FiltersFactuuroverzicht. The
            // stored filters and the current results are left unchanged until the next search.
            InitFilters(new FiltersFactuuroverzicht());
        }

        private void InitFilters(FiltersFactuuroverzicht filters)
        {
            // Null on a first open when no filters were stored, and the fields then keep their
            // defaults.
            if (filters == null)
            {
                return;
            }
            FilterViewModel.Startdatum = filters.Startdatum;
            FilterViewModel.Einddatum = filters.Einddatum;
            FilterViewModel.Relatie = filters.Relatie;
            FilterViewModel.Entiteit = filters.Entiteit;
            FilterViewModel.Declarant = filters.Declarant;
            Zoektekst = filters.Zoektekst;
            VerschilFilter = filters.VerschilFilter;
            Status = filters.Status;
            VerschilStatus = filters.VerschilStatus;
            FilterViewModel.IsAfspraakfactuur = filters.IsAfspraakfactuur;
        }

        private void Factuur_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Reacts only to IsSelected changes on Factuur instances. Clearing Factuur drops the
            // current invoice, and raising IsAllesSelected keeps the select-all box in step with
            // the per-row checkboxes.
            if (sender is Factuur && eventArgs.PropertyName == nameof(EntityBase.IsSelected))
            {
                Factuur = null;
                OnPropertyChanged(nameof(IsAllesSelected));
            }
        }
    }
}
