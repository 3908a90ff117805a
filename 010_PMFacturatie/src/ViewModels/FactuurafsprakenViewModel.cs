/*
 * View model for a filterable list of billing agreements (Factuurafspraak) with checkboxes,
 * running totals and commands that act on the checked rows. Each of the seven filter properties is
 * set through SetProperty, and the view model's own PropertyChanged handler answers those names by
 * calling LoadAfspraken, which fetches the list again through FactuurafspraakService and restores
 * checkmarks by ID. The CollectionChanged handler subscribes every added agreement to
 * Factuurafspraak_PropertyChanged, so checking a row refreshes IsAllesSelected and
 * SelectedAfsprakenTotaal. Delete, Print, Continue, Copy and IndexeerFacturen work on the checked
 * rows, while Select opens the single focused row.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using Teksten = PM_Facturatie.Resources.Teksten;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Deze class bevat de businesslogic van de FactuurafsprakenView.
    /// </summary>
    public class FactuurafsprakenViewModel : WindowViewModel
    {
        #region properties

        /// <summary>
        /// Starts as today's date, so the first load is already filtered on today.
        /// </summary>
        private DateTime? _datum = DateTime.Today;
        /// <summary>
        /// Geeft of stelt de Datum in waarop gefilterd moet worden.
        /// </summary>
        public DateTime? Datum
        {
            get => _datum;
            set => SetProperty(ref _datum, value);
        }

        /// <summary>
        /// Starts as an empty string rather than null and is passed to GetAfspraken unchanged.
        /// </summary>
        private string _zoektekst = string.Empty;
        /// <summary>
        /// Geeft of stelt de Zoektekst in waarop gefilterd moet worden.
        /// </summary>
        public string Zoektekst
        {
            get => _zoektekst;
            set => SetProperty(ref _zoektekst, value);
        }

        private string _naam;
        /// <summary>
        /// Geeft of stelt de naam waarop gefilter moet worden in.
        /// </summary>
        public string Naam
        {
            get => _naam;
            set => SetProperty(ref _naam, value);
        }

        private Relatie _relatie;
        /// <summary>
        /// Geeft de Relatie waarop gefilterd moet worden.
        /// </summary>
        public Relatie Relatie
        {
            get => _relatie;
            set => SetProperty(ref _relatie, value);
        }

        /// <summary>
        /// Lijst met jaarcodes.
        /// </summary>
        public ObservableCollection<KeyValuePair<int?, string>> Jaarcodes { get; } = new ObservableCollection<KeyValuePair<int?, string>>();

        private int? _selectedJaarcode;
        /// <summary>
        /// Geeft of stelt de jaarcode in waarop gefilterd moet worden.
        /// </summary>
        public int? SelectedJaarcode
        {
            get => _selectedJaarcode;
            set => SetProperty(ref _selectedJaarcode, value);
        }

        /// <summary>
        /// Lijst met statussen.
        /// </summary>
        public ObservableCollection<KeyValuePair<bool?, string>> Statussen { get; } = new ObservableCollection<KeyValuePair<bool?, string>>();

        private Entiteit _entiteit;
        /// <summary>
        /// Geeft of stelt de Entiteit in waarop gefilterd moet worden.
        /// </summary>
        public Entiteit Entiteit
        {
            get => _entiteit;
            set => SetProperty(ref _entiteit, value);
        }

        /// <summary>
        /// Starts as true, which is the "Open" entry that LoadStatussen adds, so only open
        /// agreements show at first.
        /// </summary>
        private bool? _selectedStatus = true;
        /// <summary>
        /// Geeft of stelt de status in waarop gefilterd moet worden.
        /// </summary>
        public bool? SelectedStatus
        {
            get => _selectedStatus;
            set => SetProperty(ref _selectedStatus, value);
        }

        private Factuurafspraak _selectedFactuurafspraak;
        /// <summary>
        /// Geeft of stelt de geselecteerde Factuurafspraak in.
        /// </summary>
        public Factuurafspraak SelectedFactuurafspraak
        {
            get => _selectedFactuurafspraak;
            set => SetProperty(ref _selectedFactuurafspraak, value);
        }

        /// <summary>
        /// Geeft of alles geselecteerd is of stelt in dat alles moet worden geselecteerd.
        /// </summary>
        public bool IsAllesSelected
        {
            // Enumerable.All is true on an empty sequence, so with no agreements loaded this
            // reports true.
            get => Factuurafspraken.All(afspraak => afspraak.IsSelected);
            set
            {
                // Only rows whose flag differs from the target value are written, so rows already
                // in that state are left untouched.
                foreach (var afspraak in Factuurafspraken)
                {
                    if (afspraak.IsSelected != value)
                    {
                        afspraak.IsSelected = value;
                    }
                }
                // The getter is computed from the rows, so the change has to be announced
                // explicitly for bindings to refresh.
                OnPropertyChanged(nameof(IsAllesSelected));
            }
        }

        /// <summary>
        /// Lijst met Factuurafspraken.
        /// </summary>
        public ObservableCollection<Factuurafspraak> Factuurafspraken { get; } = new ObservableCollection<Factuurafspraak>();

        /// <summary>
        /// Geeft de breedte van het chartveld.
        /// </summary>
        public int ChartWidth
        {
            // The width grows by 40 for each loaded agreement. With 5 agreements it is 200 + 40 *
            // 5 = 400.
            get
            {
                // An empty list gives 200, the same value the formula gives for a count of zero.
                if (!Factuurafspraken.Any())
                {
                    return 200;
                }
                return 200 + (40 * Factuurafspraken.Count);
            }
        }

        /// <summary>
        /// Geeft het totaal van de geladen afspraken
        /// </summary>
        public Totaal AfsprakenTotaal
        {
            // A new Totaal is built on every read. LoadAfspraken raises the change notification
            // for it after each reload, because this property sums all rows and not just the
            // checked ones.
            get
            {
                return new Totaal
                {
                    BedragGeregistreerd = Factuurafspraken.Sum(afspraak => afspraak.BedragGeregistreerd),
                    BedragGefactureerd = Factuurafspraken.Sum(afspraak => afspraak.BedragGefactureerd),
                    BedragFacturen = Factuurafspraken.Sum(afspraak => afspraak.BedragFacturen),
                    BedragVerschil = Factuurafspraken.Sum(afspraak => afspraak.BedragVerschil)
                };
            }
        }

        /// <summary>
        /// Geeft het totaal van de geselecteerde afspraken
        /// </summary>
        public Totaal SelectedAfsprakenTotaal
        {
            get
            {
                // The checked rows are materialised once, so the four sums below walk one array
                // instead of filtering the collection four times.
                var selectedAfspraken = Factuurafspraken.Where(afspraak => afspraak.IsSelected).ToArray();
                return new Totaal
                {
                    BedragGeregistreerd = selectedAfspraken.Sum(afspraak => afspraak.BedragGeregistreerd),
                    BedragGefactureerd = selectedAfspraken.Sum(afspraak => afspraak.BedragGefactureerd),
                    BedragFacturen = selectedAfspraken.Sum(afspraak => afspraak.BedragFacturen),
                    BedragVerschil = selectedAfspraken.Sum(afspraak => afspraak.BedragVerschil)
                };
            }
        }

        /// <summary>
        /// Totaalweergave van Factuurafspraak
        /// </summary>
        public class Totaal
        {
            /// <summary>
            /// Each field holds the sum of the same-named decimal property over the agreements it
            /// was built from.
            /// </summary>
            public decimal BedragGeregistreerd { get; set; }
            public decimal BedragGefactureerd { get; set; }
            public decimal BedragFacturen { get; set; }
            public decimal BedragVerschil { get; set; }
        }

        #endregion

        #region constructors

        /// <summary>
        /// The CollectionChanged subscription must exist before any agreement is added, or the
        /// added rows would not get the per-row handler that keeps the totals and IsAllesSelected
        /// current.
        /// </summary>
        public FactuurafsprakenViewModel()
        {
            Factuurafspraken.CollectionChanged += Factuurafspraken_CollectionChanged;
            // Listening to its own PropertyChanged is what turns a change in any filter property
            // into a reload of the list.
            PropertyChanged += FactuurafsprakenViewModel_PropertyChanged;
            WindowTitle = "Factuurafspraken";
            IsReadOnly = true;
        }

        #endregion

        #region command methods

        /// <summary>
        /// Each command is paired with its CanExecute check where one exists. Commands without a
        /// check are always enabled.
        /// </summary>
        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(_ => Create());
            ContinueCommand = new RelayCommand(_ => Continue(), _ => CanContinue());
            CopyCommand = new RelayCommand(_ => Copy(), _ => CanCopy());
            SelectCommand = new RelayCommand(_ => Select(), _ => CanSelect());
            DeleteCommand = new RelayCommand(_ => Delete(), _ => CanDelete());
            SelectRelatieCommand = new RelayCommand(_ => SelectRelatie());
            ClearRelatieCommand = new RelayCommand(_ => ClearRelatie(), _ => CanClearRelatie());
            SelectEntiteitCommand = new RelayCommand(_ => SelectEntiteit());
            ClearEntiteitCommand = new RelayCommand(_ => ClearEntiteit(), _ => CanClearEntiteit());
            SelectNaamCommand = new RelayCommand(_ => SelectNaam());
            ClearNaamCommand = new RelayCommand(_ => ClearNaam(), _ => CanClearNaam());
            PrintCommand = new RelayCommand(_ => Print(), _ => CanPrint());
            IndexeerFacturenCommand = new RelayCommand(_ => IndexeerFacturen(), _ => CanIndexeerFacturen());
        }

        #endregion

        #region load methods

        /// <summary>
        /// Fills the two lookup lists that feed the year and status pickers. Neither depends on the
        /// database.
        /// </summary>
        protected override void LoadReadOnlyData()
        {
            LoadJaarcodes();
            LoadStatussen();
        }

        protected override void LoadData()
        {
            // Brings every Entiteit row into the context before the agreements are fetched.
            // base.LoadData runs only after the list is filled.
            DbContext.Entiteiten.Load();
            LoadAfspraken();

            base.LoadData();
        }

        private void LoadAfspraken()
        {
            // The IDs of the checked rows are captured before the list is emptied, so checkmarks
            // survive a reload by matching ID. For example, if rows 3 and 7 were checked and the
            // reload returns 3 and 5, only 3 ends up checked.
            var selectedAfspraakIds = Factuurafspraken.Where(afspraak => afspraak.IsSelected).Select(afspraak => afspraak.ID).ToArray();
            Factuurafspraken.RemoveAll();
            var factuurService = new FactuurafspraakService(DbContext);
            // All seven filter values go to the service in one call. Null filters are passed as
            // they stand.
            var factuurafspraken = factuurService.GetAfspraken(SelectedStatus, Zoektekst, Naam, Datum, Relatie, Entiteit, SelectedJaarcode);
            foreach (var factuurafspraak in factuurafspraken)
            {
                // The row is added before IsSelected is set, so its change handler is already
                // attached and the selection totals update when the checkmark is restored.
                Factuurafspraken.Add(factuurafspraak);
                if (selectedAfspraakIds.Contains(factuurafspraak.ID))
                {
                    factuurafspraak.IsSelected = true;
                }
            }

            // Only AfsprakenTotaal is announced here. The other computed properties are refreshed
            // by the per-row and filter handlers.
            OnPropertyChanged(nameof(AfsprakenTotaal));
        }

        private void LoadJaarcodes()
        {
            // The first entry has a null key, meaning every fiscal year. After it come the years
            // from two years ahead down to 2013. If the current year is Y, the keys run Y+2, Y+1,
            // … 2013.
            Jaarcodes.Clear();
            Jaarcodes.Add(new KeyValuePair<int?, string>(null, "alle boekjaren"));
            for (var jaar = DateTime.Today.AddYears(2).Year; jaar > 2012; jaar--)
            {
                Jaarcodes.Add(new KeyValuePair<int?, string>(jaar, jaar.ToString()));
            }
        }

        private void LoadStatussen()
        {
            Statussen.Clear();
            // The key becomes SelectedStatus and goes straight into GetAfspraken: true means open,
            // false means closed, and null means no status filter.
            Statussen.Add(new KeyValuePair<bool?, string>(true, "Open"));
            Statussen.Add(new KeyValuePair<bool?, string>(false, "Afgesloten"));
            Statussen.Add(new KeyValuePair<bool?, string>(null, "Alles"));
        }

        #endregion

        #region create command

        public ICommand CreateCommand { get; private set; }

        /// <summary>
        /// Opening the edit view without an ID creates a new agreement. GoTo navigates to it rather
        /// than showing a dialog.
        /// </summary>
        private void Create()
        {
            var createWindow = new FactuurafspraakEditViewModel();
            WindowService.Current.GoTo(createWindow);
        }

        #endregion

        #region select selected

        public ICommand SelectCommand { get; private set; }

        /// <summary>
        /// Uses the focused row in SelectedFactuurafspraak, not the checkboxes. CanSelect guards
        /// against null, and Factuurafspraak_PropertyChanged clears the focus whenever a checkbox
        /// changes.
        /// </summary>
        private void Select()
        {
            var updateWindow = new FactuurafspraakEditViewModel(SelectedFactuurafspraak.ID);
            WindowService.Current.GoTo(updateWindow);
        }

        private bool CanSelect()
        {
            return SelectedFactuurafspraak != null;
        }

        #endregion

        #region delete command

        public ICommand DeleteCommand { get; private set; }

        private void Delete()
        {
            // Comparing with != true also aborts when the dialog returns null, for example when it
            // is closed without an answer.
            if (WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de geselecteerde afspraken wilt verwijderen?") != true)
            {
                return;
            }

            // The filter is captured before anything is removed, so it can be put back after
            // ReloadModel.
            var filter = GetCurrentFilter();
            var afspraken = Factuurafspraken.Where(afspraak => afspraak.IsSelected).ToArray();
            // Every checked agreement is validated before any of them is removed. One refusal
            // cancels the whole batch and nothing is deleted.
            try
            {
                foreach (var afspraak in afspraken)
                {
                    ValidateDelete(afspraak);
                }
            }
            catch (ServiceException exception)
            {
                // Only the message of the first refused agreement is shown.
                WindowService.Current.ShowMessageDialog(exception.Message);
                return;
            }

            foreach (var afspraak in afspraken)
            {
                // The row's change handler is detached before its dependent records and the
                // agreement itself are removed from the context.
                afspraak.PropertyChanged -= Factuurafspraak_PropertyChanged;
                Delete(afspraak);
            }
            // One Save commits the removals of all agreements and their dependents together.
            DbContext.Save();
            ReloadModel();
            // Each restored filter value that raises PropertyChanged triggers LoadAfspraken, so
            // the list ends up filtered as it was before the delete.
            ReapplyFilter(filter);
        }

        private FilterFactuurafspraken GetCurrentFilter()
        {
            // Snapshots all seven filter properties so ReapplyFilter can restore them as a set.
            return new FilterFactuurafspraken
            {
                Datum = Datum,
                Naam = Naam,
                ZoekTekst = Zoektekst,
                Relatie = Relatie,
                SelectedJaarcode = SelectedJaarcode,
                Entiteit = Entiteit,
                SelectedStatus = SelectedStatus
            };
        }

        /// <summary>
        /// Each assignment goes through the filter setter, and every one that raises
        /// PropertyChanged reloads the list. Restoring a filter can therefore reload several times.
        /// </summary>
        private void ReapplyFilter(FilterFactuurafspraken filter)
        {
            Datum = filter.Datum;
            Naam = filter.Naam;
            Zoektekst = filter.ZoekTekst;
            Relatie = filter.Relatie;
            SelectedJaarcode = filter.SelectedJaarcode;
            Entiteit = filter.Entiteit;
            SelectedStatus = filter.SelectedStatus;
        }

        /// <summary>
        /// Verwijdert het Factuurafspraak-object samen met de gekoppelde Factuurafspraakregels, Abonnementregels en de Facturen.
        /// </summary>
        /// <param name="afspraak">Factuurafspraak-object</param>
        private void Delete(Factuurafspraak afspraak)
        {
            // Dependent collections are emptied in a fixed order: agreement lines, subscription
            // lines, indexation labels and copies, then invoices, and only then the agreement. The
            // agreement is removed last, after all its dependents.
            if (afspraak == null)
            {
                throw new ArgumentNullException(nameof(afspraak));
            }

            // A collection is loaded only if it is not loaded yet, so the Count and Any checks
            // below see every related row and not just the rows already tracked.
            if (!DbContext.Entry(afspraak).Collection(reference => reference.Afspraakregels).IsLoaded)
            {
                DbContext.Entry(afspraak).Collection(reference => reference.Afspraakregels).Load();
            }

            if (afspraak.Afspraakregels.Count > 0)
            {
                // Each pass removes the first element from its DbSet. The loop ends only because
                // the removed entity also leaves the loaded navigation collection.
                while (afspraak.Afspraakregels.Any())
                {
                    var afspraakregel = afspraak.Afspraakregels.First();
                    DbContext.Factuurafspraakregels.Remove(afspraakregel);
                }
            }

            if (!DbContext.Entry(afspraak).Collection(reference => reference.Abonnementregels).IsLoaded)
            {
                DbContext.Entry(afspraak).Collection(reference => reference.Abonnementregels).Load();
            }

            if (afspraak.Abonnementregels.Count > 0)
            {
                while (afspraak.Abonnementregels.Any())
                {
                    var abonnementregel = afspraak.Abonnementregels.First();
                    DbContext.Abonnementregels.Remove(abonnementregel);
                }
            }

            if (!DbContext.Entry(afspraak).Collection(reference => reference.FactuurafspraakIndexatielabels).IsLoaded)
            {
                DbContext.Entry(afspraak).Collection(reference => reference.FactuurafspraakIndexatielabels).Load();
            }

            if (afspraak.FactuurafspraakIndexatielabels.Count > 0)
            {
                while (afspraak.FactuurafspraakIndexatielabels.Any())
                {
                    var factuurafspraakIndexatielabel = afspraak.FactuurafspraakIndexatielabels.First();
                    DbContext.FactuurafspraakIndexatielabels.Remove(factuurafspraakIndexatielabel);
                }
            }

            if (!DbContext.Entry(afspraak).Collection(reference => reference.FactuurafspraakKopieën).IsLoaded)
            {
                DbContext.Entry(afspraak).Collection(reference => reference.FactuurafspraakKopieën).Load();
            }

            if (afspraak.FactuurafspraakKopieën.Count > 0)
            {
                while (afspraak.FactuurafspraakKopieën.Any())
                {
                    var factuurafspraakKopie = afspraak.FactuurafspraakKopieën.First();
                    DbContext.FactuurafspraakKopieën.Remove(factuurafspraakKopie);
                }
            }

            if (!DbContext.Entry(afspraak).Collection(reference => reference.Facturen).IsLoaded)
            {
                DbContext.Entry(afspraak).Collection(reference => reference.Facturen).Load();
            }

            // Invoices are deleted through FactuurService rather than the DbSet. The loop still
            // relies on each call taking that invoice out of afspraak.Facturen.
            while (afspraak.Facturen.Count > 0)
            {
                var factuur = afspraak.Facturen.First();
                var factuurService = new FactuurService(factuur, DbContext);
                factuurService.Delete();
            }

            DbContext.Factuurafspraken.Remove(afspraak);
        }

        /// <summary>
        /// Controleert of een Factuurafspraak wel verwijderd mag worden.
        /// </summary>
        /// <param name="afspraak">Factuurafspraak die verwijderd gaat worden</param>
        private void ValidateDelete(Factuurafspraak afspraak)
        {
            if (afspraak == null)
            {
                throw new ArgumentNullException(nameof(afspraak));
            }

            // Any day registration booked on the agreement blocks deletion. The message is
            // formatted with the agreement object itself.
            var dagregistratieExists = DbContext.Dagregistraties.Any(dagregistratie => dagregistratie.AfspraakID == afspraak.ID);
            if (dagregistratieExists)
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, afspraak));
            }

            // An invoice that is not the agreement's base invoice also blocks deletion, so only
            // base invoices are left for Delete to remove.
            var periodiekeFacturenBestaan = DbContext.Facturen.Any(factuur => factuur.AfspraakID == afspraak.ID && factuur.IsAfspraakBasisfactuur == false);
            if (periodiekeFacturenBestaan)
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, afspraak));
            }
        }

        private bool CanDelete()
        {
            // Enabled as soon as at least one row is checked, whatever the focused row.
            return Factuurafspraken.Any(afspraak => afspraak.IsSelected);
        }

        #endregion

        #region selectrelatie

        public ICommand SelectRelatieCommand { get; private set; }

        private void SelectRelatie()
        {
            // The search dialog is opened for both organisation and private customers.
            var zoekFilter = new ZoekRelatieFilter
            {
                IsOrganisatieKlantOn = true,
                IsParticuliereKlantOn = true
            };
            var zoekRelatieWindow = new ZoekRelatie(zoekFilter);
            // GetValueOrDefault treats a null dialog result as cancelled.
            if (!zoekRelatieWindow.ShowDialog().GetValueOrDefault())
            {
                return;
            }

            // The chosen relation is fetched again by ID from this view model's DbContext, with
            // its Klant included, so the filter holds an entity tracked by this context.
            // SingleOrDefault yields null if no relation with that ID is found.
            Relatie = DbContext.Relaties.Include(relatie => relatie.Klant).SingleOrDefault(relatie => relatie.ID == zoekRelatieWindow.CurrentRelatie.ID);
        }

        public ICommand ClearRelatieCommand { get; private set; }

        private void ClearRelatie()
        {
            Relatie = null;
        }

        private bool CanClearRelatie()
        {
            return Relatie != null;
        }

        #endregion

        #region selectentiteit

        public ICommand SelectEntiteitCommand { get; private set; }

        private void SelectEntiteit()
        {
            var selectEntiteitWindow = new EntiteitSelectViewModel();
            // The handler is attached before ShowDialog, so the assignment happens only when the
            // dialog is confirmed. Cancelling leaves Entiteit unchanged.
            selectEntiteitWindow.DialogConfirmed += (sender, _) =>
            {
                if (sender is EntiteitSelectViewModel selectEntiteitModel)
                {
                    Entiteit = selectEntiteitModel.CurrentEntiteit;
                }
            };
            WindowService.Current.ShowDialog(selectEntiteitWindow);
        }

        public ICommand ClearEntiteitCommand { get; private set; }

        private void ClearEntiteit()
        {
            Entiteit = null;
        }

        private bool CanClearEntiteit()
        {
            return Entiteit != null;
        }

        #endregion

        #region selectnaam

        public ICommand SelectNaamCommand { get; private set; }

        private void SelectNaam()
        {
            var selectNaamWindow = new AfspraaknaamSelectViewModel();
            selectNaamWindow.DialogConfirmed += (sender, _) =>
            {
                if (sender is AfspraaknaamSelectViewModel selectNaamModel)
                {
                    // Only the name string is copied from the chosen entry, so the Naam filter
                    // holds text rather than an entity.
                    Naam = selectNaamModel.CurrentNaam.Naam;
                }
            };
            WindowService.Current.ShowDialog(selectNaamWindow);
        }

        public ICommand ClearNaamCommand { get; private set; }

        private void ClearNaam()
        {
            Naam = null;
        }

        private bool CanClearNaam()
        {
            // An empty string counts as having no name, so clearing is disabled for both null and
            // "".
            return !string.IsNullOrEmpty(Naam);
        }
        #endregion

        #region print command

        public ICommand PrintCommand { get; private set; }

        private void Print()
        {
            // The report's data is preloaded into the context: all work-code groups, plus each
            // checked agreement's day registrations with their staff member, work code and
            // article.
            var afspraken = Factuurafspraken.Where(afspraak => afspraak.IsSelected).ToArray();
            DbContext.Werkcodegroepen.Load();
            foreach (var afspraak in afspraken)
            {
                // This runs one query per checked agreement.
                DbContext.Dagregistraties.Where(dagregistratie => dagregistratie.AfspraakID == afspraak.ID).Include(dagregistratie => dagregistratie.Personeelslid).Include(dagregistratie => dagregistratie.Werkcode).Include(dagregistratie => dagregistratie.Artikel).Load();
            }
            // Staff IDs are collected only for agreements whose Personeelslid reference is not
            // loaded yet. Distinct makes each staff member load once, and the query is skipped
            // when there is nothing to load.
            var personeelslidIds = afspraken.Where(afspraak => afspraak.PersoneelslidID.HasValue && !DbContext.Entry(afspraak).Reference(afspraakReference => afspraakReference.Personeelslid).IsLoaded).Select(afspraak => afspraak.PersoneelslidID.Value).Distinct().ToArray();
            if (personeelslidIds.Any())
            {
                DbContext.Personeel.Where(personeelslid => personeelslidIds.Contains(personeelslid.ID)).Load();
            }
            // Contact persons follow the same pattern as staff: only unloaded references are
            // fetched, by distinct ID, in one query.
            var contactpersoonIds = afspraken.Where(afspraak => afspraak.ContactpersoonID.HasValue && !DbContext.Entry(afspraak).Reference(afspraakReference => afspraakReference.Contactpersoon).IsLoaded).Select(afspraak => afspraak.ContactpersoonID.Value).Distinct().ToArray();
            if (contactpersoonIds.Any())
            {
                DbContext.Contactpersonen.Where(contactpersoon => contactpersoonIds.Contains(contactpersoon.ID)).Load();
            }

            var reportWindow = new ReportAfsprakenViewModel("Afspraken", afspraken.ToList());
            WindowService.Current.ShowDialog(reportWindow);
        }

        private bool CanPrint()
        {
            return Factuurafspraken.Any(afspraak => afspraak.IsSelected);
        }

        #endregion

        #region continuefacturatie command

        public ICommand ContinueCommand { get; private set; }

        private void Continue()
        {
            // The checked rows are materialised before the overload runs, because the exclusion
            // step below changes their IsSelected flags.
            var factuurafspraken = Factuurafspraken.Where(afspraak => afspraak.IsSelected).ToArray();
            Continue(factuurafspraken);
        }

        private void Continue(IEnumerable<Factuurafspraak> factuurafspraken)
        {
            if (factuurafspraken == null)
            {
                throw new ArgumentNullException(nameof(factuurafspraken));
            }

            // A private List copy is made because the Filter methods remove matching agreements
            // from it. What remains after filtering is what gets continued.
            var selecteerbareFactuurafspraken = factuurafspraken.ToList();
            var factuurafsprakenZonderEinddatum = Enumerable.Empty<Factuurafspraak>().ToArray();
            // Filtering runs in sequence on the same list. An agreement without periodic invoices
            // is moved out first, so a closed one of that kind appears only in the first group.
            var factuurafsprakenZonderPeriodiekeFacturen = FilterFactuurafsprakenZonderPeriodiekeFacturen(selecteerbareFactuurafspraken).ToArray();
            var afgeslotenFactuurafspraken = FilterAfgeslotenFactuurafspraken(selecteerbareFactuurafspraken).ToArray();
            var factuurafsprakenMetAfwijkendeEinddatum = Enumerable.Empty<Factuurafspraak>().ToArray();
            // If any group is non-empty, the exclusion dialog is shown and the method returns
            // without continuing. The user has to run the command again after the excluded rows
            // are unchecked.
            if (factuurafsprakenZonderPeriodiekeFacturen.Length != 0 || afgeslotenFactuurafspraken.Length != 0 || factuurafsprakenMetAfwijkendeEinddatum.Length != 0)
            {
                var exclusionDialog = new FactuurafsprakenUitsluitenDialogModel
                (
                    factuurafsprakenZonderEinddatum,
                    factuurafsprakenZonderPeriodiekeFacturen,
                    afgeslotenFactuurafspraken,
                    factuurafsprakenMetAfwijkendeEinddatum
                );
                // On confirmation, every agreement in the groups is unchecked, so a second run of
                // the command sees only agreements that can be continued.
                exclusionDialog.DialogConfirmed += (sender, _) =>
                {
                    if (sender is FactuurafsprakenUitsluitenDialogModel)
                    {
                        foreach (var factuurafspraak in afgeslotenFactuurafspraken)
                        {
                            if (factuurafspraak.IsSelected)
                            {
                                factuurafspraak.IsSelected = false;
                            }
                        }
                        foreach (var factuurafspraak in factuurafsprakenZonderPeriodiekeFacturen)
                        {
                            if (factuurafspraak.IsSelected)
                            {
                                factuurafspraak.IsSelected = false;
                            }
                        }
                        foreach (var factuurafspraak in factuurafsprakenMetAfwijkendeEinddatum)
                        {
                            if (factuurafspraak.IsSelected)
                            {
                                factuurafspraak.IsSelected = false;
                            }
                        }
                    }
                };
                WindowService.Current.ShowDialog(exclusionDialog);
                return;
            }

            // Only the IDs that are left go to the continuation dialog. The result is read after
            // ShowDialog returns.
            var continueerDialog = new ContinueerFactuurafsprakenViewModel(selecteerbareFactuurafspraken.Select(factuurafspraak => factuurafspraak.ID).ToArray());
            WindowService.Current.ShowDialog(continueerDialog);
            if (!continueerDialog.BatchContinuationCompleted)
            {
                return;
            }

            // After a completed batch, all checkmarks are cleared and the list is filtered to the
            // name and fiscal year chosen in the dialog. The other five filter properties take
            // whatever defaults FilterFactuurafspraken gives them.
            IsAllesSelected = false;
            var continueFilter = new FilterFactuurafspraken
            {
                Naam = continueerDialog.Naam,
                SelectedJaarcode = continueerDialog.Jaarcode
            };

            ReapplyFilter(continueFilter);
        }

        /// <summary>
        /// Filtert de Factuurafspraken waarvoor geen einddatum is ingesteld.
        /// </summary>
        /// <param name="factuurafspraken">lijst van Factuurafspraakobjecten</param>
        /// <returns>Refererende lijst van Factuurafspraakobjecten</returns>
        private static IEnumerable<Factuurafspraak> FilterFactuurafsprakenZonderEinddatum(List<Factuurafspraak> factuurafspraken)
        {
            if (factuurafspraken == null)
            {
                throw new ArgumentNullException(nameof(factuurafspraken));
            }

            // The partition is materialised with ToList before items are removed, so the list is
            // not modified while it is being enumerated. The returned items are the same objects
            // that were taken out of the argument.
            var factuurafsprakenZonderEinddatum = factuurafspraken.Where(factuurafspraak => !factuurafspraak.Einddatum.HasValue).ToList();
            foreach (var factuurafspraak in factuurafsprakenZonderEinddatum)
            {
                factuurafspraken.Remove(factuurafspraak);
            }
            return factuurafsprakenZonderEinddatum;
        }

        /// <summary>
        /// Filtert de Factuurafspraken waarvoor geen periodieke facturen gegenereerd kunnen worden.
        /// </summary>
        /// <param name="factuurafspraken">lijst van Factuurafspraakobjecten</param>
        /// <returns>Refererende lijst van Factuurafspraakobjecten</returns>
        private IEnumerable<Factuurafspraak> FilterFactuurafsprakenZonderPeriodiekeFacturen(List<Factuurafspraak> factuurafspraken)
        {
            if (factuurafspraken == null)
            {
                throw new ArgumentNullException(nameof(factuurafspraken));
            }

            var factuurAfspraakService = new FactuurafspraakService(DbContext);
            // This filter is an instance method because it needs DbContext for the service's
            // periodic-invoice check. The matches are moved out of the argument list.
            var factuurafsprakenZonderPeriodiekeFacturen = factuurafspraken.Where(factuurafspraak => !factuurAfspraakService.HeeftPeriodiekeFacturen(factuurafspraak)).ToList();
            foreach (var factuurafspraak in factuurafsprakenZonderPeriodiekeFacturen)
            {
                factuurafspraken.Remove(factuurafspraak);
            }
            return factuurafsprakenZonderPeriodiekeFacturen;
        }

        /// <summary>
        /// Filtert de afgesloten Factuurafspraken.
        /// </summary>
        /// <param name="factuurafspraken">lijst van Factuurafspraakobjecten</param>
        /// <returns>Refererende lijst van Factuurafspraakobjecten</returns>
        private static IEnumerable<Factuurafspraak> FilterAfgeslotenFactuurafspraken(List<Factuurafspraak> factuurafspraken)
        {
            if (factuurafspraken == null)
            {
                throw new ArgumentNullException(nameof(factuurafspraken));
            }

            // Closed agreements are moved out of the caller's list and returned.
            var afgeslotenFactuurafspraken = factuurafspraken.Where(factuurafspraak => factuurafspraak.IsAfgesloten).ToList();
            foreach (var factuurafspraak in afgeslotenFactuurafspraken)
            {
                factuurafspraken.Remove(factuurafspraak);
            }
            return afgeslotenFactuurafspraken;
        }

        /// <summary>
        /// Filtert de Factuurafspraken met een afwijkende einddatum.
        /// </summary>
        /// <param name="factuurafspraken">lijst van Factuurafspraakobjecten</param>
        /// <returns>Refererende lijst van Factuurafspraakobjecten</returns>
        private static IEnumerable<Factuurafspraak> FilterFactuurafsprakenMetAfwijkendeEinddatum(List<Factuurafspraak> factuurafspraken)
        {
            if (factuurafspraken == null)
            {
                throw new ArgumentNullException(nameof(factuurafspraken));
            }

            var factuurafsprakenMetAfwijkendeEinddatum = factuurafspraken.Where(factuurafspraak =>
                {
                    try
                    {
                        // An exception from the end-date check makes the predicate return false,
                        // so that agreement counts as aligned and stays in the list.
                        return !FactuurafspraakCalculatieService.IsFactuurafspraakEinddatumAansluitendOpPeriodeEinddatum(factuurafspraak);
                    }
                    catch
                    {
                        return false;
                    }
                }
            ).ToList();
            foreach (var factuurafspraak in factuurafsprakenMetAfwijkendeEinddatum)
            {
                factuurafspraken.Remove(factuurafspraak);
            }
            return factuurafsprakenMetAfwijkendeEinddatum;
        }

        private bool CanContinue()
        {
            // Requires that HasChanges reports nothing pending and that at least one row is
            // checked.
            return !HasChanges() && Factuurafspraken.Any(factuurafspraak => factuurafspraak.IsSelected);
        }

        #endregion

        #region copy command

        public ICommand CopyCommand { get; private set; }

        private void Copy()
        {
            var selectedAfspraken = Factuurafspraken.Where(afspraak => afspraak.IsSelected).ToArray();
            // With more than one checked row, the batch copy dialog is used. Otherwise the single
            // checked row is copied. First cannot fail when CanCopy enabled the command, because
            // CanCopy requires exactly one checked row.
            if (selectedAfspraken.Length > 1)
            {
                Copy(selectedAfspraken);
                return;
            }

            var afspraak = selectedAfspraken.First();
            Copy(afspraak);
        }

        private void Copy(Factuurafspraak afspraak)
        {
            if (afspraak == null)
            {
                throw new ArgumentNullException(nameof(afspraak));
            }

            var copyWindow = new FactuurafspraakCopyViewModel(afspraak.ID, false);
            // Once the copy dialog is confirmed, the view navigates to the edit view of the newly
            // created copy, identified by copyModel.Afspraak.ID.
            copyWindow.DialogConfirmed += (sender, _) =>
            {
                if (sender is FactuurafspraakCopyViewModel copyModel)
                {
                    var editWindow = new FactuurafspraakEditViewModel(copyModel.Afspraak.ID);
                    WindowService.Current.GoTo(editWindow);
                }
            };
            WindowService.Current.ShowDialog(copyWindow);
        }

        private void Copy(IEnumerable<Factuurafspraak> afspraken)
        {
            if (afspraken == null)
            {
                throw new ArgumentNullException(nameof(afspraken));
            }

            var copyWindow = new FactuurafspraakBatchCopyViewModel(afspraken.ToList());
            WindowService.Current.ShowDialog(copyWindow);
        }

        private bool CanCopy()
        {
            // The command is enabled only when exactly one row is checked. With no rows or several
            // checked rows it is disabled.
            return Factuurafspraken?.Count(afspraak => afspraak.IsSelected) == 1;
        }
        #endregion

        #region indexeerfacturen

        public ICommand IndexeerFacturenCommand { get; private set; }

        private void IndexeerFacturen()
        {
            // Closed agreements are skipped even when checked. If every checked row is closed, the
            // method returns without showing the dialog.
            var factuurafspraken = Factuurafspraken.Where(factuurafspraak => !factuurafspraak.IsAfgesloten && factuurafspraak.IsSelected).Select(factuurafspraak => factuurafspraak.ID).ToArray();
            if (factuurafspraken.Length == 0)
            {
                return;
            }

            var dialogModel = new IndexeerFactuurafspraakFacturenDialogModel(factuurafspraken);
            // The model is reloaded only when the indexation dialog is confirmed.
            dialogModel.DialogConfirmed += (sender, eventArgs) => ReloadModel();
            WindowService.Current.ShowDialog(dialogModel);
        }

        private bool CanIndexeerFacturen()
        {
            // Uses the same rule as CanContinue, so it is enabled even when every checked row is
            // closed. In that case IndexeerFacturen does nothing.
            return !HasChanges() && Factuurafspraken.Any(factuurafspraak => factuurafspraak.IsSelected);
        }

        #endregion

        #region event handlers

        private void Factuurafspraak_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Only checkbox changes matter here. Any change clears the focused row and refreshes
            // the two properties computed from the checkmarks.
            if (eventArgs.PropertyName == nameof(Factuurafspraak.IsSelected))
            {
                SelectedFactuurafspraak = null;
                OnPropertyChanged(nameof(IsAllesSelected));
                OnPropertyChanged(nameof(SelectedAfsprakenTotaal));
            }
        }

        private void Factuurafspraken_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs eventArgs)
        {
            // Rows are subscribed when added and unsubscribed when they appear in OldItems. A
            // notification without NewItems or OldItems changes no subscriptions.
            if (eventArgs.NewItems != null)
            {
                foreach (Factuurafspraak newItem in eventArgs.NewItems)
                {
                    newItem.PropertyChanged += Factuurafspraak_PropertyChanged;
                }
            }
            if (eventArgs.OldItems != null)
            {
                foreach (Factuurafspraak oldItem in eventArgs.OldItems)
                {
                    oldItem.PropertyChanged -= Factuurafspraak_PropertyChanged;
                }
            }
        }

        private void FactuurafsprakenViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Any of the seven filter names reloads the list. Every other property name, including
            // SelectedFactuurafspraak, is ignored.
            switch (eventArgs.PropertyName)
            {
                case nameof(Datum):
                case nameof(Zoektekst):
                case nameof(Naam):
                case nameof(Relatie):
                case nameof(SelectedJaarcode):
                case nameof(Entiteit):
                case nameof(SelectedStatus):
                    LoadAfspraken();
                    break;
            }
        }

        #endregion

        public override void Cleanup()
        {
            // The agreement list is emptied before the base cleanup runs.
            Factuurafspraken.RemoveAll();
            base.Cleanup();
        }
    }
}
