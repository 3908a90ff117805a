/*
 * Migrates one relatie to an online CRM account, together with its address and contact-person
 * child migrations. The constructor maps the relatie to an account. MigrateAsync validates that
 * account, then looks for an unmapped CRM account with the same account number and, failing that,
 * with the same chamber of commerce number, and asks the user whether to link to a match. Linking
 * replaces the mapped account with the found one, saves the mapping, runs a full relatie
 * synchronization and migrates only the contact persons. Otherwise a new account is created, its
 * id is written to the relatie and its children, and all children are migrated in order.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Input;
using System.Windows.Threading;
using BusinessLogic;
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
    /// <summary>
    /// This class is used for the migration of relaties to BRANODEX Online CRM Accounts.
    /// </summary>
    class RelatieMigrationModel : MigrationModel<Relatie>, Migrations.IValidatableObject
    {
        /// <summary>
        /// Its tracked relaties supply the account ids already mapped, and it is saved as soon as a
        /// mapping is set.
        /// </summary>
        readonly Entities _dbContext;
        readonly IAccountManager _accountManager;

        ValidationStatus _validationStatus;

        /// <summary>
        /// Initializes a new instance of the <see cref="RelatieMigrationModel"/> class.
        /// </summary>
        public RelatieMigrationModel(PmDomain.Relatie relatie,
                                     PmDomain.Entities dbContext,
                                     IAccountManager accountManager, ILegalFormProvider legalFormProvider)
            : base(relatie)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _accountManager = accountManager ?? throw new ArgumentNullException(nameof(accountManager));

            // The account is mapped once, here. Later it is either replaced by a found CRM account
            // when the user links to one, or given its Id after creation.
            Account = AccountMapper.MapToAccount(Source, accountManager, legalFormProvider);
            
            DisplayValidationErrorsCommand = new RelayCommand(parameter => DisplayValidationErrors(), canExecute => CanDisplayValidationErrors());
        }

        public override string Name
        {
            get { return Source.Naam; }
        }

        public IAccount Account { get; protected set; }

        public IUser AccountOwner { get; set; }

        public IUser PersonOwner { get; set; }

        public ObservableCollection<ValidationResult> ValidationResults { get; } = new ObservableCollection<ValidationResult>();

        public ValidationStatus ValidationStatus
        {
            get { return _validationStatus; }
            protected set { SetProperty(ref _validationStatus, value); }
        }

        /// <summary>
        /// Checks every data-annotation attribute of the account (validateAllProperties is true)
        /// and collects the errors into ValidationResults for DisplayValidationErrors. Results from
        /// an earlier call are cleared first, so errors do not pile up across reruns.
        /// </summary>
        public bool IsValid()
        {
            // Reset previous validation results.
            ValidationStatus = ValidationStatus.NotSet;
            ValidationResults.Clear();

            ValidationStatus = ValidationStatus.InProgress;
            bool accountIsValid = Validator.TryValidateObject(
                Account,
                new ValidationContext(Account),
                ValidationResults,
                true);
            ValidationStatus = accountIsValid ? ValidationStatus.Completed : ValidationStatus.Failed;

            return ValidationStatus == ValidationStatus.Completed;
        }

        public ICommand DisplayValidationErrorsCommand { get; }
        void DisplayValidationErrors()
        {
            StringBuilder errorMessageBuilder = new StringBuilder();
            errorMessageBuilder.AppendLine("De volgende validatiefouten zijn gevonden:");
            errorMessageBuilder.AppendLine();
            foreach (ValidationResult validationResult in ValidationResults)
            {
                errorMessageBuilder.Append("- ");
                errorMessageBuilder.AppendLine(validationResult.ErrorMessage);
            }
            string errorMessage = errorMessageBuilder.ToString();
            
            Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowMessageDialog(errorMessage));
        }

        bool CanDisplayValidationErrors()
        {
            // Allowed only after a failed validation that produced at least one message, so the
            // dialog never lists zero errors.
            return ValidationStatus == ValidationStatus.Failed && ValidationResults.Count > 0;
        }

        public override async Task<bool> MigrateAsync(CancellationToken cancellationToken)
        {
            // A relatie that is already Completed is not sent again, so rerunning the dialog's
            // command skips relaties that have finished.
            if (Status == MigrationStatus.Completed)
            {
                return true;
            }

            Status = MigrationStatus.InProgress;
            // The owner is filled before validation, so the account being validated already
            // carries it. Only a missing or empty owner is filled.
            EnsureAccountOwnerSet();
            // A validation failure returns before the try block, so no CRM call is made for an
            // invalid account.
            if (!IsValid())
            {
                Status = MigrationStatus.Failed;
                StatusReason = Resources.ErrorMessages.ValidationFailed;
                return false;
            }

            try
            {
                // Check if the account number already exists in the CRM.
                var existingAccount = await GetAccountByAccountNumberAsync(cancellationToken);
                if (existingAccount != null)
                {
                    var dialogModel = new FoundAccountNumberDialogModel(Account, existingAccount);
                    Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowDialog(dialogModel));
                    // Confirming links this relatie to the found account instead of creating a new
                    // one. Declining fails the relatie with the duplicate-account-number reason.
                    if (dialogModel.IsConfirmed)
                    {
                        // From here on the found account replaces the mapped one, so its id and
                        // name go into the mapping. Its owner is filled only when it has none.
                        Account = existingAccount;
                        EnsureAccountOwnerSet();
                        SetMapping();
                        _dbContext.Save();
                        // A full synchronization of this relatie runs after the mapping is saved.
                        // On this path only contact persons are migrated, not addresses.
                        await UpdateAccountAsync(cancellationToken);

                        foreach (var contactPerson in Contactpersonen)
                        {
                            contactPerson.PersonOwner = PersonOwner;
                            await contactPerson.MigrateAsync(cancellationToken);
                        }

                        Status = MigrationStatus.Completed;
                        Source.IsSelected = false;
                        return true;
                    }
                    else
                    {
                        Status = MigrationStatus.Failed;
                        StatusReason = Resources.ErrorMessages.AccountNumberAlreadyExists;
                        return false;
                    }
                }
                
                // Check if the chamber of commerce number already exists in the CRM.
                var accountsByChamberOfCommerceNumber = (await GetAccountsByChamberOfCommerceNumberAsync(cancellationToken)).ToArray();
                if (accountsByChamberOfCommerceNumber.Length > 0)
                {
                    // The matches passed in exclude accounts already mapped to another relatie of
                    // the same entity.
                    var dialogModel = new FoundChamberOfCommerceNumberDialogModel(this, accountsByChamberOfCommerceNumber);
                    Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowDialog(dialogModel));
                    // There are three outcomes. Confirmed with a selection links the account as on
                    // the account-number path. Declined fails the relatie. Confirmed without a
                    // selection falls through and creates a new account.
                    if (dialogModel.IsConfirmed && dialogModel.SelectedAccount != null)
                    {
                        Account = dialogModel.SelectedAccount;
                        EnsureAccountOwnerSet();
                        SetMapping();
                        _dbContext.Save();
                        await UpdateAccountAsync(cancellationToken);

                        foreach (var contactPerson in Contactpersonen)
                        {
                            contactPerson.PersonOwner = PersonOwner;
                            await contactPerson.MigrateAsync(cancellationToken);
                        }

                        Status = MigrationStatus.Completed;
                        Source.IsSelected = false;
                        return true;
                    }
                    else if (!dialogModel.IsConfirmed)
                    {
                        Status = MigrationStatus.Failed;
                        StatusReason = Resources.ErrorMessages.ChamberOfCommerceNumberAlreadyExists;
                        return false;
                    }
                }

                // The account is created first so its new Id exists before SetMapping hands it to
                // addresses and contacts; the mapping is then saved, as on the linking paths.
                await CreateAccountAsync(cancellationToken);
                SetMapping();
                _dbContext.Save();

                // Children run in the order they were added, addresses before contact persons, and
                // only contact persons get the person owner. If a child's migration throws, the
                // relatie is marked Failed even though its account already exists in the CRM.
                foreach (var child in Children)
                {
                    var relatieContactpersoon = child as RelatieContactpersoonMigrationModel;
                    if (relatieContactpersoon != null)
                    {
                        relatieContactpersoon.PersonOwner = PersonOwner;
                    }

                    SelectedChild = child;
                    await child.MigrateAsync(cancellationToken);
                }
                // Cleared only after the loop finishes. On an exception, the selection stays on
                // the child that threw.
                SelectedChild = null;
            }
            catch (UserFriendlyException ex)
            {
                // A UserFriendlyException's message becomes the reason as is. Any other exception
                // is stored in Exception and reported with a general reason.
                Status = MigrationStatus.Failed;
                StatusReason = ex.Message;
                return false;
            }
            catch (Exception ex)
            {
                Exception = ex;
                Status = MigrationStatus.Failed;
                StatusReason = Resources.ErrorMessages.UnexpectedError;
                return false;
            }

            Status = MigrationStatus.Completed;
            Source.IsSelected = false;
            return true;
        }

        void EnsureAccountOwnerSet()
        {
            // Both null and Guid.Empty count as having no owner. An existing owner is never
            // overwritten, and nothing changes when no owner was picked.
            if ((!Account.OwnerId.HasValue || Account.OwnerId == Guid.Empty) && AccountOwner != null)
            {
                Account.OwnerId = AccountOwner.Id;
            }
        }

        async Task<IEnumerable<IAccount>> GetAccountsByChamberOfCommerceNumberAsync(CancellationToken cancellationToken)
        {
            // No chamber of commerce number means no search: the result is empty, so the create
            // path is taken.
            if (string.IsNullOrEmpty(Account.ChamberOfCommerceNumber))
            {
                return Enumerable.Empty<IAccount>();
            }

            var criteria = new Dictionary<string, IEnumerable<string>>
            {
                ["ChamberOfCommerceNumber"] = new[] { Account.ChamberOfCommerceNumber }
            };

            // Accounts already mapped to another relatie of this entity are filtered out, so this
            // check never offers an account that another relatie already uses.
            Guid[] mappedAccountIds = GetMappedAccountIds().ToArray();
            var result = await _accountManager.SearchAccountsAsync(criteria, cancellationToken);
            return result.Where(account => !mappedAccountIds.Contains(account.Id)).ToArray();
        }

        async Task<IAccount> GetAccountByAccountNumberAsync(CancellationToken cancellationToken)
        {
            if (string.IsNullOrEmpty(Account.AccountNumber))
            {
                return null;
            }

            var criteria = new Dictionary<string, IEnumerable<string>>
            {
                ["AccountNumber"] = new[] { Account.AccountNumber }
            };

            Guid[] mappedAccountIds = GetMappedAccountIds().ToArray();
            var result = await _accountManager.SearchAccountsAsync(criteria, cancellationToken);
            // Returns the first match that no other relatie of this entity has mapped, or null
            // when every match is already mapped.
            return result.FirstOrDefault(account => !mappedAccountIds.Contains(account.Id));
        }

        async Task CreateAccountAsync(CancellationToken cancellationToken)
        {
            // Create a new account in PMOnline CRM.
            var createResult = await _accountManager.CreateAccountAsync(Account, cancellationToken);
            // Only the id is taken from the result. SetMapping copies it to the relatie and its
            // children afterwards.
            Account.Id = createResult.Id;
        }

        /// <summary>
        /// Writes the account's id and full name onto the relatie, and the account id onto each
        /// address and contact-person child, skipping any other child type. It does not save; the
        /// caller does.
        /// </summary>
        public void SetMapping()
        {
            Source.PmOnlineCrmAccountId = Account.Id;
            Source.PmOnlineCrmAccountFullName = Account.FullName;

            foreach (var migration in Children)
            {
                var adresMigration = migration as RelatieAdresMigrationModel;
                if (adresMigration != null)
                {
                    adresMigration.AccountAddress.AccountId = Account.Id;
                    continue;
                }

                var contactpersoonMigration = migration as RelatieContactpersoonMigrationModel;
                if (contactpersoonMigration != null)
                {
                    contactpersoonMigration.Contact.AccountId = Account.Id;
                    continue;
                }
            }
        }

        async Task UpdateAccountAsync(CancellationToken cancellationToken)
        {
            // A failed synchronization result is shown to the user when it has a message, but it
            // is not thrown, so the caller still marks the relatie Completed.
            var command = PmOnlineCrmSynchronizationPlanner.PrepareFullRelatieSynchronization(Source.ID);
            SynchronizationResult result = await PmOnlineCrmSynchronizationServiceFactory.Create().SynchronizeAsync(command, cancellationToken);

            if (!result.Succeeded)
            {
                string failureMessage = result.Failure.GetPmCrmOnlineAggregatedErrorMessage(false);
                if (!string.IsNullOrEmpty(failureMessage))
                {
                    Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowMessageDialog(failureMessage));
                }
            }
        }

        IEnumerable<Guid> GetMappedAccountIds()
        {
            // Reads only the relaties the context tracks in memory (Local), not the database.
            // Mappings held by relaties not loaded into the context are therefore not seen.
            return _dbContext.Relaties.Local
                .Where(relatie => relatie.EntiteitID == Source.EntiteitID && relatie.ID != Source.ID && relatie.PmOnlineCrmAccountId.HasValue)
                .Select(account => account.PmOnlineCrmAccountId.Value)
                .ToArray();
        }

        public IEnumerable<RelatieAdresMigrationModel> Adressen
        {
            // Filters Children by type on every call, so the result reflects children added later.
            get { return Children.Where(child => child is RelatieAdresMigrationModel).Cast<RelatieAdresMigrationModel>(); }
        }

        public RelatieAdresMigrationModel SelectedAdres
        {
            get { return SelectedChild as RelatieAdresMigrationModel; }
        }

        public IEnumerable<RelatieContactpersoonMigrationModel> Contactpersonen
        {
            get { return Children.Where(child => child is RelatieContactpersoonMigrationModel).Cast<RelatieContactpersoonMigrationModel>(); }
        }

        public RelatieContactpersoonMigrationModel SelectedContactpersoon
        {
            get { return SelectedChild as RelatieContactpersoonMigrationModel; }
        }

        public override string ToString()
        {
            // Shows the current account's full name, which after linking is the found account's
            // name.
            return Account.FullName;
        }
    }
}
