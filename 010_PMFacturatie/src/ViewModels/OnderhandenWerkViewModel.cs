/*
 * Shows work in progress per customer relation: a filter panel picks which registrations to load,
 * the rows are fetched on a background worker behind a modal progress window, and column totals
 * plus a bar-chart width are derived from the loaded rows. LoadData creates the FilterViewModel
 * and restores the last saved filters before any search runs. Each Search first writes the current
 * filters back to ApplicationState, so the next window that opens starts from them. The Relaties
 * setter is the single point that refreshes Totaal, ChartRelaties and ChartWidth; null clears
 * them.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Windows;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public partial class OnderhandenWerkViewModel : WindowViewModel
    {
        /// <summary>
        /// The bool values feed IsOhw: true keeps only relations whose work-in-progress amount is
        /// non-zero after a search, false keeps every loaded relation.
        /// </summary>
        public TextValuePair[] OhwStatussen { get; } = new[]
            {
                new TextValuePair("Ongelijk aan € 0,00", true), // deze wordt default in de combobox omdat de eerste waarde in de collectie wordt getoond
                new TextValuePair("Alles, inclusief € 0,00", false)
            };

        /// <summary>
        /// The nullable values feed IsActieveRelaties, with null standing for "Alle klanten" so the
        /// three choices need no extra enum.
        /// </summary>
        public TextValuePair[] Relatiestatussen { get; } = new[]
        {
            new TextValuePair("Actieve klanten", true), // deze wordt default in de combobox omdat de eerste waarde in de collectie wordt getoond
            new TextValuePair("Vervallen klanten", false),
            new TextValuePair("Alle klanten", (bool?)null)
        };

        private List<RelatieView> _relaties;
        private RelatieView _totaal;
        private FilterViewModel _filterViewModel;
        /// <summary>
        /// Re-entry guard for FilterViewModel_FilterChanged while that handler is itself resetting
        /// filter fields.
        /// </summary>
        private bool _isFilterUpdate;
        private bool _isOhw;
        private bool? _isActieveRelaties;
        private BackgroundWorker _worker;
        private ProgressWindow _progressWindow;

        public OnderhandenWerkViewModel()
        {
            WindowTitle = "Onderhanden werk (OHW)";
            // Results are for viewing only; nothing in this view model writes rows back.
            IsReadOnly = true;
        }

        public bool IsSearchOnWindowLoad => ApplicationState.Current.FiltersOnderhandenWerk.ExecuteOnWindowLoad;

        /// <summary>
        /// Setting this list also rebuilds Totaal as column sums. The derived amounts
        /// (BedragAfsprakenVerschil, BedragOnderhandenWerk) need no sum because they are computed
        /// from the summed fields.
        /// </summary>
        public List<RelatieView> Relaties
        {
            get { return _relaties; }
            set
            {
                _relaties = value;
                if (_relaties != null)
                {
                    Totaal = new RelatieView
                    {
                        BedragRegistraties = Relaties.Sum(r => r.BedragRegistraties),
                        BedragRegistratiesOpen = Relaties.Sum(r => r.BedragRegistratiesOpen),
                        BedragRegistratiesGefactureerd = Relaties.Sum(r => r.BedragRegistratiesGefactureerd),
                        BedragRegistratiesAfgeboekt = Relaties.Sum(r => r.BedragRegistratiesAfgeboekt),
                        BedragAfspraakregistraties = Relaties.Sum(r => r.BedragAfspraakregistraties),
                        BedragAfsprakenAfgeboekt = Relaties.Sum(r => r.BedragAfsprakenAfgeboekt),
                        BedragAfsprakenGefactureerd = Relaties.Sum(r => r.BedragAfsprakenGefactureerd)
                    };
                }
                else
                {
                    Totaal = null;
                }

                // ChartRelaties and ChartWidth have no backing fields and are recalculated on
                // every read, so they must be announced here whenever the list changes.
                OnPropertyChanged(nameof(ChartRelaties));
                OnPropertyChanged(nameof(ChartWidth));
                OnPropertyChanged(nameof(Relaties));
            }
        }

        /// <summary>
        /// Bars are shown only for relations with open registrations or an unsettled agreement
        /// difference, so all-zero relations take no chart space.
        /// </summary>
        public List<RelatieView> ChartRelaties
        {
            get
            {
                if (Relaties == null)
                {
                    return null;
                }

                return Relaties
                    .Where(relatieView => relatieView.BedragRegistratiesOpen != 0 || relatieView.BedragAfsprakenVerschil != 0)
                    .ToList();
            }
        }

        /// <summary>
        /// Chart width grows by 40 per bar on a base of 200; for example 5 charted relations give
        /// 200 + 40 * 5 = 400.
        /// </summary>
        public int ChartWidth
        {
            get
            {
                if (ChartRelaties == null)
                {
                    return 200;
                }

                return 200 + 40 * ChartRelaties.Count;
            }
        }

        public RelatieView Totaal
        {
            get { return _totaal; }
            set
            {
                SetProperty(ref _totaal, value);
            }
        }

        public FilterViewModel FilterViewModel
        {
            get { return _filterViewModel; }
            set
            {
                SetProperty(ref _filterViewModel, value);
            }
        }

        public bool IsOhw
        {
            get { return _isOhw; }
            set
            {
                SetProperty(ref _isOhw, value);
            }
        }

        public bool? IsActieveRelaties
        {
            get { return _isActieveRelaties; }
            set
            {
                SetProperty(ref _isActieveRelaties, value);
            }
        }

        public ICommand SearchCommand { get; private set; }
        public ICommand ClearFiltersCommand { get; private set; }

        /// <summary>
        /// DefaultCommand points at SearchCommand, so the window's default action starts a search.
        /// </summary>
        protected override void CreateCommands()
        {
            SearchCommand = new RelayCommand(param => Search());
            ClearFiltersCommand = new RelayCommand(param => ClearFilters());
            DefaultCommand = SearchCommand;
        }

        protected override void LoadData()
        {
            // The filter view model must exist before InitFilters, which writes the restored
            // values into it.
            FilterViewModel = new FilterViewModel(this, DbContext, true);
            // Subscribing before InitFilters means any FilterChanged raised while the saved
            // filters are restored is handled as well.
            FilterViewModel.FilterChanged += FilterViewModel_FilterChanged;
            InitFilters(ApplicationState.Current.FiltersOnderhandenWerk);

            if (IsSearchOnWindowLoad)
            {
                Search();
            }

            base.LoadData();
        }

        private void Search()
        {
            // Filters are saved before loading, so they survive even if loading then fails.
            ApplicationState.Current.FiltersOnderhandenWerk =
                new FiltersOnderhandenWerk
                {
                    IsAfspraakfactuur = FilterViewModel.IsAfspraakfactuur,
                    Startdatum = FilterViewModel.Startdatum,
                    Einddatum = FilterViewModel.Einddatum,
                    Jaar = FilterViewModel.Jaar,
                    Eindjaar = FilterViewModel.Eindjaar,
                    Relatie = FilterViewModel.Relatie,
                    Entiteit = FilterViewModel.Entiteit,
                    Personeelslid = FilterViewModel.Personeelslid,
                    Werkcode = FilterViewModel.Werkcode,
                    EindWerkcode = FilterViewModel.EindWerkcode,
                    Artikel = FilterViewModel.Artikel,
                    EindArtikel = FilterViewModel.EindArtikel,
                    Werkcodegroep = FilterViewModel.Werkcodegroep,
                    Declarant = FilterViewModel.Declarant,
                    IsOhw = IsOhw,
                    IsActieveRelaties = IsActieveRelaties
                };

            // IsSearchOnWindowLoad reads from the filter object just replaced, so bindings must
            // re-read it.
            OnPropertyChanged(nameof(IsSearchOnWindowLoad));

            // Clears the previous results and their totals while the new search runs.
            Relaties = null;

            _worker = new BackgroundWorker
            {
                WorkerReportsProgress = true,
                WorkerSupportsCancellation = true
            };

            _worker.ProgressChanged += (sender, eventArgs) =>
                {
                    _progressWindow.UpdateProgress(eventArgs.ProgressPercentage);
                };

            // GetRelaties runs on the worker thread and its result goes straight through the
            // Relaties setter, which also rebuilds the totals.
            _worker.DoWork += (sender, eventArgs) => { Relaties = GetRelaties(); };

            // On error the dialog is shown and the IsOhw filtering below is skipped, leaving the
            // list as it stood when the error occurred.
            _worker.RunWorkerCompleted += (sender, eventArgs) =>
            {
                _progressWindow.Close();

                if (eventArgs.Error != null)
                {
                    WindowService.Current.ShowErrorDialog(eventArgs.Error);
                    return;
                }

                if (IsOhw)
                {
                    // Filtering assigns a new list, so the totals are recalculated over only the
                    // kept rows.
                    Relaties = Relaties.Where(relatieView => relatieView.BedragOnderhandenWerk != 0).ToList();
                }
            };

            _worker.RunWorkerAsync();

            // ShowDialog blocks here until the completed handler closes the window, which keeps
            // the user out of the screen during the load.
            ShowProgressWindow();
        }

        private void ShowProgressWindow()
        {
            _progressWindow = new ProgressWindow("Zoeken naar onderhanden werk")
            {
                Owner = WindowService.Current.MainWindow,
                IsCancelEnabled = false
            };

            _progressWindow.ShowDialog();
        }

        private void ClearFilters()
        {
            // Resetting uses a freshly constructed filter object, so every field returns to that
            // type's defaults.
            InitFilters(new FiltersOnderhandenWerk());
        }

        private void InitFilters(FiltersOnderhandenWerk filters)
        {
            // With no filters given, the current filter values stay as they are.
            if (filters == null)
            {
                return;
            }

            FilterViewModel.IsAfspraakfactuur = filters.IsAfspraakfactuur;
            FilterViewModel.Startdatum = filters.Startdatum;
            FilterViewModel.Einddatum = filters.Einddatum;
            FilterViewModel.Jaar = filters.Jaar;
            FilterViewModel.Eindjaar = filters.Eindjaar;
            FilterViewModel.Relatie = filters.Relatie;
            FilterViewModel.Entiteit = filters.Entiteit;
            FilterViewModel.Personeelslid = filters.Personeelslid;
            FilterViewModel.Werkcode = filters.Werkcode;
            FilterViewModel.EindWerkcode = filters.EindWerkcode;
            FilterViewModel.Artikel = filters.Artikel;
            FilterViewModel.EindArtikel = filters.EindArtikel;
            FilterViewModel.Werkcodegroep = filters.Werkcodegroep;
            FilterViewModel.Declarant = filters.Declarant;
            IsOhw = filters.IsOhw;
            IsActieveRelaties = filters.IsActieveRelaties;
        }

        /// <summary>
        /// When IsAfspraakfactuur is exactly false (not null or true), the year, employee, work
        /// code range, article range and work code group filters are cleared.
        /// </summary>
        private void FilterViewModel_FilterChanged(object sender, EventArgs eventArgs)
        {
            if (_isFilterUpdate || FilterViewModel.IsAfspraakfactuur != false)
            {
                return;
            }

            // The assignments below can change filters again; the flag makes those nested calls
            // return at once.
            _isFilterUpdate = true;
            FilterViewModel.Jaar = null;
            FilterViewModel.Personeelslid = null;
            FilterViewModel.Werkcode = FilterViewModel.EindWerkcode = null;
            FilterViewModel.Artikel = FilterViewModel.EindArtikel = null;
            FilterViewModel.Werkcodegroep = null;
            _isFilterUpdate = false;
        }

        /// <summary>
        /// One result row per relation, with registration and agreement amounts; the same type also
        /// holds the Totaal row, where Relatie, Klant and Entiteit stay unset.
        /// </summary>
        public class RelatieView
        {
            public Relatie Relatie { get; set; }

            public Klant Klant { get; set; }

            public Entiteit Entiteit { get; set; }

            public decimal BedragRegistraties { get; set; }

            public decimal BedragRegistratiesOpen { get; set; }

            public decimal BedragRegistratiesGefactureerd { get; set; }

            public decimal BedragRegistratiesAfgeboekt { get; set; }

            public decimal BedragAfspraakregistraties { get; set; }

            public decimal BedragAfsprakenGefactureerd { get; set; }

            public decimal BedragAfsprakenAfgeboekt { get; set; }

            /// <summary>
            /// The agreement amount not yet invoiced or written off; for example 50 - 30 - 20 gives
            /// 0.
            /// </summary>
            public decimal BedragAfsprakenVerschil
            {
                get
                {
                    return BedragAfspraakregistraties - BedragAfsprakenGefactureerd - BedragAfsprakenAfgeboekt;
                }
            }

            /// <summary>
            /// Work in progress is open registrations plus the agreement difference; with 100 open
            /// and the difference above at 0 it is 100, so the row survives the IsOhw filter.
            /// </summary>
            public decimal BedragOnderhandenWerk
            {
                get
                {
                    return BedragRegistratiesOpen + BedragAfsprakenVerschil;
                }
            }
        }
    }
}
