/*
 * Backs the edit screen for one invoice agreement (Factuurafspraak). LoadData either loads an
 * existing agreement with its references, indexation labels, base agreement and copies, or creates
 * a new periodic agreement and adds it to the DbContext. The child FactuurafspraakViewModel gets
 * the same DbContext and agreement. The window titles follow the agreement's name, relation and
 * entity: LoadData sets them first, and the handler attached in OnLoaded keeps them in step, so
 * OnLoaded needs Afspraak to be set already. The navigation commands save pending changes through
 * SaveTab and stay on the screen while the context is invalid.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class FactuurafspraakEditViewModel : WindowViewModel
    {
        #region Class Members
        /// <summary>
        /// Id of the agreement to edit. It stays 0 with the parameterless constructor, and LoadData
        /// treats any value of 0 or below as a new agreement.
        /// </summary>
        private readonly Int32 _afspraakId;

        private FactuurafspraakViewModel _factuurafspraakViewModel;
        private Boolean _isWizard;
        private String _tabTitle;
        private Int32 _selectedTabIndex;
        private Factuurafspraak _afspraak;
        private Factuurafspraak _selectedBasisFactuurafspraak;
        private Factuurafspraak _selectedKopieFactuurafspraak;
        #endregion

        #region Publieke Properties
        /// <summary>
        /// These collections are get-only, so the Laad methods refill the same instances instead of
        /// replacing them.
        /// </summary>
        public ObservableCollection<FactuurafspraakIndexatielabelViewModel> FactuurafspraakIndexatielabels { get; } = new ObservableCollection<FactuurafspraakIndexatielabelViewModel>();
        public ObservableCollection<Factuurafspraak> BasisFactuurafspraken { get; } = new ObservableCollection<Factuurafspraak>();
        public ObservableCollection<Factuurafspraak> KopieFactuurafspraken { get; } = new ObservableCollection<Factuurafspraak>();
        #endregion

        #region Constructors
        public FactuurafspraakEditViewModel()
        {
            // The handler is subscribed before any property is set, so the later IsWizard
            // assignment in LoadData already updates ShowButtons and TabTitle.
            PropertyChanged += FactuurafspraakEditViewModel_PropertyChanged;
            
            WindowTitle = "Nieuwe factuurafspraak";
            TabTitle = "Afspraak";
        }

        /// <summary>
        /// Chains to the parameterless constructor, so the IsWizard handler and the default titles
        /// are also in place for an existing agreement.
        /// </summary>
        public FactuurafspraakEditViewModel(Int32 afspraakId) : this()
        {
            _afspraakId = afspraakId;
        }
        #endregion

        #region Properties
        public FactuurafspraakViewModel FactuurafspraakViewModel
        {
            get { return _factuurafspraakViewModel; }
            set { SetProperty(ref _factuurafspraakViewModel, value, nameof(FactuurafspraakViewModel)); }
        }

        public Boolean IsWizard
        {
            get { return _isWizard; }
            set { SetProperty(ref _isWizard, value, nameof(IsWizard)); }
        }

        public String TabTitle
        {
            get { return _tabTitle; }
            set { SetProperty(ref _tabTitle, value, nameof(TabTitle)); }
        }

        public Int32 SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set { SetProperty(ref _selectedTabIndex, value, nameof(SelectedTabIndex)); }
        }

        public Factuurafspraak Afspraak
        {
            get { return _afspraak; }
            set { SetProperty(ref _afspraak, value, nameof(Afspraak)); }
        }

        public Factuurafspraak SelectedBasisFactuurafspraak
        {
            get { return _selectedBasisFactuurafspraak; }
            set { SetProperty(ref _selectedBasisFactuurafspraak, value, nameof(SelectedBasisFactuurafspraak)); }
        }

        public Factuurafspraak SelectedKopieFactuurafspraak
        {
            get { return _selectedKopieFactuurafspraak; }
            set { SetProperty(ref _selectedKopieFactuurafspraak, value, nameof(SelectedKopieFactuurafspraak)); }
        }
        #endregion

        #region Actions
        protected override void CreateCommands()
        {
            GoToAfspraakregelsCommand = new RelayCommand(execute => GoToAfspraakregels());
            GoToAfspraakfacturenCommand = new RelayCommand(execute => GoToAfspraakfacturen());
            GoToAfspraakregistratiesCommand = new RelayCommand(execute => GoToAfspraakregistraties());
            SelectNaamCommand = new RelayCommand(execute => SelectNaam());
            PrintCommand = new RelayCommand(execute => Print());
            // Both edit commands can only run while the matching list has a selected agreement, so
            // the Edit methods can dereference the selection without a null check.
            EditBasisFactuurafspraakCommand = new RelayCommand(execute => EditBasisFactuurafspraak(), canExecute => CanEditBasisFactuurafspraak());
            EditKopieFactuurafspraakCommand = new RelayCommand(execute => EditKopieFactuurafspraak(), canExecute => CanEditKopieFactuurafspraak());
        }

        protected override void LoadData()
        {
            // The child view model is created before the agreement exists and receives it further
            // down, after either branch has set Afspraak.
            FactuurafspraakViewModel = new FactuurafspraakViewModel(this, DbContext);

            if (_afspraakId > 0)
            {
                FactuurafspraakService factuurafspraakService = new FactuurafspraakService(DbContext);
                Afspraak = factuurafspraakService.GetAfspraak(_afspraakId);

                // Explicitly loads the invoice relation with its Klant, the staff member, and the
                // contact person with its Persoon onto the loaded agreement.
                DbContext.Entry(Afspraak).Reference(afspraak => afspraak.FactuurNaarRelatie).Query().Include(relatie => relatie.Klant).Load();
                DbContext.Entry(Afspraak).Reference(afspraak => afspraak.Personeelslid).Load();
                DbContext.Entry(Afspraak).Reference(afspraak => afspraak.Contactpersoon).Query().Include(contactpersoon => contactpersoon.Persoon).Load();

                // These three loaders filter on Afspraak.ID, so they must run after the agreement
                // has been fetched.
                LaadFactuurafspraakIndexatieLabels();
                LaadBasisFactuurafspraak();
                LaadKopieFactuurafspraken();

                WindowTitle = Afspraak.Naam;
                // Relatie and Entiteit may be null, which leaves the subtitle null instead of
                // throwing.
                WindowSubTitle = Afspraak.Relatie?.ToString();
                WindowSubSubTitle = Afspraak.Entiteit?.ToString();

                // Wizard mode only applies to an existing agreement that has neither invoices nor
                // registrations yet; a new agreement always starts in wizard mode.
                IsWizard = !Afspraak.HeeftFacturen && !Afspraak.HeeftRegistraties;
            }
            else
            {
                // Defaults for a new agreement: periodic, every 1 month, assigned to the current
                // user's staff record. SingleOrDefault gives null when no record matches and
                // throws if more than one does.
                Afspraak = new Factuurafspraak
                {
                    Afspraaktype = Afspraaktype.Periodiek,
                    Personeelslid = DbContext.Personeel.SingleOrDefault(personeelslid => personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
                    PeriodeEenheid = PeriodeEenheid.Maand,
                    PeriodeAantalEenheden = 1
                };
                // Adding the new agreement to the context makes it a pending change, so SaveTab's
                // HasChanges check will lead to SaveModel for it.
                DbContext.Factuurafspraken.Add(_afspraak);

                IsWizard = true;
            }

            FactuurafspraakViewModel.Afspraak = Afspraak;

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // The handler is attached each time OnLoaded runs and is never detached. Only Naam,
            // Relatie and Entiteit changes touch the window titles.
            Afspraak.PropertyChanged += (sender, eventArgs) =>
            {
                switch (eventArgs.PropertyName)
                {
                    case nameof(Factuurafspraak.Naam):
                        WindowTitle = Afspraak.Naam;
                        break;

                    case nameof(Factuurafspraak.Relatie):
                        WindowSubTitle = Afspraak.Relatie?.ToString();
                        break;

                    case nameof(Factuurafspraak.Entiteit):
                        WindowSubSubTitle = Afspraak.Entiteit?.ToString();
                        break;
                }
            };
        }

        private void LaadFactuurafspraakIndexatieLabels()
        {
            FactuurafspraakIndexatielabels.RemoveAll();

            // Loads all label links of this agreement into memory, sorted by Datum, with their
            // label, first periodic invoice and staff member included.
            var factuurafspraakIndexatielabels = DbContext.FactuurafspraakIndexatielabels.Where(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.AfspraakID == Afspraak.ID)
                                                                                               .Include(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.Indexatielabel)
                                                                                               .Include(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.EerstePeriodiekeFactuur)
                                                                                               .Include(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.Personeelslid)
                                                                                               .OrderBy(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.Datum).ToArray();
            // Grouping in memory keeps the Datum order of the sorted array, so the rows come out
            // in date order.
            var groupByType = from factuurafspraakIndexatielabel in factuurafspraakIndexatielabels
                              group factuurafspraakIndexatielabel by factuurafspraakIndexatielabel.Datum
                              into grouping
                              select grouping;
            foreach (var grouping in groupByType.ToArray())
            {
                // Links without a date each become their own row, with the same Indexatielabel
                // passed for both label arguments.
                if (!grouping.Key.HasValue)
                {
                    foreach (var factuurafspraakIndexatielabel in grouping)
                    {
                        var indexatielabelViewModel = new FactuurafspraakIndexatielabelViewModel(factuurafspraakIndexatielabel.Afspraak, factuurafspraakIndexatielabel.Indexatielabel, factuurafspraakIndexatielabel.Indexatielabel, factuurafspraakIndexatielabel.EerstePeriodiekeFactuur, factuurafspraakIndexatielabel.Personeelslid, factuurafspraakIndexatielabel.Datum);
                        FactuurafspraakIndexatielabels.Add(indexatielabelViewModel);
                    }
                }
                else
                {
                    // Links sharing a date are merged into one row: the non-article label and the
                    // article label, either of which may be null. For example, two links dated the
                    // same day, A with IsArtikel false and B with IsArtikel true, give one row (A,
                    // B). The invoice, staff member and date come from the first link.
                    var indexatielabelViewModel = new FactuurafspraakIndexatielabelViewModel(grouping.First().Afspraak, grouping.FirstOrDefault(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.IsArtikel == false)?.Indexatielabel, grouping.FirstOrDefault(factuurafspraakIndexatielabel => factuurafspraakIndexatielabel.IsArtikel == true)?.Indexatielabel, grouping.First().EerstePeriodiekeFactuur, grouping.First().Personeelslid, grouping.First().Datum);
                    FactuurafspraakIndexatielabels.Add(indexatielabelViewModel);
                }
            }
        }
        
        private void LaadBasisFactuurafspraak()
        {
            BasisFactuurafspraken.RemoveAll();

            // The base agreement is the source of a copy record whose copy is this agreement.
            // FirstOrDefault keeps at most one, so the list holds zero or one item.
            var factuurafspraak = DbContext.FactuurafspraakKopieën.Where(factuurafspraakKopie => factuurafspraakKopie.KopieFactuurafspraakID == Afspraak.ID)
                .Select(factuurafspraakKopie => factuurafspraakKopie.Factuurafspraak).FirstOrDefault();
            if (factuurafspraak != null)
            {
                BasisFactuurafspraken.Add(factuurafspraak);
            }
        }

        private void LaadKopieFactuurafspraken()
        {
            KopieFactuurafspraken.RemoveAll();

            // Copies made from this agreement, in order of the copy record's Datum.
            var factuurafspraken = DbContext.FactuurafspraakKopieën.Where(factuurafspraakKopie => factuurafspraakKopie.FactuurafspraakID == Afspraak.ID)
                .OrderBy(factuurafspraakKopie => factuurafspraakKopie.Datum).Select(factuurafspraakKopie => factuurafspraakKopie.KopieFactuurafspraak).ToArray();
            KopieFactuurafspraken.AddRange(factuurafspraken);
        }

        public ICommand SelectNaamCommand { get; private set; }
        private void SelectNaam()
        {
            AfspraaknaamSelectViewModel viewModel = new AfspraaknaamSelectViewModel();
            // The name changes only when the dialog is confirmed; cancelling leaves Afspraak.Naam
            // as it is.
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                if (sender is AfspraaknaamSelectViewModel afspraaknaamSelectViewModel)
                {
                    Afspraak.Naam = afspraaknaamSelectViewModel.CurrentNaam.Naam;
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }

        public ICommand PrintCommand { get; private set; }
        private void Print()
        {
            // Loads the work code groups and this agreement's day registrations, with staff
            // member, work code and article, into the context before the report opens.
            DbContext.Werkcodegroepen.Load();

            DbContext.Dagregistraties.Where(dagregistratie => dagregistratie.AfspraakID == Afspraak.ID)
                                     .Include(dagregistratie => dagregistratie.Personeelslid)
                                     .Include(dagregistratie => dagregistratie.Werkcode)
                                     .Include(dagregistratie => dagregistratie.Artikel)
                                     .Load();

            ReportAfsprakenViewModel viewModel = new ReportAfsprakenViewModel("Afspraak", Afspraak);
            WindowService.Current.ShowDialog(viewModel);
        }

        public ICommand GoToAfspraakregelsCommand { get; private set; }
        private void GoToAfspraakregels()
        {
            // Navigation is cancelled when SaveTab refuses, so the user stays here to correct the
            // data. Afspraak.ID is read only after any pending changes have gone through
            // SaveModel.
            if (SaveTab() == false)
                return;

            FactuurafspraakregelsViewModel viewModel = new FactuurafspraakregelsViewModel(Afspraak.ID);
            WindowService.Current.GoTo(viewModel, false);
        }

        public ICommand GoToAfspraakfacturenCommand { get; private set; }
        private void GoToAfspraakfacturen()
        {
            if (SaveTab() == false)
                return;

            FactuurafspraakFacturenViewModel viewModel = new FactuurafspraakFacturenViewModel(Afspraak.ID);
            WindowService.Current.GoTo(viewModel, false);
        }

        public ICommand GoToAfspraakregistratiesCommand { get; private set; }
        private void GoToAfspraakregistraties()
        {
            if (SaveTab() == false)
                return;

            AfspraakregistratiesViewModel viewModel = new AfspraakregistratiesViewModel(Afspraak.ID);
            WindowService.Current.GoTo(viewModel, false);
        }

        public ICommand EditBasisFactuurafspraakCommand { get; private set; }
        private void EditBasisFactuurafspraak()
        {
            // Opens a new edit screen for the selected base agreement. CanEditBasisFactuurafspraak
            // keeps the selection from being null here.
            var viewModel = new FactuurafspraakEditViewModel(SelectedBasisFactuurafspraak.ID);
            WindowService.Current.GoTo(viewModel);
        }
        private Boolean CanEditBasisFactuurafspraak()
        {
            return SelectedBasisFactuurafspraak != null;
        }

        public ICommand EditKopieFactuurafspraakCommand { get; private set; }
        private void EditKopieFactuurafspraak()
        {
            var viewModel = new FactuurafspraakEditViewModel(SelectedKopieFactuurafspraak.ID);
            WindowService.Current.GoTo(viewModel);
        }
        private Boolean CanEditKopieFactuurafspraak()
        {
            return SelectedKopieFactuurafspraak != null;
        }

        /// <summary>
        /// Returns true when the context is valid, saving only if there are changes. Returns false,
        /// with a message and nothing saved, when the context is invalid.
        /// </summary>
        private Boolean SaveTab()
        {
            // Switches back to the first tab before validating, whatever the outcome.
            SelectedTabIndex = 0;
            if (DbContext.IsValid == false)
            {
                WindowService.Current.ShowMessageDialog($"{Environment.NewLine}De gegevens in het scherm zijn onvolledig of niet geldig.{Environment.NewLine}{Environment.NewLine}U dient dit eerst te corrigeren.");
                return false;
            }

            if (DbContext.HasChanges)
            {
                SaveModel();
            }

            return true;
        }

        /// <summary>
        /// Reacts only to IsWizard. For example, IsWizard true gives ShowButtons false and the tab
        /// title "1/3 - Afspraak"; false gives the buttons and the plain "Afspraak".
        /// </summary>
        private void FactuurafspraakEditViewModel_PropertyChanged(Object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(IsWizard))
            {
                ShowButtons = !IsWizard;
                TabTitle = IsWizard ? "1/3 - Afspraak" : "Afspraak";

                // Raises TabTitle change notification again after the setter.
                OnPropertyChanged(nameof(TabTitle));
            }
        }
        #endregion
    }
}
