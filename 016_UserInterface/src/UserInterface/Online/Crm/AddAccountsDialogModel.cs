/*
 * Drives the dialog that migrates the given relaties of one entity into online CRM accounts.
 * LoadData fills the account-owner and person-owner lists from their providers and builds one
 * RelatieMigrationModel per relatie, with its address and contact-person child migrations beneath
 * it. Once both owners are picked, the add command stamps them on every relatie and awaits each
 * migration in turn. That run shares one cancellation source with the dialog's cancel action. The
 * database context is saved after the loop even when the loop stopped early, and a summary then
 * counts the relaties whose status is Completed.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Media;
using System.Threading;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using BRANODEX.Synchronization;
using BRANODEX.Synchronization.PmOnline;
using UserInterface.MVVM;
using UserInterface.Online.Crm.Migrations;
using PmDomain = BRANODEX.Domain;

namespace UserInterface.Online.Crm
{
    class AddAccountsDialogModel : DialogViewModel
    {
        readonly PmDomain.Entiteit _entiteit;
        readonly PmDomain.Relatie[] _relaties;
        readonly PmDomain.Entities _dbContext;
        readonly IAccountOwnerProvider _accountOwnerProvider;
        readonly IPersonOwnerProvider _personOwnerProvider;
        readonly IAccountManager _accountManager;
        readonly ILegalFormProvider _legalFormProvider;
        readonly IAccountAddressManager _accountAddressManager;
        readonly IContactManager _contactManager;
        readonly IContactDepartmentProvider _contactDepartmentProvider;
        readonly IContactPositionProvider _contactPositionProvider;
        readonly IPersonManager _personManager;
        readonly ITitlesBeforeProvider _titlesBeforeProvider;
        readonly ISalutationProvider _salutationProvider;
        readonly ITitlesAfterProvider _titlesAfterProvider;

        IUser _selectedAccountOwner;
        IUser _selectedPersonOwner;
        RelatieMigrationModel _selectedRelatieMigration;
        CancellationTokenSource _cancellationTokenSource;

        /// <summary>
        /// Initializes a new instance of the <see cref="AddAccountsDialogModel"/> class.
        /// </summary>
        public AddAccountsDialogModel(PmDomain.Entiteit entiteit,
                                      IEnumerable<PmDomain.Relatie> relaties,
                                      PmDomain.Entities dbContext,
                                      IAccountOwnerProvider accountOwnerProvider,
                                      IPersonOwnerProvider personOwnerProvider,
                                      IAccountManager accountManager,
                                      ILegalFormProvider legalFormProvider,
                                      IAccountAddressManager accountAddressManager,
                                      IContactManager contactManager,
                                      IContactDepartmentProvider contactDepartmentProvider,
                                      IContactPositionProvider contactPositionProvider,
                                      IPersonManager personManager,
                                      ITitlesBeforeProvider titlesBeforeProvider,
                                      ISalutationProvider salutationProvider,
                                      ITitlesAfterProvider titlesAfterProvider)
        {
            _entiteit = entiteit ?? throw new ArgumentNullException(nameof(entiteit));
            // ToArray takes a snapshot, so later changes to the caller's sequence do not change
            // what gets migrated.
            _relaties = relaties?.ToArray() ?? throw new ArgumentNullException(nameof(relaties));
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _accountOwnerProvider = accountOwnerProvider ?? throw new ArgumentNullException(nameof(accountOwnerProvider));
            _personOwnerProvider = personOwnerProvider ?? throw new ArgumentNullException(nameof(personOwnerProvider));
            _accountManager = accountManager ?? throw new ArgumentNullException(nameof(accountManager));
            _legalFormProvider = legalFormProvider ?? throw new ArgumentNullException(nameof(legalFormProvider));
            
            _accountAddressManager = accountAddressManager ?? throw new ArgumentNullException(nameof(accountAddressManager));
            _contactManager = contactManager ?? throw new ArgumentNullException(nameof(contactManager));
            _contactDepartmentProvider = contactDepartmentProvider ?? throw new ArgumentNullException(nameof(contactDepartmentProvider));
            _contactPositionProvider = contactPositionProvider ?? throw new ArgumentNullException(nameof(contactPositionProvider));
            _personManager = personManager ?? throw new ArgumentNullException(nameof(personManager));
            _titlesBeforeProvider = titlesBeforeProvider ?? throw new ArgumentNullException(nameof(titlesBeforeProvider));
            _salutationProvider = salutationProvider ?? throw new ArgumentNullException(nameof(salutationProvider));
            _titlesAfterProvider = titlesAfterProvider ?? throw new ArgumentNullException(nameof(titlesAfterProvider));
        }

        protected override void CreateCommands()
        {
            AddAccountsCommand = new RelayCommand(parameter => AddAccounts(), parameter => CanAddAccounts());
        }

        /// <summary>
        /// The owner lists are loaded before the migration tree is built. Each loader handles its
        /// own failure, so one failing provider does not stop the others from loading.
        /// </summary>
        protected override void LoadData()
        {
            LoadAccountOwners();
            LoadPersonOwners();
            InitializeAccounts();
        }

        public ObservableCollection<IUser> AccountOwners { get; } = new ObservableCollection<IUser>();

        public ObservableCollection<IUser> PersonOwners { get; } = new ObservableCollection<IUser>();

        void LoadAccountOwners()
        {
            try
            {
                var accountOwners = _accountOwnerProvider.GetAccountOwners();
                AccountOwners.AddRange(accountOwners);
            }
            catch (Exception exception)
            {
                // A failure is passed, with the entity's licensee number, to the shared CRM client
                // exception handler rather than rethrown here, which leaves the owner list empty
                // or incomplete.
                exception.HandleCrmClientException(_entiteit.PmOnlineLicenseeNumber);
            }
        }

        void LoadPersonOwners()
        {
            try
            {
                var personOwners = _personOwnerProvider.GetPersonOwners();
                PersonOwners.AddRange(personOwners);
            }
            catch (Exception exception)
            {
                exception.HandleCrmClientException(_entiteit.PmOnlineLicenseeNumber);
            }
        }
        
        /// <summary>
        /// Builds one entry per relatie, adding its addresses as children first and its contact
        /// persons after them. A relatie is only added once all its children are built. An
        /// exception anywhere therefore ends the loop: the failing relatie gets no entry, and
        /// neither does any relatie after it.
        /// </summary>
        void InitializeAccounts()
        {
            try
            {
                foreach (PmDomain.Relatie relatie in _relaties)
                {
                    var relatieMigration = new RelatieMigrationModel(relatie, _dbContext, _accountManager, _legalFormProvider);

                    foreach (PmDomain.RelatieAdres relatieAdres in relatie.RelatieAdressen)
                    {
                        var adresMigration = new RelatieAdresMigrationModel(relatieAdres, _accountAddressManager);
                        relatieMigration.Children.Add(adresMigration);
                    }

                    foreach (PmDomain.RelatieContactpersoon relatieContactpersoon in relatie.RelatieContactpersonen)
                    {
                        var contactpersoonMigration = new RelatieContactpersoonMigrationModel(
                                                      relatieContactpersoon, _dbContext, _contactManager,
                                                      _contactDepartmentProvider, _contactPositionProvider, _accountManager, _personManager,
                                                      _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
                        relatieMigration.Children.Add(contactpersoonMigration);
                    }

                    RelatieMigrations.Add(relatieMigration);
                }
            }
            catch (Exception exception)
            {
                exception.HandleCrmClientException(_entiteit.PmOnlineLicenseeNumber);
            }
        }

        /// <summary>
        /// Holds entries in the order the relaties were received. The add command walks them in
        /// this order, and the summary counts over them.
        /// </summary>
        public ObservableCollection<RelatieMigrationModel> RelatieMigrations { get; } = new ObservableCollection<RelatieMigrationModel>();

        public IUser SelectedAccountOwner
        {
            get { return _selectedAccountOwner; }
            set { SetProperty(ref _selectedAccountOwner, value); }
        }

        public IUser SelectedPersonOwner
        {
            get { return _selectedPersonOwner; }
            set { SetProperty(ref _selectedPersonOwner, value); }
        }
        
        public RelatieMigrationModel SelectedRelatieMigration
        {
            get { return _selectedRelatieMigration; }
            set { SetProperty(ref _selectedRelatieMigration, value); }
        }

        public ICommand AddAccountsCommand { get; private set; }

        /// <summary>
        /// Enables the command only when idle and when both owners are picked, because AddAccounts
        /// copies both owners onto every relatie.
        /// </summary>
        bool CanAddAccounts()
        {
            if (IsBusy)
            {
                return false;
            }

            if (SelectedAccountOwner == null)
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
        /// Runs the relaties strictly one after another, awaiting each migration before starting
        /// the next. At most one relatie is in flight at a time, and the cancel action reaches
        /// whichever one is current.
        /// </summary>
        async void AddAccounts()
        {
            try
            {
                IsBusy = true;
                // A fresh source is created for each run. CanCancel and Cancel depend on it being
                // non-null while busy.
                _cancellationTokenSource = new CancellationTokenSource();
                CancellationToken cancellationToken = _cancellationTokenSource.Token;

                foreach (var relatieMigration in RelatieMigrations)
                {
                    // The owners are set just before each relatie runs. A relatie already
                    // Completed in an earlier run gets them too, but its MigrateAsync returns at
                    // once.
                    relatieMigration.AccountOwner = SelectedAccountOwner;
                    relatieMigration.PersonOwner = SelectedPersonOwner;
                    // Moves the selection along with the loop, so the selected relatie is always
                    // the one being migrated.
                    SelectedRelatieMigration = relatieMigration;
                    await relatieMigration.MigrateAsync(cancellationToken);
                }
            }
            catch (OperationCanceledException exception)
            {
                // Reached when cancellation escapes a relatie's migration. The loop then stops,
                // and the remaining relaties stay unmigrated.
                WindowService.Current.ShowMessageDialog(exception.Message);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                // The source is disposed and cleared on every outcome, which makes CanCancel false
                // even before IsBusy is reset.
                if (_cancellationTokenSource != null)
                {
                    _cancellationTokenSource.Dispose();
                    _cancellationTokenSource = null;
                }
            }

            // The context is saved after the loop whatever its outcome, so mappings written by
            // relaties that did finish are kept. A save failure is shown to the user but does not
            // skip the summary.
            try
            {
                _dbContext.Save();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                // IsBusy is cleared only here, after the save has returned, so Confirm stays
                // disabled until then.
                IsBusy = false;
            }

            // Counts every Completed relatie, including any finished in an earlier run of the
            // command. For example, 1 gives "1 relatie" and 3 gives "3 relaties".
            int totalRelatiesMigrated = RelatieMigrations.Count(migration => migration.Status == MigrationStatus.Completed);
            WindowService.Current.ShowMessageDialog($"{totalRelatiesMigrated} relatie{(totalRelatiesMigrated != 1 ? "s" : string.Empty)} succesvol gemigreerd.");
        }

        protected override bool CanConfirm()
        {
            return !IsBusy;
        }

        protected override bool CanCancel()
        {
            // Cancel is offered only during a run, while the source created in AddAccounts still
            // exists.
            return IsBusy && _cancellationTokenSource != null;
        }

        protected override void Cancel()
        {
            // Relies on the CanCancel guard, because the source is null outside a run.
            _cancellationTokenSource.Cancel();
        }
    }
}
