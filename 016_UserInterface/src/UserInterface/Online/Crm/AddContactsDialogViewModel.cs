/*
 * Lets the user pick one owner, then migrates a fixed set of RelatieContactpersoon records one
 * after another. LoadData fills the owner list and builds one migration model per record, all
 * sharing the same Entities context and providers. AddContacts runs those models in order under
 * one CancellationTokenSource, saves the shared context, and reports how many reached Completed.
 * IsBusy and the token source decide which commands are enabled: adding needs an owner and no run
 * in progress, confirming is blocked during a run, and cancelling works only during one.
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
    internal class AddContactsDialogViewModel : DialogViewModel
    {
        /// <summary>
        /// Materialized once in the constructor, so the caller's sequence is enumerated a single
        /// time and InitializeContacts works from this fixed array.
        /// </summary>
        private readonly RelatieContactpersoon[] _contactpersonen;
        private readonly Entities _dbContext;
        private readonly IContactManager _contactManager;
        private readonly IContactDepartmentProvider _contactDepartmentProvider;
        private readonly IContactPositionProvider _contactPositionProvider;
        private readonly IAccountProvider _accountProvider;

        private readonly IPersonManager _personManager;
        private readonly IPersonOwnerProvider _personOwnerProvider;
        private readonly ITitlesBeforeProvider _titlesBeforeProvider;
        private readonly ISalutationProvider _salutationProvider;
        private readonly ITitlesAfterProvider _titlesAfterProvider;

        /// <summary>
        /// Null until an owner is chosen; while null, CanAddContacts returns false.
        /// </summary>
        private IUser _selectedPersonOwner;
        private RelatieContactpersoonMigrationModel _activeContactpersoonMigration;

        /// <summary>
        /// Exists only while AddContacts runs: it is created at the start of a run and disposed and
        /// nulled in that run's finally block, which is what CanCancel checks.
        /// </summary>
        private CancellationTokenSource _cancellationTokenSource;

        public ObservableCollection<IUser> PersonOwners { get; } = new ObservableCollection<IUser>();

        public ObservableCollection<RelatieContactpersoonMigrationModel> ContactpersoonMigrations { get; } = new ObservableCollection<RelatieContactpersoonMigrationModel>();

        public AddContactsDialogViewModel(IEnumerable<RelatieContactpersoon> contactpersonen,
            Entities dbContext,
            IContactManager contactManager,
            IContactDepartmentProvider contactDepartmentProvider,
            IContactPositionProvider contactPositionProvider,
            IAccountProvider accountProvider,
            IPersonManager personManager,
            IPersonOwnerProvider personOwnerProvider,
            ITitlesBeforeProvider titlesBeforeProvider,
            ISalutationProvider salutationProvider,
            ITitlesAfterProvider titlesAfterProvider)
        {
            _contactpersonen = contactpersonen?.ToArray() ?? throw new ArgumentNullException(nameof(contactpersonen));
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _contactManager = contactManager ?? throw new ArgumentNullException(nameof(contactManager));
            _contactDepartmentProvider = contactDepartmentProvider ?? throw new ArgumentNullException(nameof(contactDepartmentProvider));
            _contactPositionProvider = contactPositionProvider ?? throw new ArgumentNullException(nameof(contactPositionProvider));
            _accountProvider = accountProvider ?? throw new ArgumentNullException(nameof(accountProvider));
            _personManager = personManager ?? throw new ArgumentNullException(nameof(personManager));
            _personOwnerProvider = personOwnerProvider ?? throw new ArgumentNullException(nameof(personOwnerProvider));
            _titlesBeforeProvider = titlesBeforeProvider ?? throw new ArgumentNullException(nameof(titlesBeforeProvider));
            _salutationProvider = salutationProvider ?? throw new ArgumentNullException(nameof(salutationProvider));
            _titlesAfterProvider = titlesAfterProvider ?? throw new ArgumentNullException(nameof(titlesAfterProvider));
        }

        public IUser SelectedPersonOwner
        {
            get { return _selectedPersonOwner; }
            set { SetProperty(ref _selectedPersonOwner, value, nameof(SelectedPersonOwner)); }
        }

        public RelatieContactpersoonMigrationModel ActiveContactpersoonMigration
        {
            get { return _activeContactpersoonMigration; }
            set { SetProperty(ref _activeContactpersoonMigration, value, nameof(ActiveContactpersoonMigration)); }
        }

        protected override void CreateCommands()
        {
            AddContactsCommand = new RelayCommand
            (
                parameter => AddContacts(),
                parameter => CanAddContacts()
            );
        }

        /// <summary>
        /// A failure while loading owners is reported and swallowed, so the migrations are still
        /// built; with no owner selected, the add command stays disabled.
        /// </summary>
        protected override void LoadData()
        {
            LoadPersonOwners();
            InitializeContacts();
        }

        private void LoadPersonOwners()
        {
            try
            {
                // The whole result is materialized inside the try, so an exception during
                // enumeration leaves PersonOwners untouched rather than half filled.
                var personOwners = _personOwnerProvider.GetPersonOwners().ToArray();
                PersonOwners.AddRange(personOwners);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        private void InitializeContacts()
        {
            // One migration model per record, in the array's order, which is also the order
            // AddContacts runs them in.
            ContactpersoonMigrations.AddRange(_contactpersonen.Select(contactpersoon =>
            {
                var migration = new RelatieContactpersoonMigrationModel
                (
                    contactpersoon,
                    _dbContext,
                    _contactManager,
                    _contactDepartmentProvider,
                    _contactPositionProvider,
                    _accountProvider,
                    _personManager,
                    _titlesBeforeProvider,
                    _salutationProvider,
                    _titlesAfterProvider
                );

                return migration;
            }));
        }

        public ICommand AddContactsCommand { get; private set; }

        private async void AddContacts()
        {
            try
            {
                IsBusy = true;

                _cancellationTokenSource = new CancellationTokenSource();

                var cancellationToken = _cancellationTokenSource.Token;

                // Each migration is awaited before the next one starts, and every one gets the
                // owner that is selected for the run.
                foreach (var migration in ContactpersoonMigrations)
                {
                    migration.PersonOwner = SelectedPersonOwner;
                    ActiveContactpersoonMigration = migration;

                    await migration.MigrateAsync(cancellationToken);
                }
            }
            catch (OperationCanceledException exception)
            {
                // A cancellation ends the loop, so the migrations after the current one are not
                // started.
                WindowService.Current.ShowMessageDialog(exception.Message);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                // Clearing the source here turns CanCancel false again.
                if (_cancellationTokenSource != null)
                {
                    _cancellationTokenSource.Dispose();
                    _cancellationTokenSource = null;
                }
            }

            try
            {
                // The shared context is saved however the loop ended: after completion,
                // cancellation or an error. IsBusy is cleared only after this save.
                _dbContext.Save();
            }
            catch(Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                IsBusy = false;
            }

            // Counts models whose Status is Completed, e.g. 3 of 5. A count of 1 gives the
            // singular word; 0 and 3 give the plural.
            var count = ContactpersoonMigrations.Count(migration => migration.Status == MigrationStatus.Completed);

            WindowService.Current.ShowMessageDialog($"{count} {(count == 1 ? "contactpersoon" : "contactpersonen")} succesvol gemigreerd.");
        }

        /// <summary>
        /// Adding is allowed only when no run is in progress and an owner has been chosen.
        /// </summary>
        private bool CanAddContacts()
        {
            if (IsBusy)
            {
                return false;
            }

            if (SelectedPersonOwner is null)
            {
                return false;
            }

            return true;
        }

        protected override bool CanConfirm()
        {
            return !IsBusy;
        }

        protected override bool CanCancel()
        {
            // False in the short window between IsBusy being set and the source being created, and
            // false again once the run's finally block clears it.
            return IsBusy && _cancellationTokenSource != null;
        }

        protected override void Cancel()
        {
            // Dereferences the source without a check, so it relies on CanCancel having been true.
            // It only signals the token passed to MigrateAsync and, unlike the found-contact
            // dialogs, does not call base.Cancel.
            _cancellationTokenSource.Cancel();
        }
    }
}
