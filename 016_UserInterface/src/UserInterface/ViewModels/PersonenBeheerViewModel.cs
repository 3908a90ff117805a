using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Viewmodel voor het pagina beheer van personen
    /// </summary>
    public class PersonenBeheerViewModel : WindowViewModel
    {
        #region Private fields

        private Relatie _relatie;
        private bool _isNietContactpersoon;

        #endregion

        #region Public properties

        /// <summary>
        /// Gets collection of all persons
        /// </summary>
        public ObservableCollection<Persoon> Personen { get; } = new ObservableCollection<Persoon>();

        private string _zoektekst  = "";

        private bool _isContactpersoon = true;

        #endregion

        #region Constructors

        /// <summary>
        /// Initialiseert een nieuwe instantie van het PersonenBeheerViewModel-type
        /// </summary>
        public PersonenBeheerViewModel()
        {
            PropertyChanged += PersonenBeheerViewModel_PropertyChanged;
            helpFile = "pm-record/beheer.html";
            WindowTitle = "Beheer - Personen";
            WindowSubTitle = "Overzicht";
            IsRelatieSpecifiek = false;
            IsReadOnly = true;
        }

        #endregion

        #region Public properties

        /// <summary>
        /// Gets or sets currently selected relatie
        /// </summary>
        public Relatie Relatie
        {
            get { return _relatie; }
            set { SetProperty(ref _relatie, value); }
        }

        



        /// <summary>
        /// Gets of sets searchterm
        /// </summary>
        public string Zoektekst
        {
            get { return _zoektekst; }
            set { SetProperty(ref _zoektekst, value); }
        }

        /// <summary>
        /// Gets of sets if people search should include people is known with a relation as a contactperson 
        /// </summary>
        public bool IsContactpersoon
        {
            get { return _isContactpersoon; }
            set { SetProperty(ref _isContactpersoon, value); }
        }

        /// <summary>
        /// Gets of sets if people search should include people isn't known with a relation as a contactperson 
        /// </summary>
        public bool IsNietContactpersoon
        {
            get { return _isNietContactpersoon; }
            set { SetProperty(ref _isNietContactpersoon, value); }
        }

        #endregion

        #region Overridden methods

        /// <summary>
        /// Create the commands
        /// </summary>
        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(execute => Create());
            // The command parameter is the row's person. A null parameter disables delete.
            DeleteCommand = new RelayCommand(persoon => Delete(persoon as Persoon), persoon => CanDelete(persoon as Persoon));
            OnvolledigeGegevensCommand =
                    new RelayCommand(execute => DisplayOnvolledigeGegevens(), canExecute => CanDisplayOnvolledigeGegevens());
            SelectRelatieCommand = new RelayCommand(execute => SelectRelatie());
            ClearRelatieCommand = new RelayCommand(execute => ClearRelatie(), canExecute => CanClearRelatie());
        }

        /// <summary>
        /// Load the data
        /// </summary>
        protected override void LoadData()
        {
            LoadPersonen();
        }

        #endregion

        #region CreateCommand

        /// <summary>
        /// Get the create command
        /// </summary>
        public ICommand CreateCommand { get; private set; }

        /// <summary>
        /// Creates a new person
        /// </summary>
        private void Create()
        {
            WindowService.Current.GoTo(new PersoonBeheerViewModel());
        }

        #endregion

        #region DeleteCommand

        /// <summary>
        /// Gets the delete command
        /// </summary>
        public ICommand DeleteCommand { get; private set; }

        /// <summary>
        /// Deletes a person
        /// </summary>
        /// <param name="persoon">Person to delete</param>
        private void Delete(Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            // Only the ID is passed, so the delete screen loads its own copy instead of using this
            // untracked entity.
            Navigate(new PersoonDeleteViewModel(persoon.ID));
        }

        /// <summary>
        /// Checks if the current user has acces to the delete command
        /// </summary>
        /// <param name="persoon">Person the verify</param>
        /// <returns>True if current user has acces to delete othorwise false</returns>
        private bool CanDelete(Persoon persoon)
        {
            if (persoon == null)
            {
                return false;
            }

            // Deleting a person needs the same right as changing reference values.
            return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.MutatieReferentiewaarden);
        }

        #endregion

        #region OnvolledigeGegevensCommand

        /// <summary>
        /// Gets the onvolledige gegevens command
        /// </summary>
        public ICommand OnvolledigeGegevensCommand { get; private set; }

        /// <summary>
        /// Displays the viewmodel for geef onvolledige gegevens
        /// </summary>
        private void DisplayOnvolledigeGegevens()
        {
            Navigate(typeof(PersoonOnvolledigeGegevensViewModel));
        }

        /// <summary>
        /// Checks if the current user has access to the onvencollige gegevens command
        /// </summary>
        /// <returns>True if the current user has access, otherwise false</returns>
        private bool CanDisplayOnvolledigeGegevens()
        {
            return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.MutatieReferentiewaarden);
        }

        #endregion

        #region SelectRelatieCommand

        /// <summary>
        /// Gets the select relatie command
        /// </summary>
        public ICommand SelectRelatieCommand { get; private set; }

        /// <summary>
        /// Selects the relatie to filter the persons by
        /// </summary>
        private void SelectRelatie()
        {
            var viewModel = new RelatieSelectViewModel(RelatieFilterType.All);
            // The relatie is only set when the dialog is confirmed; cancelling keeps the current
            // filter.
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var relatieSelectViewModel = sender as RelatieSelectViewModel;
                if (relatieSelectViewModel != null)
                {
                    Relatie = relatieSelectViewModel.CurrentRelatie;
                }
            };

            WindowService.Current.ShowDialog(viewModel);
        }

        #endregion

        #region ClearRelatieCommand

        /// <summary>
        /// Gets the clear relatie command
        /// </summary>
        public ICommand ClearRelatieCommand { get; private set; }

        /// <summary>
        /// Clears the selected relatie
        /// </summary>
        private void ClearRelatie()
        {
            Relatie = null;
        }

        /// <summary>
        /// Checks if the current user has access to the clear relatie command
        /// </summary>
        /// <returns>True if current user has acccess, otherwise false</returns>
        private bool CanClearRelatie()
        {
            return Relatie != null;
        }

        #endregion

        #region Private methods

        /// <summary>
        /// Load all the persons
        /// </summary>
        private void LoadPersonen()
        {
            // Cleared first so that every exit, including the early return and an error, leaves no
            // stale rows.
            Personen.RemoveAll();

            // With both role filters off no query runs and the list stays empty.
            if (!IsContactpersoon && !IsNietContactpersoon) return;

            try
            {
                IsBusy = true;

                IQueryable<Persoon> persoonQuery = DbContext.Personen
                    .AsNoTracking();

                // A chosen relatie overrides both role flags: only persons with a non-lapsed
                // contact link to that relatie are kept.
                if (Relatie != null)
                {
                    persoonQuery = persoonQuery.Where(persoon => persoon.RelatieContactpersonen.Any(relatieContactpersoon => relatieContactpersoon.RelatieID == Relatie.ID && relatieContactpersoon.IsVervallen == false));
                }
                else if (IsContactpersoon && !IsNietContactpersoon)
                {
                    // Contact persons are those with at least one link that has not lapsed; a
                    // person whose links have all lapsed is excluded here.
                    persoonQuery = persoonQuery.Where(persoon => persoon.RelatieContactpersonen.Any(relatieContactpersoon => relatieContactpersoon.IsVervallen == false));
                }
                else if (IsNietContactpersoon && !IsContactpersoon)
                {
                    // Only persons with no links at all count as non-contact. A person with only
                    // lapsed links matches neither this branch nor the one above.
                    persoonQuery = persoonQuery.Where(persoon => !persoon.RelatieContactpersonen.Any());
                }
                else
                {
                    // Both flags on still leaves out persons whose links have all lapsed, so this
                    // is narrower than no filter.
                    persoonQuery = persoonQuery.Where(persoon => persoon.RelatieContactpersonen.Any(relatieContactpersoon => relatieContactpersoon.IsVervallen == false) || !persoon.RelatieContactpersonen.Any());
                }

                if (!string.IsNullOrWhiteSpace(Zoektekst))
                {
                    // Wildcards on both sides give a contains match. Zoektekst is not lowered
                    // while the columns are, so uppercase search text can only match if the
                    // database collation ignores case.
                    var likeExpression = "%" + Zoektekst + "%";

                    persoonQuery = persoonQuery.Where(persoon => DbFunctions.Like(persoon.VolledigeNaam.ToLower(), likeExpression) || DbFunctions.Like(persoon.Roepnaam.ToLower(), likeExpression) || DbFunctions.Like(persoon.BSN.ToLower(), likeExpression));
                }

                // Contact links with their relatie and the address country are loaded up front,
                // because the entities are untracked and the list shows them after the query.
                var personen = persoonQuery.Include(p => p.RelatieContactpersonen.Select(relatieContactpersoon => relatieContactpersoon.Relatie))
                    .Include(p => p.Adres.Land)
                    .OrderBy(p => p.VolledigeNaam)
                    .ToList();

                Personen.AddRange(personen);
            }
            catch (Exception ex)
            {
                // Any load failure is shown to the user and the list stays cleared, since it was
                // emptied before the query.
                WindowService.Current.ShowErrorDialog(ex);
            }
            finally
            {
                // Reset in finally so a failed load does not leave the screen busy.
                IsBusy = false;
            }
        }

        #endregion

        #region Event handlers

        private void PersonenBeheerViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                case nameof(Zoektekst):
                    LoadPersonen();
                    break;

                case nameof(Relatie):
                    // A relatie filter and the non-contact filter exclude each other. Clearing the
                    // flag raises its own change, and that handler reloads, so this branch skips a
                    // second load.
                    if (_relatie != null && IsNietContactpersoon)
                    {
                        IsNietContactpersoon = false;
                    }
                    else
                    {
                        LoadPersonen();
                    }
                    break;

                case nameof(IsContactpersoon):
                    // Turning off contact persons drops the relatie filter. The change to Relatie
                    // then triggers the reload.
                    if (!IsContactpersoon && Relatie != null)
                    {
                        Relatie = null;
                    }
                    else
                    {
                        LoadPersonen();
                    }
                    break;
                case nameof(IsNietContactpersoon):
                    // Choosing non-contact persons clears the relatie, which reloads through the
                    // Relatie case. That case sees IsNietContactpersoon set but a null relatie, so
                    // it reloads only once.
                    if (IsNietContactpersoon && Relatie != null )
                    {
                        Relatie = null;
                    }
                    else
                    {
                        LoadPersonen();
                    }
                    break;
            }
        }

        #endregion

    }
}
