/*
 * Lets the user choose one owner and then migrates a fixed set of persons one after another,
 * showing which one is active and finally how many succeeded. The constructor keeps the persons
 * and services, and LoadData fills the owner list and wraps each person in a
 * PersoonMigrationModel, all sharing one Entities context and the same managers and providers.
 * AddPersons gives each model the selected owner, makes it active and awaits its migration in list
 * order, then saves the shared context once and counts the models that ended Completed. A
 * CancellationTokenSource exists only while that loop runs, and the cancel command depends on it.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using UserInterface.Online.Crm.Migrations;

namespace UserInterface.Online.Crm
{
    internal class AddPersonsDialogViewModel : DialogViewModel
    {
        /// <summary>
        /// Created at the start of AddPersons and disposed and set to null when the loop ends, so
        /// it is non-null only while migrations run; CanCancel and Cancel rely on that.
        /// </summary>
        private CancellationTokenSource _cancellationTokenSource;
        private readonly Persoon[] _personen;
        private readonly Entities _dbContext;
        private readonly IPersonManager _personManager;
        private readonly IPersonOwnerProvider _personOwnerProvider;
        private readonly ISalutationProvider _salutationProvider;
        private readonly ITitlesBeforeProvider _titlesBeforeProvider;
        private readonly ITitlesAfterProvider _titlesAfterProvider;

        public ObservableCollection<IUser> PersonOwners { get; } = new ObservableCollection<IUser>();

        public ObservableCollection<PersoonMigrationModel> PersoonMigrations { get; } = new ObservableCollection<PersoonMigrationModel>();

        public AddPersonsDialogViewModel(IEnumerable<Persoon> personen, Entities dbContext, IPersonManager personManager, IPersonOwnerProvider personOwnerProvider, ISalutationProvider salutationProvider, ITitlesBeforeProvider titlesBeforeProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            // Copied to an array so the incoming sequence is enumerated once, here, and not again
            // when InitializePersons runs later.
            _personen = personen?.ToArray() ?? throw new ArgumentNullException(nameof(personen));
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _personManager = personManager ?? throw new ArgumentNullException(nameof(personManager));
            _personOwnerProvider = personOwnerProvider ?? throw new ArgumentNullException(nameof(personOwnerProvider));
            _salutationProvider = salutationProvider ?? throw new ArgumentNullException(nameof(salutationProvider));
            _titlesBeforeProvider = titlesBeforeProvider ?? throw new ArgumentNullException(nameof(titlesBeforeProvider));
            _titlesAfterProvider = titlesAfterProvider ?? throw new ArgumentNullException(nameof(titlesAfterProvider));
        }

        public IUser SelectedPersonOwner { get; set; }

        private PersoonMigrationModel _activePersoonMigration;
        public PersoonMigrationModel ActivePersoonMigration
        {
            get => _activePersoonMigration;
            set => SetProperty(ref _activePersoonMigration, value);
        }

        protected override void CreateCommands()
        {
            AddPersonsCommand = new RelayCommand(_ => AddPersons(), _ => CanAddPersons());
        }

        protected override void LoadData()
        {
            LoadPersonOwners();
            // Owners load first; a failure there only shows an error dialog, and the persons are
            // still listed.
            InitializePersons();
        }

        private void LoadPersonOwners()
        {
            try
            {
                // Materialized before adding, so an exception while enumerating leaves
                // PersonOwners unchanged instead of half filled.
                IUser[] personOwners = _personOwnerProvider.GetPersonOwners().ToArray();
                PersonOwners.AddRange(personOwners);
            }
            catch (Exception ex)
            {
                WindowService.Current.ShowErrorDialog(ex);
            }
        }

        private void InitializePersons()
        {
            foreach (Persoon persoon in _personen)
            {
                // Every model gets the same context and providers, so their changes collect in one
                // context that AddPersons saves once after the loop.
                PersoonMigrationModel migration = new PersoonMigrationModel(persoon, _dbContext, _personManager, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
                PersoonMigrations.Add(migration);
            }
        }

        public ICommand AddPersonsCommand { get; private set; }

        private async void AddPersons()
        {
            try
            {
                IsBusy = true;
                _cancellationTokenSource = new CancellationTokenSource();
                CancellationToken cancellationToken = _cancellationTokenSource.Token;

                foreach (PersoonMigrationModel migration in PersoonMigrations)
                {
                    // Read again for each model, so every migration takes the owner that is
                    // selected when its turn comes.
                    migration.PersonOwner = SelectedPersonOwner;
                    ActivePersoonMigration = migration;
                    // Awaited one at a time; a cancellation or an exception leaves the loop, and
                    // the models after it are not migrated.
                    await migration.MigrateAsync(cancellationToken);
                }
            }
            catch (OperationCanceledException ex)
            {
                // Cancellation is reported as a plain message, not as an error.
                WindowService.Current.ShowMessageDialog(ex.Message);
            }
            catch (Exception ex)
            {
                WindowService.Current.ShowErrorDialog(ex);
            }
            finally
            {
                if (_cancellationTokenSource != null)
                {
                    _cancellationTokenSource.Dispose();
                    _cancellationTokenSource = null;
                }
            }

            try
            {
                // Runs after a cancellation or a failure too, so whatever the models put into the
                // shared context before the stop is still saved.
                _dbContext.Save();
            }
            catch (Exception ex)
            {
                WindowService.Current.ShowErrorDialog(ex);
            }
            finally
            {
                IsBusy = false;
            }
            // Counted after the save whether it succeeded or not; for example 3 Completed models
            // out of 5 gives "3 personen succesvol gemigreerd."
            int migratedCount = PersoonMigrations.Count(migration => migration.Status == MigrationStatus.Completed);
            WindowService.Current.ShowMessageDialog($"{migratedCount} {(migratedCount == 1 ? "persoon" : "personen")} succesvol gemigreerd.");
        }

        /// <summary>
        /// Adding is allowed only while no run is busy and an owner has been chosen.
        /// </summary>
        private bool CanAddPersons()
        {
            if (IsBusy)
            {
                return false;
            }

            if (SelectedPersonOwner == null)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Closing by confirm is blocked while migrations run.
        /// </summary>
        protected override bool CanConfirm() => !IsBusy;

        protected override bool CanCancel() => IsBusy && _cancellationTokenSource != null;

        /// <summary>
        /// Reached only when CanCancel holds, which means the source exists and the running loop
        /// sees the cancellation through its token.
        /// </summary>
        protected override void Cancel() => _cancellationTokenSource.Cancel();
    }
}
